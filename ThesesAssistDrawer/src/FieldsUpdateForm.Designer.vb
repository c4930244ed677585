<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldsUpdateForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FieldsUpdateForm))
        Me.lblSelectRange = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.rdoCursorAfter = New System.Windows.Forms.RadioButton
        Me.rdoCursorBefore = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'lblSelectRange
        '
        resources.ApplyResources(Me.lblSelectRange, "lblSelectRange")
        Me.lblSelectRange.Name = "lblSelectRange"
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
        'rdoAll
        '
        resources.ApplyResources(Me.rdoAll, "rdoAll")
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.TabStop = True
        Me.rdoAll.UseVisualStyleBackColor = True
        '
        'rdoCursorAfter
        '
        resources.ApplyResources(Me.rdoCursorAfter, "rdoCursorAfter")
        Me.rdoCursorAfter.Name = "rdoCursorAfter"
        Me.rdoCursorAfter.TabStop = True
        Me.rdoCursorAfter.UseVisualStyleBackColor = True
        '
        'rdoCursorBefore
        '
        resources.ApplyResources(Me.rdoCursorBefore, "rdoCursorBefore")
        Me.rdoCursorBefore.Name = "rdoCursorBefore"
        Me.rdoCursorBefore.TabStop = True
        Me.rdoCursorBefore.UseVisualStyleBackColor = True
        '
        'FieldsUpdateForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rdoCursorBefore)
        Me.Controls.Add(Me.rdoCursorAfter)
        Me.Controls.Add(Me.rdoAll)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblSelectRange)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FieldsUpdateForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectRange As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCursorAfter As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCursorBefore As System.Windows.Forms.RadioButton
End Class
