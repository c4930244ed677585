Namespace WordAddIn_TAD
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGrpPara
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGrpPara))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpPasteAndClear = New System.Windows.Forms.GroupBox()
        Me.txtParaSign4Replace = New System.Windows.Forms.TextBox()
        Me.cboAlphaNumeric = New System.Windows.Forms.ComboBox()
        Me.cboEmptyPara = New System.Windows.Forms.ComboBox()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.cboPunc = New System.Windows.Forms.ComboBox()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.cboSpace = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.grpDelSpaces = New System.Windows.Forms.GroupBox()
        Me.chkNonBreakSpace = New System.Windows.Forms.CheckBox()
        Me.chkFullWidthSpace = New System.Windows.Forms.CheckBox()
        Me.chkHalfWidthSpace = New System.Windows.Forms.CheckBox()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpPasteAndClear.SuspendLayout()
        Me.grpDelSpaces.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.ToolTip1.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpPasteAndClear
        '
        resources.ApplyResources(Me.grpPasteAndClear, "grpPasteAndClear")
        Me.grpPasteAndClear.Controls.Add(Me.txtParaSign4Replace)
        Me.grpPasteAndClear.Controls.Add(Me.cboAlphaNumeric)
        Me.grpPasteAndClear.Controls.Add(Me.cboEmptyPara)
        Me.grpPasteAndClear.Controls.Add(Me.Label194)
        Me.grpPasteAndClear.Controls.Add(Me.Label193)
        Me.grpPasteAndClear.Controls.Add(Me.Label68)
        Me.grpPasteAndClear.Controls.Add(Me.cboPunc)
        Me.grpPasteAndClear.Controls.Add(Me.Label192)
        Me.grpPasteAndClear.Controls.Add(Me.cboSpace)
        Me.grpPasteAndClear.Controls.Add(Me.Label62)
        Me.grpPasteAndClear.Name = "grpPasteAndClear"
        Me.grpPasteAndClear.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grpPasteAndClear, resources.GetString("grpPasteAndClear.ToolTip"))
        '
        'txtParaSign4Replace
        '
        resources.ApplyResources(Me.txtParaSign4Replace, "txtParaSign4Replace")
        Me.txtParaSign4Replace.Name = "txtParaSign4Replace"
        Me.ToolTip1.SetToolTip(Me.txtParaSign4Replace, resources.GetString("txtParaSign4Replace.ToolTip"))
        '
        'cboAlphaNumeric
        '
        resources.ApplyResources(Me.cboAlphaNumeric, "cboAlphaNumeric")
        Me.cboAlphaNumeric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlphaNumeric.FormattingEnabled = True
        Me.cboAlphaNumeric.Items.AddRange(New Object() {resources.GetString("cboAlphaNumeric.Items"), resources.GetString("cboAlphaNumeric.Items1")})
        Me.cboAlphaNumeric.Name = "cboAlphaNumeric"
        Me.ToolTip1.SetToolTip(Me.cboAlphaNumeric, resources.GetString("cboAlphaNumeric.ToolTip"))
        '
        'cboEmptyPara
        '
        resources.ApplyResources(Me.cboEmptyPara, "cboEmptyPara")
        Me.cboEmptyPara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmptyPara.DropDownWidth = 112
        Me.cboEmptyPara.FormattingEnabled = True
        Me.cboEmptyPara.Items.AddRange(New Object() {resources.GetString("cboEmptyPara.Items"), resources.GetString("cboEmptyPara.Items1"), resources.GetString("cboEmptyPara.Items2"), resources.GetString("cboEmptyPara.Items3")})
        Me.cboEmptyPara.Name = "cboEmptyPara"
        Me.ToolTip1.SetToolTip(Me.cboEmptyPara, resources.GetString("cboEmptyPara.ToolTip"))
        '
        'Label194
        '
        resources.ApplyResources(Me.Label194, "Label194")
        Me.Label194.Name = "Label194"
        Me.ToolTip1.SetToolTip(Me.Label194, resources.GetString("Label194.ToolTip"))
        '
        'Label193
        '
        resources.ApplyResources(Me.Label193, "Label193")
        Me.Label193.Name = "Label193"
        Me.ToolTip1.SetToolTip(Me.Label193, resources.GetString("Label193.ToolTip"))
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        Me.ToolTip1.SetToolTip(Me.Label68, resources.GetString("Label68.ToolTip"))
        '
        'cboPunc
        '
        resources.ApplyResources(Me.cboPunc, "cboPunc")
        Me.cboPunc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPunc.FormattingEnabled = True
        Me.cboPunc.Items.AddRange(New Object() {resources.GetString("cboPunc.Items"), resources.GetString("cboPunc.Items1")})
        Me.cboPunc.Name = "cboPunc"
        Me.ToolTip1.SetToolTip(Me.cboPunc, resources.GetString("cboPunc.ToolTip"))
        '
        'Label192
        '
        resources.ApplyResources(Me.Label192, "Label192")
        Me.Label192.Name = "Label192"
        Me.ToolTip1.SetToolTip(Me.Label192, resources.GetString("Label192.ToolTip"))
        '
        'cboSpace
        '
        resources.ApplyResources(Me.cboSpace, "cboSpace")
        Me.cboSpace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpace.FormattingEnabled = True
        Me.cboSpace.Items.AddRange(New Object() {resources.GetString("cboSpace.Items"), resources.GetString("cboSpace.Items1"), resources.GetString("cboSpace.Items2")})
        Me.cboSpace.Name = "cboSpace"
        Me.ToolTip1.SetToolTip(Me.cboSpace, resources.GetString("cboSpace.ToolTip"))
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        Me.ToolTip1.SetToolTip(Me.Label62, resources.GetString("Label62.ToolTip"))
        '
        'grpDelSpaces
        '
        resources.ApplyResources(Me.grpDelSpaces, "grpDelSpaces")
        Me.grpDelSpaces.Controls.Add(Me.chkNonBreakSpace)
        Me.grpDelSpaces.Controls.Add(Me.chkFullWidthSpace)
        Me.grpDelSpaces.Controls.Add(Me.chkHalfWidthSpace)
        Me.grpDelSpaces.Name = "grpDelSpaces"
        Me.grpDelSpaces.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grpDelSpaces, resources.GetString("grpDelSpaces.ToolTip"))
        '
        'chkNonBreakSpace
        '
        resources.ApplyResources(Me.chkNonBreakSpace, "chkNonBreakSpace")
        Me.chkNonBreakSpace.Name = "chkNonBreakSpace"
        Me.ToolTip1.SetToolTip(Me.chkNonBreakSpace, resources.GetString("chkNonBreakSpace.ToolTip"))
        Me.chkNonBreakSpace.UseVisualStyleBackColor = True
        '
        'chkFullWidthSpace
        '
        resources.ApplyResources(Me.chkFullWidthSpace, "chkFullWidthSpace")
        Me.chkFullWidthSpace.Name = "chkFullWidthSpace"
        Me.ToolTip1.SetToolTip(Me.chkFullWidthSpace, resources.GetString("chkFullWidthSpace.ToolTip"))
        Me.chkFullWidthSpace.UseVisualStyleBackColor = True
        '
        'chkHalfWidthSpace
        '
        resources.ApplyResources(Me.chkHalfWidthSpace, "chkHalfWidthSpace")
        Me.chkHalfWidthSpace.Name = "chkHalfWidthSpace"
        Me.ToolTip1.SetToolTip(Me.chkHalfWidthSpace, resources.GetString("chkHalfWidthSpace.ToolTip"))
        Me.chkHalfWidthSpace.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        resources.ApplyResources(Me.btnDefault, "btnDefault")
        Me.btnDefault.Name = "btnDefault"
        Me.ToolTip1.SetToolTip(Me.btnDefault, resources.GetString("btnDefault.ToolTip"))
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'FormGrpPara
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpPasteAndClear)
        Me.Controls.Add(Me.grpDelSpaces)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGrpPara"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.grpPasteAndClear.ResumeLayout(False)
        Me.grpPasteAndClear.PerformLayout()
        Me.grpDelSpaces.ResumeLayout(False)
        Me.grpDelSpaces.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpPasteAndClear As System.Windows.Forms.GroupBox
    Friend WithEvents txtParaSign4Replace As System.Windows.Forms.TextBox
    Friend WithEvents cboAlphaNumeric As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmptyPara As System.Windows.Forms.ComboBox
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents Label193 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents cboPunc As System.Windows.Forms.ComboBox
    Friend WithEvents Label192 As System.Windows.Forms.Label
    Friend WithEvents cboSpace As System.Windows.Forms.ComboBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents grpDelSpaces As System.Windows.Forms.GroupBox
    Friend WithEvents chkNonBreakSpace As System.Windows.Forms.CheckBox
    Friend WithEvents chkFullWidthSpace As System.Windows.Forms.CheckBox
    Friend WithEvents chkHalfWidthSpace As System.Windows.Forms.CheckBox
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
