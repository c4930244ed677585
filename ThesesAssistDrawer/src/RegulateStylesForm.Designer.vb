<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegulateStylesForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkAutoDeleteEmptyParas = New System.Windows.Forms.CheckBox()
        Me.chkAutoRegulateCaptions = New System.Windows.Forms.CheckBox()
        Me.chkConsiderMultiLvlNum = New System.Windows.Forms.CheckBox()
        Me.txtPathImportDoc = New System.Windows.Forms.TextBox()
        Me.btnLockImportDoc = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboExportTemplate = New System.Windows.Forms.ComboBox()
        Me.btnRegulate = New System.Windows.Forms.Button()
        Me.txtPathExportTemplate = New System.Windows.Forms.TextBox()
        Me.btnBmLoc1 = New System.Windows.Forms.Button()
        Me.btnBmLoc2 = New System.Windows.Forms.Button()
        Me.grpMark = New System.Windows.Forms.GroupBox()
        Me.lboHeadingNames = New System.Windows.Forms.ListBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.btnAddHN = New System.Windows.Forms.Button()
        Me.btnExpandAndShrink = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDelHN = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnRefreshCount = New System.Windows.Forms.Button()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmsJump2Mark = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiJump = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnTypeIntoDoc = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.prgs = New ProgressBarWithCaption()
        Me.GroupBox2.SuspendLayout()
        Me.grpMark.SuspendLayout()
        Me.cmsJump2Mark.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAutoDeleteEmptyParas)
        Me.GroupBox2.Controls.Add(Me.chkAutoRegulateCaptions)
        Me.GroupBox2.Controls.Add(Me.chkConsiderMultiLvlNum)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(162, 96)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选项"
        '
        'chkAutoDeleteEmptyParas
        '
        Me.chkAutoDeleteEmptyParas.AutoSize = True
        Me.chkAutoDeleteEmptyParas.Checked = True
        Me.chkAutoDeleteEmptyParas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoDeleteEmptyParas.Location = New System.Drawing.Point(15, 68)
        Me.chkAutoDeleteEmptyParas.Name = "chkAutoDeleteEmptyParas"
        Me.chkAutoDeleteEmptyParas.Size = New System.Drawing.Size(84, 16)
        Me.chkAutoDeleteEmptyParas.TabIndex = 16
        Me.chkAutoDeleteEmptyParas.Text = "删除空段落"
        Me.chkAutoDeleteEmptyParas.UseVisualStyleBackColor = True
        '
        'chkAutoRegulateCaptions
        '
        Me.chkAutoRegulateCaptions.AutoSize = True
        Me.chkAutoRegulateCaptions.Checked = True
        Me.chkAutoRegulateCaptions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoRegulateCaptions.Location = New System.Drawing.Point(15, 46)
        Me.chkAutoRegulateCaptions.Name = "chkAutoRegulateCaptions"
        Me.chkAutoRegulateCaptions.Size = New System.Drawing.Size(96, 16)
        Me.chkAutoRegulateCaptions.TabIndex = 15
        Me.chkAutoRegulateCaptions.Text = "自动规范题注"
        Me.chkAutoRegulateCaptions.UseVisualStyleBackColor = True
        '
        'chkConsiderMultiLvlNum
        '
        Me.chkConsiderMultiLvlNum.AutoSize = True
        Me.chkConsiderMultiLvlNum.Checked = True
        Me.chkConsiderMultiLvlNum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkConsiderMultiLvlNum.Location = New System.Drawing.Point(15, 24)
        Me.chkConsiderMultiLvlNum.Name = "chkConsiderMultiLvlNum"
        Me.chkConsiderMultiLvlNum.Size = New System.Drawing.Size(144, 16)
        Me.chkConsiderMultiLvlNum.TabIndex = 7
        Me.chkConsiderMultiLvlNum.Text = "识别段落前的多级编号"
        Me.chkConsiderMultiLvlNum.UseVisualStyleBackColor = True
        '
        'txtPathImportDoc
        '
        Me.txtPathImportDoc.Location = New System.Drawing.Point(12, 12)
        Me.txtPathImportDoc.Name = "txtPathImportDoc"
        Me.txtPathImportDoc.ReadOnly = True
        Me.txtPathImportDoc.Size = New System.Drawing.Size(167, 21)
        Me.txtPathImportDoc.TabIndex = 6
        '
        'btnLockImportDoc
        '
        Me.btnLockImportDoc.Location = New System.Drawing.Point(185, 11)
        Me.btnLockImportDoc.Name = "btnLockImportDoc"
        Me.btnLockImportDoc.Size = New System.Drawing.Size(94, 23)
        Me.btnLockImportDoc.TabIndex = 7
        Me.btnLockImportDoc.Text = "锁定输入文档"
        Me.ToolTip1.SetToolTip(Me.btnLockImportDoc, "锁定当前 Word 文档为输入文档")
        Me.btnLockImportDoc.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 100
        '
        'cboExportTemplate
        '
        Me.cboExportTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExportTemplate.FormattingEnabled = True
        Me.cboExportTemplate.Items.AddRange(New Object() {"不分奇偶页", "分奇偶页"})
        Me.cboExportTemplate.Location = New System.Drawing.Point(185, 40)
        Me.cboExportTemplate.Name = "cboExportTemplate"
        Me.cboExportTemplate.Size = New System.Drawing.Size(93, 20)
        Me.cboExportTemplate.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cboExportTemplate, "请选择输出文档模板")
        '
        'btnRegulate
        '
        Me.btnRegulate.Location = New System.Drawing.Point(195, 177)
        Me.btnRegulate.Name = "btnRegulate"
        Me.btnRegulate.Size = New System.Drawing.Size(75, 23)
        Me.btnRegulate.TabIndex = 7
        Me.btnRegulate.Text = "规范格式"
        Me.ToolTip1.SetToolTip(Me.btnRegulate, "规范输出文档格式")
        Me.btnRegulate.UseVisualStyleBackColor = True
        '
        'txtPathExportTemplate
        '
        Me.txtPathExportTemplate.Location = New System.Drawing.Point(12, 39)
        Me.txtPathExportTemplate.Name = "txtPathExportTemplate"
        Me.txtPathExportTemplate.ReadOnly = True
        Me.txtPathExportTemplate.Size = New System.Drawing.Size(167, 21)
        Me.txtPathExportTemplate.TabIndex = 6
        '
        'btnBmLoc1
        '
        Me.btnBmLoc1.Location = New System.Drawing.Point(10, 26)
        Me.btnBmLoc1.Name = "btnBmLoc1"
        Me.btnBmLoc1.Size = New System.Drawing.Size(75, 23)
        Me.btnBmLoc1.TabIndex = 18
        Me.btnBmLoc1.Tag = "1"
        Me.btnBmLoc1.Text = "位置一"
        Me.btnBmLoc1.UseVisualStyleBackColor = True
        '
        'btnBmLoc2
        '
        Me.btnBmLoc2.Location = New System.Drawing.Point(10, 59)
        Me.btnBmLoc2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnBmLoc2.Name = "btnBmLoc2"
        Me.btnBmLoc2.Size = New System.Drawing.Size(75, 23)
        Me.btnBmLoc2.TabIndex = 18
        Me.btnBmLoc2.Tag = "2"
        Me.btnBmLoc2.Text = "位置二"
        Me.btnBmLoc2.UseVisualStyleBackColor = True
        '
        'grpMark
        '
        Me.grpMark.Controls.Add(Me.btnBmLoc1)
        Me.grpMark.Controls.Add(Me.btnBmLoc2)
        Me.grpMark.Location = New System.Drawing.Point(185, 68)
        Me.grpMark.Name = "grpMark"
        Me.grpMark.Size = New System.Drawing.Size(93, 96)
        Me.grpMark.TabIndex = 19
        Me.grpMark.TabStop = False
        Me.grpMark.Text = "标注输入文档"
        '
        'lboHeadingNames
        '
        Me.lboHeadingNames.FormattingEnabled = True
        Me.lboHeadingNames.ItemHeight = 12
        Me.lboHeadingNames.Location = New System.Drawing.Point(12, 282)
        Me.lboHeadingNames.Name = "lboHeadingNames"
        Me.lboHeadingNames.Size = New System.Drawing.Size(162, 124)
        Me.lboHeadingNames.TabIndex = 21
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(195, 321)
        Me.txtHN.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(75, 21)
        Me.txtHN.TabIndex = 22
        '
        'btnAddHN
        '
        Me.btnAddHN.Location = New System.Drawing.Point(195, 344)
        Me.btnAddHN.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.btnAddHN.Name = "btnAddHN"
        Me.btnAddHN.Size = New System.Drawing.Size(75, 23)
        Me.btnAddHN.TabIndex = 23
        Me.btnAddHN.Text = "添加"
        Me.btnAddHN.UseVisualStyleBackColor = True
        '
        'btnExpandAndShrink
        '
        Me.btnExpandAndShrink.Font = New System.Drawing.Font("SimSun", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExpandAndShrink.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExpandAndShrink.Location = New System.Drawing.Point(12, 235)
        Me.btnExpandAndShrink.Name = "btnExpandAndShrink"
        Me.btnExpandAndShrink.Size = New System.Drawing.Size(269, 16)
        Me.btnExpandAndShrink.TabIndex = 24
        Me.btnExpandAndShrink.TabStop = False
        Me.btnExpandAndShrink.Text = "︾"
        Me.btnExpandAndShrink.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 266)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "一级标题名称列表"
        '
        'btnDelHN
        '
        Me.btnDelHN.Location = New System.Drawing.Point(195, 383)
        Me.btnDelHN.Name = "btnDelHN"
        Me.btnDelHN.Size = New System.Drawing.Size(75, 23)
        Me.btnDelHN.TabIndex = 23
        Me.btnDelHN.Text = "删除"
        Me.btnDelHN.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(43, 211)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "可用次数："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefreshCount
        '
        Me.btnRefreshCount.Location = New System.Drawing.Point(195, 206)
        Me.btnRefreshCount.Name = "btnRefreshCount"
        Me.btnRefreshCount.Size = New System.Drawing.Size(75, 23)
        Me.btnRefreshCount.TabIndex = 7
        Me.btnRefreshCount.Text = "刷新次数"
        Me.btnRefreshCount.UseVisualStyleBackColor = True
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(114, 211)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(11, 12)
        Me.lblCount.TabIndex = 26
        Me.lblCount.Text = "5"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'cmsJump2Mark
        '
        Me.cmsJump2Mark.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiJump})
        Me.cmsJump2Mark.Name = "cmsJump2Mark"
        Me.cmsJump2Mark.Size = New System.Drawing.Size(101, 26)
        '
        'tsmiJump
        '
        Me.tsmiJump.Name = "tsmiJump"
        Me.tsmiJump.Size = New System.Drawing.Size(100, 22)
        Me.tsmiJump.Text = "跳转"
        '
        'btnTypeIntoDoc
        '
        Me.btnTypeIntoDoc.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnTypeIntoDoc.Location = New System.Drawing.Point(195, 282)
        Me.btnTypeIntoDoc.Name = "btnTypeIntoDoc"
        Me.btnTypeIntoDoc.Size = New System.Drawing.Size(75, 23)
        Me.btnTypeIntoDoc.TabIndex = 23
        Me.btnTypeIntoDoc.Text = "键入文档"
        Me.btnTypeIntoDoc.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'prgs
        '
        Me.prgs.CustomText = "进  度"
        Me.prgs.DisplayStyle = ProgressBarWithCaption.ProgressBarDisplayText.CustomText
        Me.prgs.Location = New System.Drawing.Point(12, 177)
        Me.prgs.Name = "prgs"
        Me.prgs.Size = New System.Drawing.Size(162, 23)
        Me.prgs.TabIndex = 20
        '
        'RegulateStylesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 417)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnExpandAndShrink)
        Me.Controls.Add(Me.btnDelHN)
        Me.Controls.Add(Me.btnTypeIntoDoc)
        Me.Controls.Add(Me.btnAddHN)
        Me.Controls.Add(Me.txtHN)
        Me.Controls.Add(Me.lboHeadingNames)
        Me.Controls.Add(Me.prgs)
        Me.Controls.Add(Me.grpMark)
        Me.Controls.Add(Me.cboExportTemplate)
        Me.Controls.Add(Me.btnRefreshCount)
        Me.Controls.Add(Me.btnRegulate)
        Me.Controls.Add(Me.txtPathExportTemplate)
        Me.Controls.Add(Me.btnLockImportDoc)
        Me.Controls.Add(Me.txtPathImportDoc)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "RegulateStylesForm"
        Me.Text = "规范格式"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpMark.ResumeLayout(False)
        Me.cmsJump2Mark.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoDeleteEmptyParas As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRegulateCaptions As System.Windows.Forms.CheckBox
    Friend WithEvents chkConsiderMultiLvlNum As System.Windows.Forms.CheckBox
    Friend WithEvents txtPathImportDoc As System.Windows.Forms.TextBox
    Friend WithEvents btnLockImportDoc As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnRegulate As System.Windows.Forms.Button
    Friend WithEvents txtPathExportTemplate As System.Windows.Forms.TextBox
    Friend WithEvents cboExportTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents btnBmLoc1 As System.Windows.Forms.Button
    Friend WithEvents btnBmLoc2 As System.Windows.Forms.Button
    Friend WithEvents grpMark As System.Windows.Forms.GroupBox
    Friend WithEvents prgs As ProgressBarWithCaption
    Friend WithEvents lboHeadingNames As System.Windows.Forms.ListBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents btnAddHN As System.Windows.Forms.Button
    Friend WithEvents btnExpandAndShrink As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDelHN As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRefreshCount As System.Windows.Forms.Button
    Protected WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmsJump2Mark As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiJump As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTypeIntoDoc As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
End Class
