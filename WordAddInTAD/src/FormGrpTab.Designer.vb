Namespace WordAddIn_TAD
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGrpTab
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGrpTab))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudRowCnt = New System.Windows.Forms.NumericUpDown()
        Me.nudColCnt = New System.Windows.Forms.NumericUpDown()
        Me.nudThinRowNum = New System.Windows.Forms.NumericUpDown()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.cboThickWidth = New System.Windows.Forms.ComboBox()
        Me.cboThinWidth = New System.Windows.Forms.ComboBox()
        Me.btnDefault = New System.Windows.Forms.Button()
        CType(Me.nudRowCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudThinRowNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'nudRowCnt
        '
        resources.ApplyResources(Me.nudRowCnt, "nudRowCnt")
        Me.nudRowCnt.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.nudRowCnt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRowCnt.Name = "nudRowCnt"
        Me.nudRowCnt.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'nudColCnt
        '
        resources.ApplyResources(Me.nudColCnt, "nudColCnt")
        Me.nudColCnt.Maximum = New Decimal(New Integer() {63, 0, 0, 0})
        Me.nudColCnt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColCnt.Name = "nudColCnt"
        Me.nudColCnt.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudThinRowNum
        '
        resources.ApplyResources(Me.nudThinRowNum, "nudThinRowNum")
        Me.nudThinRowNum.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.nudThinRowNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudThinRowNum.Name = "nudThinRowNum"
        Me.nudThinRowNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label196
        '
        resources.ApplyResources(Me.Label196, "Label196")
        Me.Label196.Name = "Label196"
        '
        'Label195
        '
        resources.ApplyResources(Me.Label195, "Label195")
        Me.Label195.Name = "Label195"
        '
        'cboThickWidth
        '
        resources.ApplyResources(Me.cboThickWidth, "cboThickWidth")
        Me.cboThickWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThickWidth.FormattingEnabled = True
        Me.cboThickWidth.Items.AddRange(New Object() {resources.GetString("cboThickWidth.Items"), resources.GetString("cboThickWidth.Items1"), resources.GetString("cboThickWidth.Items2"), resources.GetString("cboThickWidth.Items3"), resources.GetString("cboThickWidth.Items4"), resources.GetString("cboThickWidth.Items5"), resources.GetString("cboThickWidth.Items6"), resources.GetString("cboThickWidth.Items7"), resources.GetString("cboThickWidth.Items8")})
        Me.cboThickWidth.Name = "cboThickWidth"
        '
        'cboThinWidth
        '
        resources.ApplyResources(Me.cboThinWidth, "cboThinWidth")
        Me.cboThinWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThinWidth.FormattingEnabled = True
        Me.cboThinWidth.Items.AddRange(New Object() {resources.GetString("cboThinWidth.Items"), resources.GetString("cboThinWidth.Items1"), resources.GetString("cboThinWidth.Items2"), resources.GetString("cboThinWidth.Items3"), resources.GetString("cboThinWidth.Items4"), resources.GetString("cboThinWidth.Items5"), resources.GetString("cboThinWidth.Items6"), resources.GetString("cboThinWidth.Items7"), resources.GetString("cboThinWidth.Items8")})
        Me.cboThinWidth.Name = "cboThinWidth"
        '
        'btnDefault
        '
        resources.ApplyResources(Me.btnDefault, "btnDefault")
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'FormGrpTab
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.Label196)
        Me.Controls.Add(Me.Label195)
        Me.Controls.Add(Me.cboThickWidth)
        Me.Controls.Add(Me.cboThinWidth)
        Me.Controls.Add(Me.nudThinRowNum)
        Me.Controls.Add(Me.nudColCnt)
        Me.Controls.Add(Me.nudRowCnt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGrpTab"
        CType(Me.nudRowCnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColCnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudThinRowNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudRowCnt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudColCnt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudThinRowNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label196 As System.Windows.Forms.Label
    Friend WithEvents Label195 As System.Windows.Forms.Label
    Friend WithEvents cboThickWidth As System.Windows.Forms.ComboBox
    Friend WithEvents cboThinWidth As System.Windows.Forms.ComboBox
    Friend WithEvents btnDefault As System.Windows.Forms.Button
End Class
End Namespace
