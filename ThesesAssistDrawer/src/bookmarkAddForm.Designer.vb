<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BookMarkAddForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BookMarkAddForm))
        Me.lblBmName = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cboBmName = New System.Windows.Forms.ComboBox()
        Me.chkAutoSerial = New System.Windows.Forms.CheckBox()
        Me.txtAutoSerial = New System.Windows.Forms.TextBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.chkBatchBM = New System.Windows.Forms.CheckBox()
        Me.cboBatchBmLoc = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblBmName
        '
        resources.ApplyResources(Me.lblBmName, "lblBmName")
        Me.lblBmName.Name = "lblBmName"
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
        'cboBmName
        '
        Me.cboBmName.FormattingEnabled = True
        Me.cboBmName.Items.AddRange(New Object() {resources.GetString("cboBmName.Items"), resources.GetString("cboBmName.Items1"), resources.GetString("cboBmName.Items2"), resources.GetString("cboBmName.Items3")})
        resources.ApplyResources(Me.cboBmName, "cboBmName")
        Me.cboBmName.Name = "cboBmName"
        '
        'chkAutoSerial
        '
        resources.ApplyResources(Me.chkAutoSerial, "chkAutoSerial")
        Me.chkAutoSerial.Name = "chkAutoSerial"
        Me.chkAutoSerial.UseVisualStyleBackColor = True
        '
        'txtAutoSerial
        '
        resources.ApplyResources(Me.txtAutoSerial, "txtAutoSerial")
        Me.txtAutoSerial.Name = "txtAutoSerial"
        Me.txtAutoSerial.ReadOnly = True
        '
        'btnApply
        '
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.Name = "btnApply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'chkBatchBM
        '
        resources.ApplyResources(Me.chkBatchBM, "chkBatchBM")
        Me.chkBatchBM.Name = "chkBatchBM"
        Me.chkBatchBM.UseVisualStyleBackColor = True
        '
        'cboBatchBmLoc
        '
        Me.cboBatchBmLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchBmLoc.FormattingEnabled = True
        Me.cboBatchBmLoc.Items.AddRange(New Object() {resources.GetString("cboBatchBmLoc.Items"), resources.GetString("cboBatchBmLoc.Items1"), resources.GetString("cboBatchBmLoc.Items2"), resources.GetString("cboBatchBmLoc.Items3")})
        resources.ApplyResources(Me.cboBatchBmLoc, "cboBatchBmLoc")
        Me.cboBatchBmLoc.Name = "cboBatchBmLoc"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'BookMarkAddForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboBatchBmLoc)
        Me.Controls.Add(Me.txtAutoSerial)
        Me.Controls.Add(Me.chkBatchBM)
        Me.Controls.Add(Me.chkAutoSerial)
        Me.Controls.Add(Me.cboBmName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblBmName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "BookMarkAddForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBmName As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboBmName As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoSerial As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoSerial As System.Windows.Forms.TextBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents chkBatchBM As System.Windows.Forms.CheckBox
    Friend WithEvents cboBatchBmLoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
