Imports System.Drawing.Text
Imports ThesesAssistDrawer.ModTypeDef

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

#Region "模板工作副本"
    ''' <summary>
    ''' 当前在“文档类型”中选中的模板；尚未选择时为主窗体的当前模板。
    ''' </summary>
    Friend Function GetCurTS() As TemplateSetup
        ' SelectedIndex is -1 before any template is chosen or after the items are cleared. The
        ' fallback then reads the copy at mf.CurTemplateSetupID, so the result comes from this
        ' form's list, never from mf's.
        Dim idx As Integer = comboSelectTemplateSetup.SelectedIndex
        Return ThesisTemplateSetups(If(idx < 0, mf.CurTemplateSetupID, idx))
    End Function

    Private Sub InitPropThesisTemplateSetups()
        ' Each template goes through CopyTemplateSetup, so the list and its style and section
        ' objects are new instances. Edits made in this form land in them rather than in the
        ' objects mf holds.
        ThesisTemplateSetups = mf.ThesisTemplateSetups.Select(Function(s) CopyTemplateSetup(s)).ToList()
    End Sub

    Private Sub LoadItemsForComboSelectTemplateSetup()
        ' Items are added in list order, so a combo index is also the index into
        ' ThesisTemplateSetups. GetCurTS and UpdateThesisTemplateSetup rely on this.
        comboSelectTemplateSetup.Items.Clear()
        For Each ts As TemplateSetup In ThesisTemplateSetups
            comboSelectTemplateSetup.Items.Add(ts.caption)
        Next
    End Sub

    ''' <summary>
    ''' 以当前模板和窗体上正在编辑的内容新建一个模板（“添加模板”）。
    ''' </summary>
    Friend Function CopyCurTS(ByVal newCaption As String) As TemplateSetup
        ' The order matters here. WriteCtrls2TemplateSetup takes captions from the working copies,
        ' not from the controls, so the working copies must first be refreshed from the controls.
        ApplyItems4Caps()
        ' Starting from a copy of the current template keeps every value the form has no control
        ' for, such as the headings' alignment. Because it is a copy, the current template itself
        ' stays untouched.
        Dim ts As TemplateSetup = CopyTemplateSetup(GetCurTS())
        ts.caption = newCaption
        WriteCtrls2TemplateSetup(ts)
        Return ts
    End Function

    ''' <summary>
    ''' “应用模板”：窗体上的内容写回所选模板。
    ''' </summary>
    Private Sub UpdateThesisTemplateSetup()
        Dim idx As Integer = comboSelectTemplateSetup.SelectedIndex
        ' With no template selected there is nothing to overwrite, so the call returns without
        ' changes.
        If idx < 0 Then Exit Sub
        Dim ts As TemplateSetup = ThesisTemplateSetups(idx)
        ' The caption section is taken from the working copies as they stand at this point.
        WriteCtrls2TemplateSetup(ts)
        ' ts was passed ByRef and is stored back at the same index, so the list holds the written
        ' result even if TemplateSetup is a value type.
        ThesisTemplateSetups(idx) = ts
    End Sub

    Private Shared Function CopyTemplateSetup(ByVal src As TemplateSetup) As TemplateSetup
        ' caption and tocLvl are assigned directly, and every other member is rebuilt with New
        ' from the source member. tocStyles becomes a new array with one new ThesisTocStyle per
        ' source entry, so it keeps the source's length.
        Dim ts As New TemplateSetup With {
            .caption = src.caption, .tocLvl = src.tocLvl,
            .heading1Style = New ThesisHeadingStyle(src.heading1Style), .heading2Style = New ThesisHeadingStyle(src.heading2Style),
            .heading3Style = New ThesisHeadingStyle(src.heading3Style), .heading4Style = New ThesisHeadingStyle(src.heading4Style),
            .heading5Style = New ThesisHeadingStyle(src.heading5Style), .heading6Style = New ThesisHeadingStyle(src.heading6Style),
            .heading7Style = New ThesisHeadingStyle(src.heading7Style), .heading8Style = New ThesisHeadingStyle(src.heading8Style),
            .heading9Style = New ThesisHeadingStyle(src.heading9Style),
            .tocStyles = src.tocStyles.Select(Function(s) New ThesisTocStyle(s)).ToArray(),
            .normalStyle = New ThesisNormalStyle(src.normalStyle), .headerStyle = New ThesisHeaderStyle(src.headerStyle),
            .footerStyle = New ThesisFooterStyle(src.footerStyle), .refsListStyle = New ThesisParaStyle(src.refsListStyle),
            .appendixHeadStyle = New ThesisHeadingStyle(src.appendixHeadStyle),
            .thesisMargins = New ThesisMargins(src.thesisMargins), .pageLayout = New ThesisPageLayout(src.pageLayout),
            .pageNum = New ThesisPageNum(src.pageNum), .templateComponents = New ThesisTemplateComponents(src.templateComponents),
            .chapSec = New ThesisChapSec(src.chapSec), .thesisCaption = New ThesisCaption(src.thesisCaption),
            .thesisFootNotes = New ThesisFootNotes(src.thesisFootNotes), .thesisCrossRefs = New ThesisCrossRefs(src.thesisCrossRefs),
            .thesisRefs = New ThesisRefs(src.thesisRefs), .threeLineTab = New ThreeLineTable(src.threeLineTab)}
        Return ts
    End Function
#End Region

#Region "题注：标签、组合框与复选框"
    ''' <summary>
    ''' 图、表、公式题注各自的控件，顺序与 ShowCapPars / ReadCapPars 一致。
    ''' </summary>
    Private Function CapCtrls(ByVal kind As Integer) As Control()
        ' The sixteen controls must keep this position order. ShowCapPars and ReadCapPars address
        ' them by index: 0, 6, 7, 11, 13 and 15 as ComboBox; 4, 5 and 8 as CheckBox; 10, 12 and 14
        ' as NumericUpDown. A reorder gives wrong fields or an InvalidCastException. Kind 0 is
        ' figures, 1 is tables, and any other value is equations.
        Select Case kind
            Case 0
                Return {comboFigCaptionLoc, comboFigCapStyleName, comboFigCaptionFontName, comboFigCaptionFontSize, chkFigCaptionFontBold,
                        chkFigCaptionFontItalic, comboFigCaptionLvl, comboFigCaptionSep, chkFigCapNotInclLbl, comboFigCapLblTrailing,
                        nudFigCapSpaceBeforeValue, cboFigCapSpaceBeforeUnit, nudFigCapSpaceAfterValue, cboFigCapSpaceAfterUnit,
                        nudFigCapLineSpacingValue, cboFigCapLineSpacingUnit}
            Case 1
                Return {comboTabCaptionLoc, comboTabCapStyleName, comboTabCaptionFontName, comboTabCaptionFontSize, chkTabCaptionFontBold,
                        chkTabCaptionFontItalic, comboTabCaptionLvl, comboTabCaptionSep, chkTabCapNotInclLbl, comboTabCapLblTrailing,
                        nudTabCapSpaceBeforeValue, cboTabCapSpaceBeforeUnit, nudTabCapSpaceAfterValue, cboTabCapSpaceAfterUnit,
                        nudTabCapLineSpacingValue, cboTabCapLineSpacingUnit}
            Case Else
                Return {comboEqCaptionLoc, comboEqCapStyleName, comboEqCaptionFontName, comboEqCaptionFontSize, chkEqCaptionFontBold,
                        chkEqCaptionFontItalic, comboEqCaptionLvl, comboEqCaptionSep, chkEquCapNotInclLbl, comboEqCapLblTrailing,
                        nudEqCapSpaceBeforeValue, cboEqCapSpaceBeforeUnit, nudEqCapSpaceAfterValue, cboEqCapSpaceAfterUnit,
                        nudEqCapLineSpacingValue, cboEqCapLineSpacingUnit}
        End Select
    End Function

    Private Sub ShowCapPars(ByVal cp As CaptionParams, ByVal c As Control())
        ' Position, chapter level and separator are stored as list indices. SetIdx therefore turns
        ' an index the combo does not have into no selection instead of an exception.
        SetIdx(c(0), cp.pos)
        c(1).Text = cp.styleName
        c(2).Text = cp.fontName
        c(3).Text = cp.fontSize
        CType(c(4), CheckBox).Checked = cp.fontBold
        CType(c(5), CheckBox).Checked = cp.fontItalic
        SetIdx(c(6), cp.chapterLevel)
        SetIdx(c(7), cp.sepSymbol)
        CType(c(8), CheckBox).Checked = cp.notInclLbl
        c(9).Text = cp.lblTrailing
        ShowSpacing(c(10), c(11), cp.spaceBeforeValue, cp.spaceBeforeUnit)
        ShowSpacing(c(12), c(13), cp.spaceAfterValue, cp.spaceAfterUnit)
        ShowSpacing(c(14), c(15), cp.lineSpacingValue, cp.lineSpacingUnit)
    End Sub

    Private Sub ReadCapPars(ByVal cp As CaptionParams, ByVal c As Control())
        ' A combo with no selection stores -1 here. SetIdx maps -1 back to no selection when the
        ' parameters are shown again.
        cp.pos = CType(c(0), ComboBox).SelectedIndex
        cp.styleName = c(1).Text
        cp.fontName = c(2).Text
        cp.fontSize = c(3).Text
        cp.fontBold = CType(c(4), CheckBox).Checked
        cp.fontItalic = CType(c(5), CheckBox).Checked
        cp.chapterLevel = CType(c(6), ComboBox).SelectedIndex
        cp.sepSymbol = CType(c(7), ComboBox).SelectedIndex
        cp.notInclLbl = CType(c(8), CheckBox).Checked
        cp.lblTrailing = c(9).Text
        cp.spaceBeforeValue = CType(c(10), NumericUpDown).Value
        cp.spaceBeforeUnit = CType(c(11), ComboBox).SelectedIndex
        cp.spaceAfterValue = CType(c(12), NumericUpDown).Value
        cp.spaceAfterUnit = CType(c(13), ComboBox).SelectedIndex
        cp.lineSpacingValue = CType(c(14), NumericUpDown).Value
        cp.lineSpacingUnit = CType(c(15), ComboBox).SelectedIndex
    End Sub

    ''' <summary>
    ''' 窗体上三种题注的当前内容存入工作副本（CapParsForFig/Tab 的当前一套与 CapParsForEqu）。
    ''' </summary>
    Private Sub ApplyItems4Caps()
        ' Only the set at the current index is refreshed; the other figure set and the other table
        ' set keep their earlier values.
        ReadCapPars(CapParsForFig(CapParsForFigCur), CapCtrls(0))
        ' numTrailing, like the equation modifiers below, lies outside the sixteen shared
        ' controls, so it is read separately.
        CapParsForFig(CapParsForFigCur).numTrailing = comboFigCapNumTrailing.Text
        ReadCapPars(CapParsForTab(CapParsForTabCur), CapCtrls(1))
        CapParsForTab(CapParsForTabCur).numTrailing = comboTabCapNumTrailing.Text
        ReadCapPars(CapParsForEqu, CapCtrls(2))
        CapParsForEqu.leftModifier = comboEqCaptionLModi.Text
        CapParsForEqu.rightModifier = comboEqCaptionRModi.Text
    End Sub

    ''' <summary>
    ''' 选中模板的题注设置载入工作副本并显示（切换文档类型时）。
    ''' </summary>
    Private Sub ApplyTemplateSetupItems4Caps()
        With GetCurTS().thesisCaption
            ' The current indices are set before anything is shown. SelItemForFigCapCombosAndChks
            ' and SelItemForTabCapCombosAndChks pick the set to display by CapParsForFigCur and
            ' CapParsForTabCur.
            CapParsForFigCur = .capParsForFigCur
            CapParsForTabCur = .capParsForTabCur
            For i As Integer = 0 To 1
                ' New instances are built from the template's sets, so the working copies are
                ' separate objects from the template's own until WriteCtrls2TemplateSetup copies
                ' them back as new instances again.
                CapParsForFig(i) = New CaptionParamsForFigAndTab(.capParsForFig(i))
                CapParsForTab(i) = New CaptionParamsForFigAndTab(.capParsForTab(i))
            Next
            CapParsForEqu = New CaptionParamsForEqu(.capParsForEqu)
            chkAutoCaption.Checked = .autoCaption
            chkChapNumLegal.Checked = .chapNumLegal
            chkAutoCapLvl.Checked = .autoCapLvl
            chkAutoCapUpdate.Checked = .autoCapUpdate
            SelItems4Caps()
            ShowBilin(.bilinForFig, chkFigCapBilingual, comboFigCapBilingual1, comboFigCapBilingual2, chkFigCapDelSpace)
            ShowBilin(.bilinForTab, chkTabCapBilingual, comboTabCapBilingual1, comboTabCapBilingual2, chkTabCapDelSpace)
        End With
    End Sub

    Private Sub ShowBilin(ByVal b As BilinForFigAndTab, ByVal chk As CheckBox, ByVal cbo1 As ComboBox, ByVal cbo2 As ComboBox, ByVal chkDel As CheckBox)
        chk.Checked = b.isBilin
        SetIdx(cbo1, b.idxLbl1)
        ' The second combo gets the other label: idxLbl1 0 gives 1, and 1 gives 0. For -1 the
        ' result is (-1 + 1) Mod 2 = 0, while the first combo is left unselected.
        SetIdx(cbo2, (b.idxLbl1 + 1) Mod 2)
        chkDel.Checked = b.delSpace
    End Sub

    Friend Sub LoadItemsForFigCapLblCombo()
        comboFigCaptionLbl.Items.Clear()
        ' Items are added in set order, so the combo index equals the set index and can be matched
        ' with CapParsForFigCur.
        comboFigCaptionLbl.Items.AddRange({CapParsForFig(0).lbl, CapParsForFig(1).lbl})
    End Sub

    Friend Sub LoadItemsForTabCapLblCombo()
        comboTabCaptionLbl.Items.Clear()
        comboTabCaptionLbl.Items.AddRange({CapParsForTab(0).lbl, CapParsForTab(1).lbl})
    End Sub

    Friend Sub LoadItemsForEqCapLblCombo()
        comboEqCaptionLbl.Items.Clear()
        ' Equations have a single set, so the list has one item and index 0 is selected whenever
        ' they are shown.
        comboEqCaptionLbl.Items.Add(CapParsForEqu.lbl)
    End Sub

    Friend Sub SelItemForFigCapCombosAndChks()
        ' Selects the label of the current set first, then fills the sixteen shared controls and
        ' the number trailing from that same set.
        SetIdx(comboFigCaptionLbl, CapParsForFigCur)
        ShowCapPars(CapParsForFig(CapParsForFigCur), CapCtrls(0))
        comboFigCapNumTrailing.Text = CapParsForFig(CapParsForFigCur).numTrailing
    End Sub

    Friend Sub SelItemForTabCapCombosAndChks()
        SetIdx(comboTabCaptionLbl, CapParsForTabCur)
        ShowCapPars(CapParsForTab(CapParsForTabCur), CapCtrls(1))
        comboTabCapNumTrailing.Text = CapParsForTab(CapParsForTabCur).numTrailing
    End Sub

    Friend Sub SelItemForEqCapComboAndChks()
        SetIdx(comboEqCaptionLbl, 0)
        ShowCapPars(CapParsForEqu, CapCtrls(2))
        comboEqCaptionLModi.Text = CapParsForEqu.leftModifier
        comboEqCaptionRModi.Text = CapParsForEqu.rightModifier
    End Sub

    ''' <summary>
    ''' 双语题注的两个下拉框列出图（表）的两个标签。
    ''' </summary>
    Private Sub LoadItemsForFigCapBilinCombos()
        ' Both combos list the two labels in set order, so a selected index is a set index. This
        ' is the value stored as idxLbl1.
        For Each cbo As ComboBox In {comboFigCapBilingual1, comboFigCapBilingual2}
            cbo.Items.Clear()
            cbo.Items.AddRange({CapParsForFig(0).lbl, CapParsForFig(1).lbl})
        Next
    End Sub

    Private Sub LoadItemsForTabCapBilinCombos()
        For Each cbo As ComboBox In {comboTabCapBilingual1, comboTabCapBilingual2}
            cbo.Items.Clear()
            cbo.Items.AddRange({CapParsForTab(0).lbl, CapParsForTab(1).lbl})
        Next
    End Sub

    ''' <summary>
    ''' 标签改名后重新列出，原来的先后选择保持不变。
    ''' </summary>
    Friend Sub LoadAndSelItemsForFigCapBilinCombos()
        ' The index is read before the reload because clearing Items drops the selection. Math.Max
        ' turns -1 (nothing selected) into 0, so the pair becomes 0 and 1.
        Dim idx As Integer = Math.Max(comboFigCapBilingual1.SelectedIndex, 0)
        LoadItemsForFigCapBilinCombos()
        SetIdx(comboFigCapBilingual1, idx)
        SetIdx(comboFigCapBilingual2, (idx + 1) Mod 2)
    End Sub

    Friend Sub LoadAndSelItemsForTabCapBilinCombos()
        ' The same steps as the figure version, applied to the table labels.
        Dim idx As Integer = Math.Max(comboTabCapBilingual1.SelectedIndex, 0)
        LoadItemsForTabCapBilinCombos()
        SetIdx(comboTabCapBilingual1, idx)
        SetIdx(comboTabCapBilingual2, (idx + 1) Mod 2)
    End Sub

    ''' <summary>
    ''' 从文档段落读来的格式（tps）写入题注参数；标签与样式名不变。
    ''' </summary>
    Private Sub CopyCP(ByVal cp As CaptionParams, ByVal tps As ThesisParaStyle)
        With cp
            ' Besides the fields the caption controls show, this also sets underline, alignment
            ' and the two indents. No caption control displays those, so they stay in cp unseen
            ' until saved with the template.
            .fontName = tps.fontName
            .fontSize = tps.fontSize
            .fontBold = tps.fontBold
            .fontItalic = tps.fontItalic
            .fontUnderline = tps.fontUnderline
            .alignment = tps.alignment
            .spaceBeforeValue = tps.spaceBeforeValue
            .spaceAfterValue = tps.spaceAfterValue
            .lineSpacingValue = tps.lineSpacingValue
            .spaceBeforeUnit = tps.spaceBeforeUnit
            .spaceAfterUnit = tps.spaceAfterUnit
            .lineSpacingUnit = tps.lineSpacingUnit
            .leftIndentValue = tps.leftIndentValue
            .firstLineIndentValue = tps.firstLineIndentValue
            .leftIndentUnit = tps.leftIndentUnit
            .firstLineIndentUnit = tps.firstLineIndentUnit
        End With
    End Sub
#End Region

#Region "模板显示到第一、二页"
    ''' <summary>
    ''' 第一页中属于模板的部分：脚注、交叉引用、参考文献与三线表。
    ''' </summary>
    Private Sub SelItemsForTabPage1Ctrls4mTemplateSetup()
        Dim ts As TemplateSetup = GetCurTS()
        With ts.thesisFootNotes
            chkFnIndent.Checked = .fnIndent
            chkFnSepIndent.Checked = .fnSepIndent
            cboNumberStyle.Text = .numberStyle
            ' numberRule is a list index, so a value the combo does not have leaves it unselected.
            SetIdx(cboNumberRule, .numberRule)
            ShowSpacing(nudFnSBV, cboFnSBU, .fnSBV, .fnSBU)
        End With
        With ts.thesisCrossRefs
            chkAutoInsertRef.Checked = .autoInsertRef
            SetIdx(comboFormatSettings, .formatSettings)
            ' SetPromptText shows the box's prompt for an empty value. WriteCtrls2TemplateSetup
            ' reads these boxes back through Value rather than Text.
            SetPromptText(txtFigCapCRheadText, .figCapCRheadText)
            SetPromptText(txtFigCapCRendText, .figCapCRendText)
            SetPromptText(txtTabCapCRheadText, .tabCapCRheadText)
            SetPromptText(txtTabCapCRendText, .tabCapCRendText)
            SetPromptText(txtEquCapCRheadText, .equCapCRheadText)
            SetPromptText(txtEquCapCRendText, .equCapCRendText)
        End With
        With ts.thesisRefs
            ' Each radio pair is set from one Boolean, with one button given the value and the
            ' other its negation, so exactly one button of the pair is checked.
            radioRefStyleNormal.Checked = .refStyleNormal
            radioRefStyleSuperScript.Checked = Not .refStyleNormal
            radioRefListPara.Checked = .refListPara
            radioRefEndNote.Checked = Not .refListPara
            chkAutoMergeConsecRefs.Checked = .autoMergeConsecRefs
            chkAutoPopRefTypeOptions.Checked = .autoPopRefTypeOptions
        End With
        With ts.threeLineTab
            ' SetNud clamps stored counts to each box's Minimum and Maximum, so an out-of-range
            ' value shows as the nearest bound instead of throwing.
            SetNud(nudRowCnt, .rowCnt)
            SetNud(nudColCnt, .colCnt)
            SetNud(nudThinRowNum, .thinRowNum)
            SetIdx(cboThinWidth, .thinWidth)
            SetIdx(cboThickWidth, .thickWidth)
        End With
    End Sub

    ''' <summary>
    ''' 第二页显示模板 ts 的样式与版面；ts 为 Nothing 时显示所选模板。
    ''' 段落样式按间距控件组的顺序：一至九级标题、目录、正文、页眉、页脚、参考文献。
    ''' </summary>
    Private Sub SelItemsForTabPage2Ctrls(ByVal ts As Object)
        ' ts is typed Object so callers can pass Nothing. Any other argument must be a
        ' TemplateSetup or the CType fails.
        Dim t As TemplateSetup = If(IsNothing(ts), GetCurTS(), CType(ts, TemplateSetup))
        ' The three arrays are parallel, with 14 entries in the same order. Index i addresses one
        ' style together with its font, size and spacing controls.
        Dim styles As ThesisParaStyle() = ParaStyles14(t)
        Dim names As ComboBox() = FontNameCbos14(), sizes As ComboBox() = FontSizeCbos14()
        ' The first nine entries are the heading styles, which is why they can be cast to
        ' ThesisHeadingStyle.
        Dim headings As ThesisHeadingStyle() = styles.Take(9).Cast(Of ThesisHeadingStyle).ToArray()
        ' thmoss is rebuilt with nine fresh entries on every display. The mosLM and mosRM values
        ' that WriteCtrls2TemplateSetup copies back therefore come from the template shown last.
        ReDim thmoss(8)
        For i As Integer = 0 To 13
            names(i).Text = styles(i).fontName
            sizes(i).Text = styles(i).fontSize
            ShowSpacing(nudSpaceBeforeValueGrp(i), cboSpaceBeforeUnitGrp(i), styles(i).spaceBeforeValue, styles(i).spaceBeforeUnit)
            ShowSpacing(nudSpaceAfterValueGrp(i), cboSpaceAfterUnitGrp(i), styles(i).spaceAfterValue, styles(i).spaceAfterUnit)
            ShowSpacing(nudLineSpacingValueGrp(i), cboLineSpacingUnitGrp(i), styles(i).lineSpacingValue, styles(i).lineSpacingUnit)
        Next
        For i As Integer = 0 To 8
            cboStyles(i).Text = headings(i).styleName
            txtLeftModiGrp(i).Text = headings(i).leftModi
            txtRightModiGrp(i).Text = headings(i).rightModi
            SetIdx(cboNumStyleGrp(i), headings(i).numStyle)
            chkDispOnlySelfGrp(i).Checked = headings(i).dispOnlySelf
            chkModiOnlySelfGrp(i).Checked = headings(i).modiOnlySelf
            thmoss(i) = New ThesisHeadingMOS With {.modiOnlySelf = headings(i).modiOnlySelf, .mosLM = headings(i).mosLM, .mosRM = headings(i).mosRM}
        Next
        ' cboStyles is offset from the 14-entry arrays. There, index 9 is the table of contents;
        ' here it is the normal style, and index 13 is the appendix heading.
        cboStyles(9).Text = t.normalStyle.styleName
        cboStyles(10).Text = t.headerStyle.styleName
        cboStyles(11).Text = t.footerStyle.styleName
        cboStyles(12).Text = t.refsListStyle.styleName
        SetIdx(comboTocLvl, t.tocLvl)
        ' The table-of-contents controls show level 1 only. WriteCtrls2TemplateSetup gives all
        ' nine levels the same font, size, spacing, bold and italic.
        chkTocFontBold.Checked = t.tocStyles(0).fontBold
        chkTocFontItalic.Checked = t.tocStyles(0).fontItalic
        ' The indent step is recovered as the difference between levels 2 and 1. Levels stored as
        ' 0, 2, 4 and so on show as 2 - 0 = 2, the value WriteCtrls2TemplateSetup multiplies by
        ' the level index. This needs at least two toc styles.
        ShowSpacing(nudTocLeftIndentValue, comboTocLeftIndentUnit, t.tocStyles(1).leftIndentValue - t.tocStyles(0).leftIndentValue, t.tocStyles(1).leftIndentUnit)
        ShowSpacing(nudNormalFirstLineIndentValue, comboNormalFirstLineIndentUnit, t.normalStyle.firstLineIndentValue, t.normalStyle.firstLineIndentUnit)
        SetNud(nudHeaderDistValue, t.headerStyle.headerDistValue)
        SetNud(nudFooterDistValue, t.footerStyle.footerDistValue)
        With t.appendixHeadStyle
            cboStyles(13).Text = .styleName
            txtAppendixHeadLeftModi.Text = .leftModi
            txtAppendixHeadRightModi.Text = .rightModi
            SetIdx(cboAppendixHeadNumStyle, .numStyle)
        End With
        With t.thesisMargins
            SetNud(nudPageMarginTop, .marginTop)
            SetNud(nudPageMarginBottom, .marginBottom)
            SetNud(nudPageMarginLeft, .marginLeft)
            SetNud(nudPageMarginRight, .marginRight)
        End With
        With t.pageLayout
            chkMirrorPage.Checked = .mirrorPage
            chkTopHoriLine.Checked = .topHoriLine
            chkBottomHoriLine.Checked = .bottomHoriLine
            SetIdx(comboTopHoriLineWidth, .topHoriLineWidth)
            SetIdx(comboBottomHoriLineWidth, .bottomHoriLineWidth)
        End With
        With t.pageNum
            SetIdx(comboPageNumStyle4Fore, .pageNumStyle4Fore)
            SetIdx(comboPageNumStyle4Remainder, .pageNumStyle4Remainder)
            SetIdx(comboPageNumLoc, .pageNumLoc)
            chkContentsWithoutPage.Checked = .contentsWithoutPage
        End With
        With t.templateComponents
            chkCoverAdded.Checked = .coverAdded
            chkPrefaceAdded.Checked = .prefaceAdded
            chkAbstractChsAdded.Checked = .abstractChsAdded
            chkAbstractEngAdded.Checked = .abstractEngAdded
            chkContentsAdded.Checked = .contentsAdded
            chkChapSecAdded.Checked = .chapSecAdded
            chkRefsAdded.Checked = .refsAdded
            chkAppendixAdded.Checked = .appendixAdded
        End With
        With t.chapSec
            rdoHeadingNumIncluded.Checked = .headingNumIncluded
            rdoHeadingNumTitleIncluded.Checked = Not .headingNumIncluded
            SetNud(nudChapterCount, .chapterCount)
            ' headingLvl is 1-based and the combo is 0-based, so a headingLvl of 3 selects index
            ' 2. WriteCtrls2TemplateSetup adds the 1 back.
            SetIdx(comboHeadingLvl, .headingLvl - 1)
            chkDelBlackDot.Checked = .delBlackDot
            chkHeadingBold.Checked = .headingBold
            chkChapAlignMiddle.Checked = .chapAlignMiddle
            chkChapStartAtZero.Checked = .chapStartAtZero
        End With
    End Sub

    ''' <summary>
    ''' SelItemsForTabPage2Ctrls 与 SelItemsForTabPage1Ctrls4mTemplateSetup 的反向：窗体内容写入模板 ts；
    ''' 题注取自工作副本（先 ApplyItems4Caps）。目录各级的左缩进按级递增。
    ''' </summary>
    Private Sub WriteCtrls2TemplateSetup(ByRef ts As TemplateSetup)
        ' The heading, toc, normal, header, footer and references styles all convert to
        ' ThesisParaStyle, so they are reference types. The array therefore holds the template's
        ' own objects, and writing through it updates ts directly.
        Dim styles As ThesisParaStyle() = ParaStyles14(ts)
        Dim names As ComboBox() = FontNameCbos14(), sizes As ComboBox() = FontSizeCbos14()
        For i As Integer = 0 To 13
            ' Index 9 is the table of contents. It is written for all nine levels in the loop
            ' below instead of only for level 1.
            If i = 9 Then Continue For
            ReadParaCtrls(styles(i), names(i), sizes(i), i)
        Next
        Dim headings As ThesisHeadingStyle() = styles.Take(9).Cast(Of ThesisHeadingStyle).ToArray()
        For i As Integer = 0 To 8
            headings(i).styleName = cboStyles(i).Text
            headings(i).leftModi = txtLeftModiGrp(i).Text
            headings(i).rightModi = txtRightModiGrp(i).Text
            headings(i).numStyle = cboNumStyleGrp(i).SelectedIndex
            headings(i).dispOnlySelf = chkDispOnlySelfGrp(i).Checked
            headings(i).modiOnlySelf = chkModiOnlySelfGrp(i).Checked
            ' When thmoss is Nothing, the headings keep their own mosLM and mosRM.
            If Not IsNothing(thmoss) Then
                headings(i).mosLM = thmoss(i).mosLM
                headings(i).mosRM = thmoss(i).mosRM
            End If
        Next
        ts.normalStyle.styleName = cboStyles(9).Text
        ts.headerStyle.styleName = cboStyles(10).Text
        ts.footerStyle.styleName = cboStyles(11).Text
        ts.refsListStyle.styleName = cboStyles(12).Text
        ts.tocLvl = comboTocLvl.SelectedIndex
        For i As Integer = 0 To 8
            ' Every level takes its font, size and spacing from the single toc group, index 9.
            ReadParaCtrls(ts.tocStyles(i), names(9), sizes(9), 9)
            ts.tocStyles(i).fontBold = chkTocFontBold.Checked
            ts.tocStyles(i).fontItalic = chkTocFontItalic.Checked
            ' Indents grow linearly with the level. With a step of 2, levels 1 to 9 get 0, 2, 4
            ' and so on up to 16, all in the chosen unit.
            ts.tocStyles(i).leftIndentValue = i * nudTocLeftIndentValue.Value
            ts.tocStyles(i).leftIndentUnit = comboTocLeftIndentUnit.SelectedIndex
        Next
        ts.normalStyle.firstLineIndentValue = nudNormalFirstLineIndentValue.Value
        ts.normalStyle.firstLineIndentUnit = comboNormalFirstLineIndentUnit.SelectedIndex
        ts.headerStyle.headerDistValue = nudHeaderDistValue.Value
        ts.footerStyle.footerDistValue = nudFooterDistValue.Value
        With ts.appendixHeadStyle
            .styleName = cboStyles(13).Text
            .leftModi = txtAppendixHeadLeftModi.Text
            .rightModi = txtAppendixHeadRightModi.Text
            .numStyle = cboAppendixHeadNumStyle.SelectedIndex
        End With
        ' Margins, page layout, page numbers, components and chapter settings are replaced by new
        ' objects built only from the controls. Any of their fields not set here take the new
        ' object's defaults, not the values ts had.
        ts.thesisMargins = New ThesisMargins With {.marginTop = nudPageMarginTop.Value, .marginBottom = nudPageMarginBottom.Value,
                                                  .marginLeft = nudPageMarginLeft.Value, .marginRight = nudPageMarginRight.Value}
        ts.pageLayout = New ThesisPageLayout With {.mirrorPage = chkMirrorPage.Checked, .topHoriLine = chkTopHoriLine.Checked,
                                                   .bottomHoriLine = chkBottomHoriLine.Checked, .topHoriLineWidth = comboTopHoriLineWidth.SelectedIndex,
                                                   .bottomHoriLineWidth = comboBottomHoriLineWidth.SelectedIndex}
        ts.pageNum = New ThesisPageNum With {.pageNumStyle4Fore = comboPageNumStyle4Fore.SelectedIndex, .pageNumStyle4Remainder = comboPageNumStyle4Remainder.SelectedIndex,
                                             .pageNumLoc = comboPageNumLoc.SelectedIndex, .contentsWithoutPage = chkContentsWithoutPage.Checked}
        ts.templateComponents = New ThesisTemplateComponents With {.coverAdded = chkCoverAdded.Checked, .prefaceAdded = chkPrefaceAdded.Checked,
                                                                   .abstractChsAdded = chkAbstractChsAdded.Checked, .abstractEngAdded = chkAbstractEngAdded.Checked,
                                                                   .contentsAdded = chkContentsAdded.Checked, .chapSecAdded = chkChapSecAdded.Checked,
                                                                   .refsAdded = chkRefsAdded.Checked, .appendixAdded = chkAppendixAdded.Checked}
        ' headingLvl gets back the 1 that the display subtracted, so no selection (-1) stores 0.
        ts.chapSec = New ThesisChapSec With {.headingNumIncluded = rdoHeadingNumIncluded.Checked, .chapterCount = nudChapterCount.Value,
                                             .headingLvl = comboHeadingLvl.SelectedIndex + 1, .delBlackDot = chkDelBlackDot.Checked,
                                             .headingBold = chkHeadingBold.Checked, .chapAlignMiddle = chkChapAlignMiddle.Checked,
                                             .chapStartAtZero = chkChapStartAtZero.Checked}
        With ts.thesisCaption
            ' New instances are stored, so the template and the working copies remain separate
            ' objects after the write.
            .capParsForFigCur = CapParsForFigCur
            .capParsForTabCur = CapParsForTabCur
            For i As Integer = 0 To 1
                .capParsForFig(i) = New CaptionParamsForFigAndTab(CapParsForFig(i))
                .capParsForTab(i) = New CaptionParamsForFigAndTab(CapParsForTab(i))
            Next
            .capParsForEqu = New CaptionParamsForEqu(CapParsForEqu)
            .autoCaption = chkAutoCaption.Checked
            .chapNumLegal = chkChapNumLegal.Checked
            .autoCapLvl = chkAutoCapLvl.Checked
            .autoCapUpdate = chkAutoCapUpdate.Checked
            ' Only the first label index is stored. The second combo's choice is implied, because
            ' ShowBilin and the reload methods set it to the other label.
            .bilinForFig = New BilinForFigAndTab With {.isBilin = chkFigCapBilingual.Checked, .idxLbl1 = comboFigCapBilingual1.SelectedIndex, .delSpace = chkFigCapDelSpace.Checked}
            .bilinForTab = New BilinForFigAndTab With {.isBilin = chkTabCapBilingual.Checked, .idxLbl1 = comboTabCapBilingual1.SelectedIndex, .delSpace = chkTabCapDelSpace.Checked}
        End With
        ' Footnotes are edited in place rather than replaced, so fields of thesisFootNotes not set
        ' here keep their values.
        With ts.thesisFootNotes
            .fnIndent = chkFnIndent.Checked
            .fnSepIndent = chkFnSepIndent.Checked
            .numberStyle = cboNumberStyle.Text
            .numberRule = cboNumberRule.SelectedIndex
            .fnSBV = nudFnSBV.Value
            .fnSBU = cboFnSBU.SelectedIndex
        End With
        ' The prompt boxes are read through Value, while the display side fills them through
        ' SetPromptText.
        ts.thesisCrossRefs = New ThesisCrossRefs With {.autoInsertRef = chkAutoInsertRef.Checked, .formatSettings = comboFormatSettings.SelectedIndex,
                                                       .figCapCRheadText = txtFigCapCRheadText.Value, .figCapCRendText = txtFigCapCRendText.Value,
                                                       .tabCapCRheadText = txtTabCapCRheadText.Value, .tabCapCRendText = txtTabCapCRendText.Value,
                                                       .equCapCRheadText = txtEquCapCRheadText.Value, .equCapCRendText = txtEquCapCRendText.Value}
        ts.thesisRefs = New ThesisRefs With {.refStyleNormal = radioRefStyleNormal.Checked, .refListPara = radioRefListPara.Checked,
                                             .autoMergeConsecRefs = chkAutoMergeConsecRefs.Checked, .autoPopRefTypeOptions = chkAutoPopRefTypeOptions.Checked}
        ts.threeLineTab = New ThreeLineTable With {.rowCnt = nudRowCnt.Value, .colCnt = nudColCnt.Value, .thinRowNum = nudThinRowNum.Value,
                                                   .thinWidth = cboThinWidth.SelectedIndex, .thickWidth = cboThickWidth.SelectedIndex}
    End Sub

    Private Sub ReadParaCtrls(ByVal s As ThesisParaStyle, ByVal name As ComboBox, ByVal size As ComboBox, ByVal i As Integer)
        ' i picks the spacing controls from the Grp arrays, while the font combos are passed in.
        ' This lets the toc loop reuse group 9 for every level.
        s.fontName = name.Text
        s.fontSize = size.Text
        s.spaceBeforeValue = nudSpaceBeforeValueGrp(i).Value
        s.spaceBeforeUnit = cboSpaceBeforeUnitGrp(i).SelectedIndex
        s.spaceAfterValue = nudSpaceAfterValueGrp(i).Value
        s.spaceAfterUnit = cboSpaceAfterUnitGrp(i).SelectedIndex
        s.lineSpacingValue = nudLineSpacingValueGrp(i).Value
        s.lineSpacingUnit = cboLineSpacingUnitGrp(i).SelectedIndex
    End Sub

    Private Shared Function ParaStyles14(ByVal t As TemplateSetup) As ThesisParaStyle()
        ' This order fixes the meaning of index i for both display and write: 0 to 8 are headings
        ' 1 to 9, 9 is table-of-contents level 1, 10 normal, 11 header, 12 footer and 13
        ' references list. FontNameCbos14, FontSizeCbos14 and the Grp arrays are indexed the same
        ' way.
        Return {t.heading1Style, t.heading2Style, t.heading3Style, t.heading4Style, t.heading5Style, t.heading6Style,
                t.heading7Style, t.heading8Style, t.heading9Style, t.tocStyles(0), t.normalStyle, t.headerStyle, t.footerStyle, t.refsListStyle}
    End Function

    Private Function FontNameCbos14() As ComboBox()
        ' Same order as ParaStyles14; an item out of place would show and save one style's font in
        ' another.
        Return {comboLvl1FontName, comboLvl2FontName, comboLvl3FontName, comboLvl4FontName, comboLvl5FontName, comboLvl6FontName,
                comboLvl7FontName, comboLvl8FontName, comboLvl9FontName, comboTocFontName, comboNormalFontName, comboHeaderFontName,
                comboFooterFontName, comboRefsListFontName}
    End Function

    Private Function FontSizeCbos14() As ComboBox()
        Return {comboLvl1FontSize, comboLvl2FontSize, comboLvl3FontSize, comboLvl4FontSize, comboLvl5FontSize, comboLvl6FontSize,
                comboLvl7FontSize, comboLvl8FontSize, comboLvl9FontSize, comboTocFontSize, comboNormalFontSize, comboHeaderFontSize,
                comboFooterFontSize, comboRefsListFontSize}
    End Function

    ''' <summary>
    ''' 单位先选，其 SelectedIndexChanged 调整数值框的范围，数值再按范围取。
    ''' </summary>
    Private Shared Sub ShowSpacing(ByVal nud As NumericUpDown, ByVal unitCbo As ComboBox, ByVal value As Decimal, ByVal unit As Integer)
        SetIdx(unitCbo, unit)
        SetNud(nud, value)
    End Sub

    Private Shared Sub SetIdx(ByVal cbo As ComboBox, ByVal idx As Integer)
        ' An index below 0 or past the last item becomes -1. For example, 5 on a two-item combo
        ' clears the selection instead of throwing ArgumentOutOfRangeException.
        cbo.SelectedIndex = If(idx >= 0 AndAlso idx < cbo.Items.Count, idx, -1)
    End Sub

    Private Shared Sub SetNud(ByVal nud As NumericUpDown, ByVal value As Decimal)
        ' Clamps the value into range, for example 150 with a Maximum of 100 becomes 100. Setting
        ' Value outside Minimum..Maximum would throw ArgumentOutOfRangeException.
        nud.Value = Math.Min(nud.Maximum, Math.Max(nud.Minimum, value))
    End Sub

    Private Shared Sub SetPromptText(ByVal tb As TextBoxPrompt, ByVal value As String)
        ' A null or empty value leaves the prompt showing in place of text.
        If String.IsNullOrEmpty(value) Then tb.ShowPrompt() Else tb.Text = value
    End Sub
#End Region

#Region "字体、字号与控件状态"
    ''' <summary>
    ''' Word 的字体列表（PrepareAddin / DrawerOpenPrepared 取得）；没有时为本机已安装的字体。
    ''' </summary>
    Friend Function GetFontNamesAsArray() As String()
        Dim names As New List(Of String)
        ' mf.ArrFontNames is used when set. Otherwise the installed font families are listed, and
        ' Using disposes the collection afterwards.
        If Not IsNothing(mf.ArrFontNames) Then
            For Each fn As String In mf.ArrFontNames
                names.Add(fn)
            Next
        Else
            Using ifc As New InstalledFontCollection
                names.AddRange(ifc.Families.Select(Function(ff) ff.Name))
            End Using
        End If
        ' Duplicates are removed and the names sorted with the default string comparison, so
        ' either source yields a sorted list of unique names.
        Return names.Distinct().OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>
    ''' 中文字号（mf.dicFontSize 的键，如“小四(12)”）在前，磅值在后。
    ''' </summary>
    Friend Function GetFontSizesAsArray() As String()
        ' Point sizes are strings so they can share one list with the Chinese size names. A font
        ' size stored as text may therefore be in either form.
        Dim pts = {"5", "5.5", "6.5", "7.5", "8", "9", "10", "10.5", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"}
        ' Chinese names come first, in the dictionary's enumeration order, followed by the point
        ' values in ascending order.
        Return mf.dicFontSize.Keys.Concat(pts).ToArray()
    End Function

    ''' <summary>
    ''' 按钮颜色只在勾选“自定义颜色”后可改。
    ''' </summary>
    Private Sub GrpFuncButtonCtrlsDisable()
        ' The state follows the checkbox both ways: unchecking it disables the six controls again.
        Dim enabled As Boolean = chkCustomColorButtons.Checked
        For Each c As Control In {lblColorButtonText, lblColorButtonBG, lblColorButtonHighlight, btnColorButtonText, btnColorButtonBG, btnColorButtonHighlight}
            c.Enabled = enabled
        Next
    End Sub

    ''' <summary>
    ''' 从功能区打开时，只对抽屉有效的各组不可用（提示见 SetTooltip4Ctrls）。
    ''' </summary>
    Private Sub GrpsDisable()
        ' These groups are only disabled here; nothing in this code enables them again.
        For Each grp As GroupBox In {grpSCKeys, grpFuncMenu, grpFuncButton, grpScreenPos, grpDrawerAudio, grpMainFormFuncMenu, grpUserSkin}
            grp.Enabled = False
        Next
    End Sub

    Private Sub ShowBtnMoreLayout()
        btnMoreLayout.Visible = True
        ' BringToFront puts the button at the top of the z-order so overlapping controls do not
        ' hide it.
        btnMoreLayout.BringToFront()
    End Sub

    ''' <summary>
    ''' 界面语言随版本而定（MainForm.enVersion），语言选择不显示。
    ''' </summary>
    Private Sub HideCtrls4LX()
        grpLanguage.Visible = False
    End Sub

    ''' <summary>
    ''' “载入样式”进度条的定时器回调（线程池线程）；IncrePrgsLoadStyles 自行关闭跨线程检查。
    ''' </summary>
    Private Sub OnLoadStylesTimer(ByVal state As Object)
        ' The single Object parameter matches the System.Threading.TimerCallback signature.
        IncrePrgsLoadStyles()
    End Sub
#End Region

End Class
