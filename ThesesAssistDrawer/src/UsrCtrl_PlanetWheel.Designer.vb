<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsrCtrl_PlanetWheel
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.tooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSCname = New ThesesAssistDrawer.TextBoxSCname()
        Me.txtSCkeys = New ThesesAssistDrawer.TextBoxSCkeys()
        Me.txtSCrepeat = New ThesesAssistDrawer.TextBoxSCrepeat()
        Me.tlpSCkeys = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSCrepeat = New System.Windows.Forms.Label()
        Me.ucPlanet6 = New ThesesAssistDrawer.UsrCtrl_Planet()
        Me.ucPlanet5 = New ThesesAssistDrawer.UsrCtrl_Planet()
        Me.ucPlanet4 = New ThesesAssistDrawer.UsrCtrl_Planet()
        Me.ucPlanet3 = New ThesesAssistDrawer.UsrCtrl_Planet()
        Me.ucPlanet2 = New ThesesAssistDrawer.UsrCtrl_Planet()
        Me.ucPlanet1 = New ThesesAssistDrawer.UsrCtrl_Planet()
        Me.tlpSCkeys.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSCname
        '
        Me.txtSCname.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSCname.Location = New System.Drawing.Point(0, 0)
        Me.txtSCname.Margin = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.txtSCname.Name = "txtSCname"
        Me.txtSCname.Size = New System.Drawing.Size(50, 21)
        Me.txtSCname.TabIndex = 1
        '
        'txtSCkeys
        '
        Me.txtSCkeys.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtSCkeys.Location = New System.Drawing.Point(52, 0)
        Me.txtSCkeys.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSCkeys.Name = "txtSCkeys"
        Me.txtSCkeys.OriHeight = 0
        Me.txtSCkeys.Size = New System.Drawing.Size(198, 21)
        Me.txtSCkeys.TabIndex = 2
        '
        'txtSCrepeat
        '
        Me.txtSCrepeat.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSCrepeat.Location = New System.Drawing.Point(252, 0)
        Me.txtSCrepeat.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.txtSCrepeat.Name = "txtSCrepeat"
        Me.txtSCrepeat.Size = New System.Drawing.Size(50, 21)
        Me.txtSCrepeat.TabIndex = 3
        '
        'tlpSCkeys
        '
        Me.tlpSCkeys.AutoSize = True
        Me.tlpSCkeys.BackColor = System.Drawing.SystemColors.Control
        Me.tlpSCkeys.ColumnCount = 3
        Me.tlpSCkeys.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.tlpSCkeys.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.tlpSCkeys.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSCkeys.Controls.Add(Me.txtSCname, 0, 0)
        Me.tlpSCkeys.Controls.Add(Me.txtSCkeys, 1, 0)
        Me.tlpSCkeys.Controls.Add(Me.txtSCrepeat, 2, 0)
        Me.tlpSCkeys.Location = New System.Drawing.Point(3, 90)
        Me.tlpSCkeys.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.tlpSCkeys.Name = "tlpSCkeys"
        Me.tlpSCkeys.RowCount = 1
        Me.tlpSCkeys.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSCkeys.Size = New System.Drawing.Size(302, 21)
        Me.tlpSCkeys.TabIndex = 4
        Me.tlpSCkeys.Visible = False
        '
        'lblSCrepeat
        '
        Me.lblSCrepeat.Location = New System.Drawing.Point(73, 41)
        Me.lblSCrepeat.Name = "lblSCrepeat"
        Me.lblSCrepeat.Size = New System.Drawing.Size(160, 16)
        Me.lblSCrepeat.TabIndex = 5
        Me.lblSCrepeat.Text = "repeats"
        Me.lblSCrepeat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSCrepeat.Visible = False
        '
        'ucPlanet6
        '
        Me.ucPlanet6.BackColor = System.Drawing.SystemColors.Control
        Me.ucPlanet6.CenterLoc = New Integer() {0, 0}
        Me.ucPlanet6.Color = System.Drawing.Color.Black
        Me.ucPlanet6.Highlight = False
        Me.ucPlanet6.ID = 5
        Me.ucPlanet6.Letter = "6"
        Me.ucPlanet6.LineWidth = 1
        Me.ucPlanet6.Location = New System.Drawing.Point(-23, -23)
        Me.ucPlanet6.MySize = 43
        Me.ucPlanet6.Name = "ucPlanet6"
        Me.ucPlanet6.ShowLetter = True
        Me.ucPlanet6.Size = New System.Drawing.Size(46, 46)
        Me.ucPlanet6.TabIndex = 0
        Me.ucPlanet6.TabStop = False
        '
        'ucPlanet5
        '
        Me.ucPlanet5.BackColor = System.Drawing.SystemColors.Control
        Me.ucPlanet5.CenterLoc = New Integer() {0, 0}
        Me.ucPlanet5.Color = System.Drawing.Color.Black
        Me.ucPlanet5.Highlight = False
        Me.ucPlanet5.ID = 4
        Me.ucPlanet5.Letter = "5"
        Me.ucPlanet5.LineWidth = 1
        Me.ucPlanet5.Location = New System.Drawing.Point(-23, -23)
        Me.ucPlanet5.MySize = 43
        Me.ucPlanet5.Name = "ucPlanet5"
        Me.ucPlanet5.ShowLetter = True
        Me.ucPlanet5.Size = New System.Drawing.Size(46, 46)
        Me.ucPlanet5.TabIndex = 0
        Me.ucPlanet5.TabStop = False
        '
        'ucPlanet4
        '
        Me.ucPlanet4.BackColor = System.Drawing.SystemColors.Control
        Me.ucPlanet4.CenterLoc = New Integer() {0, 0}
        Me.ucPlanet4.Color = System.Drawing.Color.Black
        Me.ucPlanet4.Highlight = False
        Me.ucPlanet4.ID = 3
        Me.ucPlanet4.Letter = "4"
        Me.ucPlanet4.LineWidth = 1
        Me.ucPlanet4.Location = New System.Drawing.Point(-23, -23)
        Me.ucPlanet4.MySize = 43
        Me.ucPlanet4.Name = "ucPlanet4"
        Me.ucPlanet4.ShowLetter = True
        Me.ucPlanet4.Size = New System.Drawing.Size(46, 46)
        Me.ucPlanet4.TabIndex = 0
        Me.ucPlanet4.TabStop = False
        '
        'ucPlanet3
        '
        Me.ucPlanet3.BackColor = System.Drawing.SystemColors.Control
        Me.ucPlanet3.CenterLoc = New Integer() {0, 0}
        Me.ucPlanet3.Color = System.Drawing.Color.Black
        Me.ucPlanet3.Highlight = False
        Me.ucPlanet3.ID = 2
        Me.ucPlanet3.Letter = "3"
        Me.ucPlanet3.LineWidth = 1
        Me.ucPlanet3.Location = New System.Drawing.Point(-23, -23)
        Me.ucPlanet3.MySize = 43
        Me.ucPlanet3.Name = "ucPlanet3"
        Me.ucPlanet3.ShowLetter = True
        Me.ucPlanet3.Size = New System.Drawing.Size(46, 46)
        Me.ucPlanet3.TabIndex = 0
        Me.ucPlanet3.TabStop = False
        '
        'ucPlanet2
        '
        Me.ucPlanet2.BackColor = System.Drawing.SystemColors.Control
        Me.ucPlanet2.CenterLoc = New Integer() {0, 0}
        Me.ucPlanet2.Color = System.Drawing.Color.Black
        Me.ucPlanet2.Highlight = False
        Me.ucPlanet2.ID = 1
        Me.ucPlanet2.Letter = "2"
        Me.ucPlanet2.LineWidth = 1
        Me.ucPlanet2.Location = New System.Drawing.Point(-23, -23)
        Me.ucPlanet2.MySize = 43
        Me.ucPlanet2.Name = "ucPlanet2"
        Me.ucPlanet2.ShowLetter = True
        Me.ucPlanet2.Size = New System.Drawing.Size(46, 46)
        Me.ucPlanet2.TabIndex = 0
        Me.ucPlanet2.TabStop = False
        '
        'ucPlanet1
        '
        Me.ucPlanet1.BackColor = System.Drawing.SystemColors.Control
        Me.ucPlanet1.CenterLoc = New Integer() {0, 0}
        Me.ucPlanet1.Color = System.Drawing.Color.Black
        Me.ucPlanet1.Highlight = False
        Me.ucPlanet1.ID = 0
        Me.ucPlanet1.Letter = "1"
        Me.ucPlanet1.LineWidth = 1
        Me.ucPlanet1.Location = New System.Drawing.Point(-23, -23)
        Me.ucPlanet1.MySize = 43
        Me.ucPlanet1.Name = "ucPlanet1"
        Me.ucPlanet1.ShowLetter = True
        Me.ucPlanet1.Size = New System.Drawing.Size(46, 46)
        Me.ucPlanet1.TabIndex = 0
        Me.ucPlanet1.TabStop = False
        '
        'UsrCtrl_PlanetWheel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.lblSCrepeat)
        Me.Controls.Add(Me.tlpSCkeys)
        Me.Controls.Add(Me.ucPlanet6)
        Me.Controls.Add(Me.ucPlanet5)
        Me.Controls.Add(Me.ucPlanet4)
        Me.Controls.Add(Me.ucPlanet3)
        Me.Controls.Add(Me.ucPlanet2)
        Me.Controls.Add(Me.ucPlanet1)
        Me.Name = "UsrCtrl_PlanetWheel"
        Me.Size = New System.Drawing.Size(308, 308)
        Me.tlpSCkeys.ResumeLayout(False)
        Me.tlpSCkeys.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ucPlanet1 As UsrCtrl_Planet
    Friend WithEvents ucPlanet2 As UsrCtrl_Planet
    Friend WithEvents ucPlanet3 As UsrCtrl_Planet
    Friend WithEvents ucPlanet4 As UsrCtrl_Planet
    Friend WithEvents ucPlanet5 As UsrCtrl_Planet
    Friend WithEvents ucPlanet6 As UsrCtrl_Planet
    Friend WithEvents tooltip As System.Windows.Forms.ToolTip
    Friend WithEvents txtSCkeys As TextBoxSCkeys
    Friend WithEvents txtSCname As TextBoxSCname
    Friend WithEvents tlpSCkeys As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSCrepeat As TextBoxSCrepeat
    Friend WithEvents lblSCrepeat As Label
End Class
