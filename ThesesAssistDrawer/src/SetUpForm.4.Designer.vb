Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.nudHeaderLineSpacingValue.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'nudHeaderDistValue
        '
        Me.nudHeaderDistValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudHeaderDistValue, "nudHeaderDistValue")
        Me.nudHeaderDistValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeaderDistValue.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudHeaderDistValue.Name = "nudHeaderDistValue"
        '
        'nudHeaderSpaceAfterValue
        '
        Me.nudHeaderSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudHeaderSpaceAfterValue, "nudHeaderSpaceAfterValue")
        Me.nudHeaderSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeaderSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudHeaderSpaceAfterValue.Name = "nudHeaderSpaceAfterValue"
        '
        'nudHeaderSpaceBeforeValue
        '
        Me.nudHeaderSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudHeaderSpaceBeforeValue, "nudHeaderSpaceBeforeValue")
        Me.nudHeaderSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeaderSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudHeaderSpaceBeforeValue.Name = "nudHeaderSpaceBeforeValue"
        '
        'comboHeaderSpaceAfterUnit
        '
        Me.comboHeaderSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboHeaderSpaceAfterUnit, "comboHeaderSpaceAfterUnit")
        Me.comboHeaderSpaceAfterUnit.FormattingEnabled = True
        Me.comboHeaderSpaceAfterUnit.Name = "comboHeaderSpaceAfterUnit"
        '
        'comboHeaderSpaceBeforeUnit
        '
        Me.comboHeaderSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboHeaderSpaceBeforeUnit, "comboHeaderSpaceBeforeUnit")
        Me.comboHeaderSpaceBeforeUnit.FormattingEnabled = True
        Me.comboHeaderSpaceBeforeUnit.Name = "comboHeaderSpaceBeforeUnit"
        '
        'comboHeaderFontSize
        '
        resources.ApplyResources(Me.comboHeaderFontSize, "comboHeaderFontSize")
        Me.comboHeaderFontSize.FormattingEnabled = True
        Me.comboHeaderFontSize.Name = "comboHeaderFontSize"
        '
        'comboHeaderStyleName
        '
        Me.comboHeaderStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboHeaderStyleName, "comboHeaderStyleName")
        Me.comboHeaderStyleName.FormattingEnabled = True
        Me.comboHeaderStyleName.Name = "comboHeaderStyleName"
        '
        'comboHeaderFontName
        '
        Me.comboHeaderFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboHeaderFontName, "comboHeaderFontName")
        Me.comboHeaderFontName.FormattingEnabled = True
        Me.comboHeaderFontName.Name = "comboHeaderFontName"
        '
        'grpFooter
        '
        Me.grpFooter.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpFooter.Controls.Add(Me.lblFooter)
        Me.grpFooter.Controls.Add(Me.Label173)
        Me.grpFooter.Controls.Add(Me.Label174)
        Me.grpFooter.Controls.Add(Me.Label182)
        Me.grpFooter.Controls.Add(Me.Label175)
        Me.grpFooter.Controls.Add(Me.Label176)
        Me.grpFooter.Controls.Add(Me.Label177)
        Me.grpFooter.Controls.Add(Me.lblExp57)
        Me.grpFooter.Controls.Add(Me.comboFooterLineSpacingUnit)
        Me.grpFooter.Controls.Add(Me.nudFooterLineSpacingValue)
        Me.grpFooter.Controls.Add(Me.nudFooterDistValue)
        Me.grpFooter.Controls.Add(Me.nudFooterSpaceAfterValue)
        Me.grpFooter.Controls.Add(Me.nudFooterSpaceBeforeValue)
        Me.grpFooter.Controls.Add(Me.comboFooterSpaceAfterUnit)
        Me.grpFooter.Controls.Add(Me.comboFooterSpaceBeforeUnit)
        Me.grpFooter.Controls.Add(Me.comboFooterFontSize)
        Me.grpFooter.Controls.Add(Me.comboFooterStyleName)
        Me.grpFooter.Controls.Add(Me.comboFooterFontName)
        resources.ApplyResources(Me.grpFooter, "grpFooter")
        Me.grpFooter.Name = "grpFooter"
        Me.grpFooter.TabStop = False
        '
        'lblFooter
        '
        resources.ApplyResources(Me.lblFooter, "lblFooter")
        Me.lblFooter.Name = "lblFooter"
        '
        'Label173
        '
        resources.ApplyResources(Me.Label173, "Label173")
        Me.Label173.Name = "Label173"
        '
        'Label174
        '
        resources.ApplyResources(Me.Label174, "Label174")
        Me.Label174.Name = "Label174"
        '
        'Label182
        '
        resources.ApplyResources(Me.Label182, "Label182")
        Me.Label182.Name = "Label182"
        '
        'Label175
        '
        resources.ApplyResources(Me.Label175, "Label175")
        Me.Label175.Name = "Label175"
        '
        'Label176
        '
        resources.ApplyResources(Me.Label176, "Label176")
        Me.Label176.Name = "Label176"
        '
        'Label177
        '
        resources.ApplyResources(Me.Label177, "Label177")
        Me.Label177.Name = "Label177"
        '
        'lblExp57
        '
        Me.lblExp57.Expandable = True
        Me.lblExp57.ExpandAll = False
        Me.lblExp57.Expanded = True
        resources.ApplyResources(Me.lblExp57, "lblExp57")
        Me.lblExp57.Name = "lblExp57"
        '
        'comboFooterLineSpacingUnit
        '
        Me.comboFooterLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboFooterLineSpacingUnit, "comboFooterLineSpacingUnit")
        Me.comboFooterLineSpacingUnit.FormattingEnabled = True
        Me.comboFooterLineSpacingUnit.Name = "comboFooterLineSpacingUnit"
        '
        'nudFooterLineSpacingValue
        '
        Me.nudFooterLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFooterLineSpacingValue, "nudFooterLineSpacingValue")
        Me.nudFooterLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFooterLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudFooterLineSpacingValue.Name = "nudFooterLineSpacingValue"
        Me.nudFooterLineSpacingValue.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'nudFooterDistValue
        '
        Me.nudFooterDistValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFooterDistValue, "nudFooterDistValue")
        Me.nudFooterDistValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFooterDistValue.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudFooterDistValue.Name = "nudFooterDistValue"
        '
        'nudFooterSpaceAfterValue
        '
        Me.nudFooterSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFooterSpaceAfterValue, "nudFooterSpaceAfterValue")
        Me.nudFooterSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFooterSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudFooterSpaceAfterValue.Name = "nudFooterSpaceAfterValue"
        '
        'nudFooterSpaceBeforeValue
        '
        Me.nudFooterSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFooterSpaceBeforeValue, "nudFooterSpaceBeforeValue")
        Me.nudFooterSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFooterSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudFooterSpaceBeforeValue.Name = "nudFooterSpaceBeforeValue"
        '
        'comboFooterSpaceAfterUnit
        '
        Me.comboFooterSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboFooterSpaceAfterUnit, "comboFooterSpaceAfterUnit")
        Me.comboFooterSpaceAfterUnit.FormattingEnabled = True
        Me.comboFooterSpaceAfterUnit.Name = "comboFooterSpaceAfterUnit"
        '
        'comboFooterSpaceBeforeUnit
        '
        Me.comboFooterSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboFooterSpaceBeforeUnit, "comboFooterSpaceBeforeUnit")
        Me.comboFooterSpaceBeforeUnit.FormattingEnabled = True
        Me.comboFooterSpaceBeforeUnit.Name = "comboFooterSpaceBeforeUnit"
        '
        'comboFooterFontSize
        '
        resources.ApplyResources(Me.comboFooterFontSize, "comboFooterFontSize")
        Me.comboFooterFontSize.FormattingEnabled = True
        Me.comboFooterFontSize.Name = "comboFooterFontSize"
        '
        'comboFooterStyleName
        '
        Me.comboFooterStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboFooterStyleName, "comboFooterStyleName")
        Me.comboFooterStyleName.FormattingEnabled = True
        Me.comboFooterStyleName.Name = "comboFooterStyleName"
        '
        'comboFooterFontName
        '
        Me.comboFooterFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboFooterFontName, "comboFooterFontName")
        Me.comboFooterFontName.FormattingEnabled = True
        Me.comboFooterFontName.Name = "comboFooterFontName"
        '
        'grpPageNum
        '
        Me.grpPageNum.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpPageNum.Controls.Add(Me.chkContentsWithoutPage)
        Me.grpPageNum.Controls.Add(Me.comboPageNumStyle4Fore)
        Me.grpPageNum.Controls.Add(Me.Label142)
        Me.grpPageNum.Controls.Add(Me.comboPageNumLoc)
        Me.grpPageNum.Controls.Add(Me.comboPageNumStyle4Remainder)
        Me.grpPageNum.Controls.Add(Me.Label152)
        Me.grpPageNum.Controls.Add(Me.lblPageNumStyle)
        Me.grpPageNum.Controls.Add(Me.lblExp54)
        resources.ApplyResources(Me.grpPageNum, "grpPageNum")
        Me.grpPageNum.Name = "grpPageNum"
        Me.grpPageNum.TabStop = False
        '
        'chkContentsWithoutPage
        '
        resources.ApplyResources(Me.chkContentsWithoutPage, "chkContentsWithoutPage")
        Me.chkContentsWithoutPage.Name = "chkContentsWithoutPage"
        Me.chkContentsWithoutPage.UseVisualStyleBackColor = True
        '
        'comboPageNumStyle4Fore
        '
        Me.comboPageNumStyle4Fore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboPageNumStyle4Fore, "comboPageNumStyle4Fore")
        Me.comboPageNumStyle4Fore.FormattingEnabled = True
        Me.comboPageNumStyle4Fore.Items.AddRange(New Object() {resources.GetString("comboPageNumStyle4Fore.Items"), resources.GetString("comboPageNumStyle4Fore.Items1"), resources.GetString("comboPageNumStyle4Fore.Items2"), resources.GetString("comboPageNumStyle4Fore.Items3"), resources.GetString("comboPageNumStyle4Fore.Items4")})
        Me.comboPageNumStyle4Fore.Name = "comboPageNumStyle4Fore"
        '
        'Label142
        '
        resources.ApplyResources(Me.Label142, "Label142")
        Me.Label142.Name = "Label142"
        '
        'comboPageNumLoc
        '
        Me.comboPageNumLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboPageNumLoc, "comboPageNumLoc")
        Me.comboPageNumLoc.FormattingEnabled = True
        Me.comboPageNumLoc.Items.AddRange(New Object() {resources.GetString("comboPageNumLoc.Items"), resources.GetString("comboPageNumLoc.Items1"), resources.GetString("comboPageNumLoc.Items2"), resources.GetString("comboPageNumLoc.Items3"), resources.GetString("comboPageNumLoc.Items4"), resources.GetString("comboPageNumLoc.Items5")})
        Me.comboPageNumLoc.Name = "comboPageNumLoc"
        '
        'comboPageNumStyle4Remainder
        '
        Me.comboPageNumStyle4Remainder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboPageNumStyle4Remainder, "comboPageNumStyle4Remainder")
        Me.comboPageNumStyle4Remainder.FormattingEnabled = True
        Me.comboPageNumStyle4Remainder.Items.AddRange(New Object() {resources.GetString("comboPageNumStyle4Remainder.Items"), resources.GetString("comboPageNumStyle4Remainder.Items1"), resources.GetString("comboPageNumStyle4Remainder.Items2"), resources.GetString("comboPageNumStyle4Remainder.Items3"), resources.GetString("comboPageNumStyle4Remainder.Items4"), resources.GetString("comboPageNumStyle4Remainder.Items5")})
        Me.comboPageNumStyle4Remainder.Name = "comboPageNumStyle4Remainder"
        '
        'Label152
        '
        resources.ApplyResources(Me.Label152, "Label152")
        Me.Label152.Name = "Label152"
        '
        'lblPageNumStyle
        '
        resources.ApplyResources(Me.lblPageNumStyle, "lblPageNumStyle")
        Me.lblPageNumStyle.Name = "lblPageNumStyle"
        '
        'lblExp54
        '
        Me.lblExp54.Expandable = True
        Me.lblExp54.ExpandAll = False
        Me.lblExp54.Expanded = True
        resources.ApplyResources(Me.lblExp54, "lblExp54")
        Me.lblExp54.Name = "lblExp54"
        '
        'grpPageMargin
        '
        Me.grpPageMargin.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpPageMargin.Controls.Add(Me.lblExp53)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginRight)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginLeft)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginBottom)
        Me.grpPageMargin.Controls.Add(Me.Label22)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginTop)
        Me.grpPageMargin.Controls.Add(Me.Label19)
        Me.grpPageMargin.Controls.Add(Me.Label1)
        Me.grpPageMargin.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.grpPageMargin, "grpPageMargin")
        Me.grpPageMargin.Name = "grpPageMargin"
        Me.grpPageMargin.TabStop = False
        '
        'lblExp53
        '
        Me.lblExp53.Expandable = True
        Me.lblExp53.ExpandAll = False
        Me.lblExp53.Expanded = True
        resources.ApplyResources(Me.lblExp53, "lblExp53")
        Me.lblExp53.Name = "lblExp53"
        '
        'nudPageMarginRight
        '
        Me.nudPageMarginRight.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginRight, "nudPageMarginRight")
        Me.nudPageMarginRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginRight.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginRight.Name = "nudPageMarginRight"
        Me.nudPageMarginRight.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudPageMarginLeft
        '
        Me.nudPageMarginLeft.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginLeft, "nudPageMarginLeft")
        Me.nudPageMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginLeft.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginLeft.Name = "nudPageMarginLeft"
        Me.nudPageMarginLeft.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'nudPageMarginBottom
        '
        Me.nudPageMarginBottom.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginBottom, "nudPageMarginBottom")
        Me.nudPageMarginBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginBottom.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginBottom.Name = "nudPageMarginBottom"
        Me.nudPageMarginBottom.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'nudPageMarginTop
        '
        Me.nudPageMarginTop.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginTop, "nudPageMarginTop")
        Me.nudPageMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginTop.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginTop.Name = "nudPageMarginTop"
        Me.nudPageMarginTop.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'grpPageLayout
        '
        Me.grpPageLayout.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpPageLayout.Controls.Add(Me.lblExp52)
        Me.grpPageLayout.Controls.Add(Me.picHoriLine)
        Me.grpPageLayout.Controls.Add(Me.lblBottomHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.lblTopHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.comboBottomHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.comboTopHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.chkMirrorPage)
        Me.grpPageLayout.Controls.Add(Me.chkBottomHoriLine)
        Me.grpPageLayout.Controls.Add(Me.chkTopHoriLine)
        resources.ApplyResources(Me.grpPageLayout, "grpPageLayout")
        Me.grpPageLayout.Name = "grpPageLayout"
        Me.grpPageLayout.TabStop = False
        '
        'lblExp52
        '
        Me.lblExp52.Expandable = True
        Me.lblExp52.ExpandAll = False
        Me.lblExp52.Expanded = True
        resources.ApplyResources(Me.lblExp52, "lblExp52")
        Me.lblExp52.Name = "lblExp52"
        '
        'picHoriLine
        '
        Me.picHoriLine.Image = Global.ThesesAssistDrawer.My.Resources.Resources.horiline_none
        resources.ApplyResources(Me.picHoriLine, "picHoriLine")
        Me.picHoriLine.Name = "picHoriLine"
        Me.picHoriLine.TabStop = False
        '
        'lblBottomHoriLineWidth
        '
        resources.ApplyResources(Me.lblBottomHoriLineWidth, "lblBottomHoriLineWidth")
        Me.lblBottomHoriLineWidth.Name = "lblBottomHoriLineWidth"
        '
        'lblTopHoriLineWidth
        '
        resources.ApplyResources(Me.lblTopHoriLineWidth, "lblTopHoriLineWidth")
        Me.lblTopHoriLineWidth.Name = "lblTopHoriLineWidth"
        '
        'comboBottomHoriLineWidth
        '
        Me.comboBottomHoriLineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboBottomHoriLineWidth, "comboBottomHoriLineWidth")
        Me.comboBottomHoriLineWidth.FormattingEnabled = True
        Me.comboBottomHoriLineWidth.Items.AddRange(New Object() {resources.GetString("comboBottomHoriLineWidth.Items"), resources.GetString("comboBottomHoriLineWidth.Items1"), resources.GetString("comboBottomHoriLineWidth.Items2"), resources.GetString("comboBottomHoriLineWidth.Items3"), resources.GetString("comboBottomHoriLineWidth.Items4"), resources.GetString("comboBottomHoriLineWidth.Items5"), resources.GetString("comboBottomHoriLineWidth.Items6"), resources.GetString("comboBottomHoriLineWidth.Items7"), resources.GetString("comboBottomHoriLineWidth.Items8")})
        Me.comboBottomHoriLineWidth.Name = "comboBottomHoriLineWidth"
        '
        'comboTopHoriLineWidth
        '
        Me.comboTopHoriLineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboTopHoriLineWidth, "comboTopHoriLineWidth")
        Me.comboTopHoriLineWidth.FormattingEnabled = True
        Me.comboTopHoriLineWidth.Items.AddRange(New Object() {resources.GetString("comboTopHoriLineWidth.Items"), resources.GetString("comboTopHoriLineWidth.Items1"), resources.GetString("comboTopHoriLineWidth.Items2"), resources.GetString("comboTopHoriLineWidth.Items3"), resources.GetString("comboTopHoriLineWidth.Items4"), resources.GetString("comboTopHoriLineWidth.Items5"), resources.GetString("comboTopHoriLineWidth.Items6"), resources.GetString("comboTopHoriLineWidth.Items7"), resources.GetString("comboTopHoriLineWidth.Items8")})
        Me.comboTopHoriLineWidth.Name = "comboTopHoriLineWidth"
        '
        'chkMirrorPage
        '
        resources.ApplyResources(Me.chkMirrorPage, "chkMirrorPage")
        Me.chkMirrorPage.Name = "chkMirrorPage"
        Me.chkMirrorPage.UseVisualStyleBackColor = True
        '
        'chkBottomHoriLine
        '
        resources.ApplyResources(Me.chkBottomHoriLine, "chkBottomHoriLine")
        Me.chkBottomHoriLine.Name = "chkBottomHoriLine"
        Me.chkBottomHoriLine.UseVisualStyleBackColor = True
        '
        'chkTopHoriLine
        '
        resources.ApplyResources(Me.chkTopHoriLine, "chkTopHoriLine")
        Me.chkTopHoriLine.Name = "chkTopHoriLine"
        Me.chkTopHoriLine.UseVisualStyleBackColor = True
        '
        'grpTemplateComponents
        '
        Me.grpTemplateComponents.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpTemplateComponents.Controls.Add(Me.lblExp55)
        Me.grpTemplateComponents.Controls.Add(Me.grpRemainder)
        Me.grpTemplateComponents.Controls.Add(Me.grpFore)
        resources.ApplyResources(Me.grpTemplateComponents, "grpTemplateComponents")
        Me.grpTemplateComponents.Name = "grpTemplateComponents"
        Me.grpTemplateComponents.TabStop = False
        '
        'lblExp55
        '
        Me.lblExp55.Expandable = True
        Me.lblExp55.ExpandAll = False
        Me.lblExp55.Expanded = True
        resources.ApplyResources(Me.lblExp55, "lblExp55")
        Me.lblExp55.Name = "lblExp55"
        '
        'grpRemainder
        '
        Me.grpRemainder.Controls.Add(Me.chkChapSecAdded)
        Me.grpRemainder.Controls.Add(Me.chkAppendixAdded)
        Me.grpRemainder.Controls.Add(Me.chkRefsAdded)
        resources.ApplyResources(Me.grpRemainder, "grpRemainder")
        Me.grpRemainder.Name = "grpRemainder"
        Me.grpRemainder.TabStop = False
        '
        'chkChapSecAdded
        '
        resources.ApplyResources(Me.chkChapSecAdded, "chkChapSecAdded")
        Me.chkChapSecAdded.Name = "chkChapSecAdded"
        Me.chkChapSecAdded.UseVisualStyleBackColor = True
        '
        'chkAppendixAdded
        '
        resources.ApplyResources(Me.chkAppendixAdded, "chkAppendixAdded")
        Me.chkAppendixAdded.Name = "chkAppendixAdded"
        Me.chkAppendixAdded.UseVisualStyleBackColor = True
        '
        'chkRefsAdded
        '
        resources.ApplyResources(Me.chkRefsAdded, "chkRefsAdded")
        Me.chkRefsAdded.Name = "chkRefsAdded"
        Me.chkRefsAdded.UseVisualStyleBackColor = True
        '
        'grpFore
        '
        Me.grpFore.Controls.Add(Me.chkPrefaceAdded)
        Me.grpFore.Controls.Add(Me.chkCoverAdded)
        Me.grpFore.Controls.Add(Me.chkAbstractChsAdded)
        Me.grpFore.Controls.Add(Me.chkAbstractEngAdded)
        Me.grpFore.Controls.Add(Me.chkContentsAdded)
        resources.ApplyResources(Me.grpFore, "grpFore")
        Me.grpFore.Name = "grpFore"
        Me.grpFore.TabStop = False
        '
        'chkPrefaceAdded
        '
        resources.ApplyResources(Me.chkPrefaceAdded, "chkPrefaceAdded")
        Me.chkPrefaceAdded.Name = "chkPrefaceAdded"
        Me.chkPrefaceAdded.UseVisualStyleBackColor = True
        '
        'chkCoverAdded
        '
        resources.ApplyResources(Me.chkCoverAdded, "chkCoverAdded")
        Me.chkCoverAdded.Name = "chkCoverAdded"
        Me.chkCoverAdded.UseVisualStyleBackColor = True
        '
        'chkAbstractChsAdded
        '
        resources.ApplyResources(Me.chkAbstractChsAdded, "chkAbstractChsAdded")
        Me.chkAbstractChsAdded.Name = "chkAbstractChsAdded"
        Me.chkAbstractChsAdded.UseVisualStyleBackColor = True
        '
        'chkAbstractEngAdded
        '
        resources.ApplyResources(Me.chkAbstractEngAdded, "chkAbstractEngAdded")
        Me.chkAbstractEngAdded.Name = "chkAbstractEngAdded"
        Me.chkAbstractEngAdded.UseVisualStyleBackColor = True
        '
        'chkContentsAdded
        '
        resources.ApplyResources(Me.chkContentsAdded, "chkContentsAdded")
        Me.chkContentsAdded.Name = "chkContentsAdded"
        Me.chkContentsAdded.UseVisualStyleBackColor = True
        '
        'grpChapSec
        '
        Me.grpChapSec.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpChapSec.Controls.Add(Me.chkChapStartAtZero)
        Me.grpChapSec.Controls.Add(Me.chkChapAlignMiddle)
        Me.grpChapSec.Controls.Add(Me.lblExpChapSec)
        Me.grpChapSec.Controls.Add(Me.rdoHeadingNumIncluded)
        Me.grpChapSec.Controls.Add(Me.rdoHeadingNumTitleIncluded)
        Me.grpChapSec.Controls.Add(Me.nudChapterCount)
        Me.grpChapSec.Controls.Add(Me.lblChapterCount)
        Me.grpChapSec.Controls.Add(Me.comboHeadingLvl)
        Me.grpChapSec.Controls.Add(Me.chkHeadingBold)
        Me.grpChapSec.Controls.Add(Me.lblHeadingLvl)
        Me.grpChapSec.Controls.Add(Me.chkDelBlackDot)
        resources.ApplyResources(Me.grpChapSec, "grpChapSec")
        Me.grpChapSec.Name = "grpChapSec"
        Me.grpChapSec.TabStop = False
        '
        'chkChapStartAtZero
        '
        resources.ApplyResources(Me.chkChapStartAtZero, "chkChapStartAtZero")
        Me.chkChapStartAtZero.Name = "chkChapStartAtZero"
        Me.chkChapStartAtZero.UseVisualStyleBackColor = True
        '
        'chkChapAlignMiddle
        '
        resources.ApplyResources(Me.chkChapAlignMiddle, "chkChapAlignMiddle")
        Me.chkChapAlignMiddle.Name = "chkChapAlignMiddle"
        Me.chkChapAlignMiddle.UseVisualStyleBackColor = True
        '
        'lblExpChapSec
        '
        Me.lblExpChapSec.Expandable = True
        Me.lblExpChapSec.ExpandAll = False
        Me.lblExpChapSec.Expanded = True
        resources.ApplyResources(Me.lblExpChapSec, "lblExpChapSec")
        Me.lblExpChapSec.Name = "lblExpChapSec"
        '
        'rdoHeadingNumIncluded
        '
        resources.ApplyResources(Me.rdoHeadingNumIncluded, "rdoHeadingNumIncluded")
        Me.rdoHeadingNumIncluded.Checked = True
        Me.rdoHeadingNumIncluded.Name = "rdoHeadingNumIncluded"
        Me.rdoHeadingNumIncluded.TabStop = True
        Me.rdoHeadingNumIncluded.UseVisualStyleBackColor = True
        '
        'rdoHeadingNumTitleIncluded
        '
        resources.ApplyResources(Me.rdoHeadingNumTitleIncluded, "rdoHeadingNumTitleIncluded")
        Me.rdoHeadingNumTitleIncluded.Name = "rdoHeadingNumTitleIncluded"
        Me.rdoHeadingNumTitleIncluded.UseVisualStyleBackColor = True
        '
        'nudChapterCount
        '
        resources.ApplyResources(Me.nudChapterCount, "nudChapterCount")
        Me.nudChapterCount.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudChapterCount.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudChapterCount.Name = "nudChapterCount"
        Me.nudChapterCount.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblChapterCount
        '
        resources.ApplyResources(Me.lblChapterCount, "lblChapterCount")
        Me.lblChapterCount.Name = "lblChapterCount"
        '
        'comboHeadingLvl
        '
        Me.comboHeadingLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboHeadingLvl, "comboHeadingLvl")
        Me.comboHeadingLvl.FormattingEnabled = True
        Me.comboHeadingLvl.Items.AddRange(New Object() {resources.GetString("comboHeadingLvl.Items"), resources.GetString("comboHeadingLvl.Items1"), resources.GetString("comboHeadingLvl.Items2"), resources.GetString("comboHeadingLvl.Items3"), resources.GetString("comboHeadingLvl.Items4"), resources.GetString("comboHeadingLvl.Items5"), resources.GetString("comboHeadingLvl.Items6"), resources.GetString("comboHeadingLvl.Items7"), resources.GetString("comboHeadingLvl.Items8")})
        Me.comboHeadingLvl.Name = "comboHeadingLvl"
        '
        'chkHeadingBold
        '
        resources.ApplyResources(Me.chkHeadingBold, "chkHeadingBold")
        Me.chkHeadingBold.Name = "chkHeadingBold"
        Me.chkHeadingBold.UseVisualStyleBackColor = True
        '
        'lblHeadingLvl
        '
        resources.ApplyResources(Me.lblHeadingLvl, "lblHeadingLvl")
        Me.lblHeadingLvl.Name = "lblHeadingLvl"
        '
        'chkDelBlackDot
        '
        resources.ApplyResources(Me.chkDelBlackDot, "chkDelBlackDot")
        Me.chkDelBlackDot.Name = "chkDelBlackDot"
        Me.chkDelBlackDot.UseVisualStyleBackColor = True
        '
        'grpRefsList
        '
        Me.grpRefsList.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpRefsList.Controls.Add(Me.Label143)
        Me.grpRefsList.Controls.Add(Me.Label144)
        Me.grpRefsList.Controls.Add(Me.Label145)
        Me.grpRefsList.Controls.Add(Me.Label146)
        Me.grpRefsList.Controls.Add(Me.Label147)
        Me.grpRefsList.Controls.Add(Me.lblRefsList)
        Me.grpRefsList.Controls.Add(Me.comboRefsListStyleName)
        Me.grpRefsList.Controls.Add(Me.lblExpRefsList)
        Me.grpRefsList.Controls.Add(Me.comboRefsListLineSpacingUnit)
        Me.grpRefsList.Controls.Add(Me.nudRefsListLineSpacingValue)
        Me.grpRefsList.Controls.Add(Me.nudRefsListSpaceAfterValue)
        Me.grpRefsList.Controls.Add(Me.nudRefsListSpaceBeforeValue)
        Me.grpRefsList.Controls.Add(Me.comboRefsListSpaceAfterUnit)
        Me.grpRefsList.Controls.Add(Me.comboRefsListSpaceBeforeUnit)
        Me.grpRefsList.Controls.Add(Me.comboRefsListFontSize)
        Me.grpRefsList.Controls.Add(Me.comboRefsListFontName)
        resources.ApplyResources(Me.grpRefsList, "grpRefsList")
        Me.grpRefsList.Name = "grpRefsList"
        Me.grpRefsList.TabStop = False
        '
        'Label143
        '
        resources.ApplyResources(Me.Label143, "Label143")
        Me.Label143.Name = "Label143"
        '
        'Label144
        '
        resources.ApplyResources(Me.Label144, "Label144")
        Me.Label144.Name = "Label144"
        '
        'Label145
        '
        resources.ApplyResources(Me.Label145, "Label145")
        Me.Label145.Name = "Label145"
        '
        'Label146
        '
        resources.ApplyResources(Me.Label146, "Label146")
        Me.Label146.Name = "Label146"
        '
        'Label147
        '
        resources.ApplyResources(Me.Label147, "Label147")
        Me.Label147.Name = "Label147"
        '
        'lblRefsList
        '
        resources.ApplyResources(Me.lblRefsList, "lblRefsList")
        Me.lblRefsList.Name = "lblRefsList"
        '
        'comboRefsListStyleName
        '
        Me.comboRefsListStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboRefsListStyleName, "comboRefsListStyleName")
        Me.comboRefsListStyleName.FormattingEnabled = True
        Me.comboRefsListStyleName.Name = "comboRefsListStyleName"
        '
        'lblExpRefsList
        '
        Me.lblExpRefsList.Expandable = True
        Me.lblExpRefsList.ExpandAll = False
        Me.lblExpRefsList.Expanded = True
        resources.ApplyResources(Me.lblExpRefsList, "lblExpRefsList")
        Me.lblExpRefsList.Name = "lblExpRefsList"
        '
        'comboRefsListLineSpacingUnit
        '
        Me.comboRefsListLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboRefsListLineSpacingUnit, "comboRefsListLineSpacingUnit")
        Me.comboRefsListLineSpacingUnit.FormattingEnabled = True
        Me.comboRefsListLineSpacingUnit.Name = "comboRefsListLineSpacingUnit"
        '
        'nudRefsListLineSpacingValue
        '
        Me.nudRefsListLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRefsListLineSpacingValue, "nudRefsListLineSpacingValue")
        Me.nudRefsListLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRefsListLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudRefsListLineSpacingValue.Name = "nudRefsListLineSpacingValue"
        Me.nudRefsListLineSpacingValue.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'nudRefsListSpaceAfterValue
        '
        Me.nudRefsListSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRefsListSpaceAfterValue, "nudRefsListSpaceAfterValue")
        Me.nudRefsListSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRefsListSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudRefsListSpaceAfterValue.Name = "nudRefsListSpaceAfterValue"
        '
        'nudRefsListSpaceBeforeValue
        '
        Me.nudRefsListSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRefsListSpaceBeforeValue, "nudRefsListSpaceBeforeValue")
        Me.nudRefsListSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRefsListSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudRefsListSpaceBeforeValue.Name = "nudRefsListSpaceBeforeValue"
        '
        'comboRefsListSpaceAfterUnit
        '
        Me.comboRefsListSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboRefsListSpaceAfterUnit, "comboRefsListSpaceAfterUnit")
        Me.comboRefsListSpaceAfterUnit.FormattingEnabled = True
        Me.comboRefsListSpaceAfterUnit.Name = "comboRefsListSpaceAfterUnit"
        '
        'comboRefsListSpaceBeforeUnit
        '
        Me.comboRefsListSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboRefsListSpaceBeforeUnit, "comboRefsListSpaceBeforeUnit")
        Me.comboRefsListSpaceBeforeUnit.FormattingEnabled = True
        Me.comboRefsListSpaceBeforeUnit.Name = "comboRefsListSpaceBeforeUnit"
        '
        'comboRefsListFontSize
        '
        resources.ApplyResources(Me.comboRefsListFontSize, "comboRefsListFontSize")
        Me.comboRefsListFontSize.FormattingEnabled = True
        Me.comboRefsListFontSize.Name = "comboRefsListFontSize"
        '
        'comboRefsListFontName
        '
        Me.comboRefsListFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboRefsListFontName, "comboRefsListFontName")
        Me.comboRefsListFontName.FormattingEnabled = True
        Me.comboRefsListFontName.Name = "comboRefsListFontName"
        '
        'grpAppendixHead
        '
        Me.grpAppendixHead.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpAppendixHead.Controls.Add(Me.Label148)
        Me.grpAppendixHead.Controls.Add(Me.Label149)
        Me.grpAppendixHead.Controls.Add(Me.Label151)
        Me.grpAppendixHead.Controls.Add(Me.Label150)
        Me.grpAppendixHead.Controls.Add(Me.lblAppendixHead)
        Me.grpAppendixHead.Controls.Add(Me.comboAppendixHeadStyleName)
        Me.grpAppendixHead.Controls.Add(Me.lblExpAppendixHead)
        Me.grpAppendixHead.Controls.Add(Me.txtAppendixHeadNumDisplay)
        Me.grpAppendixHead.Controls.Add(Me.txtAppendixHeadRightModi)
        Me.grpAppendixHead.Controls.Add(Me.txtAppendixHeadLeftModi)
        Me.grpAppendixHead.Controls.Add(Me.cboAppendixHeadNumStyle)
        resources.ApplyResources(Me.grpAppendixHead, "grpAppendixHead")
        Me.grpAppendixHead.Name = "grpAppendixHead"
        Me.grpAppendixHead.TabStop = False
        '
        'Label148
        '
        resources.ApplyResources(Me.Label148, "Label148")
        Me.Label148.Name = "Label148"
        '
        'Label149
        '
        resources.ApplyResources(Me.Label149, "Label149")
        Me.Label149.Name = "Label149"
        '
        'Label151
        '
        resources.ApplyResources(Me.Label151, "Label151")
        Me.Label151.Name = "Label151"
        '
        'Label150
        '
        resources.ApplyResources(Me.Label150, "Label150")
        Me.Label150.Name = "Label150"
        '
        'lblAppendixHead
        '
        resources.ApplyResources(Me.lblAppendixHead, "lblAppendixHead")
        Me.lblAppendixHead.Name = "lblAppendixHead"
        '
        'comboAppendixHeadStyleName
        '
        Me.comboAppendixHeadStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboAppendixHeadStyleName, "comboAppendixHeadStyleName")
        Me.comboAppendixHeadStyleName.FormattingEnabled = True
        Me.comboAppendixHeadStyleName.Name = "comboAppendixHeadStyleName"
        '
        'lblExpAppendixHead
        '
        Me.lblExpAppendixHead.Expandable = True
        Me.lblExpAppendixHead.ExpandAll = False
        Me.lblExpAppendixHead.Expanded = True
        resources.ApplyResources(Me.lblExpAppendixHead, "lblExpAppendixHead")
        Me.lblExpAppendixHead.Name = "lblExpAppendixHead"
        '
        'txtAppendixHeadNumDisplay
        '
        resources.ApplyResources(Me.txtAppendixHeadNumDisplay, "txtAppendixHeadNumDisplay")
        Me.txtAppendixHeadNumDisplay.Name = "txtAppendixHeadNumDisplay"
        Me.txtAppendixHeadNumDisplay.ReadOnly = True
        '
        'txtAppendixHeadRightModi
        '
        resources.ApplyResources(Me.txtAppendixHeadRightModi, "txtAppendixHeadRightModi")
        Me.txtAppendixHeadRightModi.Name = "txtAppendixHeadRightModi"
        '
        'txtAppendixHeadLeftModi
        '
        resources.ApplyResources(Me.txtAppendixHeadLeftModi, "txtAppendixHeadLeftModi")
        Me.txtAppendixHeadLeftModi.Name = "txtAppendixHeadLeftModi"
        '
        'cboAppendixHeadNumStyle
        '
        Me.cboAppendixHeadNumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendixHeadNumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboAppendixHeadNumStyle, "cboAppendixHeadNumStyle")
        Me.cboAppendixHeadNumStyle.FormattingEnabled = True
        Me.cboAppendixHeadNumStyle.Items.AddRange(New Object() {resources.GetString("cboAppendixHeadNumStyle.Items"), resources.GetString("cboAppendixHeadNumStyle.Items1"), resources.GetString("cboAppendixHeadNumStyle.Items2"), resources.GetString("cboAppendixHeadNumStyle.Items3"), resources.GetString("cboAppendixHeadNumStyle.Items4"), resources.GetString("cboAppendixHeadNumStyle.Items5"), resources.GetString("cboAppendixHeadNumStyle.Items6"), resources.GetString("cboAppendixHeadNumStyle.Items7")})
        Me.cboAppendixHeadNumStyle.Name = "cboAppendixHeadNumStyle"
        '
        'GroupBox9
        '
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Controls.Add(Me.lblExp4)
        Me.GroupBox9.Controls.Add(Me.FlowLayoutPanel4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'lblExp4
        '
        Me.lblExp4.Expandable = True
        Me.lblExp4.ExpandAll = True
        Me.lblExp4.Expanded = True
        resources.ApplyResources(Me.lblExp4, "lblExp4")
        Me.lblExp4.Name = "lblExp4"
        '
        'FlowLayoutPanel4
        '
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.ContextMenuStrip = Me.cmsLoadStyles
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl1Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl2Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl3Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl4Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl5Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl6Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl7Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl8Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl9Heading)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        '
        'grpLvl1Heading
        '
        Me.grpLvl1Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl1Heading.Controls.Add(Me.lblLvl1)
        Me.grpLvl1Heading.Controls.Add(Me.Label41)
        Me.grpLvl1Heading.Controls.Add(Me.Label49)
        Me.grpLvl1Heading.Controls.Add(Me.Label39)
        Me.grpLvl1Heading.Controls.Add(Me.Label30)
        Me.grpLvl1Heading.Controls.Add(Me.Label48)
        Me.grpLvl1Heading.Controls.Add(Me.lblExp41)
        Me.grpLvl1Heading.Controls.Add(Me.txtLvl1NumDisplay)
        Me.grpLvl1Heading.Controls.Add(Me.txtLvl1RightModi)
        Me.grpLvl1Heading.Controls.Add(Me.txtLvl1LeftModi)
        Me.grpLvl1Heading.Controls.Add(Me.Label80)
        Me.grpLvl1Heading.Controls.Add(Me.chkLvl1NumStyleLegalExceptMe)
        Me.grpLvl1Heading.Controls.Add(Me.Label79)
        Me.grpLvl1Heading.Controls.Add(Me.Label81)
        Me.grpLvl1Heading.Controls.Add(Me.chkLvl1ModiOnlySelf)
        Me.grpLvl1Heading.Controls.Add(Me.Label43)
        Me.grpLvl1Heading.Controls.Add(Me.cboLvl1NumStyle)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1LineSpacingUnit)
        Me.grpLvl1Heading.Controls.Add(Me.nudLvl1LineSpacingValue)
        Me.grpLvl1Heading.Controls.Add(Me.nudLvl1SpaceAfterValue)
        Me.grpLvl1Heading.Controls.Add(Me.nudLvl1SpaceBeforeValue)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1SpaceAfterUnit)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1SpaceBeforeUnit)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1FontSize)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1StyleName)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1FontName)
        resources.ApplyResources(Me.grpLvl1Heading, "grpLvl1Heading")
        Me.grpLvl1Heading.Name = "grpLvl1Heading"
        Me.grpLvl1Heading.TabStop = False
        '
        'lblLvl1
        '
        resources.ApplyResources(Me.lblLvl1, "lblLvl1")
        Me.lblLvl1.Name = "lblLvl1"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'lblExp41
        '
        Me.lblExp41.Expandable = True
        Me.lblExp41.ExpandAll = False
        Me.lblExp41.Expanded = True
        resources.ApplyResources(Me.lblExp41, "lblExp41")
        Me.lblExp41.Name = "lblExp41"
        '
        'txtLvl1NumDisplay
        '
        resources.ApplyResources(Me.txtLvl1NumDisplay, "txtLvl1NumDisplay")
        Me.txtLvl1NumDisplay.Name = "txtLvl1NumDisplay"
        Me.txtLvl1NumDisplay.ReadOnly = True
        '
        'txtLvl1RightModi
        '
        Me.txtLvl1RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl1RightModi, "txtLvl1RightModi")
        Me.txtLvl1RightModi.Name = "txtLvl1RightModi"
        '
        'cmsModiOnlySelf
        '
        Me.cmsModiOnlySelf.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiModiOnlySelf})
        Me.cmsModiOnlySelf.Name = "cmsLoadStyleNames"
        resources.ApplyResources(Me.cmsModiOnlySelf, "cmsModiOnlySelf")
        '
        'tsmiModiOnlySelf
        '
        Me.tsmiModiOnlySelf.Name = "tsmiModiOnlySelf"
        resources.ApplyResources(Me.tsmiModiOnlySelf, "tsmiModiOnlySelf")
        '
        'txtLvl1LeftModi
        '
        Me.txtLvl1LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl1LeftModi, "txtLvl1LeftModi")
        Me.txtLvl1LeftModi.Name = "txtLvl1LeftModi"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'chkLvl1NumStyleLegalExceptMe
        '
        resources.ApplyResources(Me.chkLvl1NumStyleLegalExceptMe, "chkLvl1NumStyleLegalExceptMe")
        Me.chkLvl1NumStyleLegalExceptMe.Name = "chkLvl1NumStyleLegalExceptMe"
        Me.chkLvl1NumStyleLegalExceptMe.UseVisualStyleBackColor = True
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        '
        'chkLvl1ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl1ModiOnlySelf, "chkLvl1ModiOnlySelf")
        Me.chkLvl1ModiOnlySelf.Name = "chkLvl1ModiOnlySelf"
        Me.chkLvl1ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'cboLvl1NumStyle
        '
        Me.cboLvl1NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl1NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl1NumStyle, "cboLvl1NumStyle")
        Me.cboLvl1NumStyle.FormattingEnabled = True
        Me.cboLvl1NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl1NumStyle.Items"), resources.GetString("cboLvl1NumStyle.Items1"), resources.GetString("cboLvl1NumStyle.Items2"), resources.GetString("cboLvl1NumStyle.Items3"), resources.GetString("cboLvl1NumStyle.Items4"), resources.GetString("cboLvl1NumStyle.Items5"), resources.GetString("cboLvl1NumStyle.Items6"), resources.GetString("cboLvl1NumStyle.Items7")})
        Me.cboLvl1NumStyle.Name = "cboLvl1NumStyle"
        '
        'comboLvl1LineSpacingUnit
        '
        Me.comboLvl1LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl1LineSpacingUnit, "comboLvl1LineSpacingUnit")
        Me.comboLvl1LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl1LineSpacingUnit.Name = "comboLvl1LineSpacingUnit"
        '
        'nudLvl1LineSpacingValue
        '
        Me.nudLvl1LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl1LineSpacingValue, "nudLvl1LineSpacingValue")
        Me.nudLvl1LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl1LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl1LineSpacingValue.Name = "nudLvl1LineSpacingValue"
        Me.nudLvl1LineSpacingValue.Value = New Decimal(New Integer() {241, 0, 0, 131072})
        '
        'nudLvl1SpaceAfterValue
        '
        Me.nudLvl1SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl1SpaceAfterValue, "nudLvl1SpaceAfterValue")
        Me.nudLvl1SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl1SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl1SpaceAfterValue.Name = "nudLvl1SpaceAfterValue"
        Me.nudLvl1SpaceAfterValue.Value = New Decimal(New Integer() {165, 0, 0, 65536})
        '
        'nudLvl1SpaceBeforeValue
        '
        Me.nudLvl1SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl1SpaceBeforeValue, "nudLvl1SpaceBeforeValue")
        Me.nudLvl1SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl1SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl1SpaceBeforeValue.Name = "nudLvl1SpaceBeforeValue"
        Me.nudLvl1SpaceBeforeValue.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'comboLvl1SpaceAfterUnit
        '
        Me.comboLvl1SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl1SpaceAfterUnit, "comboLvl1SpaceAfterUnit")
        Me.comboLvl1SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl1SpaceAfterUnit.Name = "comboLvl1SpaceAfterUnit"
        '
        'comboLvl1SpaceBeforeUnit
        '
        Me.comboLvl1SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl1SpaceBeforeUnit, "comboLvl1SpaceBeforeUnit")
        Me.comboLvl1SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl1SpaceBeforeUnit.Name = "comboLvl1SpaceBeforeUnit"
        '
        'comboLvl1FontSize
        '
        resources.ApplyResources(Me.comboLvl1FontSize, "comboLvl1FontSize")
        Me.comboLvl1FontSize.FormattingEnabled = True
        Me.comboLvl1FontSize.Name = "comboLvl1FontSize"
        '
        'comboLvl1StyleName
        '
        Me.comboLvl1StyleName.ContextMenuStrip = Me.cmsFillStyles
        Me.comboLvl1StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl1StyleName, "comboLvl1StyleName")
        Me.comboLvl1StyleName.FormattingEnabled = True
        Me.comboLvl1StyleName.Name = "comboLvl1StyleName"
        '
        'cmsFillStyles
        '
        Me.cmsFillStyles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFillOtherHeading})
        Me.cmsFillStyles.Name = "cmsFillStyles"
        resources.ApplyResources(Me.cmsFillStyles, "cmsFillStyles")
        '
        'tsmiFillOtherHeading
        '
        Me.tsmiFillOtherHeading.Name = "tsmiFillOtherHeading"
        resources.ApplyResources(Me.tsmiFillOtherHeading, "tsmiFillOtherHeading")
        '
        'comboLvl1FontName
        '
        Me.comboLvl1FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl1FontName, "comboLvl1FontName")
        Me.comboLvl1FontName.FormattingEnabled = True
        Me.comboLvl1FontName.Name = "comboLvl1FontName"
        '
        'grpLvl2Heading
        '
        Me.grpLvl2Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl2Heading.Controls.Add(Me.Label29)
        Me.grpLvl2Heading.Controls.Add(Me.Label74)
        Me.grpLvl2Heading.Controls.Add(Me.Label82)
        Me.grpLvl2Heading.Controls.Add(Me.Label83)
        Me.grpLvl2Heading.Controls.Add(Me.lblLvl2)
        Me.grpLvl2Heading.Controls.Add(Me.Label51)
        Me.grpLvl2Heading.Controls.Add(Me.Label52)
        Me.grpLvl2Heading.Controls.Add(Me.Label53)
        Me.grpLvl2Heading.Controls.Add(Me.Label54)
        Me.grpLvl2Heading.Controls.Add(Me.Label55)
        Me.grpLvl2Heading.Controls.Add(Me.lblExp42)
        Me.grpLvl2Heading.Controls.Add(Me.txtLvl2NumDisplay)
        Me.grpLvl2Heading.Controls.Add(Me.txtLvl2RightModi)
        Me.grpLvl2Heading.Controls.Add(Me.txtLvl2LeftModi)
        Me.grpLvl2Heading.Controls.Add(Me.chkLvl2DispOnlySelf)
        Me.grpLvl2Heading.Controls.Add(Me.chkLvl2ModiOnlySelf)
        Me.grpLvl2Heading.Controls.Add(Me.cboLvl2NumStyle)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2LineSpacingUnit)
        Me.grpLvl2Heading.Controls.Add(Me.nudLvl2LineSpacingValue)
        Me.grpLvl2Heading.Controls.Add(Me.nudLvl2SpaceAfterValue)
        Me.grpLvl2Heading.Controls.Add(Me.nudLvl2SpaceBeforeValue)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2SpaceAfterUnit)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2SpaceBeforeUnit)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2FontSize)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2StyleName)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2FontName)
        resources.ApplyResources(Me.grpLvl2Heading, "grpLvl2Heading")
        Me.grpLvl2Heading.Name = "grpLvl2Heading"
        Me.grpLvl2Heading.TabStop = False
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        '
        'lblLvl2
        '
        resources.ApplyResources(Me.lblLvl2, "lblLvl2")
        Me.lblLvl2.Name = "lblLvl2"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'lblExp42
        '
        Me.lblExp42.Expandable = True
        Me.lblExp42.ExpandAll = False
        Me.lblExp42.Expanded = True
        resources.ApplyResources(Me.lblExp42, "lblExp42")
        Me.lblExp42.Name = "lblExp42"
        '
        'txtLvl2NumDisplay
        '
        resources.ApplyResources(Me.txtLvl2NumDisplay, "txtLvl2NumDisplay")
        Me.txtLvl2NumDisplay.Name = "txtLvl2NumDisplay"
        Me.txtLvl2NumDisplay.ReadOnly = True
        '
        'txtLvl2RightModi
        '
        Me.txtLvl2RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl2RightModi, "txtLvl2RightModi")
        Me.txtLvl2RightModi.Name = "txtLvl2RightModi"
        '
        'txtLvl2LeftModi
        '
        Me.txtLvl2LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl2LeftModi, "txtLvl2LeftModi")
        Me.txtLvl2LeftModi.Name = "txtLvl2LeftModi"
        '
        'chkLvl2DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl2DispOnlySelf, "chkLvl2DispOnlySelf")
        Me.chkLvl2DispOnlySelf.Name = "chkLvl2DispOnlySelf"
        Me.chkLvl2DispOnlySelf.UseVisualStyleBackColor = True
        '
        'chkLvl2ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl2ModiOnlySelf, "chkLvl2ModiOnlySelf")
        Me.chkLvl2ModiOnlySelf.Name = "chkLvl2ModiOnlySelf"
        Me.chkLvl2ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'cboLvl2NumStyle
        '
        Me.cboLvl2NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl2NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl2NumStyle, "cboLvl2NumStyle")
        Me.cboLvl2NumStyle.FormattingEnabled = True
    End Sub

End Class
