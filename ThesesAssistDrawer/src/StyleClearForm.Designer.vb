<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StyleClearForm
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
        Me.lblBmName = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.clbStyles = New System.Windows.Forms.CheckedListBox
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.chkSelectBuiltIn = New System.Windows.Forms.CheckBox
        Me.chkSelectUserDefined = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblBmName
        '
        Me.lblBmName.AutoSize = True
        Me.lblBmName.Location = New System.Drawing.Point(12, 9)
        Me.lblBmName.Name = "lblBmName"
        Me.lblBmName.Size = New System.Drawing.Size(53, 12)
        Me.lblBmName.TabIndex = 0
        Me.lblBmName.Text = "样式库："
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(149, 338)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "清理"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(290, 338)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'clbStyles
        '
        Me.clbStyles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbStyles.CheckOnClick = True
        Me.clbStyles.FormattingEnabled = True
        Me.clbStyles.Location = New System.Drawing.Point(12, 30)
        Me.clbStyles.Name = "clbStyles"
        Me.clbStyles.Size = New System.Drawing.Size(353, 292)
        Me.clbStyles.TabIndex = 4
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(126, 8)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(48, 16)
        Me.chkSelectAll.TabIndex = 5
        Me.chkSelectAll.Text = "全选"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'chkSelectBuiltIn
        '
        Me.chkSelectBuiltIn.AutoSize = True
        Me.chkSelectBuiltIn.Location = New System.Drawing.Point(203, 8)
        Me.chkSelectBuiltIn.Name = "chkSelectBuiltIn"
        Me.chkSelectBuiltIn.Size = New System.Drawing.Size(72, 16)
        Me.chkSelectBuiltIn.TabIndex = 5
        Me.chkSelectBuiltIn.Text = "内置样式"
        Me.chkSelectBuiltIn.UseVisualStyleBackColor = True
        '
        'chkSelectUserDefined
        '
        Me.chkSelectUserDefined.AutoSize = True
        Me.chkSelectUserDefined.Location = New System.Drawing.Point(281, 8)
        Me.chkSelectUserDefined.Name = "chkSelectUserDefined"
        Me.chkSelectUserDefined.Size = New System.Drawing.Size(84, 16)
        Me.chkSelectUserDefined.TabIndex = 5
        Me.chkSelectUserDefined.Text = "自定义样式"
        Me.chkSelectUserDefined.UseVisualStyleBackColor = True
        '
        'StyleClearForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 371)
        Me.Controls.Add(Me.chkSelectUserDefined)
        Me.Controls.Add(Me.chkSelectBuiltIn)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.clbStyles)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblBmName)
        Me.Name = "StyleClearForm"
        Me.Text = "清理样式"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBmName As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents clbStyles As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelectBuiltIn As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelectUserDefined As System.Windows.Forms.CheckBox
End Class
