' Copies the settings edited in the setup dialog back into mf. The figure, table and equation
' caption records are taken from the form's own working copies. Every other setting is read
' straight from the controls: shortcut keys, bilingual caption options, feature and menu flags,
' button colours, picture size, three-line table, paragraph cleanup and footnote options. Data
' only flows from the form to mf. Nothing is read back, validated or converted beyond what each
' assignment does, so whatever the controls hold when the method runs is what mf receives.
Imports ThesesAssistDrawer.ModTypeDef

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caption records are copied one member at a time rather than assigned as whole records.
    ''' Any caption member not named in a block keeps whatever mf already held. A new member added
    ''' to the caption type must be added to all five blocks, or it will not be written back for
    ''' that entry.
    ''' </summary>
    Private Sub WriteBackItemForTabPage1Ctrls()
        ' The Cur value is copied on its own, and then the two figure entries follow. Only indexes
        ' 0 and 1 are written, so any further element of mf.CapParsForFig is left untouched.
        mf.CapParsForFigCur = CapParsForFigCur
        With mf.CapParsForFig(0)
            .lbl = CapParsForFig(0).lbl
            .styleName = CapParsForFig(0).styleName
            .chapterLevel = CapParsForFig(0).chapterLevel
            .sepSymbol = CapParsForFig(0).sepSymbol
            .pos = CapParsForFig(0).pos
            .fontName = CapParsForFig(0).fontName
            .fontSize = CapParsForFig(0).fontSize
            .fontBold = CapParsForFig(0).fontBold
            .fontItalic = CapParsForFig(0).fontItalic
            .notInclLbl = CapParsForFig(0).notInclLbl
            .lblTrailing = CapParsForFig(0).lblTrailing
            .numTrailing = CapParsForFig(0).numTrailing
            .spaceBeforeValue = CapParsForFig(0).spaceBeforeValue
            .spaceAfterValue = CapParsForFig(0).spaceAfterValue
            .lineSpacingValue = CapParsForFig(0).lineSpacingValue
            .spaceBeforeUnit = CapParsForFig(0).spaceBeforeUnit
            .spaceAfterUnit = CapParsForFig(0).spaceAfterUnit
            .lineSpacingUnit = CapParsForFig(0).lineSpacingUnit
            .fontUnderline = CapParsForFig(0).fontUnderline
            .alignment = CapParsForFig(0).alignment
            .leftIndentValue = CapParsForFig(0).leftIndentValue
            .firstLineIndentValue = CapParsForFig(0).firstLineIndentValue
            .leftIndentUnit = CapParsForFig(0).leftIndentUnit
            .firstLineIndentUnit = CapParsForFig(0).firstLineIndentUnit
        End With
        ' Index 1 receives the same 24 members as index 0, in the same order, so the two figure
        ' entries stay in step.
        With mf.CapParsForFig(1)
            .lbl = CapParsForFig(1).lbl
            .styleName = CapParsForFig(1).styleName
            .chapterLevel = CapParsForFig(1).chapterLevel
            .sepSymbol = CapParsForFig(1).sepSymbol
            .pos = CapParsForFig(1).pos
            .fontName = CapParsForFig(1).fontName
            .fontSize = CapParsForFig(1).fontSize
            .fontBold = CapParsForFig(1).fontBold
            .fontItalic = CapParsForFig(1).fontItalic
            .notInclLbl = CapParsForFig(1).notInclLbl
            .lblTrailing = CapParsForFig(1).lblTrailing
            .numTrailing = CapParsForFig(1).numTrailing
            .spaceBeforeValue = CapParsForFig(1).spaceBeforeValue
            .spaceAfterValue = CapParsForFig(1).spaceAfterValue
            .lineSpacingValue = CapParsForFig(1).lineSpacingValue
            .spaceBeforeUnit = CapParsForFig(1).spaceBeforeUnit
            .spaceAfterUnit = CapParsForFig(1).spaceAfterUnit
            .lineSpacingUnit = CapParsForFig(1).lineSpacingUnit
            .fontUnderline = CapParsForFig(1).fontUnderline
            .alignment = CapParsForFig(1).alignment
            .leftIndentValue = CapParsForFig(1).leftIndentValue
            .firstLineIndentValue = CapParsForFig(1).firstLineIndentValue
            .leftIndentUnit = CapParsForFig(1).leftIndentUnit
            .firstLineIndentUnit = CapParsForFig(1).firstLineIndentUnit
        End With

        ' The table pair mirrors the figure pair exactly: the Cur value first, then the same 24
        ' members for indexes 0 and 1.
        mf.CapParsForTabCur = CapParsForTabCur
        With mf.CapParsForTab(0)
            .lbl = CapParsForTab(0).lbl
            .styleName = CapParsForTab(0).styleName
            .chapterLevel = CapParsForTab(0).chapterLevel
            .sepSymbol = CapParsForTab(0).sepSymbol
            .pos = CapParsForTab(0).pos
            .fontName = CapParsForTab(0).fontName
            .fontSize = CapParsForTab(0).fontSize
            .fontBold = CapParsForTab(0).fontBold
            .fontItalic = CapParsForTab(0).fontItalic
            .notInclLbl = CapParsForTab(0).notInclLbl
            .lblTrailing = CapParsForTab(0).lblTrailing
            .numTrailing = CapParsForTab(0).numTrailing
            .spaceBeforeValue = CapParsForTab(0).spaceBeforeValue
            .spaceAfterValue = CapParsForTab(0).spaceAfterValue
            .lineSpacingValue = CapParsForTab(0).lineSpacingValue
            .spaceBeforeUnit = CapParsForTab(0).spaceBeforeUnit
            .spaceAfterUnit = CapParsForTab(0).spaceAfterUnit
            .lineSpacingUnit = CapParsForTab(0).lineSpacingUnit
            .fontUnderline = CapParsForTab(0).fontUnderline
            .alignment = CapParsForTab(0).alignment
            .leftIndentValue = CapParsForTab(0).leftIndentValue
            .firstLineIndentValue = CapParsForTab(0).firstLineIndentValue
            .leftIndentUnit = CapParsForTab(0).leftIndentUnit
            .firstLineIndentUnit = CapParsForTab(0).firstLineIndentUnit
        End With
        With mf.CapParsForTab(1)
            .lbl = CapParsForTab(1).lbl
            .styleName = CapParsForTab(1).styleName
            .chapterLevel = CapParsForTab(1).chapterLevel
            .sepSymbol = CapParsForTab(1).sepSymbol
            .pos = CapParsForTab(1).pos
            .fontName = CapParsForTab(1).fontName
            .fontSize = CapParsForTab(1).fontSize
            .fontBold = CapParsForTab(1).fontBold
            .fontItalic = CapParsForTab(1).fontItalic
            .notInclLbl = CapParsForTab(1).notInclLbl
            .lblTrailing = CapParsForTab(1).lblTrailing
            .numTrailing = CapParsForTab(1).numTrailing
            .spaceBeforeValue = CapParsForTab(1).spaceBeforeValue
            .spaceAfterValue = CapParsForTab(1).spaceAfterValue
            .lineSpacingValue = CapParsForTab(1).lineSpacingValue
            .spaceBeforeUnit = CapParsForTab(1).spaceBeforeUnit
            .spaceAfterUnit = CapParsForTab(1).spaceAfterUnit
            .lineSpacingUnit = CapParsForTab(1).lineSpacingUnit
            .fontUnderline = CapParsForTab(1).fontUnderline
            .alignment = CapParsForTab(1).alignment
            .leftIndentValue = CapParsForTab(1).leftIndentValue
            .firstLineIndentValue = CapParsForTab(1).firstLineIndentValue
            .leftIndentUnit = CapParsForTab(1).leftIndentUnit
            .firstLineIndentUnit = CapParsForTab(1).firstLineIndentUnit
        End With

        ' Equations use a single record, not a two-entry array. It copies 25 members: it adds
        ' leftModifier and rightModifier, which the figure and table blocks do not copy, and
        ' leaves out numTrailing, so mf keeps its previous numTrailing for equations.
        With mf.CapParsForEqu
            .lbl = CapParsForEqu.lbl
            .styleName = CapParsForEqu.styleName
            .chapterLevel = CapParsForEqu.chapterLevel
            .sepSymbol = CapParsForEqu.sepSymbol
            .pos = CapParsForEqu.pos
            .fontName = CapParsForEqu.fontName
            .fontSize = CapParsForEqu.fontSize
            .fontBold = CapParsForEqu.fontBold
            .fontItalic = CapParsForEqu.fontItalic
            .notInclLbl = CapParsForEqu.notInclLbl
            .lblTrailing = CapParsForEqu.lblTrailing
            .leftModifier = CapParsForEqu.leftModifier
            .rightModifier = CapParsForEqu.rightModifier
            .spaceBeforeValue = CapParsForEqu.spaceBeforeValue
            .spaceAfterValue = CapParsForEqu.spaceAfterValue
            .lineSpacingValue = CapParsForEqu.lineSpacingValue
            .spaceBeforeUnit = CapParsForEqu.spaceBeforeUnit
            .spaceAfterUnit = CapParsForEqu.spaceAfterUnit
            .lineSpacingUnit = CapParsForEqu.lineSpacingUnit
            .fontUnderline = CapParsForEqu.fontUnderline
            .alignment = CapParsForEqu.alignment
            .leftIndentValue = CapParsForEqu.leftIndentValue
            .firstLineIndentValue = CapParsForEqu.firstLineIndentValue
            .leftIndentUnit = CapParsForEqu.leftIndentUnit
            .firstLineIndentUnit = CapParsForEqu.firstLineIndentUnit
        End With

        ' Shortcut entries are stored as raw text, exactly as typed. They are not parsed or
        ' checked for duplicates here, and an empty box stores an empty string.
        With mf.SCKeysForBtns
            .scQuickCap = txtQuickCaption.Text
            .scFigCap = txtFigCaption.Text
            .scTabCap = txtTabCaption.Text
            .scEquCap = txtEquCaption.Text
            .scRecordRef = txtRecordRef.Text
            .scInsertRef = txtInsertRef.Text
            .scReturnLocB4Jump = txtReturnLocB4Jump.Text
            .scEditRefs = txtEditRefs.Text
            .scInsertFootNote = txtReturnLoc.Text
            .scNoteJump = txtNoteJump.Text
            .scRecordLoc = txtRecordLoc.Text
            .scRecInsRng = txtRecInsRng.Text
            .scRepeatCmd = txtRepeatCmd.Text
        End With

        ' idxLbl1 stores a combo position, not the label text, and is -1 when nothing is selected.
        ' Reordering the combo's items therefore changes what previously stored values refer to.
        With mf.BilinForFig
            .isBilin = chkFigCapBilingual.Checked
            .idxLbl1 = comboFigCapBilingual1.SelectedIndex
            .delSpace = chkFigCapDelSpace.Checked
        End With
        With mf.BilinForTab
            .isBilin = chkTabCapBilingual.Checked
            .idxLbl1 = comboTabCapBilingual1.SelectedIndex
            .delSpace = chkTabCapDelSpace.Checked
        End With

        With mf
            ' FormatSettings is stored by position too, so the combo's item order is part of the
            ' stored meaning.
            .FormatSettings = comboFormatSettings.SelectedIndex
            ' Each radio group is reduced to the Checked state of one button. When a flag is
            ' False, the other button in that group is the one in effect.
            .RefStyleNormal = radioRefStyleNormal.Checked
            .RefListPara = radioRefListPara.Checked
            .AutoMergeConsecRefs = chkAutoMergeConsecRefs.Checked
            .AutoPopRefTypeOptions = chkAutoPopRefTypeOptions.Checked
            .AutoCaption = chkAutoCaption.Checked
            .ChapNumLegal = chkChapNumLegal.Checked
            .AutoCapLvl = chkAutoCapLvl.Checked
            .AutoCapUpdate = chkAutoCapUpdate.Checked
            .AutoInsertRef = chkAutoInsertRef.Checked
            .AutoChangePicSize = chkAutoChangePicSize.Checked
            .ChangePicHeight = chkChangePicHeight.Checked
            .ChangePicWidth = chkChangePicWidth.Checked
            .RegSCKeys = chkRegSCKeys.Checked
            ' These six values come from the controls' Value property rather than Text, one head
            ' and one end value for each caption kind.
            .FigCapCRheadText = txtFigCapCRheadText.Value
            .FigCapCRendText = txtFigCapCRendText.Value
            .TabCapCRheadText = txtTabCapCRheadText.Value
            .TabCapCRendText = txtTabCapCRendText.Value
            .EquCapCRheadText = txtEquCapCRheadText.Value
            .EquCapCRendText = txtEquCapCRendText.Value

            ' The menu flags are copied one per check box, with no dependency between them. For
            ' example, SelectedTsmi is stored even when every individual menu flag is False.
            .RecommendedTsmi = chkRecommendedTsmis.Checked
            .ContentsTsmi = chkContentsTsmi.Checked
            .ParaTsmi = chkParaTsmi.Checked
            .ChapSecTsmi = chkChapSecTsmi.Checked
            .FigTsmi = chkFigTsmi.Checked
            .TabTsmi = chkTabTsmi.Checked
            .RefsTsmi = chkRefsTsmi.Checked
            .TemplateTsmi = chkTemplateTsmi.Checked
            .FieldsTsmi = chkFieldsTsmi.Checked
            .MultiFigLayoutTsmi = chkMultiFigLayoutTsmi.Checked
            .PageOrientationTsmi = chkPageOrientationTsmi.Checked
            .LayoutAdjustmentTsmi = chkLayoutAdjustmentTsmi.Checked
            .BmManagementTsmi = chkBmManagementTsmi.Checked
            .StyleManageTsmi = chkStyleManageTsmi.Checked
            .PaperCheck = chkPaperCheck.Checked
            .PaperModify = chkPaperModify.Checked
            .SysUtilsTsmi = chkSysUtils.Checked
            .SelectedTsmi = chkSelected.Checked
            .ShowButtons = chkShowButtons.Checked

            .CustomColorButtons = chkCustomColorButtons.Checked
            ' The label's BackColor is where the chosen colour is kept. ToArgb packs alpha, red,
            ' green and blue into one Integer; for example, opaque white becomes &HFFFFFFFF, which
            ' reads as -1 when signed. Color.FromArgb turns the stored number back into the same
            ' colour.
            .ButtonTextColor = lblColorButtonText.BackColor.ToArgb
            .ButtonBGColor = lblColorButtonBG.BackColor.ToArgb
            .ButtonHighlightColor = lblColorButtonHighlight.BackColor.ToArgb
        End With

        With mf.PicSize
            ' NumericUpDown.Value is a Decimal already clamped to the control's Minimum and
            ' Maximum. If the target fields are Integer, VB's conversion rounds halves to even, so
            ' 2.5 becomes 2 and 3.5 becomes 4.
            .height = nudHeight.Value
            .width = nudWidth.Value
        End With

        With mf.ThreeLineTab
            .rowCnt = nudRowCnt.Value
            .colCnt = nudColCnt.Value
            .thinRowNum = nudThinRowNum.Value
            ' Line widths are stored as combo positions, not as widths. Whatever reads thinWidth
            ' and thickWidth must map the same item order back to actual values, and -1 means
            ' nothing was selected.
            .thinWidth = cboThinWidth.SelectedIndex
            .thickWidth = cboThickWidth.SelectedIndex
        End With

        With mf.ParaDelSpaces
            .halfWidthSpace = chkHalfWidthSpace.Checked
            .fullWidthSpace = chkFullWidthSpace.Checked
            .nonBreakSpace = chkNonBreakSpace.Checked
        End With

        With mf.ParaClear
            ' Each cleanup choice is stored as a combo position. Reordering the items in cboSpace,
            ' cboEmptyPara, cboPunc or cboAlphaNumeric changes what every saved index means.
            .space = cboSpace.SelectedIndex
            .emptyPara = cboEmptyPara.SelectedIndex
            .punc = cboPunc.SelectedIndex
            .alphaNumeric = cboAlphaNumeric.SelectedIndex
            ' The replacement paragraph sign is stored as typed text, with no length or character
            ' check.
            .paraSign4Replace = txtParaSign4Replace.Text
        End With

        With mf
            .FnIndent = chkFnIndent.Checked
            .FnSepIndent = chkFnSepIndent.Checked
            ' NumberStyle takes the combo's Text, the displayed or typed string, while NumberRule
            ' beside it takes the position. The two are deliberately kept in different forms, so
            ' they must not be swapped.
            .NumberStyle = cboNumberStyle.Text
            .NumberRule = cboNumberRule.SelectedIndex
            ' FnSBV holds a number and FnSBU the position of its unit. This is the same
            ' value-plus-unit pairing the caption records use for their spacing members.
            .FnSBV = nudFnSBV.Value
            .FnSBU = cboFnSBU.SelectedIndex
        End With
    End Sub

End Class
