''' <summary>
''' A dialog for editing paragraph formatting for the thesis template's styles: headings, TOC
''' levels, normal, header, footer, reference list and caption parts. On load it builds a private
''' working copy of the current setup from TAD.sf.GetCurTS and edits only that copy. Choosing an
''' entry in cboStyleSelect first writes the controls back into the previously shown style, then
''' loads the newly chosen one and shows only the controls that apply to it. OK writes the last
''' style and copies the working setup back into the current setup and TAD.sf's caption parameters.
''' Cancel closes without copying anything back.
''' </summary>
Public Class MoreLayoutForm

    ''' <summary>
    ''' isFormLoaded stays False until Load has finished, so the selection event raised during setup
    ''' does not save empty controls. idxPrev holds the style whose values the controls currently
    ''' show, which SaveTPS writes to.
    ''' </summary>
    Dim fsPrev As String, fnPrev As String, isFormLoaded As Boolean, idxPrev As Int32
    ''' <summary>
    ''' Working copy edited by the dialog; the setup returned by GetCurTS changes only when OK runs
    ''' CopyTsBack.
    ''' </summary>
    Dim _TS As ModTypeDef.TemplateSetup
    ''' <summary>
    ''' Set by InitProps during Load; GetTps4mSel reads and SaveTPS writes through it.
    ''' </summary>
    Public Property TS As ModTypeDef.TemplateSetup
        Get
            Return _TS
        End Get
        Set(value As ModTypeDef.TemplateSetup)
            _TS = value
        End Set
    End Property

    ''' <summary>
    ''' Direction is working copy to current: each CopyTPS or CopyCP call takes the destination
    ''' first and the source second. Caption parameters go to two targets, the current setup's
    ''' thesisCaption and TAD.sf's own CapParsFor* values, so both hold the edited caption
    ''' formatting.
    ''' </summary>
    Private Sub CopyTsBack()
        Dim curTs As ModTypeDef.TemplateSetup, i As Int32
        ' The values are written into whatever setup object GetCurTS returns.
        curTs = TAD.sf.GetCurTS
        CopyTPS(curTs.heading1Style, Me.TS.heading1Style)
        CopyTPS(curTs.heading2Style, Me.TS.heading2Style)
        CopyTPS(curTs.heading3Style, Me.TS.heading3Style)
        CopyTPS(curTs.heading4Style, Me.TS.heading4Style)
        CopyTPS(curTs.heading5Style, Me.TS.heading5Style)
        CopyTPS(curTs.heading6Style, Me.TS.heading6Style)
        CopyTPS(curTs.heading7Style, Me.TS.heading7Style)
        CopyTPS(curTs.heading8Style, Me.TS.heading8Style)
        CopyTPS(curTs.heading9Style, Me.TS.heading9Style)
        For i = 0 To 8
            CopyTPS(curTs.tocStyles(i), Me.TS.tocStyles(i))
        Next
        CopyTPS(curTs.normalStyle, Me.TS.normalStyle)
        CopyTPS(curTs.headerStyle, Me.TS.headerStyle)
        CopyTPS(curTs.footerStyle, Me.TS.footerStyle)
        CopyTPS(curTs.refsListStyle, Me.TS.refsListStyle)

        ' CopyCP also copies lbl, which this dialog never edits, so each target gets the label
        ' read at load time.
        CopyCP(curTs.thesisCaption.capParsForFig(0), Me.TS.thesisCaption.capParsForFig(0))
        CopyCP(curTs.thesisCaption.capParsForFig(1), Me.TS.thesisCaption.capParsForFig(1))
        CopyCP(curTs.thesisCaption.capParsForTab(0), Me.TS.thesisCaption.capParsForTab(0))
        CopyCP(curTs.thesisCaption.capParsForTab(1), Me.TS.thesisCaption.capParsForTab(1))
        CopyCP(curTs.thesisCaption.capParsForEqu, Me.TS.thesisCaption.capParsForEqu)

        ' Writes the same five caption sources a second time into TAD.sf's separate caption
        ' parameter fields.
        CopyCP(TAD.sf.CapParsForFig(0), Me.TS.thesisCaption.capParsForFig(0))
        CopyCP(TAD.sf.CapParsForFig(1), Me.TS.thesisCaption.capParsForFig(1))
        CopyCP(TAD.sf.CapParsForTab(0), Me.TS.thesisCaption.capParsForTab(0))
        CopyCP(TAD.sf.CapParsForTab(1), Me.TS.thesisCaption.capParsForTab(1))
        CopyCP(TAD.sf.CapParsForEqu, Me.TS.thesisCaption.capParsForEqu)
    End Sub
    ''' <summary>
    ''' Writes the current control values into the style at idxPrev, which is the one still on
    ''' screen. It must run before idxPrev changes, and again on OK, because otherwise the last
    ''' shown style's edits would never be stored. Hidden controls still hold the values SelItems
    ''' loaded, so their fields are written back unchanged.
    ''' </summary>
    Private Sub SaveTPS()
        ' Changes go straight into the object held inside TS, so there is no separate assignment
        ' back.
        With GetTps4mSel(idxPrev)
            .fontBold = chkFontBold.Checked
            .fontItalic = chkFontItalic.Checked
            .fontUnderline = chkFontUnderLine.Checked
            .alignment = cboAlignment.SelectedIndex
            .leftIndentUnit = cboLeftIndentUnit.SelectedIndex
            .firstLineIndentUnit = cboFirstLineIndentUnit.SelectedIndex
            .leftIndentValue = nudLeftIndentValue.Value
            .firstLineIndentValue = nudFirstLineIndentValue.Value
        End With
    End Sub
    ''' <summary>
    ''' Field-by-field copy of caption parameters, including the label text, from cpSrc into cp.
    ''' </summary>
    Private Sub CopyCP(ByRef cp As ModTypeDef.CaptionParams, ByVal cpSrc As ModTypeDef.CaptionParams)

        With cp
            .lbl = cpSrc.lbl
            .fontBold = cpSrc.fontBold
            .fontItalic = cpSrc.fontItalic
            .fontUnderline = cpSrc.fontUnderline
            .alignment = cpSrc.alignment
            .leftIndentValue = cpSrc.leftIndentValue
            .firstLineIndentValue = cpSrc.firstLineIndentValue
            .leftIndentUnit = cpSrc.leftIndentUnit
            .firstLineIndentUnit = cpSrc.firstLineIndentUnit
        End With
    End Sub
    ''' <summary>
    ''' Copies the eight formatting fields that the dialog edits. Any other members of the style are
    ''' left as they are in tps.
    ''' </summary>
    Private Sub CopyTPS(ByRef tps As ModTypeDef.ThesisParaStyle, ByVal tpsSrc As ModTypeDef.ThesisParaStyle)
        With tps
            .fontBold = tpsSrc.fontBold
            .fontItalic = tpsSrc.fontItalic
            .fontUnderline = tpsSrc.fontUnderline
            .alignment = tpsSrc.alignment
            .leftIndentValue = tpsSrc.leftIndentValue
            .firstLineIndentValue = tpsSrc.firstLineIndentValue
            .leftIndentUnit = tpsSrc.leftIndentUnit
            .firstLineIndentUnit = tpsSrc.firstLineIndentUnit
        End With
    End Sub
    ''' <summary>
    ''' Replaces every style in tsDst with a newly constructed object before copying fields into it.
    ''' Because of this, tsDst never shares style objects with tsSrc, and editing the working copy
    ''' cannot reach the source until CopyTsBack runs. The nine TOC styles are rebuilt as a new
    ''' nine-element array (0 to 8).
    ''' </summary>
    Private Sub CopyTS(ByRef tsDst As ModTypeDef.TemplateSetup, ByVal tsSrc As ModTypeDef.TemplateSetup)
        Dim i As Int32
        With tsDst
            ' Fresh objects are created here; the CopyTPS calls below then fill them from tsSrc.
            .heading1Style = New ModTypeDef.ThesisHeadingStyle()
            .heading2Style = New ModTypeDef.ThesisHeadingStyle()
            .heading3Style = New ModTypeDef.ThesisHeadingStyle()
            .heading4Style = New ModTypeDef.ThesisHeadingStyle()
            .heading5Style = New ModTypeDef.ThesisHeadingStyle()
            .heading6Style = New ModTypeDef.ThesisHeadingStyle()
            .heading7Style = New ModTypeDef.ThesisHeadingStyle()
            .heading8Style = New ModTypeDef.ThesisHeadingStyle()
            .heading9Style = New ModTypeDef.ThesisHeadingStyle()
            .tocStyles = New ModTypeDef.ThesisTocStyle(8) {}
            For i = 0 To 8
                .tocStyles(i) = New ModTypeDef.ThesisTocStyle()
            Next
            .normalStyle = New ModTypeDef.ThesisNormalStyle()
            .headerStyle = New ModTypeDef.ThesisHeaderStyle()
            .footerStyle = New ModTypeDef.ThesisFooterStyle()
            .refsListStyle = New ModTypeDef.ThesisParaStyle()

            .thesisCaption = New ModTypeDef.ThesisCaption()
            .thesisCaption.capParsForFig(0) = New ModTypeDef.CaptionParamsForFigAndTab()
            .thesisCaption.capParsForFig(1) = New ModTypeDef.CaptionParamsForFigAndTab()
            .thesisCaption.capParsForTab(0) = New ModTypeDef.CaptionParamsForFigAndTab()
            .thesisCaption.capParsForTab(1) = New ModTypeDef.CaptionParamsForFigAndTab()
            .thesisCaption.capParsForEqu = New ModTypeDef.CaptionParamsForEqu()

            ' Filling happens after every object exists, including the caption entries that CopyCP
            ' writes into.
            CopyTPS(.heading1Style, tsSrc.heading1Style)
            CopyTPS(.heading2Style, tsSrc.heading2Style)
            CopyTPS(.heading3Style, tsSrc.heading3Style)
            CopyTPS(.heading4Style, tsSrc.heading4Style)
            CopyTPS(.heading5Style, tsSrc.heading5Style)
            CopyTPS(.heading6Style, tsSrc.heading6Style)
            CopyTPS(.heading7Style, tsSrc.heading7Style)
            CopyTPS(.heading8Style, tsSrc.heading8Style)
            CopyTPS(.heading9Style, tsSrc.heading9Style)
            For i = 0 To 8
                CopyTPS(.tocStyles(i), tsSrc.tocStyles(i))
            Next
            CopyTPS(.normalStyle, tsSrc.normalStyle)
            CopyTPS(.headerStyle, tsSrc.headerStyle)
            CopyTPS(.footerStyle, tsSrc.footerStyle)
            CopyTPS(.refsListStyle, tsSrc.refsListStyle)

            CopyCP(.thesisCaption.capParsForFig(0), tsSrc.thesisCaption.capParsForFig(0))
            CopyCP(.thesisCaption.capParsForFig(1), tsSrc.thesisCaption.capParsForFig(1))
            CopyCP(.thesisCaption.capParsForTab(0), tsSrc.thesisCaption.capParsForTab(0))
            CopyCP(.thesisCaption.capParsForTab(1), tsSrc.thesisCaption.capParsForTab(1))
            CopyCP(.thesisCaption.capParsForEqu, tsSrc.thesisCaption.capParsForEqu)
        End With
    End Sub
    ''' <summary>
    ''' Builds a new setup and deep-copies the current one into it, giving InitProps a working copy
    ''' that is independent of the current setup.
    ''' </summary>
    Private Function GetTS()
        Dim tsNew As ModTypeDef.TemplateSetup, curTs As ModTypeDef.TemplateSetup
        tsNew = New ModTypeDef.TemplateSetup
        curTs = TAD.sf.GetCurTS()
        CopyTS(tsNew, curTs)
        Return tsNew
    End Function
    ''' <summary>
    ''' Loads one style's values into the editing controls.
    ''' </summary>
    Private Sub SelItems(ByVal tps As ModTypeDef.ThesisParaStyle)
        With tps
            ' The unit combo boxes are set before the spin boxes: each unit change raises
            ' SelectedIndexChanged, which sets that spin box's Minimum and Maximum. The value must
            ' then fit those limits, or NumericUpDown rejects it.
            cboAlignment.SelectedIndex = .alignment
            cboLeftIndentUnit.SelectedIndex = .leftIndentUnit
            cboFirstLineIndentUnit.SelectedIndex = .firstLineIndentUnit
            ' Example: a stored left indent of 2 with unit index 2 (cm) is checked against the cm
            ' limits of ±55.88 and accepted.
            nudLeftIndentValue.Value = .leftIndentValue
            nudFirstLineIndentValue.Value = .firstLineIndentValue
            chkFontBold.Checked = .fontBold
            chkFontItalic.Checked = .fontItalic
            chkFontUnderLine.Checked = .fontUnderline
        End With
    End Sub
    ''' <summary>
    ''' Maps a cboStyleSelect index to the matching style object in TS. This only works because the
    ''' combo's items are listed in the same order as the WhichPara values. Caption entries are
    ''' returned as ThesisParaStyle so that SaveTPS and SelItems can treat them like any other
    ''' style.
    ''' </summary>
    Private Function GetTps4mSel(ByVal i As Int32) As ModTypeDef.ThesisParaStyle
        Select Case i
            Case ModTypeDef.WhichPara.Heading1
                Return TS.heading1Style
            Case ModTypeDef.WhichPara.Heading2
                Return TS.heading2Style
            Case ModTypeDef.WhichPara.Heading3
                Return TS.heading3Style
            Case ModTypeDef.WhichPara.Heading4
                Return TS.heading4Style
            Case ModTypeDef.WhichPara.Heading5
                Return TS.heading5Style
            Case ModTypeDef.WhichPara.Heading6
                Return TS.heading6Style
            Case ModTypeDef.WhichPara.Heading7
                Return TS.heading7Style
            Case ModTypeDef.WhichPara.Heading8
                Return TS.heading8Style
            Case ModTypeDef.WhichPara.Heading9
                Return TS.heading9Style
            Case ModTypeDef.WhichPara.TOC1, ModTypeDef.WhichPara.TOC2, ModTypeDef.WhichPara.TOC3, ModTypeDef.WhichPara.TOC4, ModTypeDef.WhichPara.TOC5, ModTypeDef.WhichPara.TOC6, ModTypeDef.WhichPara.TOC7, ModTypeDef.WhichPara.TOC8, ModTypeDef.WhichPara.TOC9
                ' Relies on the TOC values being consecutive, as the range case in the selection
                ' handler also assumes. For example, TOC3 gives tocStyles(TOC3 - TOC1), which is
                ' tocStyles(2).
                Return TS.tocStyles(i - ModTypeDef.WhichPara.TOC1)
            Case ModTypeDef.WhichPara.normal
                Return TS.normalStyle
            Case ModTypeDef.WhichPara.header
                Return TS.headerStyle
            Case ModTypeDef.WhichPara.footer
                Return TS.footerStyle
            Case ModTypeDef.WhichPara.refs
                Return TS.refsListStyle
            Case ModTypeDef.WhichPara.fig_label
                Return TS.thesisCaption.capParsForFig(0)
            Case ModTypeDef.WhichPara.fig_explain
                Return TS.thesisCaption.capParsForFig(1)
            Case ModTypeDef.WhichPara.tab_label
                Return TS.thesisCaption.capParsForTab(0)
            Case ModTypeDef.WhichPara.tab_explain
                Return TS.thesisCaption.capParsForTab(1)
            Case ModTypeDef.WhichPara.equ_label
                Return TS.thesisCaption.capParsForEqu
            ' Any index that matches no WhichPara value gets Nothing.
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Fills the style selector. Item positions must stay aligned with WhichPara, because the
    ''' selected index is used directly as a WhichPara value. The caption entries show each
    ''' caption's current lbl, so TS must already be set before this runs.
    ''' </summary>
    Private Sub LoadItems4CboStyleSelect()
        Dim aItm As String()
        If MainForm.enVersion Then
            aItm = {"Heading 1", "Heading 2", "Heading 3", "Heading 4", "Heading 5", "Heading 6", "Heading 7", "Heading 8", "Heading 9", _
                    "TOC 1", "TOC 2", "TOC 3", "TOC 4", "TOC 5", "TOC 6", "TOC 7", "TOC 8", "TOC 9", _
                    "Normal", "Header", "Footer", "References List", _
                    "Fig Cap [" & TS.thesisCaption.capParsForFig(0).lbl & "]", _
                    "Fig Cap [" & TS.thesisCaption.capParsForFig(1).lbl & "]", _
                    "Tab Cap [" & TS.thesisCaption.capParsForTab(0).lbl & "]", _
                    "Tab Cap [" & TS.thesisCaption.capParsForTab(1).lbl & "]", _
                    "Equ Cap [" & TS.thesisCaption.capParsForEqu.lbl & "]"}
        Else
            aItm = {"标题 [标题 1]", "标题 [标题 2]", "标题 [标题 3]", "标题 [标题 4]", "标题 [标题 5]", "标题 [标题 6]", "标题 [标题 7]", "标题 [标题 8]", "标题 [标题 9]", _
                    "目录 [TOC 1]", "目录 [TOC 2]", "目录 [TOC 3]", "目录 [TOC 4]", "目录 [TOC 5]", "目录 [TOC 6]", "目录 [TOC 7]", "目录 [TOC 8]", "目录 [TOC 9]", _
                    "正文部分 [正文]", "页眉 [页眉]", "页脚 [页脚]", "参考文献列表 [列表段落]", _
                    "图片题注 [" & TS.thesisCaption.capParsForFig(0).lbl & "]", _
                    "图片题注 [" & TS.thesisCaption.capParsForFig(1).lbl & "]", _
                    "表格题注 [" & TS.thesisCaption.capParsForTab(0).lbl & "]", _
                    "表格题注 [" & TS.thesisCaption.capParsForTab(1).lbl & "]", _
                    "公式题注 [" & TS.thesisCaption.capParsForEqu.lbl & "]"}
        End If
        ' Clearing first means a repeated call replaces the list instead of adding to it.
        cboStyleSelect.Items.Clear()
        cboStyleSelect.Items.AddRange(aItm)
    End Sub
    ''' <summary>
    ''' Order matters here. The alignment and unit lists must be filled before the final line sets
    ''' the style selection, because that selection raises the event that runs SelItems, and
    ''' SelItems sets indexes in those lists.
    ''' </summary>
    Private Sub InitCtrls()
        LoadItems4CboStyleSelect()
        ' List positions are the stored values: alignment 0 to 4 runs from Left to Distribute, and
        ' units 0 to 4 are pt, inch, cm, mm and char, matching the branches of the Adjust methods.
        If MainForm.enVersion Then
            cboAlignment.Items.AddRange({"Left", "Center", "Right", "Justify", "Distribute"})
            cboLeftIndentUnit.Items.AddRange({"pt", "inch", "cm", "mm", "char"})
            cboFirstLineIndentUnit.Items.AddRange({"pt", "inch", "cm", "mm", "char"})
        Else
            cboAlignment.Items.AddRange({"左对齐", "居中", "右对齐", "两端对齐", "分散对齐"})
            cboLeftIndentUnit.Items.AddRange({"磅", "英寸", "厘米", "毫米", "字符"})
            cboFirstLineIndentUnit.Items.AddRange({"磅", "英寸", "厘米", "毫米", "字符"})
        End If
        ' Restores the entry that was selected when the dialog last closed. Because isFormLoaded
        ' is still False at this point, the handler skips SaveTPS and only loads that style.
        cboStyleSelect.SelectedIndex = TAD.sf.idxStyleSelect
    End Sub
    ''' <summary>
    ''' Must run before InitCtrls, which reads TS for the caption labels and for the initial style
    ''' values.
    ''' </summary>
    Private Sub InitProps()
        TS = GetTS()
    End Sub
    ''' <summary>
    ''' Sets the spin box limits for the chosen unit index. An index outside 0 to 4 leaves the
    ''' limits unchanged. When Maximum drops below the current value, NumericUpDown clamps the
    ''' value, so the number is limited rather than converted between units.
    ''' </summary>
    Private Sub AdjustNudOfSpacing(ByVal nud As NumericUpDown, ByVal unitIdx As Int32)
        If unitIdx = 0 Then ' pt
            nud.Maximum = 1584
            nud.Minimum = 0
        ElseIf unitIdx = 1 Then ' inch
            nud.Maximum = 316.8
            nud.Minimum = 0
        ElseIf unitIdx = 2 Then ' cm
            nud.Maximum = 22
            nud.Minimum = 0
        ElseIf unitIdx = 3 Then ' mm
            nud.Maximum = 55.88
            nud.Minimum = 0
        ElseIf unitIdx = 4 Then ' char
            nud.Maximum = 558.8
            nud.Minimum = 0
        End If
    End Sub
    ''' <summary>
    ''' Same as AdjustNudOfSpacing but with a sixth unit, index 5, a multiplier with a minimum of
    ''' 0.7. Any index above 5 leaves the limits untouched.
    ''' </summary>
    Private Sub AdjustNud4LineSpacing(ByVal nud As NumericUpDown, ByVal unitIdx As Int32)
        If unitIdx = 0 Then ' pt
            nud.Maximum = 1584
            nud.Minimum = 0
        ElseIf unitIdx = 1 Then ' inch
            nud.Maximum = 316.8
            nud.Minimum = 0
        ElseIf unitIdx = 2 Then ' cm
            nud.Maximum = 22
            nud.Minimum = 0
        ElseIf unitIdx = 3 Then ' mm
            nud.Maximum = 55.88
            nud.Minimum = 0
        ElseIf unitIdx = 4 Then ' char
            nud.Maximum = 558.8
            nud.Minimum = 0
        ElseIf unitIdx = 5 Then ' multiply
            nud.Maximum = 1584
            nud.Minimum = 0.7
        End If
    End Sub
    ''' <summary>
    ''' Left indent may be negative, so each range is symmetric. The pt, inch, cm and mm limits
    ''' describe the same length: 1584 pt = 22 in = 55.88 cm = 558.8 mm. Switching the unit clamps
    ''' rather than converts: for example, 100 pt switched to inch becomes 22.
    ''' </summary>
    Private Sub AdjustNudLeftIndentValue(ByVal nud As NumericUpDown, ByVal unitIdx As Int32)
        If unitIdx = 0 Then ' pt
            nud.Maximum = 1584
            nud.Minimum = -1584
        ElseIf unitIdx = 1 Then ' inch
            nud.Maximum = 22
            nud.Minimum = -22
        ElseIf unitIdx = 2 Then ' cm
            nud.Maximum = 55.88
            nud.Minimum = -55.88
        ElseIf unitIdx = 3 Then ' mm
            nud.Maximum = 558.8
            nud.Minimum = -558.8
        ElseIf unitIdx = 4 Then ' char
            nud.Maximum = 316.8
            nud.Minimum = -316.8
        End If
    End Sub
    ''' <summary>
    ''' Same limits as the left indent, but with zero as the floor, so a first-line indent cannot be
    ''' negative.
    ''' </summary>
    Private Sub AdjustNudFirstLineIndentValue(ByVal nud As NumericUpDown, ByVal unitIdx As Int32)
        If unitIdx = 0 Then ' pt
            nud.Maximum = 1584
            nud.Minimum = 0
        ElseIf unitIdx = 1 Then ' inch
            nud.Maximum = 22
            nud.Minimum = 0
        ElseIf unitIdx = 2 Then ' cm
            nud.Maximum = 55.88
            nud.Minimum = 0
        ElseIf unitIdx = 3 Then ' mm
            nud.Maximum = 558.8
            nud.Minimum = 0
        ElseIf unitIdx = 4 Then ' char
            nud.Maximum = 316.8
            nud.Minimum = 0
        End If
    End Sub
    ''' <summary>
    ''' The form colour comes from TAD.mf.FormColor, read as an ARGB integer.
    ''' </summary>
    Private Sub MoreLayoutForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AppIcon
        ' init form color
        Me.BackColor = Color.FromArgb(TAD.mf.FormColor)
        Me.CenterToParent()
        ' InitProps must come before InitCtrls; see the note on InitCtrls.
        InitProps()
        InitCtrls()
        ' From this point on, every selection change saves the style being left.
        isFormLoaded = True

    End Sub

    ''' <summary>
    ''' Keeps the left indent spin box limits matched to its unit, both when the user changes the
    ''' unit and when SelItems loads a style.
    ''' </summary>
    Private Sub cboLeftIndentUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLeftIndentUnit.SelectedIndexChanged
        AdjustNudLeftIndentValue(nudLeftIndentValue, cboLeftIndentUnit.SelectedIndex)
    End Sub

    Private Sub cboFirstLineIndentUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFirstLineIndentUnit.SelectedIndexChanged
        AdjustNudFirstLineIndentValue(nudFirstLineIndentValue, cboFirstLineIndentUnit.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Saves the style being left, then loads the chosen one and sets which controls are visible.
    ''' The underline checkbox is never hidden.
    ''' </summary>
    Private Sub cboStyleSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStyleSelect.SelectedIndexChanged
        Dim tps As ModTypeDef.ThesisParaStyle
        ' During Load, idxPrev is still 0 and the controls are not yet filled, so saving then
        ' would overwrite Heading 1 with default control values.
        If isFormLoaded Then SaveTPS()
        ' save current items into memory
        idxPrev = cboStyleSelect.SelectedIndex
        ' idxPrev now names the newly shown style, so the next SaveTPS writes to it.
        tps = GetTps4mSel(idxPrev)
        SelItems(tps)
        Select Case idxPrev
            ' Normal shows alignment and left indent but hides first-line indent.
            Case ModTypeDef.WhichPara.normal
                Label5.Visible = True '对齐方式
                cboAlignment.Visible = True
                Label4.Visible = False '首行缩进
                cboFirstLineIndentUnit.Visible = False
                nudFirstLineIndentValue.Visible = False
                Label201.Visible = True  '左缩进
                cboLeftIndentUnit.Visible = True
                nudLeftIndentValue.Visible = True

                chkFontBold.Visible = True
                chkFontItalic.Visible = True
            ' The equation caption shows only the font checkboxes; alignment and both indents are
            ' hidden.
            Case ModTypeDef.WhichPara.equ_label
                Label5.Visible = False '对齐方式
                cboAlignment.Visible = False
                Label4.Visible = False '首行缩进
                cboFirstLineIndentUnit.Visible = False
                nudFirstLineIndentValue.Visible = False
                Label201.Visible = False  '左缩进
                cboLeftIndentUnit.Visible = False
                nudLeftIndentValue.Visible = False

                chkFontBold.Visible = True
                chkFontItalic.Visible = True

            ' TOC levels hide left indent and bold and italic, but keep alignment and first-line
            ' indent.
            Case ModTypeDef.WhichPara.TOC1 To ModTypeDef.WhichPara.TOC9
                Label5.Visible = True '对齐方式
                cboAlignment.Visible = True
                Label4.Visible = True '首行缩进
                cboFirstLineIndentUnit.Visible = True
                nudFirstLineIndentValue.Visible = True
                Label201.Visible = False  '左缩进
                cboLeftIndentUnit.Visible = False
                nudLeftIndentValue.Visible = False

                chkFontBold.Visible = False
                chkFontItalic.Visible = False

            ' Figure and table captions keep every layout control but hide bold and italic.
            Case ModTypeDef.WhichPara.fig_label, ModTypeDef.WhichPara.fig_explain, _
                ModTypeDef.WhichPara.tab_label, ModTypeDef.WhichPara.tab_explain
                Label5.Visible = True '对齐方式
                cboAlignment.Visible = True
                Label4.Visible = True '首行缩进
                cboFirstLineIndentUnit.Visible = True
                nudFirstLineIndentValue.Visible = True
                Label201.Visible = True  '左缩进
                cboLeftIndentUnit.Visible = True
                nudLeftIndentValue.Visible = True

                chkFontBold.Visible = False
                chkFontItalic.Visible = False

            Case Else
                Label5.Visible = True '对齐方式
                cboAlignment.Visible = True
                Label4.Visible = True '首行缩进
                cboFirstLineIndentUnit.Visible = True
                nudFirstLineIndentValue.Visible = True
                Label201.Visible = True  '左缩进
                cboLeftIndentUnit.Visible = True
                nudLeftIndentValue.Visible = True

                chkFontBold.Visible = True
                chkFontItalic.Visible = True

        End Select
    End Sub

    ''' <summary>
    ''' Closes without CopyTsBack, so edits made only to the working copy are discarded. FormClosing
    ''' still records the selected entry.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the visible style, copies everything back, then closes.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Needed because SaveTPS otherwise runs only on a style switch, which would lose edits to
        ' the style currently shown.
        SaveTPS()
        CopyTsBack()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by the three font checkboxes: it appends a tick mark to the caption when checked and
    ''' removes it when unchecked. It also fires when SelItems changes Checked, so the caption
    ''' follows the loaded value.
    ''' </summary>
    Private Sub chkFontBold_CheckedChanged(sender As Object, e As EventArgs) Handles chkFontBold.CheckedChanged,
        chkFontItalic.CheckedChanged, chkFontUnderLine.CheckedChanged
        Dim chk As CheckBox = sender
        If MainForm.enVersion Then
            If chk.Checked Then
                chk.Text &= "    √"
            Else
                ' Keeps the text before the separator that was added with the tick. English uses
                ' four spaces and Chinese uses one, so the added mark is the part removed.
                chk.Text = chk.Text.Split({"    "}, StringSplitOptions.None)(0)
            End If
        Else
            If chk.Checked Then
                chk.Text &= " √"
            Else
                chk.Text = chk.Text.Split({" "}, StringSplitOptions.None)(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on both OK and Cancel, saving the selected entry to TAD.sf.idxStyleSelect so that
    ''' InitCtrls can restore it the next time the dialog opens.
    ''' </summary>
    Private Sub MoreLayoutForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        TAD.sf.idxStyleSelect = cboStyleSelect.SelectedIndex
    End Sub
End Class
