<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SeparateFigCapForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SeparateFigCapForm))
        Me.lblFigsCount = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.comboColRowSelect = New System.Windows.Forms.ComboBox()
        Me.chkPlusNum = New System.Windows.Forms.CheckBox()
        Me.nudEmptyLoc1 = New System.Windows.Forms.NumericUpDown()
        Me.cboPlusNum = New System.Windows.Forms.ComboBox()
        Me.lblEmptyLocs = New System.Windows.Forms.Label()
        Me.nudEmptyLoc3 = New System.Windows.Forms.NumericUpDown()
        Me.nudEmptyLoc2 = New System.Windows.Forms.NumericUpDown()
        Me.txtCapPlaceHolder = New System.Windows.Forms.TextBox()
        Me.chkCapPlaceHolder = New System.Windows.Forms.CheckBox()
        CType(Me.nudEmptyLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEmptyLoc3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEmptyLoc2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFigsCount
        '
        resources.ApplyResources(Me.lblFigsCount, "lblFigsCount")
        Me.lblFigsCount.Name = "lblFigsCount"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'comboColRowSelect
        '
        Me.comboColRowSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboColRowSelect.FormattingEnabled = True
        resources.ApplyResources(Me.comboColRowSelect, "comboColRowSelect")
        Me.comboColRowSelect.Name = "comboColRowSelect"
        '
        'chkPlusNum
        '
        resources.ApplyResources(Me.chkPlusNum, "chkPlusNum")
        Me.chkPlusNum.Name = "chkPlusNum"
        Me.chkPlusNum.UseVisualStyleBackColor = True
        '
        'nudEmptyLoc1
        '
        resources.ApplyResources(Me.nudEmptyLoc1, "nudEmptyLoc1")
        Me.nudEmptyLoc1.Name = "nudEmptyLoc1"
        '
        'cboPlusNum
        '
        Me.cboPlusNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlusNum.FormattingEnabled = True
        Me.cboPlusNum.Items.AddRange(New Object() {resources.GetString("cboPlusNum.Items"), resources.GetString("cboPlusNum.Items1"), resources.GetString("cboPlusNum.Items2")})
        resources.ApplyResources(Me.cboPlusNum, "cboPlusNum")
        Me.cboPlusNum.Name = "cboPlusNum"
        '
        'lblEmptyLocs
        '
        resources.ApplyResources(Me.lblEmptyLocs, "lblEmptyLocs")
        Me.lblEmptyLocs.Name = "lblEmptyLocs"
        '
        'nudEmptyLoc3
        '
        resources.ApplyResources(Me.nudEmptyLoc3, "nudEmptyLoc3")
        Me.nudEmptyLoc3.Name = "nudEmptyLoc3"
        '
        'nudEmptyLoc2
        '
        resources.ApplyResources(Me.nudEmptyLoc2, "nudEmptyLoc2")
        Me.nudEmptyLoc2.Name = "nudEmptyLoc2"
        '
        'txtCapPlaceHolder
        '
        resources.ApplyResources(Me.txtCapPlaceHolder, "txtCapPlaceHolder")
        Me.txtCapPlaceHolder.Name = "txtCapPlaceHolder"
        '
        'chkCapPlaceHolder
        '
        resources.ApplyResources(Me.chkCapPlaceHolder, "chkCapPlaceHolder")
        Me.chkCapPlaceHolder.Name = "chkCapPlaceHolder"
        Me.chkCapPlaceHolder.UseVisualStyleBackColor = True
        '
        'SeparateFigCapForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.chkCapPlaceHolder)
        Me.Controls.Add(Me.txtCapPlaceHolder)
        Me.Controls.Add(Me.nudEmptyLoc3)
        Me.Controls.Add(Me.nudEmptyLoc2)
        Me.Controls.Add(Me.lblEmptyLocs)
        Me.Controls.Add(Me.cboPlusNum)
        Me.Controls.Add(Me.nudEmptyLoc1)
        Me.Controls.Add(Me.chkPlusNum)
        Me.Controls.Add(Me.comboColRowSelect)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblFigsCount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "SeparateFigCapForm"
        CType(Me.nudEmptyLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEmptyLoc3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEmptyLoc2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFigsCount As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents comboColRowSelect As System.Windows.Forms.ComboBox
    Friend WithEvents chkPlusNum As System.Windows.Forms.CheckBox
    Friend WithEvents nudEmptyLoc1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboPlusNum As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmptyLocs As System.Windows.Forms.Label
    Friend WithEvents nudEmptyLoc3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEmptyLoc2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCapPlaceHolder As TextBox
    Friend WithEvents chkCapPlaceHolder As CheckBox
End Class
