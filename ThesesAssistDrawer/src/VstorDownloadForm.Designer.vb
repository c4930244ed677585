<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VstorDownloadForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VstorDownloadForm))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.prgs = New ThesesAssistDrawer.ProgressBarWithCaption()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'prgs
        '
        Me.prgs.CustomText = "Progress"
        Me.prgs.DisplayStyle = ThesesAssistDrawer.ProgressBarWithCaption.ProgressBarDisplayText.CustomText
        Me.prgs.FontSize = 9!
        resources.ApplyResources(Me.prgs, "prgs")
        Me.prgs.Name = "prgs"
        '
        'VstorDownloadForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.prgs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "VstorDownloadForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgs As ThesesAssistDrawer.ProgressBarWithCaption
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
