<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAllTabForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.rdoAll = New System.Windows.Forms.RadioButton()
        Me.rdoIncludeFigCap = New System.Windows.Forms.RadioButton()
        Me.rdoIncludeTabCap = New System.Windows.Forms.RadioButton()
        Me.rdoIncludeEquCap = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOption
        '
        Me.grpOption.Controls.Add(Me.rdoAll)
        Me.grpOption.Controls.Add(Me.rdoIncludeFigCap)
        Me.grpOption.Controls.Add(Me.rdoIncludeTabCap)
        Me.grpOption.Controls.Add(Me.rdoIncludeEquCap)
        Me.grpOption.Location = New System.Drawing.Point(12, 8)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(236, 120)
        Me.grpOption.TabIndex = 0
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "选择范围"
        '
        'rdoAll
        '
        Me.rdoAll.AutoSize = True
        Me.rdoAll.Checked = True
        Me.rdoAll.Location = New System.Drawing.Point(16, 20)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.TabIndex = 0
        Me.rdoAll.TabStop = True
        Me.rdoAll.Text = "全部表格"
        '
        'rdoIncludeFigCap
        '
        Me.rdoIncludeFigCap.AutoSize = True
        Me.rdoIncludeFigCap.Location = New System.Drawing.Point(16, 44)
        Me.rdoIncludeFigCap.Name = "rdoIncludeFigCap"
        Me.rdoIncludeFigCap.TabIndex = 1
        Me.rdoIncludeFigCap.Text = "含图题注的表格"
        '
        'rdoIncludeTabCap
        '
        Me.rdoIncludeTabCap.AutoSize = True
        Me.rdoIncludeTabCap.Location = New System.Drawing.Point(16, 68)
        Me.rdoIncludeTabCap.Name = "rdoIncludeTabCap"
        Me.rdoIncludeTabCap.TabIndex = 2
        Me.rdoIncludeTabCap.Text = "含表题注的表格"
        '
        'rdoIncludeEquCap
        '
        Me.rdoIncludeEquCap.AutoSize = True
        Me.rdoIncludeEquCap.Location = New System.Drawing.Point(16, 92)
        Me.rdoIncludeEquCap.Name = "rdoIncludeEquCap"
        Me.rdoIncludeEquCap.TabIndex = 3
        Me.rdoIncludeEquCap.Text = "含公式题注的表格"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(92, 138)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(173, 138)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "取消"
        '
        'SelectAllTabForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(260, 174)
        Me.Controls.Add(Me.grpOption)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectAllTabForm"
        Me.ShowInTaskbar = False
        Me.Text = "选择全部表格"
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOption As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludeFigCap As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludeTabCap As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludeEquCap As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
