Namespace WordAddIn_TAD
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGrpFig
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGrpFig))
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.chkChangePicWidth = New System.Windows.Forms.CheckBox
        Me.chkChangePicHeight = New System.Windows.Forms.CheckBox
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.chkAutoChangePicSize = New System.Windows.Forms.CheckBox
        Me.btnImportPicSize = New System.Windows.Forms.Button
        Me.btnDefault = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudHeight
        '
        resources.ApplyResources(Me.nudHeight, "nudHeight")
        Me.nudHeight.DecimalPlaces = 2
        Me.nudHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudHeight.Name = "nudHeight"
        Me.ToolTip1.SetToolTip(Me.nudHeight, resources.GetString("nudHeight.ToolTip"))
        '
        'chkChangePicWidth
        '
        resources.ApplyResources(Me.chkChangePicWidth, "chkChangePicWidth")
        Me.chkChangePicWidth.Name = "chkChangePicWidth"
        Me.ToolTip1.SetToolTip(Me.chkChangePicWidth, resources.GetString("chkChangePicWidth.ToolTip"))
        Me.chkChangePicWidth.UseVisualStyleBackColor = True
        '
        'chkChangePicHeight
        '
        resources.ApplyResources(Me.chkChangePicHeight, "chkChangePicHeight")
        Me.chkChangePicHeight.Name = "chkChangePicHeight"
        Me.ToolTip1.SetToolTip(Me.chkChangePicHeight, resources.GetString("chkChangePicHeight.ToolTip"))
        Me.chkChangePicHeight.UseVisualStyleBackColor = True
        '
        'nudWidth
        '
        resources.ApplyResources(Me.nudWidth, "nudWidth")
        Me.nudWidth.DecimalPlaces = 2
        Me.nudWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWidth.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudWidth.Name = "nudWidth"
        Me.ToolTip1.SetToolTip(Me.nudWidth, resources.GetString("nudWidth.ToolTip"))
        '
        'chkAutoChangePicSize
        '
        resources.ApplyResources(Me.chkAutoChangePicSize, "chkAutoChangePicSize")
        Me.chkAutoChangePicSize.Name = "chkAutoChangePicSize"
        Me.ToolTip1.SetToolTip(Me.chkAutoChangePicSize, resources.GetString("chkAutoChangePicSize.ToolTip"))
        Me.chkAutoChangePicSize.UseVisualStyleBackColor = False
        '
        'btnImportPicSize
        '
        resources.ApplyResources(Me.btnImportPicSize, "btnImportPicSize")
        Me.btnImportPicSize.Name = "btnImportPicSize"
        Me.ToolTip1.SetToolTip(Me.btnImportPicSize, resources.GetString("btnImportPicSize.ToolTip"))
        Me.btnImportPicSize.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        resources.ApplyResources(Me.btnDefault, "btnDefault")
        Me.btnDefault.Name = "btnDefault"
        Me.ToolTip1.SetToolTip(Me.btnDefault, resources.GetString("btnDefault.ToolTip"))
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.ToolTip1.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FormGrpFig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnImportPicSize)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.chkChangePicWidth)
        Me.Controls.Add(Me.chkChangePicHeight)
        Me.Controls.Add(Me.nudWidth)
        Me.Controls.Add(Me.chkAutoChangePicSize)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGrpFig"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkChangePicWidth As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangePicHeight As System.Windows.Forms.CheckBox
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAutoChangePicSize As System.Windows.Forms.CheckBox
    Friend WithEvents btnImportPicSize As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
