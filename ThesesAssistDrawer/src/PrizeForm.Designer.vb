<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrizeForm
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
        Me.components = New System.ComponentModel.Container()
        Me.cmsPrize = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tsmiDrawPrizeRules = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPrize.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsPrize
        '
        Me.cmsPrize.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDrawPrizeRules, Me.tsmiClose})
        Me.cmsPrize.Name = "cmsPrize"
        Me.cmsPrize.Size = New System.Drawing.Size(153, 70)
        '
        'tsmiClose
        '
        Me.tsmiClose.Name = "tsmiClose"
        Me.tsmiClose.Size = New System.Drawing.Size(152, 22)
        Me.tsmiClose.Text = "关闭"
        '
        'tsmiDrawPrizeRules
        '
        Me.tsmiDrawPrizeRules.Name = "tsmiDrawPrizeRules"
        Me.tsmiDrawPrizeRules.Size = New System.Drawing.Size(152, 22)
        Me.tsmiDrawPrizeRules.Text = "开奖规则"
        '
        'PrizeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 280)
        Me.ContextMenuStrip = Me.cmsPrize
        Me.ControlBox = False
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PrizeForm"
        Me.Text = "恭喜中奖！"
        Me.ToolTip1.SetToolTip(Me, "关闭抽屉或右键单击可隐藏中奖提示" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "打开抽屉可显示中奖提示")
        Me.cmsPrize.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsPrize As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tsmiDrawPrizeRules As System.Windows.Forms.ToolStripMenuItem
End Class
