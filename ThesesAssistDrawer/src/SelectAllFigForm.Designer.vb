<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAllFigForm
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
        Me.rdoInsideTable = New System.Windows.Forms.RadioButton()
        Me.rdoOutsideTable = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOption
        '
        Me.grpOption.Controls.Add(Me.rdoAll)
        Me.grpOption.Controls.Add(Me.rdoInsideTable)
        Me.grpOption.Controls.Add(Me.rdoOutsideTable)
        Me.grpOption.Location = New System.Drawing.Point(12, 8)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(236, 96)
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
        Me.rdoAll.Text = "全部图片"
        '
        'rdoInsideTable
        '
        Me.rdoInsideTable.AutoSize = True
        Me.rdoInsideTable.Location = New System.Drawing.Point(16, 44)
        Me.rdoInsideTable.Name = "rdoInsideTable"
        Me.rdoInsideTable.TabIndex = 1
        Me.rdoInsideTable.Text = "表格内的图片"
        '
        'rdoOutsideTable
        '
        Me.rdoOutsideTable.AutoSize = True
        Me.rdoOutsideTable.Location = New System.Drawing.Point(16, 68)
        Me.rdoOutsideTable.Name = "rdoOutsideTable"
        Me.rdoOutsideTable.TabIndex = 2
        Me.rdoOutsideTable.Text = "表格外的图片"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(92, 114)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(173, 114)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "取消"
        '
        'SelectAllFigForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(260, 150)
        Me.Controls.Add(Me.grpOption)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectAllFigForm"
        Me.ShowInTaskbar = False
        Me.Text = "选择全部图片"
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOption As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInsideTable As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOutsideTable As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
