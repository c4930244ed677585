' Prepares the working state of the settings form before it is shown or reset. InitVars gathers
' the per-level and per-style controls into arrays, so other code can reach the control for a
' given level by index instead of by name. InitProps builds the form's own caption parameter
' entries for figures, tables and equations from the values held by mf, then hands on to
' InitPropThesisTemplateSetups. RestoreProps4TabPage1 overwrites those same form-side entries with
' fixed default values, along with the footnote settings of the current thesis template. mf's
' entries are left untouched by that reset.
Imports System.Security.Permissions
Imports System.Xml.Serialization
Imports ThesesAssistDrawer.ModTypeDef
Imports System.Runtime.InteropServices

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the control arrays and the lookup data used by the rest of the form. Each array's
    ''' element order decides which control belongs to which level or style, so reordering an entry
    ''' silently pairs a control with the wrong level.
    ''' </summary>
    Private Sub InitVars()
        fdDir = ""
        ' The font-size lookup comes from mf rather than being rebuilt here. fontNames and
        ' fontSizes are arrays produced by the form's helper functions.
        dicFontSize = mf.dicFontSize
        fontNames = GetFontNamesAsArray()
        fontSizes = GetFontSizesAsArray()
        ' Nine entries for levels 1 to 9 at indices 0 to 8. For example, level 4 is
        ' txtNumDisplayGrp(3).
        txtNumDisplayGrp = {txtLvl1NumDisplay, txtLvl2NumDisplay, txtLvl3NumDisplay, _
                                txtLvl4NumDisplay, txtLvl5NumDisplay, txtLvl6NumDisplay, _
                                txtLvl7NumDisplay, txtLvl8NumDisplay, txtLvl9NumDisplay}
        ' Also levels 1 to 9, but index 0 holds chkLvl1NumStyleLegalExceptMe rather than a level-1
        ' DispOnlySelf box. Any loop over this array therefore treats that control as the level-1
        ' member.
        chkDispOnlySelfGrp = {chkLvl1NumStyleLegalExceptMe, chkLvl2DispOnlySelf, chkLvl3DispOnlySelf, _
                                chkLvl4DispOnlySelf, chkLvl5DispOnlySelf, chkLvl6DispOnlySelf, _
                                chkLvl7DispOnlySelf, chkLvl8DispOnlySelf, chkLvl9DispOnlySelf}
        ' Same one-to-nine layout as txtNumDisplayGrp, so a single index i addresses the same
        ' level across all the numbering arrays.
        chkModiOnlySelfGrp = {chkLvl1ModiOnlySelf, chkLvl2ModiOnlySelf, chkLvl3ModiOnlySelf, _
                                chkLvl4ModiOnlySelf, chkLvl5ModiOnlySelf, chkLvl6ModiOnlySelf, _
                                chkLvl7ModiOnlySelf, chkLvl8ModiOnlySelf, chkLvl9ModiOnlySelf}
        cboNumStyleGrp = {cboLvl1NumStyle, cboLvl2NumStyle, cboLvl3NumStyle, _
                                cboLvl4NumStyle, cboLvl5NumStyle, cboLvl6NumStyle, _
                                cboLvl7NumStyle, cboLvl8NumStyle, cboLvl9NumStyle}
        ' txtLeftModiGrp and txtRightModiGrp share the nine-level layout, so entry i of each forms
        ' the left and right pair for level i + 1.
        txtLeftModiGrp = {txtLvl1LeftModi, txtLvl2LeftModi, txtLvl3LeftModi, txtLvl4LeftModi, txtLvl5LeftModi, _
                                txtLvl6LeftModi, txtLvl7LeftModi, txtLvl8LeftModi, txtLvl9LeftModi}
        txtRightModiGrp = {txtLvl1RightModi, txtLvl2RightModi, txtLvl3RightModi, txtLvl4RightModi, txtLvl5RightModi, _
                                txtLvl6RightModi, txtLvl7RightModi, txtLvl8RightModi, txtLvl9RightModi}
        ' Only six entries, for levels 4 to 9. Index 0 is level 4, so code indexing by level must
        ' subtract 4 here, not 1.
        grpHeadingGrp = {grpLvl4Heading, grpLvl5Heading, grpLvl6Heading, _
                                        grpLvl7Heading, grpLvl8Heading, grpLvl9Heading}
        ' Six entries, for levels 3 to 8. Index 0 is level 3 and level 9 has no entry, an offset
        ' that differs from grpHeadingGrp's.
        chkSyncOthersGrp = {chkLvl3SyncOthers, chkLvl4SyncOthers, chkLvl5SyncOthers, _
                                        chkLvl6SyncOthers, chkLvl7SyncOthers, chkLvl8SyncOthers}
        ' Seven entries, for levels 3 to 9 (index = level minus 3). cboFontSizeGrp below uses the
        ' same layout, so a name box and its size box share an index.
        cboFontNameGrp = {comboLvl3FontName, comboLvl4FontName, comboLvl5FontName, _
                            comboLvl6FontName, comboLvl7FontName, comboLvl8FontName, comboLvl9FontName}
        cboFontSizeGrp = {comboLvl3FontSize, comboLvl4FontSize, comboLvl5FontSize, _
                            comboLvl6FontSize, comboLvl7FontSize, comboLvl8FontSize, comboLvl9FontSize}
        ' Fourteen entries: levels 1 to 9 at indices 0 to 8, then Toc at 9, Normal at 10, Header
        ' at 11, Footer at 12 and RefsList at 13. The five spacing arrays that follow use this
        ' exact order, so index i picks the same paragraph style in each.
        nudSpaceBeforeValueGrp = {nudLvl1SpaceBeforeValue, nudLvl2SpaceBeforeValue, nudLvl3SpaceBeforeValue, _
                                 nudLvl4SpaceBeforeValue, nudLvl5SpaceBeforeValue, nudLvl6SpaceBeforeValue, _
                                 nudLvl7SpaceBeforeValue, nudLvl8SpaceBeforeValue, nudLvl9SpaceBeforeValue, _
                                 nudTocSpaceBeforeValue, nudNormalSpaceBeforeValue, nudHeaderSpaceBeforeValue, _
                                 nudFooterSpaceBeforeValue, nudRefsListSpaceBeforeValue}
        nudSpaceAfterValueGrp = {nudLvl1SpaceAfterValue, nudLvl2SpaceAfterValue, nudLvl3SpaceAfterValue, _
                                 nudLvl4SpaceAfterValue, nudLvl5SpaceAfterValue, nudLvl6SpaceAfterValue, _
                                 nudLvl7SpaceAfterValue, nudLvl8SpaceAfterValue, nudLvl9SpaceAfterValue, _
                                 nudTocSpaceAfterValue, nudNormalSpaceAfterValue, nudHeaderSpaceAfterValue, _
                                 nudFooterSpaceAfterValue, nudRefsListSpaceAfterValue}
        nudLineSpacingValueGrp = {nudLvl1LineSpacingValue, nudLvl2LineSpacingValue, nudLvl3LineSpacingValue, _
                                 nudLvl4LineSpacingValue, nudLvl5LineSpacingValue, nudLvl6LineSpacingValue, _
                                 nudLvl7LineSpacingValue, nudLvl8LineSpacingValue, nudLvl9LineSpacingValue, _
                                 nudTocLineSpacingValue, nudNormalLineSpacingValue, nudHeaderLineSpacingValue, _
                                 nudFooterLineSpacingValue, nudRefsListLineSpacingValue}
        cboSpaceBeforeUnitGrp = {comboLvl1SpaceBeforeUnit, comboLvl2SpaceBeforeUnit, comboLvl3SpaceBeforeUnit, _
                                 comboLvl4SpaceBeforeUnit, comboLvl5SpaceBeforeUnit, comboLvl6SpaceBeforeUnit, _
                                 comboLvl7SpaceBeforeUnit, comboLvl8SpaceBeforeUnit, comboLvl9SpaceBeforeUnit, _
                                 comboTocSpaceBeforeUnit, comboNormalSpaceBeforeUnit, comboHeaderSpaceBeforeUnit, _
                                 comboFooterSpaceBeforeUnit, comboRefsListSpaceBeforeUnit}
        cboSpaceAfterUnitGrp = {comboLvl1SpaceAfterUnit, comboLvl2SpaceAfterUnit, comboLvl3SpaceAfterUnit, _
                                 comboLvl4SpaceAfterUnit, comboLvl5SpaceAfterUnit, comboLvl6SpaceAfterUnit, _
                                 comboLvl7SpaceAfterUnit, comboLvl8SpaceAfterUnit, comboLvl9SpaceAfterUnit, _
                                 comboTocSpaceAfterUnit, comboNormalSpaceAfterUnit, comboHeaderSpaceAfterUnit, _
                                 comboFooterSpaceAfterUnit, comboRefsListSpaceAfterUnit}
        cboLineSpacingUnitGrp = {comboLvl1LineSpacingUnit, comboLvl2LineSpacingUnit, comboLvl3LineSpacingUnit, _
                                 comboLvl4LineSpacingUnit, comboLvl5LineSpacingUnit, comboLvl6LineSpacingUnit, _
                                 comboLvl7LineSpacingUnit, comboLvl8LineSpacingUnit, comboLvl9LineSpacingUnit, _
                                 comboTocLineSpacingUnit, comboNormalLineSpacingUnit, comboHeaderLineSpacingUnit, _
                                 comboFooterLineSpacingUnit, comboRefsListLineSpacingUnit}
        ' Also fourteen entries, but after level 9 the order is Normal, Header, Footer, RefsList,
        ' AppendixHead, with no Toc slot. Index 9 here means Normal, while in the spacing arrays
        ' it means Toc. cboStyles matches this layout, not the spacing one.
        lblStyles = {lblLvl1, lblLvl2, lblLvl3, lblLvl4, lblLvl5, lblLvl6, lblLvl7, lblLvl8, lblLvl9, _
                        lblNormal, lblHeader, lblFooter, lblRefsList, lblAppendixHead}
        cboStyles = {comboLvl1StyleName, comboLvl2StyleName, comboLvl3StyleName, comboLvl4StyleName, _
                        comboLvl5StyleName, comboLvl6StyleName, comboLvl7StyleName, comboLvl8StyleName, _
                        comboLvl9StyleName, comboNormalStyleName, comboHeaderStyleName, comboFooterStyleName, _
                        comboRefsListStyleName, comboAppendixHeadStyleName}
    End Sub

    ''' <summary>
    ''' Creates the form's caption parameter entries from mf's, so edits made in the dialog land on
    ''' the form's own instances. Every property is listed by hand in five blocks. A property added
    ''' to CaptionParamsForFigAndTab or CaptionParamsForEqu must be added to all of them, or the
    ''' form's entry keeps that property's default.
    ''' </summary>
    Private Sub InitProps()
        ' The current-entry indices are taken over too, so the dialog starts on the same figure
        ' and table slot index that mf holds.
        CapParsForFigCur = mf.CapParsForFigCur
        CapParsForTabCur = mf.CapParsForTabCur
        ' Slot 0 of the figure settings, filled property by property from mf.CapParsForFig(0).
        CapParsForFig(0) = New CaptionParamsForFigAndTab With { _
            .lbl = mf.CapParsForFig(0).lbl, _
            .pos = mf.CapParsForFig(0).pos, _
            .styleName = mf.CapParsForFig(0).styleName, _
            .fontName = mf.CapParsForFig(0).fontName, _
            .fontSize = mf.CapParsForFig(0).fontSize, _
            .fontBold = mf.CapParsForFig(0).fontBold, _
            .fontItalic = mf.CapParsForFig(0).fontItalic, _
            .chapterLevel = mf.CapParsForFig(0).chapterLevel, _
            .sepSymbol = mf.CapParsForFig(0).sepSymbol, _
            .notInclLbl = mf.CapParsForFig(0).notInclLbl, _
            .lblTrailing = mf.CapParsForFig(0).lblTrailing, _
            .numTrailing = mf.CapParsForFig(0).numTrailing, _
            .spaceBeforeValue = mf.CapParsForFig(0).spaceBeforeValue, _
            .spaceAfterValue = mf.CapParsForFig(0).spaceAfterValue, _
            .lineSpacingValue = mf.CapParsForFig(0).lineSpacingValue, _
            .spaceBeforeUnit = mf.CapParsForFig(0).spaceBeforeUnit, _
            .spaceAfterUnit = mf.CapParsForFig(0).spaceAfterUnit, _
            .lineSpacingUnit = mf.CapParsForFig(0).lineSpacingUnit, _
            .fontUnderline = mf.CapParsForFig(0).fontUnderline, _
            .alignment = mf.CapParsForFig(0).alignment, _
            .leftIndentValue = mf.CapParsForFig(0).leftIndentValue, _
            .firstLineIndentValue = mf.CapParsForFig(0).firstLineIndentValue, _
            .leftIndentUnit = mf.CapParsForFig(0).leftIndentUnit, _
            .firstLineIndentUnit = mf.CapParsForFig(0).firstLineIndentUnit}
        ' Slot 1 is filled from mf.CapParsForFig(1) with the identical property list, so the two
        ' figure slots are separate objects built the same way.
        CapParsForFig(1) = New CaptionParamsForFigAndTab With { _
            .lbl = mf.CapParsForFig(1).lbl, _
            .pos = mf.CapParsForFig(1).pos, _
            .styleName = mf.CapParsForFig(1).styleName, _
            .fontName = mf.CapParsForFig(1).fontName, _
            .fontSize = mf.CapParsForFig(1).fontSize, _
            .fontBold = mf.CapParsForFig(1).fontBold, _
            .fontItalic = mf.CapParsForFig(1).fontItalic, _
            .chapterLevel = mf.CapParsForFig(1).chapterLevel, _
            .sepSymbol = mf.CapParsForFig(1).sepSymbol, _
            .notInclLbl = mf.CapParsForFig(1).notInclLbl, _
            .lblTrailing = mf.CapParsForFig(1).lblTrailing, _
            .numTrailing = mf.CapParsForFig(1).numTrailing, _
            .spaceBeforeValue = mf.CapParsForFig(1).spaceBeforeValue, _
            .spaceAfterValue = mf.CapParsForFig(1).spaceAfterValue, _
            .lineSpacingValue = mf.CapParsForFig(1).lineSpacingValue, _
            .spaceBeforeUnit = mf.CapParsForFig(1).spaceBeforeUnit, _
            .spaceAfterUnit = mf.CapParsForFig(1).spaceAfterUnit, _
            .lineSpacingUnit = mf.CapParsForFig(1).lineSpacingUnit, _
            .fontUnderline = mf.CapParsForFig(1).fontUnderline, _
            .alignment = mf.CapParsForFig(1).alignment, _
            .leftIndentValue = mf.CapParsForFig(1).leftIndentValue, _
            .firstLineIndentValue = mf.CapParsForFig(1).firstLineIndentValue, _
            .leftIndentUnit = mf.CapParsForFig(1).leftIndentUnit, _
            .firstLineIndentUnit = mf.CapParsForFig(1).firstLineIndentUnit}
        ' Tables use the same CaptionParamsForFigAndTab type and the same two-slot layout as
        ' figures.
        CapParsForTab(0) = New CaptionParamsForFigAndTab With { _
            .lbl = mf.CapParsForTab(0).lbl, _
            .pos = mf.CapParsForTab(0).pos, _
            .styleName = mf.CapParsForTab(0).styleName, _
            .fontName = mf.CapParsForTab(0).fontName, _
            .fontSize = mf.CapParsForTab(0).fontSize, _
            .fontBold = mf.CapParsForTab(0).fontBold, _
            .fontItalic = mf.CapParsForTab(0).fontItalic, _
            .chapterLevel = mf.CapParsForTab(0).chapterLevel, _
            .sepSymbol = mf.CapParsForTab(0).sepSymbol, _
            .notInclLbl = mf.CapParsForTab(0).notInclLbl, _
            .lblTrailing = mf.CapParsForTab(0).lblTrailing, _
            .numTrailing = mf.CapParsForTab(0).numTrailing, _
            .spaceBeforeValue = mf.CapParsForTab(0).spaceBeforeValue, _
            .spaceAfterValue = mf.CapParsForTab(0).spaceAfterValue, _
            .lineSpacingValue = mf.CapParsForTab(0).lineSpacingValue, _
            .spaceBeforeUnit = mf.CapParsForTab(0).spaceBeforeUnit, _
            .spaceAfterUnit = mf.CapParsForTab(0).spaceAfterUnit, _
            .lineSpacingUnit = mf.CapParsForTab(0).lineSpacingUnit, _
            .fontUnderline = mf.CapParsForTab(0).fontUnderline, _
            .alignment = mf.CapParsForTab(0).alignment, _
            .leftIndentValue = mf.CapParsForTab(0).leftIndentValue, _
            .firstLineIndentValue = mf.CapParsForTab(0).firstLineIndentValue, _
            .leftIndentUnit = mf.CapParsForTab(0).leftIndentUnit, _
            .firstLineIndentUnit = mf.CapParsForTab(0).firstLineIndentUnit}
        CapParsForTab(1) = New CaptionParamsForFigAndTab With { _
            .lbl = mf.CapParsForTab(1).lbl, _
            .pos = mf.CapParsForTab(1).pos, _
            .styleName = mf.CapParsForTab(1).styleName, _
            .fontName = mf.CapParsForTab(1).fontName, _
            .fontSize = mf.CapParsForTab(1).fontSize, _
            .fontBold = mf.CapParsForTab(1).fontBold, _
            .fontItalic = mf.CapParsForTab(1).fontItalic, _
            .chapterLevel = mf.CapParsForTab(1).chapterLevel, _
            .sepSymbol = mf.CapParsForTab(1).sepSymbol, _
            .notInclLbl = mf.CapParsForTab(1).notInclLbl, _
            .lblTrailing = mf.CapParsForTab(1).lblTrailing, _
            .numTrailing = mf.CapParsForTab(1).numTrailing, _
            .spaceBeforeValue = mf.CapParsForTab(1).spaceBeforeValue, _
            .spaceAfterValue = mf.CapParsForTab(1).spaceAfterValue, _
            .lineSpacingValue = mf.CapParsForTab(1).lineSpacingValue, _
            .spaceBeforeUnit = mf.CapParsForTab(1).spaceBeforeUnit, _
            .spaceAfterUnit = mf.CapParsForTab(1).spaceAfterUnit, _
            .lineSpacingUnit = mf.CapParsForTab(1).lineSpacingUnit, _
            .fontUnderline = mf.CapParsForTab(1).fontUnderline, _
            .alignment = mf.CapParsForTab(1).alignment, _
            .leftIndentValue = mf.CapParsForTab(1).leftIndentValue, _
            .firstLineIndentValue = mf.CapParsForTab(1).firstLineIndentValue, _
            .leftIndentUnit = mf.CapParsForTab(1).leftIndentUnit, _
            .firstLineIndentUnit = mf.CapParsForTab(1).firstLineIndentUnit}
        ' The equation entry is a single object of its own type. It carries leftModifier and
        ' rightModifier where the figure and table type carries numTrailing.
        CapParsForEqu = New CaptionParamsForEqu With { _
            .lbl = mf.CapParsForEqu.lbl, _
            .pos = mf.CapParsForEqu.pos, _
            .styleName = mf.CapParsForEqu.styleName, _
            .fontName = mf.CapParsForEqu.fontName, _
            .fontSize = mf.CapParsForEqu.fontSize, _
            .fontBold = mf.CapParsForEqu.fontBold, _
            .fontItalic = mf.CapParsForEqu.fontItalic, _
            .chapterLevel = mf.CapParsForEqu.chapterLevel, _
            .sepSymbol = mf.CapParsForEqu.sepSymbol, _
            .notInclLbl = mf.CapParsForEqu.notInclLbl, _
            .lblTrailing = mf.CapParsForEqu.lblTrailing, _
            .leftModifier = mf.CapParsForEqu.leftModifier, _
            .rightModifier = mf.CapParsForEqu.rightModifier, _
            .spaceBeforeValue = mf.CapParsForEqu.spaceBeforeValue, _
            .spaceAfterValue = mf.CapParsForEqu.spaceAfterValue, _
            .lineSpacingValue = mf.CapParsForEqu.lineSpacingValue, _
            .spaceBeforeUnit = mf.CapParsForEqu.spaceBeforeUnit, _
            .spaceAfterUnit = mf.CapParsForEqu.spaceAfterUnit, _
            .lineSpacingUnit = mf.CapParsForEqu.lineSpacingUnit, _
            .fontUnderline = mf.CapParsForEqu.fontUnderline, _
            .alignment = mf.CapParsForEqu.alignment, _
            .leftIndentValue = mf.CapParsForEqu.leftIndentValue, _
            .firstLineIndentValue = mf.CapParsForEqu.firstLineIndentValue, _
            .leftIndentUnit = mf.CapParsForEqu.leftIndentUnit, _
            .firstLineIndentUnit = mf.CapParsForEqu.firstLineIndentUnit}
        ' Template setup is delegated last, after all five caption entries have been rebuilt.
        Call InitPropThesisTemplateSetups()
    End Sub

    ''' <summary>
    ''' Resets the caption defaults for figures, tables and equations, plus the current template's
    ''' footnote settings, writing only into the form-side objects. Labels, font names and trailing
    ''' characters come from the TadStrings resources, so they follow the resource set in use rather
    ''' than being fixed in code.
    ''' </summary>
    Private Sub RestoreProps4TabPage1()
        ' Both current-entry indices return to slot 0, the first figure and the first table
        ' caption.
        CapParsForFigCur = 0
        CapParsForTabCur = 0
        ' Figure slots 0 and 1 differ only in their label and font name resources. Both put 0 in
        ' spaceBeforeValue and 12 in spaceAfterValue.
        With CapParsForFig(0)
            .lbl = My.Resources.TadStrings.mruLblFig1
            .pos = 1
            .styleName = mf.snCaption
            .fontName = My.Resources.TadStrings.mruFontNameFigCap0
            ' fontSize is stored as text, so the default is the string "10.5", not a number.
            .fontSize = "10.5"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = 1
            .notInclLbl = False
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar
            .numTrailing = My.Resources.TadStrings.mruTrailingChar
            .spaceBeforeValue = 0
            .spaceAfterValue = 12
            .lineSpacingValue = 1
            .spaceBeforeUnit = 0
            .spaceAfterUnit = 0
            .lineSpacingUnit = 1
            .fontUnderline = False
            .alignment = 1
            .leftIndentValue = 0
            .firstLineIndentValue = 0
            .leftIndentUnit = 4
            .firstLineIndentUnit = 4
        End With
        With CapParsForFig(1)
            .lbl = My.Resources.TadStrings.mruLblFig2
            .pos = 1
            .styleName = mf.snCaption
            .fontName = My.Resources.TadStrings.mruFontNameFigCap1
            .fontSize = "10.5"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = 1
            .notInclLbl = False
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar
            .numTrailing = My.Resources.TadStrings.mruTrailingChar
            .spaceBeforeValue = 0
            .spaceAfterValue = 12
            .lineSpacingValue = 1
            .spaceBeforeUnit = 0
            .spaceAfterUnit = 0
            .lineSpacingUnit = 1
            .fontUnderline = False
            .alignment = 1
            .leftIndentValue = 0
            .firstLineIndentValue = 0
            .leftIndentUnit = 4
            .firstLineIndentUnit = 4
        End With
        ' Table slots mirror the figure ones, except that pos is 0 instead of 1 and the spacing is
        ' reversed: 12 in spaceBeforeValue and 0 in spaceAfterValue.
        With CapParsForTab(0)
            .lbl = My.Resources.TadStrings.mruLblTab1
            .pos = 0
            .styleName = mf.snCaption
            .fontName = My.Resources.TadStrings.mruFontNameTabCap0
            .fontSize = "10.5"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = 1
            .notInclLbl = False
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar
            .numTrailing = My.Resources.TadStrings.mruTrailingChar
            .spaceBeforeValue = 12
            .spaceAfterValue = 0
            .lineSpacingValue = 1
            .spaceBeforeUnit = 0
            .spaceAfterUnit = 0
            .lineSpacingUnit = 1
            .fontUnderline = False
            .alignment = 1
            .leftIndentValue = 0
            .firstLineIndentValue = 0
            .leftIndentUnit = 4
            .firstLineIndentUnit = 4
        End With
        With CapParsForTab(1)
            .lbl = My.Resources.TadStrings.mruLblTab2
            .pos = 0
            .styleName = mf.snCaption
            .fontName = My.Resources.TadStrings.mruFontNameTabCap1
            .fontSize = "10.5"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = 1
            .notInclLbl = False
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar
            .numTrailing = My.Resources.TadStrings.mruTrailingChar
            .spaceBeforeValue = 12
            .spaceAfterValue = 0
            .lineSpacingValue = 1
            .spaceBeforeUnit = 0
            .spaceAfterUnit = 0
            .lineSpacingUnit = 1
            .fontUnderline = False
            .alignment = 1
            .leftIndentValue = 0
            .firstLineIndentValue = 0
            .leftIndentUnit = 4
            .firstLineIndentUnit = 4
        End With
        ' Equation defaults differ from the figure and table ones in four ways: notInclLbl is
        ' True, lineSpacingValue is 2 rather than 1, both spacing values are 0, and parenthesis
        ' characters are set as the left and right modifiers.
        With CapParsForEqu
            .lbl = My.Resources.TadStrings.mruLblEqu1
            .pos = 1
            .styleName = mf.snCaption
            .fontName = My.Resources.TadStrings.mruFontNameEquCap
            .fontSize = "10.5"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = 1
            .notInclLbl = True
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar
            .leftModifier = "("
            .rightModifier = ")"
            .spaceBeforeValue = 0
            .spaceAfterValue = 0
            .lineSpacingValue = 2
            .spaceBeforeUnit = 0
            .spaceAfterUnit = 0
            .lineSpacingUnit = 1
            .fontUnderline = False
            .alignment = 1
            .leftIndentValue = 0
            .firstLineIndentValue = 0
            .leftIndentUnit = 4
            .firstLineIndentUnit = 4
        End With
        ' Only the footnote settings of the template returned by GetCurTS are reset, and other
        ' templates keep theirs. The font name reuses the equation caption font resource, and both
        ' font sizes come from resources as text.
        With GetCurTS().thesisFootNotes
            .fontName = My.Resources.TadStrings.mruFontNameEquCap
            .fontSizeNormal = My.Resources.TadStrings.mruNormalFontSize
            .fontSizeFootnote = My.Resources.TadStrings.mruFooterFontSize
            .superScriptNormal = True
            .superScriptFootnote = False
            ' Colours are held as packed ARGB integers from ToArgb, so opaque black is stored as
            ' an Integer rather than as a Color.
            .numberColor = Drawing.Color.Black.ToArgb
            .circleColor = Drawing.Color.Black.ToArgb
            .numberDisplay = 88
            .moveRight = 0
            .moveDown = 0
            .shrinkCircle = 0
            ' Among the circle flags, only largeCircle defaults to True. inverse, longCircle,
            ' doubleCircle and boldCircle all start False, as do the fill and bold-normal options
            ' below.
            .inverse = False
            .largeCircle = True
            .longCircle = False
            .doubleCircle = False
            .boldCircle = False
            .boldNormal = False
            .fillTens = False
            .fillHundreds = False
            .superScriptLoc = 0
        End With
    End Sub

End Class
