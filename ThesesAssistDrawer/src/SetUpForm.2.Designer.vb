Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    'Windows 窗体设计器可以使用它修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.FlowLayoutPanel3.Controls.Add(Me.grpFigures)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpTables)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpSCKeys)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpFuncMenu)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpFuncButton)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpLanguage)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'grpPara
        '
        Me.grpPara.Controls.Add(Me.grpPasteAndClear)
        Me.grpPara.Controls.Add(Me.grpDelSpaces)
        Me.grpPara.Controls.Add(Me.lblExp35)
        resources.ApplyResources(Me.grpPara, "grpPara")
        Me.grpPara.Name = "grpPara"
        Me.grpPara.TabStop = False
        '
        'grpPasteAndClear
        '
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
        resources.ApplyResources(Me.grpPasteAndClear, "grpPasteAndClear")
        Me.grpPasteAndClear.Name = "grpPasteAndClear"
        Me.grpPasteAndClear.TabStop = False
        '
        'txtParaSign4Replace
        '
        resources.ApplyResources(Me.txtParaSign4Replace, "txtParaSign4Replace")
        Me.txtParaSign4Replace.Name = "txtParaSign4Replace"
        '
        'cboAlphaNumeric
        '
        Me.cboAlphaNumeric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlphaNumeric.FormattingEnabled = True
        Me.cboAlphaNumeric.Items.AddRange(New Object() {resources.GetString("cboAlphaNumeric.Items"), resources.GetString("cboAlphaNumeric.Items1")})
        resources.ApplyResources(Me.cboAlphaNumeric, "cboAlphaNumeric")
        Me.cboAlphaNumeric.Name = "cboAlphaNumeric"
        '
        'cboEmptyPara
        '
        Me.cboEmptyPara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmptyPara.DropDownWidth = 220
        Me.cboEmptyPara.FormattingEnabled = True
        Me.cboEmptyPara.Items.AddRange(New Object() {resources.GetString("cboEmptyPara.Items"), resources.GetString("cboEmptyPara.Items1"), resources.GetString("cboEmptyPara.Items2"), resources.GetString("cboEmptyPara.Items3")})
        resources.ApplyResources(Me.cboEmptyPara, "cboEmptyPara")
        Me.cboEmptyPara.Name = "cboEmptyPara"
        '
        'Label194
        '
        resources.ApplyResources(Me.Label194, "Label194")
        Me.Label194.Name = "Label194"
        '
        'Label193
        '
        resources.ApplyResources(Me.Label193, "Label193")
        Me.Label193.Name = "Label193"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'cboPunc
        '
        Me.cboPunc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPunc.FormattingEnabled = True
        Me.cboPunc.Items.AddRange(New Object() {resources.GetString("cboPunc.Items"), resources.GetString("cboPunc.Items1")})
        resources.ApplyResources(Me.cboPunc, "cboPunc")
        Me.cboPunc.Name = "cboPunc"
        '
        'Label192
        '
        resources.ApplyResources(Me.Label192, "Label192")
        Me.Label192.Name = "Label192"
        '
        'cboSpace
        '
        Me.cboSpace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpace.FormattingEnabled = True
        Me.cboSpace.Items.AddRange(New Object() {resources.GetString("cboSpace.Items"), resources.GetString("cboSpace.Items1"), resources.GetString("cboSpace.Items2")})
        resources.ApplyResources(Me.cboSpace, "cboSpace")
        Me.cboSpace.Name = "cboSpace"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'grpDelSpaces
        '
        Me.grpDelSpaces.Controls.Add(Me.chkNonBreakSpace)
        Me.grpDelSpaces.Controls.Add(Me.chkFullWidthSpace)
        Me.grpDelSpaces.Controls.Add(Me.chkHalfWidthSpace)
        resources.ApplyResources(Me.grpDelSpaces, "grpDelSpaces")
        Me.grpDelSpaces.Name = "grpDelSpaces"
        Me.grpDelSpaces.TabStop = False
        '
        'chkNonBreakSpace
        '
        resources.ApplyResources(Me.chkNonBreakSpace, "chkNonBreakSpace")
        Me.chkNonBreakSpace.Name = "chkNonBreakSpace"
        Me.chkNonBreakSpace.UseVisualStyleBackColor = True
        '
        'chkFullWidthSpace
        '
        resources.ApplyResources(Me.chkFullWidthSpace, "chkFullWidthSpace")
        Me.chkFullWidthSpace.Name = "chkFullWidthSpace"
        Me.chkFullWidthSpace.UseVisualStyleBackColor = True
        '
        'chkHalfWidthSpace
        '
        resources.ApplyResources(Me.chkHalfWidthSpace, "chkHalfWidthSpace")
        Me.chkHalfWidthSpace.Name = "chkHalfWidthSpace"
        Me.chkHalfWidthSpace.UseVisualStyleBackColor = True
        '
        'lblExp35
        '
        Me.lblExp35.Expandable = True
        Me.lblExp35.ExpandAll = False
        Me.lblExp35.Expanded = False
        resources.ApplyResources(Me.lblExp35, "lblExp35")
        Me.lblExp35.Name = "lblExp35"
        '
        'grpFigures
        '
        Me.grpFigures.Controls.Add(Me.nudHeight)
        Me.grpFigures.Controls.Add(Me.lblExp32)
        Me.grpFigures.Controls.Add(Me.chkChangePicWidth)
        Me.grpFigures.Controls.Add(Me.btnImportPicSize)
        Me.grpFigures.Controls.Add(Me.chkChangePicHeight)
        Me.grpFigures.Controls.Add(Me.nudWidth)
        Me.grpFigures.Controls.Add(Me.chkAutoChangePicSize)
        resources.ApplyResources(Me.grpFigures, "grpFigures")
        Me.grpFigures.Name = "grpFigures"
        Me.grpFigures.TabStop = False
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 2
        resources.ApplyResources(Me.nudHeight, "nudHeight")
        Me.nudHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudHeight.Name = "nudHeight"
        '
        'lblExp32
        '
        Me.lblExp32.Expandable = True
        Me.lblExp32.ExpandAll = False
        Me.lblExp32.Expanded = False
        resources.ApplyResources(Me.lblExp32, "lblExp32")
        Me.lblExp32.Name = "lblExp32"
        '
        'chkChangePicWidth
        '
        resources.ApplyResources(Me.chkChangePicWidth, "chkChangePicWidth")
        Me.chkChangePicWidth.Name = "chkChangePicWidth"
        Me.chkChangePicWidth.UseVisualStyleBackColor = True
        '
        'btnImportPicSize
        '
        Me.btnImportPicSize.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnImportPicSize, "btnImportPicSize")
        Me.btnImportPicSize.Name = "btnImportPicSize"
        Me.btnImportPicSize.UseVisualStyleBackColor = True
        '
        'chkChangePicHeight
        '
        resources.ApplyResources(Me.chkChangePicHeight, "chkChangePicHeight")
        Me.chkChangePicHeight.Name = "chkChangePicHeight"
        Me.chkChangePicHeight.UseVisualStyleBackColor = True
        '
        'nudWidth
        '
        Me.nudWidth.DecimalPlaces = 2
        resources.ApplyResources(Me.nudWidth, "nudWidth")
        Me.nudWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWidth.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudWidth.Name = "nudWidth"
        '
        'chkAutoChangePicSize
        '
        resources.ApplyResources(Me.chkAutoChangePicSize, "chkAutoChangePicSize")
        Me.chkAutoChangePicSize.Name = "chkAutoChangePicSize"
        Me.chkAutoChangePicSize.UseVisualStyleBackColor = False
        '
        'grpTables
        '
        Me.grpTables.Controls.Add(Me.grpThreeLineTab)
        Me.grpTables.Controls.Add(Me.lblExp37)
        resources.ApplyResources(Me.grpTables, "grpTables")
        Me.grpTables.Name = "grpTables"
        Me.grpTables.TabStop = False
        '
        'grpThreeLineTab
        '
        Me.grpThreeLineTab.Controls.Add(Me.Label196)
        Me.grpThreeLineTab.Controls.Add(Me.Label195)
        Me.grpThreeLineTab.Controls.Add(Me.cboThickWidth)
        Me.grpThreeLineTab.Controls.Add(Me.cboThinWidth)
        Me.grpThreeLineTab.Controls.Add(Me.lblExp371)
        Me.grpThreeLineTab.Controls.Add(Me.nudRowCnt)
        Me.grpThreeLineTab.Controls.Add(Me.nudThinRowNum)
        Me.grpThreeLineTab.Controls.Add(Me.nudColCnt)
        Me.grpThreeLineTab.Controls.Add(Me.Label191)
        Me.grpThreeLineTab.Controls.Add(Me.Label189)
        Me.grpThreeLineTab.Controls.Add(Me.Label190)
        resources.ApplyResources(Me.grpThreeLineTab, "grpThreeLineTab")
        Me.grpThreeLineTab.Name = "grpThreeLineTab"
        Me.grpThreeLineTab.TabStop = False
        '
        'Label196
        '
        resources.ApplyResources(Me.Label196, "Label196")
        Me.Label196.Name = "Label196"
        '
        'Label195
        '
        resources.ApplyResources(Me.Label195, "Label195")
        Me.Label195.Name = "Label195"
        '
        'cboThickWidth
        '
        Me.cboThickWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboThickWidth, "cboThickWidth")
        Me.cboThickWidth.FormattingEnabled = True
        Me.cboThickWidth.Items.AddRange(New Object() {resources.GetString("cboThickWidth.Items"), resources.GetString("cboThickWidth.Items1"), resources.GetString("cboThickWidth.Items2"), resources.GetString("cboThickWidth.Items3"), resources.GetString("cboThickWidth.Items4"), resources.GetString("cboThickWidth.Items5"), resources.GetString("cboThickWidth.Items6"), resources.GetString("cboThickWidth.Items7"), resources.GetString("cboThickWidth.Items8")})
        Me.cboThickWidth.Name = "cboThickWidth"
        '
        'cboThinWidth
        '
        Me.cboThinWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboThinWidth, "cboThinWidth")
        Me.cboThinWidth.FormattingEnabled = True
        Me.cboThinWidth.Items.AddRange(New Object() {resources.GetString("cboThinWidth.Items"), resources.GetString("cboThinWidth.Items1"), resources.GetString("cboThinWidth.Items2"), resources.GetString("cboThinWidth.Items3"), resources.GetString("cboThinWidth.Items4"), resources.GetString("cboThinWidth.Items5"), resources.GetString("cboThinWidth.Items6"), resources.GetString("cboThinWidth.Items7"), resources.GetString("cboThinWidth.Items8")})
        Me.cboThinWidth.Name = "cboThinWidth"
        '
        'lblExp371
        '
        Me.lblExp371.Expandable = True
        Me.lblExp371.ExpandAll = False
        Me.lblExp371.Expanded = False
        resources.ApplyResources(Me.lblExp371, "lblExp371")
        Me.lblExp371.Name = "lblExp371"
        '
        'nudRowCnt
        '
        resources.ApplyResources(Me.nudRowCnt, "nudRowCnt")
        Me.nudRowCnt.Maximum = New Decimal(New Integer() {63, 0, 0, 0})
        Me.nudRowCnt.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudRowCnt.Name = "nudRowCnt"
        Me.nudRowCnt.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudThinRowNum
        '
        resources.ApplyResources(Me.nudThinRowNum, "nudThinRowNum")
        Me.nudThinRowNum.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.nudThinRowNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudThinRowNum.Name = "nudThinRowNum"
        Me.nudThinRowNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudColCnt
        '
        resources.ApplyResources(Me.nudColCnt, "nudColCnt")
        Me.nudColCnt.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.nudColCnt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColCnt.Name = "nudColCnt"
        Me.nudColCnt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label191
        '
        resources.ApplyResources(Me.Label191, "Label191")
        Me.Label191.Name = "Label191"
        '
        'Label189
        '
        resources.ApplyResources(Me.Label189, "Label189")
        Me.Label189.Name = "Label189"
        '
        'Label190
        '
        resources.ApplyResources(Me.Label190, "Label190")
        Me.Label190.Name = "Label190"
        '
        'lblExp37
        '
        Me.lblExp37.Expandable = True
        Me.lblExp37.ExpandAll = False
        Me.lblExp37.Expanded = False
        resources.ApplyResources(Me.lblExp37, "lblExp37")
        Me.lblExp37.Name = "lblExp37"
        '
        'grpSCKeys
        '
        Me.grpSCKeys.Controls.Add(Me.lblExp22)
        Me.grpSCKeys.Controls.Add(Me.txtNoteJump)
        Me.grpSCKeys.Controls.Add(Me.txtReturnLoc)
        Me.grpSCKeys.Controls.Add(Me.chkRegSCKeys)
        Me.grpSCKeys.Controls.Add(Me.txtReturnLocB4Jump)
        Me.grpSCKeys.Controls.Add(Me.txtInsertRef)
        Me.grpSCKeys.Controls.Add(Me.txtRepeatCmd)
        Me.grpSCKeys.Controls.Add(Me.txtRecInsRng)
        Me.grpSCKeys.Controls.Add(Me.txtRecordLoc)
        Me.grpSCKeys.Controls.Add(Me.txtRecordRef)
        Me.grpSCKeys.Controls.Add(Me.txtEditRefs)
        Me.grpSCKeys.Controls.Add(Me.txtEquCaption)
        Me.grpSCKeys.Controls.Add(Me.txtTabCaption)
        Me.grpSCKeys.Controls.Add(Me.txtFigCaption)
        Me.grpSCKeys.Controls.Add(Me.txtQuickCaption)
        Me.grpSCKeys.Controls.Add(Me.Label187)
        Me.grpSCKeys.Controls.Add(Me.Label205)
        Me.grpSCKeys.Controls.Add(Me.Label8)
        Me.grpSCKeys.Controls.Add(Me.lblRecordLoc)
        Me.grpSCKeys.Controls.Add(Me.lblRecordRef)
        Me.grpSCKeys.Controls.Add(Me.Label206)
        Me.grpSCKeys.Controls.Add(Me.Label198)
        Me.grpSCKeys.Controls.Add(Me.lblInsertFootnote)
        Me.grpSCKeys.Controls.Add(Me.Label10)
        Me.grpSCKeys.Controls.Add(Me.lblEditRefs)
        Me.grpSCKeys.Controls.Add(Me.Label11)
        Me.grpSCKeys.Controls.Add(Me.Label12)
        Me.grpSCKeys.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.grpSCKeys, "grpSCKeys")
        Me.grpSCKeys.Name = "grpSCKeys"
        Me.grpSCKeys.TabStop = False
        '
        'lblExp22
        '
        Me.lblExp22.Expandable = True
        Me.lblExp22.ExpandAll = False
        Me.lblExp22.Expanded = False
        resources.ApplyResources(Me.lblExp22, "lblExp22")
        Me.lblExp22.Name = "lblExp22"
        '
        'txtNoteJump
        '
        resources.ApplyResources(Me.txtNoteJump, "txtNoteJump")
        Me.txtNoteJump.Name = "txtNoteJump"
        '
        'txtReturnLoc
        '
        resources.ApplyResources(Me.txtReturnLoc, "txtReturnLoc")
        Me.txtReturnLoc.Name = "txtReturnLoc"
        '
        'chkRegSCKeys
        '
        resources.ApplyResources(Me.chkRegSCKeys, "chkRegSCKeys")
        Me.chkRegSCKeys.Name = "chkRegSCKeys"
        Me.chkRegSCKeys.UseVisualStyleBackColor = False
        '
        'txtReturnLocB4Jump
        '
        resources.ApplyResources(Me.txtReturnLocB4Jump, "txtReturnLocB4Jump")
        Me.txtReturnLocB4Jump.Name = "txtReturnLocB4Jump"
        '
        'txtInsertRef
        '
        resources.ApplyResources(Me.txtInsertRef, "txtInsertRef")
        Me.txtInsertRef.Name = "txtInsertRef"
        '
        'txtRepeatCmd
        '
        resources.ApplyResources(Me.txtRepeatCmd, "txtRepeatCmd")
        Me.txtRepeatCmd.Name = "txtRepeatCmd"
        '
        'txtRecInsRng
        '
        resources.ApplyResources(Me.txtRecInsRng, "txtRecInsRng")
        Me.txtRecInsRng.Name = "txtRecInsRng"
        '
        'txtRecordLoc
        '
        resources.ApplyResources(Me.txtRecordLoc, "txtRecordLoc")
        Me.txtRecordLoc.Name = "txtRecordLoc"
        '
        'txtRecordRef
        '
        resources.ApplyResources(Me.txtRecordRef, "txtRecordRef")
        Me.txtRecordRef.Name = "txtRecordRef"
        '
        'txtEditRefs
        '
        resources.ApplyResources(Me.txtEditRefs, "txtEditRefs")
        Me.txtEditRefs.Name = "txtEditRefs"
        '
        'txtEquCaption
        '
        resources.ApplyResources(Me.txtEquCaption, "txtEquCaption")
        Me.txtEquCaption.Name = "txtEquCaption"
        '
        'txtTabCaption
        '
        resources.ApplyResources(Me.txtTabCaption, "txtTabCaption")
        Me.txtTabCaption.Name = "txtTabCaption"
        '
        'txtFigCaption
        '
        resources.ApplyResources(Me.txtFigCaption, "txtFigCaption")
        Me.txtFigCaption.Name = "txtFigCaption"
        '
        'txtQuickCaption
        '
        resources.ApplyResources(Me.txtQuickCaption, "txtQuickCaption")
        Me.txtQuickCaption.Name = "txtQuickCaption"
        '
        'Label187
        '
        resources.ApplyResources(Me.Label187, "Label187")
        Me.Label187.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label187.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label187.Name = "Label187"
        '
        'Label205
        '
        resources.ApplyResources(Me.Label205, "Label205")
        Me.Label205.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label205.Name = "Label205"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Name = "Label8"
        '
        'lblRecordLoc
        '
        resources.ApplyResources(Me.lblRecordLoc, "lblRecordLoc")
        Me.lblRecordLoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRecordLoc.Name = "lblRecordLoc"
        '
        'lblRecordRef
        '
        resources.ApplyResources(Me.lblRecordRef, "lblRecordRef")
        Me.lblRecordRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRecordRef.Name = "lblRecordRef"
        '
        'Label206
        '
        resources.ApplyResources(Me.Label206, "Label206")
        Me.Label206.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label206.Name = "Label206"
        '
        'Label198
        '
        resources.ApplyResources(Me.Label198, "Label198")
        Me.Label198.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label198.Name = "Label198"
        '
        'lblInsertFootnote
        '
        resources.ApplyResources(Me.lblInsertFootnote, "lblInsertFootnote")
        Me.lblInsertFootnote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInsertFootnote.Name = "lblInsertFootnote"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Name = "Label10"
        '
        'lblEditRefs
        '
        resources.ApplyResources(Me.lblEditRefs, "lblEditRefs")
        Me.lblEditRefs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEditRefs.Name = "lblEditRefs"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Name = "Label13"
        '
        'grpFuncMenu
        '
        Me.grpFuncMenu.Controls.Add(Me.chkRecommendedTsmis)
        Me.grpFuncMenu.Controls.Add(Me.Label197)
        Me.grpFuncMenu.Controls.Add(Me.Label180)
        Me.grpFuncMenu.Controls.Add(Me.Label44)
        Me.grpFuncMenu.Controls.Add(Me.lblExp34)
        Me.grpFuncMenu.Controls.Add(Me.chkFieldsTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkTemplateTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkRefsTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkTabTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkStyleManageTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkBmManagementTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkFigTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkLayoutAdjustmentTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkChapSecTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkPageOrientationTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkParaTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkMultiFigLayoutTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkContentsTsmi)
        Me.grpFuncMenu.Controls.Add(Me.chkPaperModify)
        Me.grpFuncMenu.Controls.Add(Me.chkSelected)
        Me.grpFuncMenu.Controls.Add(Me.chkSysUtils)
        Me.grpFuncMenu.Controls.Add(Me.chkPaperCheck)
        resources.ApplyResources(Me.grpFuncMenu, "grpFuncMenu")
        Me.grpFuncMenu.Name = "grpFuncMenu"
        Me.grpFuncMenu.TabStop = False
        '
        'chkRecommendedTsmis
        '
        resources.ApplyResources(Me.chkRecommendedTsmis, "chkRecommendedTsmis")
        Me.chkRecommendedTsmis.Name = "chkRecommendedTsmis"
        Me.chkRecommendedTsmis.UseVisualStyleBackColor = True
        '
        'Label197
        '
        Me.Label197.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label197, "Label197")
        Me.Label197.Name = "Label197"
        '
        'Label180
        '
        Me.Label180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label180, "Label180")
        Me.Label180.Name = "Label180"
        '
        'Label44
        '
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'lblExp34
        '
        Me.lblExp34.Expandable = True
        Me.lblExp34.ExpandAll = False
        Me.lblExp34.Expanded = False
        resources.ApplyResources(Me.lblExp34, "lblExp34")
        Me.lblExp34.Name = "lblExp34"
        '
        'chkFieldsTsmi
        '
        resources.ApplyResources(Me.chkFieldsTsmi, "chkFieldsTsmi")
        Me.chkFieldsTsmi.Name = "chkFieldsTsmi"
        Me.chkFieldsTsmi.UseVisualStyleBackColor = True
        '
        'chkTemplateTsmi
        '
        resources.ApplyResources(Me.chkTemplateTsmi, "chkTemplateTsmi")
        Me.chkTemplateTsmi.Name = "chkTemplateTsmi"
        Me.chkTemplateTsmi.UseVisualStyleBackColor = True
        '
        'chkRefsTsmi
        '
        resources.ApplyResources(Me.chkRefsTsmi, "chkRefsTsmi")
        Me.chkRefsTsmi.Name = "chkRefsTsmi"
        Me.chkRefsTsmi.UseVisualStyleBackColor = True
        '
        'chkTabTsmi
        '
        resources.ApplyResources(Me.chkTabTsmi, "chkTabTsmi")
        Me.chkTabTsmi.Name = "chkTabTsmi"
        Me.chkTabTsmi.UseVisualStyleBackColor = True
        '
        'chkStyleManageTsmi
        '
        resources.ApplyResources(Me.chkStyleManageTsmi, "chkStyleManageTsmi")
        Me.chkStyleManageTsmi.Name = "chkStyleManageTsmi"
        Me.chkStyleManageTsmi.UseVisualStyleBackColor = True
        '
        'chkBmManagementTsmi
        '
        resources.ApplyResources(Me.chkBmManagementTsmi, "chkBmManagementTsmi")
        Me.chkBmManagementTsmi.Name = "chkBmManagementTsmi"
        Me.chkBmManagementTsmi.UseVisualStyleBackColor = True
        '
        'chkFigTsmi
        '
        resources.ApplyResources(Me.chkFigTsmi, "chkFigTsmi")
        Me.chkFigTsmi.Name = "chkFigTsmi"
        Me.chkFigTsmi.UseVisualStyleBackColor = True
        '
        'chkLayoutAdjustmentTsmi
        '
        resources.ApplyResources(Me.chkLayoutAdjustmentTsmi, "chkLayoutAdjustmentTsmi")
        Me.chkLayoutAdjustmentTsmi.Name = "chkLayoutAdjustmentTsmi"
        Me.chkLayoutAdjustmentTsmi.UseVisualStyleBackColor = True
        '
        'chkChapSecTsmi
        '
        resources.ApplyResources(Me.chkChapSecTsmi, "chkChapSecTsmi")
        Me.chkChapSecTsmi.Name = "chkChapSecTsmi"
        Me.chkChapSecTsmi.UseVisualStyleBackColor = True
        '
        'chkPageOrientationTsmi
        '
        resources.ApplyResources(Me.chkPageOrientationTsmi, "chkPageOrientationTsmi")
        Me.chkPageOrientationTsmi.Name = "chkPageOrientationTsmi"
        Me.chkPageOrientationTsmi.UseVisualStyleBackColor = True
        '
        'chkParaTsmi
        '
        resources.ApplyResources(Me.chkParaTsmi, "chkParaTsmi")
        Me.chkParaTsmi.Name = "chkParaTsmi"
        Me.chkParaTsmi.UseVisualStyleBackColor = True
        '
        'chkMultiFigLayoutTsmi
        '
        resources.ApplyResources(Me.chkMultiFigLayoutTsmi, "chkMultiFigLayoutTsmi")
        Me.chkMultiFigLayoutTsmi.Name = "chkMultiFigLayoutTsmi"
        Me.chkMultiFigLayoutTsmi.UseVisualStyleBackColor = True
        '
        'chkContentsTsmi
        '
        resources.ApplyResources(Me.chkContentsTsmi, "chkContentsTsmi")
        Me.chkContentsTsmi.Name = "chkContentsTsmi"
        Me.chkContentsTsmi.UseVisualStyleBackColor = True
        '
        'chkPaperModify
        '
        resources.ApplyResources(Me.chkPaperModify, "chkPaperModify")
        Me.chkPaperModify.Name = "chkPaperModify"
        Me.chkPaperModify.UseVisualStyleBackColor = True
        '
        'chkSelected
        '
        resources.ApplyResources(Me.chkSelected, "chkSelected")
        Me.chkSelected.Name = "chkSelected"
        Me.chkSelected.UseVisualStyleBackColor = True
        '
        'chkSysUtils
        '
        resources.ApplyResources(Me.chkSysUtils, "chkSysUtils")
        Me.chkSysUtils.Name = "chkSysUtils"
        Me.chkSysUtils.UseVisualStyleBackColor = True
        '
        'chkPaperCheck
        '
        resources.ApplyResources(Me.chkPaperCheck, "chkPaperCheck")
        Me.chkPaperCheck.Name = "chkPaperCheck"
        Me.chkPaperCheck.UseVisualStyleBackColor = True
        '
        'grpFuncButton
        '
        Me.grpFuncButton.Controls.Add(Me.lblColorButtonHighlight)
        Me.grpFuncButton.Controls.Add(Me.lblColorButtonBG)
        Me.grpFuncButton.Controls.Add(Me.lblColorButtonText)
        Me.grpFuncButton.Controls.Add(Me.btnColorButtonBG)
        Me.grpFuncButton.Controls.Add(Me.btnColorButtonHighlight)
        Me.grpFuncButton.Controls.Add(Me.btnColorButtonText)
        Me.grpFuncButton.Controls.Add(Me.lblExp36)
        Me.grpFuncButton.Controls.Add(Me.chkCustomColorButtons)
        Me.grpFuncButton.Controls.Add(Me.chkShowButtons)
        resources.ApplyResources(Me.grpFuncButton, "grpFuncButton")
        Me.grpFuncButton.Name = "grpFuncButton"
        Me.grpFuncButton.TabStop = False
        '
        'lblColorButtonHighlight
        '
        Me.lblColorButtonHighlight.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblColorButtonHighlight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblColorButtonHighlight, "lblColorButtonHighlight")
        Me.lblColorButtonHighlight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColorButtonHighlight.Name = "lblColorButtonHighlight"
        '
        'lblColorButtonBG
        '
        Me.lblColorButtonBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblColorButtonBG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColorButtonBG.ContextMenuStrip = Me.cmsColorButtonBG
        resources.ApplyResources(Me.lblColorButtonBG, "lblColorButtonBG")
        Me.lblColorButtonBG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColorButtonBG.Name = "lblColorButtonBG"
        '
        'cmsColorButtonBG
        '
        Me.cmsColorButtonBG.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTransparent})
        Me.cmsColorButtonBG.Name = "ContextMenuStrip2"
        resources.ApplyResources(Me.cmsColorButtonBG, "cmsColorButtonBG")
        '
        'tsmiTransparent
        '
        Me.tsmiTransparent.Name = "tsmiTransparent"
        resources.ApplyResources(Me.tsmiTransparent, "tsmiTransparent")
        '
        'lblColorButtonText
        '
        Me.lblColorButtonText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblColorButtonText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblColorButtonText, "lblColorButtonText")
        Me.lblColorButtonText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColorButtonText.Name = "lblColorButtonText"
        '
        'btnColorButtonBG
        '
        Me.btnColorButtonBG.ContextMenuStrip = Me.cmsColorButtonBG
        resources.ApplyResources(Me.btnColorButtonBG, "btnColorButtonBG")
        Me.btnColorButtonBG.Name = "btnColorButtonBG"
        Me.btnColorButtonBG.UseVisualStyleBackColor = True
        '
        'btnColorButtonHighlight
        '
        resources.ApplyResources(Me.btnColorButtonHighlight, "btnColorButtonHighlight")
        Me.btnColorButtonHighlight.Name = "btnColorButtonHighlight"
        Me.btnColorButtonHighlight.UseVisualStyleBackColor = True
        '
        'btnColorButtonText
        '
        resources.ApplyResources(Me.btnColorButtonText, "btnColorButtonText")
        Me.btnColorButtonText.Name = "btnColorButtonText"
        Me.btnColorButtonText.UseVisualStyleBackColor = True
        '
        'lblExp36
        '
        Me.lblExp36.Expandable = True
        Me.lblExp36.ExpandAll = False
        Me.lblExp36.Expanded = False
        resources.ApplyResources(Me.lblExp36, "lblExp36")
        Me.lblExp36.Name = "lblExp36"
        '
        'chkCustomColorButtons
        '
        resources.ApplyResources(Me.chkCustomColorButtons, "chkCustomColorButtons")
        Me.chkCustomColorButtons.Name = "chkCustomColorButtons"
        Me.chkCustomColorButtons.UseVisualStyleBackColor = True
        '
        'chkShowButtons
        '
        resources.ApplyResources(Me.chkShowButtons, "chkShowButtons")
        Me.chkShowButtons.Name = "chkShowButtons"
        Me.chkShowButtons.UseVisualStyleBackColor = True
        '
        'grpLanguage
        '
        Me.grpLanguage.Controls.Add(Me.cboLanguageSelect)
        Me.grpLanguage.Controls.Add(Me.Label162)
        Me.grpLanguage.Controls.Add(Me.lblExp23)
        resources.ApplyResources(Me.grpLanguage, "grpLanguage")
        Me.grpLanguage.Name = "grpLanguage"
        Me.grpLanguage.TabStop = False
        '
        'cboLanguageSelect
        '
        Me.cboLanguageSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboLanguageSelect, "cboLanguageSelect")
        Me.cboLanguageSelect.FormattingEnabled = True
        Me.cboLanguageSelect.Items.AddRange(New Object() {resources.GetString("cboLanguageSelect.Items"), resources.GetString("cboLanguageSelect.Items1"), resources.GetString("cboLanguageSelect.Items2")})
        Me.cboLanguageSelect.Name = "cboLanguageSelect"
        '
        'Label162
        '
        resources.ApplyResources(Me.Label162, "Label162")
        Me.Label162.Name = "Label162"
        '
        'lblExp23
        '
        Me.lblExp23.Expandable = True
        Me.lblExp23.ExpandAll = False
        Me.lblExp23.Expanded = False
        resources.ApplyResources(Me.lblExp23, "lblExp23")
        Me.lblExp23.Name = "lblExp23"
        '
        'lblExp3
        '
        Me.lblExp3.Expandable = True
        Me.lblExp3.ExpandAll = True
        Me.lblExp3.Expanded = False
        resources.ApplyResources(Me.lblExp3, "lblExp3")
        Me.lblExp3.Name = "lblExp3"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.FlowLayoutPanel2)
        Me.GroupBox5.Controls.Add(Me.lblExp2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.grpCaptions)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpFootNotes)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpCrossRefs)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpRefs)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'grpCaptions
        '
        Me.grpCaptions.Controls.Add(Me.lblExp12)
        Me.grpCaptions.Controls.Add(Me.chkAutoCapUpdate)
        Me.grpCaptions.Controls.Add(Me.chkAutoCapLvl)
        Me.grpCaptions.Controls.Add(Me.chkChapNumLegal)
        Me.grpCaptions.Controls.Add(Me.chkAutoCaption)
        resources.ApplyResources(Me.grpCaptions, "grpCaptions")
        Me.grpCaptions.Name = "grpCaptions"
        Me.grpCaptions.TabStop = False
        '
        'lblExp12
        '
        Me.lblExp12.Expandable = True
        Me.lblExp12.ExpandAll = False
        Me.lblExp12.Expanded = False
        resources.ApplyResources(Me.lblExp12, "lblExp12")
        Me.lblExp12.Name = "lblExp12"
        '
        'chkAutoCapUpdate
        '
        resources.ApplyResources(Me.chkAutoCapUpdate, "chkAutoCapUpdate")
        Me.chkAutoCapUpdate.Name = "chkAutoCapUpdate"
        Me.chkAutoCapUpdate.UseVisualStyleBackColor = False
        '
        'chkAutoCapLvl
        '
        resources.ApplyResources(Me.chkAutoCapLvl, "chkAutoCapLvl")
        Me.chkAutoCapLvl.Name = "chkAutoCapLvl"
        Me.chkAutoCapLvl.UseVisualStyleBackColor = False
        '
        'chkChapNumLegal
        '
        resources.ApplyResources(Me.chkChapNumLegal, "chkChapNumLegal")
        Me.chkChapNumLegal.Name = "chkChapNumLegal"
        Me.chkChapNumLegal.UseVisualStyleBackColor = False
        '
        'chkAutoCaption
        '
        resources.ApplyResources(Me.chkAutoCaption, "chkAutoCaption")
        Me.chkAutoCaption.Name = "chkAutoCaption"
        Me.chkAutoCaption.UseVisualStyleBackColor = False
        '
        'grpFootNotes
        '
        Me.grpFootNotes.Controls.Add(Me.btnCircledNumber)
        Me.grpFootNotes.Controls.Add(Me.lblExp33)
        Me.grpFootNotes.Controls.Add(Me.nudFnSBV)
        Me.grpFootNotes.Controls.Add(Me.cboFnSBU)
        Me.grpFootNotes.Controls.Add(Me.chkFnSepIndent)
        Me.grpFootNotes.Controls.Add(Me.chkFnIndent)
        Me.grpFootNotes.Controls.Add(Me.cboNumberRule)
        Me.grpFootNotes.Controls.Add(Me.cboNumberStyle)
        Me.grpFootNotes.Controls.Add(Me.Label78)
        Me.grpFootNotes.Controls.Add(Me.Label77)
        Me.grpFootNotes.Controls.Add(Me.Label75)
        resources.ApplyResources(Me.grpFootNotes, "grpFootNotes")
        Me.grpFootNotes.Name = "grpFootNotes"
        Me.grpFootNotes.TabStop = False
        '
        'btnCircledNumber
        '
        resources.ApplyResources(Me.btnCircledNumber, "btnCircledNumber")
        Me.btnCircledNumber.Name = "btnCircledNumber"
        Me.btnCircledNumber.UseVisualStyleBackColor = True
        '
        'lblExp33
        '
        Me.lblExp33.Expandable = True
        Me.lblExp33.ExpandAll = False
        Me.lblExp33.Expanded = False
        resources.ApplyResources(Me.lblExp33, "lblExp33")
        Me.lblExp33.Name = "lblExp33"
        '
        'nudFnSBV
        '
        Me.nudFnSBV.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFnSBV, "nudFnSBV")
        Me.nudFnSBV.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFnSBV.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudFnSBV.Name = "nudFnSBV"
        '
        'cboFnSBU
        '
        Me.cboFnSBU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFnSBU, "cboFnSBU")
        Me.cboFnSBU.FormattingEnabled = True
        Me.cboFnSBU.Name = "cboFnSBU"
        '
        'chkFnSepIndent
        '
        resources.ApplyResources(Me.chkFnSepIndent, "chkFnSepIndent")
        Me.chkFnSepIndent.Name = "chkFnSepIndent"
        Me.chkFnSepIndent.UseVisualStyleBackColor = True
        '
        'chkFnIndent
        '
        resources.ApplyResources(Me.chkFnIndent, "chkFnIndent")
        Me.chkFnIndent.Name = "chkFnIndent"
        Me.chkFnIndent.UseVisualStyleBackColor = True
        '
        'cboNumberRule
        '
        Me.cboNumberRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumberRule.DropDownWidth = 142
        resources.ApplyResources(Me.cboNumberRule, "cboNumberRule")
        Me.cboNumberRule.FormattingEnabled = True
        Me.cboNumberRule.Items.AddRange(New Object() {resources.GetString("cboNumberRule.Items"), resources.GetString("cboNumberRule.Items1"), resources.GetString("cboNumberRule.Items2")})
        Me.cboNumberRule.Name = "cboNumberRule"
        '
        'cboNumberStyle
        '
        resources.ApplyResources(Me.cboNumberStyle, "cboNumberStyle")
        Me.cboNumberStyle.FormattingEnabled = True
        Me.cboNumberStyle.Items.AddRange(New Object() {resources.GetString("cboNumberStyle.Items"), resources.GetString("cboNumberStyle.Items1"), resources.GetString("cboNumberStyle.Items2"), resources.GetString("cboNumberStyle.Items3"), resources.GetString("cboNumberStyle.Items4"), resources.GetString("cboNumberStyle.Items5")})
        Me.cboNumberStyle.Name = "cboNumberStyle"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'grpCrossRefs
        '
        Me.grpCrossRefs.Controls.Add(Me.grpCaptionCR)
        Me.grpCrossRefs.Controls.Add(Me.lblExp13)
        Me.grpCrossRefs.Controls.Add(Me.chkAutoInsertRef)
        resources.ApplyResources(Me.grpCrossRefs, "grpCrossRefs")
        Me.grpCrossRefs.Name = "grpCrossRefs"
        Me.grpCrossRefs.TabStop = False
        '
        'grpCaptionCR
        '
        Me.grpCaptionCR.Controls.Add(Me.txtEquCapCRendText)
        Me.grpCaptionCR.Controls.Add(Me.txtTabCapCRendText)
        Me.grpCaptionCR.Controls.Add(Me.txtFigCapCRendText)
        Me.grpCaptionCR.Controls.Add(Me.lblExp131)
        Me.grpCaptionCR.Controls.Add(Me.txtEquCapCRheadText)
        Me.grpCaptionCR.Controls.Add(Me.txtTabCapCRheadText)
        Me.grpCaptionCR.Controls.Add(Me.txtFigCapCRheadText)
        Me.grpCaptionCR.Controls.Add(Me.comboFormatSettings)
        Me.grpCaptionCR.Controls.Add(Me.Label56)
        Me.grpCaptionCR.Controls.Add(Me.Label50)
        Me.grpCaptionCR.Controls.Add(Me.Label40)
        Me.grpCaptionCR.Controls.Add(Me.Label47)
        resources.ApplyResources(Me.grpCaptionCR, "grpCaptionCR")
        Me.grpCaptionCR.Name = "grpCaptionCR"
        Me.grpCaptionCR.TabStop = False
        '
        'txtEquCapCRendText
        '
        resources.ApplyResources(Me.txtEquCapCRendText, "txtEquCapCRendText")
        Me.txtEquCapCRendText.Name = "txtEquCapCRendText"
        Me.txtEquCapCRendText.Prompt = "尾部文本"
        '
        'txtTabCapCRendText
        '
        resources.ApplyResources(Me.txtTabCapCRendText, "txtTabCapCRendText")
        Me.txtTabCapCRendText.Name = "txtTabCapCRendText"
        Me.txtTabCapCRendText.Prompt = "尾部文本"
        '
        'txtFigCapCRendText
        '
        resources.ApplyResources(Me.txtFigCapCRendText, "txtFigCapCRendText")
        Me.txtFigCapCRendText.Name = "txtFigCapCRendText"
        Me.txtFigCapCRendText.Prompt = "尾部文本"
        '
        'lblExp131
        '
        Me.lblExp131.Expandable = True
        Me.lblExp131.ExpandAll = False
        Me.lblExp131.Expanded = False
        resources.ApplyResources(Me.lblExp131, "lblExp131")
        Me.lblExp131.Name = "lblExp131"
        '
        'txtEquCapCRheadText
        '
        resources.ApplyResources(Me.txtEquCapCRheadText, "txtEquCapCRheadText")
        Me.txtEquCapCRheadText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEquCapCRheadText.Name = "txtEquCapCRheadText"
        Me.txtEquCapCRheadText.Prompt = "头部文本"
        '
        'txtTabCapCRheadText
        '
        resources.ApplyResources(Me.txtTabCapCRheadText, "txtTabCapCRheadText")
        Me.txtTabCapCRheadText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTabCapCRheadText.Name = "txtTabCapCRheadText"
        Me.txtTabCapCRheadText.Prompt = "头部文本"
        '
        'txtFigCapCRheadText
        '
        resources.ApplyResources(Me.txtFigCapCRheadText, "txtFigCapCRheadText")
        Me.txtFigCapCRheadText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFigCapCRheadText.Name = "txtFigCapCRheadText"
        Me.txtFigCapCRheadText.Prompt = "头部文本"
        '
        'comboFormatSettings
        '
        Me.comboFormatSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFormatSettings.DropDownWidth = 260
        resources.ApplyResources(Me.comboFormatSettings, "comboFormatSettings")
        Me.comboFormatSettings.FormattingEnabled = True
        Me.comboFormatSettings.Items.AddRange(New Object() {resources.GetString("comboFormatSettings.Items"), resources.GetString("comboFormatSettings.Items1"), resources.GetString("comboFormatSettings.Items2"), resources.GetString("comboFormatSettings.Items3")})
        Me.comboFormatSettings.Name = "comboFormatSettings"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'lblExp13
        '
        Me.lblExp13.Expandable = True
        Me.lblExp13.ExpandAll = False
        Me.lblExp13.Expanded = False
        resources.ApplyResources(Me.lblExp13, "lblExp13")
        Me.lblExp13.Name = "lblExp13"
        '
        'chkAutoInsertRef
        '
        resources.ApplyResources(Me.chkAutoInsertRef, "chkAutoInsertRef")
        Me.chkAutoInsertRef.Name = "chkAutoInsertRef"
        Me.chkAutoInsertRef.UseVisualStyleBackColor = False
        '
        'grpRefs
        '
        Me.grpRefs.Controls.Add(Me.chkAutoPopRefTypeOptions)
        Me.grpRefs.Controls.Add(Me.chkAutoMergeConsecRefs)
        Me.grpRefs.Controls.Add(Me.lblExp14)
        Me.grpRefs.Controls.Add(Me.GroupBox16)
        Me.grpRefs.Controls.Add(Me.GroupBox15)
        resources.ApplyResources(Me.grpRefs, "grpRefs")
        Me.grpRefs.Name = "grpRefs"
        Me.grpRefs.TabStop = False
        '
        'chkAutoPopRefTypeOptions
        '
        resources.ApplyResources(Me.chkAutoPopRefTypeOptions, "chkAutoPopRefTypeOptions")
        Me.chkAutoPopRefTypeOptions.Name = "chkAutoPopRefTypeOptions"
        Me.chkAutoPopRefTypeOptions.UseVisualStyleBackColor = True
        '
        'chkAutoMergeConsecRefs
        '
        resources.ApplyResources(Me.chkAutoMergeConsecRefs, "chkAutoMergeConsecRefs")
        Me.chkAutoMergeConsecRefs.Name = "chkAutoMergeConsecRefs"
        Me.ToolTip1.SetToolTip(Me.chkAutoMergeConsecRefs, resources.GetString("chkAutoMergeConsecRefs.ToolTip"))
        Me.chkAutoMergeConsecRefs.UseVisualStyleBackColor = True
        '
        'lblExp14
        '
        Me.lblExp14.Expandable = True
        Me.lblExp14.ExpandAll = False
        Me.lblExp14.Expanded = False
        resources.ApplyResources(Me.lblExp14, "lblExp14")
        Me.lblExp14.Name = "lblExp14"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.radioRefListPara)
        Me.GroupBox16.Controls.Add(Me.radioRefEndNote)
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        '
        'radioRefListPara
        '
        resources.ApplyResources(Me.radioRefListPara, "radioRefListPara")
        Me.radioRefListPara.Name = "radioRefListPara"
        Me.radioRefListPara.TabStop = True
        Me.radioRefListPara.UseVisualStyleBackColor = True
        '
        'radioRefEndNote
        '
        resources.ApplyResources(Me.radioRefEndNote, "radioRefEndNote")
        Me.radioRefEndNote.Name = "radioRefEndNote"
        Me.radioRefEndNote.TabStop = True
        Me.radioRefEndNote.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.radioRefStyleNormal)
        Me.GroupBox15.Controls.Add(Me.Label7)
        Me.GroupBox15.Controls.Add(Me.radioRefStyleSuperScript)
        Me.GroupBox15.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        '
        'radioRefStyleNormal
        '
        resources.ApplyResources(Me.radioRefStyleNormal, "radioRefStyleNormal")
        Me.radioRefStyleNormal.Name = "radioRefStyleNormal"
        Me.radioRefStyleNormal.TabStop = True
        Me.radioRefStyleNormal.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'radioRefStyleSuperScript
        '
        resources.ApplyResources(Me.radioRefStyleSuperScript, "radioRefStyleSuperScript")
        Me.radioRefStyleSuperScript.Name = "radioRefStyleSuperScript"
        Me.radioRefStyleSuperScript.TabStop = True
        Me.radioRefStyleSuperScript.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lblExp2
        '
        Me.lblExp2.Expandable = True
        Me.lblExp2.ExpandAll = True
        Me.lblExp2.Expanded = False
        resources.ApplyResources(Me.lblExp2, "lblExp2")
        Me.lblExp2.Name = "lblExp2"
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.FlowLayoutPanel1)
        Me.GroupBox4.Controls.Add(Me.lblExp1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.ContextMenuStrip = Me.cmsLoadStyles
        Me.FlowLayoutPanel1.Controls.Add(Me.grpFigCap)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpTabCap)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpEquCap)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'cmsLoadStyles
        '
        Me.cmsLoadStyles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLoadStyleInfo, Me.tsmiLoadStyleInfo4mPara, Me.tsmiUnloadStyleInfo})
        Me.cmsLoadStyles.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.cmsLoadStyles, "cmsLoadStyles")
        '
        'tsmiLoadStyleInfo
        '
        Me.tsmiLoadStyleInfo.Name = "tsmiLoadStyleInfo"
        resources.ApplyResources(Me.tsmiLoadStyleInfo, "tsmiLoadStyleInfo")
        '
        'tsmiLoadStyleInfo4mPara
        '
        Me.tsmiLoadStyleInfo4mPara.Name = "tsmiLoadStyleInfo4mPara"
        resources.ApplyResources(Me.tsmiLoadStyleInfo4mPara, "tsmiLoadStyleInfo4mPara")
        '
        'tsmiUnloadStyleInfo
        '
        Me.tsmiUnloadStyleInfo.Name = "tsmiUnloadStyleInfo"
        resources.ApplyResources(Me.tsmiUnloadStyleInfo, "tsmiUnloadStyleInfo")
        '
        'grpFigCap
        '
        Me.grpFigCap.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpFigCap.Controls.Add(Me.Label102)
        Me.grpFigCap.Controls.Add(Me.Label112)
        Me.grpFigCap.Controls.Add(Me.lblParaSpaceFigCap)
        Me.grpFigCap.Controls.Add(Me.cboFigCapLineSpacingUnit)
        Me.grpFigCap.Controls.Add(Me.nudFigCapLineSpacingValue)
        Me.grpFigCap.Controls.Add(Me.nudFigCapSpaceAfterValue)
        Me.grpFigCap.Controls.Add(Me.nudFigCapSpaceBeforeValue)
        Me.grpFigCap.Controls.Add(Me.cboFigCapSpaceAfterUnit)
        Me.grpFigCap.Controls.Add(Me.cboFigCapSpaceBeforeUnit)
        Me.grpFigCap.Controls.Add(Me.chkFigCaptionFontItalic)
        Me.grpFigCap.Controls.Add(Me.chkFigCaptionFontBold)
        Me.grpFigCap.Controls.Add(Me.lblExp21)
        Me.grpFigCap.Controls.Add(Me.btnFigCapChgLblName)
        Me.grpFigCap.Controls.Add(Me.chkFigCapBilingual)
        Me.grpFigCap.Controls.Add(Me.pnlBilingualFigCap)
        Me.grpFigCap.Controls.Add(Me.Label23)
        Me.grpFigCap.Controls.Add(Me.Label20)
        Me.grpFigCap.Controls.Add(Me.comboFigCapNumTrailing)
        Me.grpFigCap.Controls.Add(Me.comboFigCapLblTrailing)
        Me.grpFigCap.Controls.Add(Me.comboFigCapStyleName)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionFontSize)
        Me.grpFigCap.Controls.Add(Me.Label161)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionLbl)
        Me.grpFigCap.Controls.Add(Me.Label46)
        Me.grpFigCap.Controls.Add(Me.Label184)
        Me.grpFigCap.Controls.Add(Me.chkFigCapNotInclLbl)
        Me.grpFigCap.Controls.Add(Me.Label21)
        Me.grpFigCap.Controls.Add(Me.Label26)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionFontName)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionLvl)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionLoc)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionSep)
        Me.grpFigCap.Controls.Add(Me.Label32)
        Me.grpFigCap.Controls.Add(Me.Label31)
        resources.ApplyResources(Me.grpFigCap, "grpFigCap")
        Me.grpFigCap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpFigCap.Name = "grpFigCap"
        Me.grpFigCap.TabStop = False
        '
        'Label102
        '
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.Name = "Label102"
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.Name = "Label112"
        '
        'lblParaSpaceFigCap
        '
        resources.ApplyResources(Me.lblParaSpaceFigCap, "lblParaSpaceFigCap")
        Me.lblParaSpaceFigCap.Name = "lblParaSpaceFigCap"
        '
        'cboFigCapLineSpacingUnit
        '
        Me.cboFigCapLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFigCapLineSpacingUnit, "cboFigCapLineSpacingUnit")
        Me.cboFigCapLineSpacingUnit.FormattingEnabled = True
        Me.cboFigCapLineSpacingUnit.Name = "cboFigCapLineSpacingUnit"
        '
        'nudFigCapLineSpacingValue
        '
        Me.nudFigCapLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFigCapLineSpacingValue, "nudFigCapLineSpacingValue")
        Me.nudFigCapLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFigCapLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudFigCapLineSpacingValue.Name = "nudFigCapLineSpacingValue"
        Me.nudFigCapLineSpacingValue.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudFigCapSpaceAfterValue
        '
        Me.nudFigCapSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFigCapSpaceAfterValue, "nudFigCapSpaceAfterValue")
        Me.nudFigCapSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFigCapSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudFigCapSpaceAfterValue.Name = "nudFigCapSpaceAfterValue"
        Me.nudFigCapSpaceAfterValue.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'nudFigCapSpaceBeforeValue
        '
        Me.nudFigCapSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFigCapSpaceBeforeValue, "nudFigCapSpaceBeforeValue")
        Me.nudFigCapSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFigCapSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudFigCapSpaceBeforeValue.Name = "nudFigCapSpaceBeforeValue"
        '
        'cboFigCapSpaceAfterUnit
        '
        Me.cboFigCapSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFigCapSpaceAfterUnit, "cboFigCapSpaceAfterUnit")
        Me.cboFigCapSpaceAfterUnit.FormattingEnabled = True
        Me.cboFigCapSpaceAfterUnit.Name = "cboFigCapSpaceAfterUnit"
        '
        'cboFigCapSpaceBeforeUnit
        '
        Me.cboFigCapSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFigCapSpaceBeforeUnit, "cboFigCapSpaceBeforeUnit")
        Me.cboFigCapSpaceBeforeUnit.FormattingEnabled = True
        Me.cboFigCapSpaceBeforeUnit.Name = "cboFigCapSpaceBeforeUnit"
        '
        'chkFigCaptionFontItalic
        '
        resources.ApplyResources(Me.chkFigCaptionFontItalic, "chkFigCaptionFontItalic")
        Me.chkFigCaptionFontItalic.Checked = True
        Me.chkFigCaptionFontItalic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFigCaptionFontItalic.Name = "chkFigCaptionFontItalic"
        Me.chkFigCaptionFontItalic.UseVisualStyleBackColor = True
        '
        'chkFigCaptionFontBold
        '
        resources.ApplyResources(Me.chkFigCaptionFontBold, "chkFigCaptionFontBold")
        Me.chkFigCaptionFontBold.Checked = True
        Me.chkFigCaptionFontBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFigCaptionFontBold.Name = "chkFigCaptionFontBold"
        Me.chkFigCaptionFontBold.UseVisualStyleBackColor = True
        '
        'lblExp21
        '
        Me.lblExp21.Expandable = True
        Me.lblExp21.ExpandAll = False
        Me.lblExp21.Expanded = False
        resources.ApplyResources(Me.lblExp21, "lblExp21")
        Me.lblExp21.Name = "lblExp21"
        '
        'btnFigCapChgLblName
        '
        resources.ApplyResources(Me.btnFigCapChgLblName, "btnFigCapChgLblName")
        Me.btnFigCapChgLblName.Name = "btnFigCapChgLblName"
        Me.btnFigCapChgLblName.UseVisualStyleBackColor = True
        '
        'chkFigCapBilingual
        '
        resources.ApplyResources(Me.chkFigCapBilingual, "chkFigCapBilingual")
        Me.chkFigCapBilingual.Name = "chkFigCapBilingual"
        Me.chkFigCapBilingual.UseVisualStyleBackColor = False
        '
        'pnlBilingualFigCap
        '
        Me.pnlBilingualFigCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBilingualFigCap.Controls.Add(Me.chkFigCapDelSpace)
        Me.pnlBilingualFigCap.Controls.Add(Me.Label14)
        Me.pnlBilingualFigCap.Controls.Add(Me.Label15)
        Me.pnlBilingualFigCap.Controls.Add(Me.comboFigCapBilingual1)
        Me.pnlBilingualFigCap.Controls.Add(Me.comboFigCapBilingual2)
        resources.ApplyResources(Me.pnlBilingualFigCap, "pnlBilingualFigCap")
        Me.pnlBilingualFigCap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBilingualFigCap.Name = "pnlBilingualFigCap"
        '
        'chkFigCapDelSpace
        '
        resources.ApplyResources(Me.chkFigCapDelSpace, "chkFigCapDelSpace")
        Me.chkFigCapDelSpace.Name = "chkFigCapDelSpace"
        Me.chkFigCapDelSpace.UseVisualStyleBackColor = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'comboFigCapBilingual1
        '
        Me.comboFigCapBilingual1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCapBilingual1.DropDownWidth = 72
        resources.ApplyResources(Me.comboFigCapBilingual1, "comboFigCapBilingual1")
        Me.comboFigCapBilingual1.FormattingEnabled = True
        Me.comboFigCapBilingual1.Items.AddRange(New Object() {resources.GetString("comboFigCapBilingual1.Items"), resources.GetString("comboFigCapBilingual1.Items1")})
        Me.comboFigCapBilingual1.Name = "comboFigCapBilingual1"
        '
        'comboFigCapBilingual2
        '
        Me.comboFigCapBilingual2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCapBilingual2.DropDownWidth = 72
        resources.ApplyResources(Me.comboFigCapBilingual2, "comboFigCapBilingual2")
        Me.comboFigCapBilingual2.FormattingEnabled = True
        Me.comboFigCapBilingual2.Items.AddRange(New Object() {resources.GetString("comboFigCapBilingual2.Items"), resources.GetString("comboFigCapBilingual2.Items1")})
        Me.comboFigCapBilingual2.Name = "comboFigCapBilingual2"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
    End Sub

End Class
