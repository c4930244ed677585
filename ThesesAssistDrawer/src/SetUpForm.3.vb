' Keeps SetUpForm's control states and previews in step with user choices. It toggles expandable
' labels and template-editing controls from checkbox and template-combo selections, and installs
' tooltips. It loads caption settings from a layout XML element into the shared caption parameter
' fields. It replaces or appends entries in ThesisTemplateSetups, and each such change follows one
' order: change the list, reload comboSelectTemplateSetup, select the affected entry, then call
' ToggleEnabled4RelevantCtrls so the enabled state matches the new selection. Heading previews
' depend on each other, because a level's text includes characters from the levels above it, so
' they are refreshed from a given level down to level 8.
Imports System.Globalization

Partial Public Class SetUpForm
    Inherits Form

    ''' <summary>
    ''' Checking chkRefsAdded opens lblExpRefsList and lets it be toggled, and its tooltip offers to
    ''' shrink it; unchecking collapses the label, stops it expanding and switches to the
    ''' tttExpandLblExpRefsListFail tooltip.
    ''' </summary>
    Private Sub ToggleExpandable4lblExpRefsList()
        If chkRefsAdded.Checked Then
            lblExpRefsList.Expand()
            lblExpRefsList.Expandable = True
            lblExpRefsList.SetToolTip(My.Resources.TadStrings.tttShrinkItem)
        Else
            lblExpRefsList.Shrink()
            lblExpRefsList.Expandable = False
            lblExpRefsList.SetToolTip(My.Resources.TadStrings.tttExpandLblExpRefsListFail)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as ToggleExpandable4lblExpRefsList, driven by chkContentsAdded for lblExpTOC.
    ''' </summary>
    Private Sub ToggleExpandable4lblExpTOC()
        If chkContentsAdded.Checked Then
            lblExpTOC.Expand()
            lblExpTOC.Expandable = True
            lblExpTOC.SetToolTip(My.Resources.TadStrings.tttShrinkItem)
        Else
            lblExpTOC.Shrink()
            lblExpTOC.Expandable = False
            lblExpTOC.SetToolTip(My.Resources.TadStrings.tttExpandLblExpTocFail)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern again, driven by chkAppendixAdded for lblExpAppendixHead.
    ''' </summary>
    Private Sub ToggleExpandable4lblExpAppendixHead()
        If chkAppendixAdded.Checked Then
            lblExpAppendixHead.Expand()
            lblExpAppendixHead.Expandable = True
            lblExpAppendixHead.SetToolTip(My.Resources.TadStrings.tttShrinkItem)
        Else
            lblExpAppendixHead.Shrink()
            lblExpAppendixHead.Expandable = False
            lblExpAppendixHead.SetToolTip(My.Resources.TadStrings.tttExpandLblExpAppendixHeadFail)
        End If
    End Sub

    ''' <summary>
    ''' Enables or locks template editing from comboSelectTemplateSetup's index. The first two
    ''' entries when MainForm.enVersion is set, or the first four otherwise, never allow
    ''' btnDelTemplate. Among them, index 1 (or index 2 when enVersion is not set) also locks
    ''' grpFore, grpRemainder, btnAddTemplate, comboPageNumStyle4Fore and chkContentsWithoutPage.
    ''' Any later entry enables everything, deletion included. An index of -1 (no selection) falls
    ''' below both limits and is treated like an editable early entry.
    ''' </summary>
    Private Sub ToggleEnabled4RelevantCtrls()
        If MainForm.enVersion Then
            If comboSelectTemplateSetup.SelectedIndex < 2 Then
                If comboSelectTemplateSetup.SelectedIndex = 1 Then
                    grpFore.Enabled = False
                    grpRemainder.Enabled = False
                    btnAddTemplate.Enabled = False
                    comboPageNumStyle4Fore.Enabled = False
                    chkContentsWithoutPage.Enabled = False
                Else
                    grpFore.Enabled = True
                    grpRemainder.Enabled = True
                    btnAddTemplate.Enabled = True
                    comboPageNumStyle4Fore.Enabled = True
                    chkContentsWithoutPage.Enabled = True
                End If
                btnDelTemplate.Enabled = False
            Else
                grpFore.Enabled = True
                grpRemainder.Enabled = True
                comboPageNumStyle4Fore.Enabled = True
                chkContentsWithoutPage.Enabled = True
                btnAddTemplate.Enabled = True
                btnDelTemplate.Enabled = True
            End If
        Else
            If comboSelectTemplateSetup.SelectedIndex < 4 Then
                If comboSelectTemplateSetup.SelectedIndex = 2 Then
                    grpFore.Enabled = False
                    grpRemainder.Enabled = False
                    btnAddTemplate.Enabled = False
                    comboPageNumStyle4Fore.Enabled = False
                    chkContentsWithoutPage.Enabled = False
                Else
                    grpFore.Enabled = True
                    grpRemainder.Enabled = True
                    btnAddTemplate.Enabled = True
                    comboPageNumStyle4Fore.Enabled = True
                    chkContentsWithoutPage.Enabled = True
                End If
                btnDelTemplate.Enabled = False
            Else
                grpFore.Enabled = True
                grpRemainder.Enabled = True
                comboPageNumStyle4Fore.Enabled = True
                chkContentsWithoutPage.Enabled = True
                btnAddTemplate.Enabled = True
                btnDelTemplate.Enabled = True
            End If
        End If
        ' Whatever the selection, the five section checkboxes end up disabled on every call.
        chkCoverAdded.Enabled = False
        chkPrefaceAdded.Enabled = False
        chkContentsAdded.Enabled = False
        chkChapSecAdded.Enabled = False
        chkRefsAdded.Enabled = False
    End Sub

    ''' <summary>
    ''' Replaces the form's toolTip field with a new ToolTip on each call and attaches the
    ''' TadStrings texts; the delays are in milliseconds, so a tip appears after one second and
    ''' stays for five.
    ''' </summary>
    Private Sub SetTooltip4Ctrls()
        '创建ToolTip组件，并将其与宿主相关联
        toolTip = New ToolTip
        '设置工具提示在闪烁前显示的时间长度
        toolTip.AutoPopDelay = 5000
        '设置将鼠标停放在控件上多长时间后显示工具提示
        toolTip.InitialDelay = 1000
        '设置为避免工具提示闪烁, 当从一个控件转到另一个控件时所花费的时间
        toolTip.ReshowDelay = 500
        '指定是否将工具提示显示在未激活的宿主上
        toolTip.ShowAlways = True
        '文字较正
        tsmiFillOtherHeading.ToolTipText = My.Resources.TadStrings.tttFillOtherHeadings
        toolTip.SetToolTip(btnExpandAndShrink, My.Resources.TadStrings.tttExpandForm)
        toolTip.SetToolTip(comboFigCapLblTrailing, My.Resources.TadStrings.tttFigCapLblTrailing)
        toolTip.SetToolTip(comboFigCapNumTrailing, My.Resources.TadStrings.tttFigCapNumTrailing)
        toolTip.SetToolTip(comboTabCapLblTrailing, My.Resources.TadStrings.tttTabCapLblTrailing)
        toolTip.SetToolTip(comboTabCapNumTrailing, My.Resources.TadStrings.tttTabCapNumTrailing)
        toolTip.SetToolTip(comboEqCapLblTrailing, My.Resources.TadStrings.tttEqCapLblTrailing)
        toolTip.SetToolTip(comboFormatSettings, My.Resources.TadStrings.tttFormatSettings)
        toolTip.SetToolTip(cboNumberStyle, My.Resources.TadStrings.tttNumberStyle)
        toolTip.SetToolTip(txtParaSign4Replace, My.Resources.TadStrings.tttParaSign4Replace)
        toolTip.SetToolTip(chkAutoChangePicSize, My.Resources.TadStrings.tttAutoChangePicSize)
        ' IIf returns Object, hence CStr; mf.wpsVersion picks the WPS text over the Word one,
        ' though IIf evaluates both resource strings.
        toolTip.SetToolTip(btnImportPicSize, CStr(IIf(mf.wpsVersion, My.Resources.TadStrings.tttImportPicSizeWPS, My.Resources.TadStrings.tttImportPicSizeWord)))
        toolTip.SetToolTip(lblColorButtonBG, My.Resources.TadStrings.tttColorButtonBG)
        toolTip.SetToolTip(btnColorButtonBG, My.Resources.TadStrings.tttColorButtonBG)
        toolTip.SetToolTip(chkAutoCaption, My.Resources.TadStrings.tttAutoCaption)
        toolTip.SetToolTip(chkChapNumLegal, My.Resources.TadStrings.tttChapNumLegal)
        toolTip.SetToolTip(chkAutoCapLvl, My.Resources.TadStrings.tttAutoCapLvl)
        toolTip.SetToolTip(chkAutoCapUpdate, My.Resources.TadStrings.tttAutoCapUpdate)
        '文档类型
        toolTip.SetToolTip(comboSelectTemplateSetup, My.Resources.TadStrings.tttSelectLayout)
        toolTip.SetToolTip(btnAddTemplate, My.Resources.TadStrings.tttAddTemplate)
        toolTip.SetToolTip(btnDelTemplate, My.Resources.TadStrings.tttDelTemplate)
        toolTip.SetToolTip(btnApplyTemplate, My.Resources.TadStrings.tttApplyTemplate)
        toolTip.SetToolTip(btnImportLayout, My.Resources.TadStrings.tttImportLayout)
        toolTip.SetToolTip(btnExportLayout, My.Resources.TadStrings.tttExportLayout)
        '读取样式
        toolTip.SetToolTip(btnLoadStyles, My.Resources.TadStrings.tttLoadStyles)
        toolTip.SetToolTip(comboTocLvl, My.Resources.TadStrings.tttTocLvl)
        toolTip.SetToolTip(pnlScreen, My.Resources.TadStrings.tttPnlScreen)
        toolTip.SetToolTip(chkMirrorPage, My.Resources.TadStrings.tttMirrorPage)

        ' The loop casts each child of pnlScreen to Panel, so the panel must hold only Panel
        ' controls. Every child gets pnlScreen's tooltip because a ToolTip is attached per control
        ' and would not show while the pointer is over a child.
        Dim pnlL8rMsg As Panel
        For Each pnlL8rMsg In pnlScreen.Controls
            toolTip.SetToolTip(pnlL8rMsg, My.Resources.TadStrings.tttPnlScreen)
        Next

        ' When mf.created4mRibbon is set, the seven groups share the tttSetupFormGrpsDisable
        ' tooltip; otherwise they get none here.
        If mf.created4mRibbon Then
            toolTip.SetToolTip(grpSCKeys, My.Resources.TadStrings.tttSetupFormGrpsDisable)
            toolTip.SetToolTip(grpFuncMenu, My.Resources.TadStrings.tttSetupFormGrpsDisable)
            toolTip.SetToolTip(grpFuncButton, My.Resources.TadStrings.tttSetupFormGrpsDisable)
            toolTip.SetToolTip(grpScreenPos, My.Resources.TadStrings.tttSetupFormGrpsDisable)
            toolTip.SetToolTip(grpDrawerAudio, My.Resources.TadStrings.tttSetupFormGrpsDisable)
            toolTip.SetToolTip(grpMainFormFuncMenu, My.Resources.TadStrings.tttSetupFormGrpsDisable)
            toolTip.SetToolTip(grpUserSkin, My.Resources.TadStrings.tttSetupFormGrpsDisable)
        End If
    End Sub

    ''' <summary>
    ''' Linear search of ThesisTemplateSetups comparing captions with =; if captions repeat, the
    ''' first match wins. With no match the loop ends and the function returns Nothing, its default
    ''' value.
    ''' </summary>
    Private Function GetTemplateSetupByCaption(ByVal caption As String) As TemplateSetup
        Dim tCaption As String
        For Each ts As TemplateSetup In ThesisTemplateSetups
            tCaption = ts.caption
            If tCaption = caption Then
                Return ts
            End If
        Next
    End Function

    ''' <summary>
    ''' Copies a layout element's caption settings into CapParsForFig(0) and (1), CapParsForTab(0)
    ''' and (1), and CapParsForEqu. Every child element must be present: First throws
    ''' InvalidOperationException on a missing one, and CInt, CBool and Decimal.Parse throw on text
    ''' they cannot convert, leaving the fields already assigned overwritten.
    ''' </summary>
    Private Sub UpdateCaptionSetup(ByVal xLayout As XElement)
        Dim FigCapSetup0 As XElement = xLayout.<FigCapSetup0>.First
        Dim FigCapSetup1 As XElement = xLayout.<FigCapSetup1>.First
        Dim TabCapSetup0 As XElement = xLayout.<TabCapSetup0>.First
        Dim TabCapSetup1 As XElement = xLayout.<TabCapSetup1>.First
        Dim EquCapSetup As XElement = xLayout.<EquCapSetup>.First

        CapParsForFigCur = CInt(xLayout.<FigCapSetupCur>.First.Value)
        CapParsForTabCur = CInt(xLayout.<TabCapSetupCur>.First.Value)

        With CapParsForFig(0)
            .lbl = FigCapSetup0.<lbl>.First.Value  '0
            .pos = CInt(FigCapSetup0.<pos>.First.Value) '1
            .styleName = FigCapSetup0.<styleName>.First.Value '2
            .fontName = FigCapSetup0.<fontName>.First.Value  '3
            ' fontSize keeps the raw element text, unlike the converted numeric fields around it.
            .fontSize = FigCapSetup0.<fontSize>.First.Value  '4
            .fontBold = CBool(FigCapSetup0.<fontBold>.First.Value) '5
            .fontItalic = CBool(FigCapSetup0.<fontItalic>.First.Value) '6
            .chapterLevel = CInt(FigCapSetup0.<chapterLevel>.First.Value) '7
            .sepSymbol = CInt(FigCapSetup0.<sepSymbol>.First.Value) '8
            .notInclLbl = CBool(FigCapSetup0.<notInclLbl>.First.Value) '9
            .lblTrailing = FigCapSetup0.<lblTrailing>.First.Value  '10
            .numTrailing = FigCapSetup0.<numTrailing>.First.Value  '11
            ' Parsing with InvariantCulture means the XML must use '.' as its decimal separator
            ' whatever the user's locale; for example, '1.5' reads as 1.5 even where the locale
            ' writes 1,5.
            .spaceBeforeValue = Decimal.Parse(FigCapSetup0.<spaceBeforeValue>.First.Value, CultureInfo.InvariantCulture) '12
            .spaceAfterValue = Decimal.Parse(FigCapSetup0.<spaceAfterValue>.First.Value, CultureInfo.InvariantCulture) '13
            .lineSpacingValue = Decimal.Parse(FigCapSetup0.<lineSpacingValue>.First.Value, CultureInfo.InvariantCulture)  '14
            .spaceBeforeUnit = CInt(FigCapSetup0.<spaceBeforeUnit>.First.Value) '15
            .spaceAfterUnit = CInt(FigCapSetup0.<spaceAfterUnit>.First.Value) '16
            .lineSpacingUnit = CInt(FigCapSetup0.<lineSpacingUnit>.First.Value) '17
        End With

        With CapParsForFig(1)
            .lbl = FigCapSetup1.<lbl>.First.Value  '0
            .pos = CInt(FigCapSetup1.<pos>.First.Value) '1
            .styleName = FigCapSetup1.<styleName>.First.Value '2
            .fontName = FigCapSetup1.<fontName>.First.Value  '3
            .fontSize = FigCapSetup1.<fontSize>.First.Value  '4
            .fontBold = CBool(FigCapSetup1.<fontBold>.First.Value) '5
            .fontItalic = CBool(FigCapSetup1.<fontItalic>.First.Value) '6
            .chapterLevel = CInt(FigCapSetup1.<chapterLevel>.First.Value) '7
            .sepSymbol = CInt(FigCapSetup1.<sepSymbol>.First.Value) '8
            .notInclLbl = CBool(FigCapSetup1.<notInclLbl>.First.Value) '9
            .lblTrailing = FigCapSetup1.<lblTrailing>.First.Value  '10
            .numTrailing = FigCapSetup1.<numTrailing>.First.Value  '11
            .spaceBeforeValue = Decimal.Parse(FigCapSetup1.<spaceBeforeValue>.First.Value, CultureInfo.InvariantCulture) '12
            .spaceAfterValue = Decimal.Parse(FigCapSetup1.<spaceAfterValue>.First.Value, CultureInfo.InvariantCulture) '13
            .lineSpacingValue = Decimal.Parse(FigCapSetup1.<lineSpacingValue>.First.Value, CultureInfo.InvariantCulture)  '14
            .spaceBeforeUnit = CInt(FigCapSetup1.<spaceBeforeUnit>.First.Value) '15
            .spaceAfterUnit = CInt(FigCapSetup1.<spaceAfterUnit>.First.Value) '16
            .lineSpacingUnit = CInt(FigCapSetup1.<lineSpacingUnit>.First.Value) '17
        End With

        With CapParsForTab(0)
            .lbl = TabCapSetup0.<lbl>.First.Value  '0
            .pos = CInt(TabCapSetup0.<pos>.First.Value) '1
            .styleName = TabCapSetup0.<styleName>.First.Value '2
            .fontName = TabCapSetup0.<fontName>.First.Value  '3
            .fontSize = TabCapSetup0.<fontSize>.First.Value  '4
            .fontBold = CBool(TabCapSetup0.<fontBold>.First.Value) '5
            .fontItalic = CBool(TabCapSetup0.<fontItalic>.First.Value) '6
            .chapterLevel = CInt(TabCapSetup0.<chapterLevel>.First.Value) '7
            .sepSymbol = CInt(TabCapSetup0.<sepSymbol>.First.Value) '8
            .notInclLbl = CBool(TabCapSetup0.<notInclLbl>.First.Value) '9
            .lblTrailing = TabCapSetup0.<lblTrailing>.First.Value  '10
            .numTrailing = TabCapSetup0.<numTrailing>.First.Value  '11
            .spaceBeforeValue = Decimal.Parse(TabCapSetup0.<spaceBeforeValue>.First.Value, CultureInfo.InvariantCulture) '12
            .spaceAfterValue = Decimal.Parse(TabCapSetup0.<spaceAfterValue>.First.Value, CultureInfo.InvariantCulture) '13
            .lineSpacingValue = Decimal.Parse(TabCapSetup0.<lineSpacingValue>.First.Value, CultureInfo.InvariantCulture)  '14
            .spaceBeforeUnit = CInt(TabCapSetup0.<spaceBeforeUnit>.First.Value) '15
            .spaceAfterUnit = CInt(TabCapSetup0.<spaceAfterUnit>.First.Value) '16
            .lineSpacingUnit = CInt(TabCapSetup0.<lineSpacingUnit>.First.Value) '17
        End With

        With CapParsForTab(1)
            .lbl = TabCapSetup1.<lbl>.First.Value  '0
            .pos = CInt(TabCapSetup1.<pos>.First.Value) '1
            .styleName = TabCapSetup1.<styleName>.First.Value '2
            .fontName = TabCapSetup1.<fontName>.First.Value  '3
            .fontSize = TabCapSetup1.<fontSize>.First.Value  '4
            .fontBold = CBool(TabCapSetup1.<fontBold>.First.Value) '5
            .fontItalic = CBool(TabCapSetup1.<fontItalic>.First.Value) '6
            .chapterLevel = CInt(TabCapSetup1.<chapterLevel>.First.Value) '7
            .sepSymbol = CInt(TabCapSetup1.<sepSymbol>.First.Value) '8
            .notInclLbl = CBool(TabCapSetup1.<notInclLbl>.First.Value) '9
            .lblTrailing = TabCapSetup1.<lblTrailing>.First.Value  '10
            .numTrailing = TabCapSetup1.<numTrailing>.First.Value  '11
            .spaceBeforeValue = Decimal.Parse(TabCapSetup1.<spaceBeforeValue>.First.Value, CultureInfo.InvariantCulture) '12
            .spaceAfterValue = Decimal.Parse(TabCapSetup1.<spaceAfterValue>.First.Value, CultureInfo.InvariantCulture) '13
            .lineSpacingValue = Decimal.Parse(TabCapSetup1.<lineSpacingValue>.First.Value, CultureInfo.InvariantCulture)  '14
            .spaceBeforeUnit = CInt(TabCapSetup1.<spaceBeforeUnit>.First.Value) '15
            .spaceAfterUnit = CInt(TabCapSetup1.<spaceAfterUnit>.First.Value) '16
            .lineSpacingUnit = CInt(TabCapSetup1.<lineSpacingUnit>.First.Value) '17
        End With

        ' The equation setup is a single set, and it reads leftModifier and rightModifier through
        ' mf.GetLeftModifier and mf.GetRightModifier where the figure and table sets read
        ' numTrailing.
        With CapParsForEqu
            .lbl = EquCapSetup.<lbl>.First.Value  '0
            .pos = CInt(EquCapSetup.<pos>.First.Value) '1
            .styleName = EquCapSetup.<styleName>.First.Value '2
            .fontName = EquCapSetup.<fontName>.First.Value  '3
            .fontSize = EquCapSetup.<fontSize>.First.Value  '4
            .fontBold = CBool(EquCapSetup.<fontBold>.First.Value) '5
            .fontItalic = CBool(EquCapSetup.<fontItalic>.First.Value) '6
            .chapterLevel = CInt(EquCapSetup.<chapterLevel>.First.Value) '7
            .sepSymbol = CInt(EquCapSetup.<sepSymbol>.First.Value) '8
            .notInclLbl = CBool(EquCapSetup.<notInclLbl>.First.Value) '9
            .lblTrailing = EquCapSetup.<lblTrailing>.First.Value  '10
            .leftModifier = mf.GetLeftModifier(EquCapSetup.<leftModifier>.First.Value)  '11
            .rightModifier = mf.GetRightModifier(EquCapSetup.<rightModifier>.First.Value)  '12
            .spaceBeforeValue = Decimal.Parse(EquCapSetup.<spaceBeforeValue>.First.Value, CultureInfo.InvariantCulture) '14
            .spaceAfterValue = Decimal.Parse(EquCapSetup.<spaceAfterValue>.First.Value, CultureInfo.InvariantCulture) '15
            .lineSpacingValue = Decimal.Parse(EquCapSetup.<lineSpacingValue>.First.Value, CultureInfo.InvariantCulture)  '16
            .spaceBeforeUnit = CInt(EquCapSetup.<spaceBeforeUnit>.First.Value) '17
            .spaceAfterUnit = CInt(EquCapSetup.<spaceAfterUnit>.First.Value) '18
            .lineSpacingUnit = CInt(EquCapSetup.<lineSpacingUnit>.First.Value) '19
        End With
    End Sub

    ''' <summary>
    ''' Replaces the entry whose caption matches newTS at its existing position, so the list order
    ''' is unchanged. The caption must already exist: with no match IndexOf gives -1 and RemoveAt
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub UpdateThesisTemplate(ByVal newTS As TemplateSetup)
        Dim oldTS As TemplateSetup = Me.GetTemplateSetupByCaption(newTS.caption)
        Dim katakuri As Integer = ThesisTemplateSetups.IndexOf(oldTS)
        ThesisTemplateSetups.RemoveAt(katakuri)
        ThesisTemplateSetups.Insert(katakuri, newTS)
        LoadItemsForComboSelectTemplateSetup()
        ' Selecting katakuri relies on the combo listing items in ThesisTemplateSetups order; the
        ' handler stays attached, so any resulting SelectedIndexChanged runs
        ' comboSelectTemplateSetup_SelectedIndexChanged as a user change would.
        comboSelectTemplateSetup.SelectedIndex = katakuri
        ToggleEnabled4RelevantCtrls()
    End Sub

    ''' <summary>
    ''' Appends newTS and selects it as the last combo item, with SelectedIndexChanged handled as
    ''' usual.
    ''' </summary>
    Private Sub AddThesisTemplate(ByVal newTS As TemplateSetup)
        ThesisTemplateSetups.Add(newTS)
        LoadItemsForComboSelectTemplateSetup()
        comboSelectTemplateSetup.SelectedIndex = comboSelectTemplateSetup.Items.Count - 1
        ToggleEnabled4RelevantCtrls()
    End Sub

    ''' <summary>
    ''' Builds the new entry with CopyCurTS under the given caption and appends it to
    ''' ThesisTemplateSetups.
    ''' </summary>
    Friend Sub AddThesisTemplateByUser(ByVal newCaption As String)
        Dim newTemplateSetup As TemplateSetup = CopyCurTS(newCaption)
        ThesisTemplateSetups.Add(newTemplateSetup)
        LoadItemsForComboSelectTemplateSetup()
        ' Only the selection of the new item is made with the handler detached, so
        ' comboSelectTemplateSetup_SelectedIndexChanged does not run for it; events raised while
        ' the items reload above still reach it.
        RemoveHandler comboSelectTemplateSetup.SelectedIndexChanged, AddressOf comboSelectTemplateSetup_SelectedIndexChanged
        comboSelectTemplateSetup.SelectedIndex = comboSelectTemplateSetup.Items.Count - 1
        ToggleEnabled4RelevantCtrls()
        AddHandler comboSelectTemplateSetup.SelectedIndexChanged, AddressOf comboSelectTemplateSetup_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Builds the appendix heading-number preview as left modifier, numbering character, right
    ''' modifier; for example, '(' plus 'A' plus ')' gives '(A)'. Both modifiers pass through
    ''' RetrieveModi first.
    ''' </summary>
    Private Sub UpdateAppendixNumDisplay()
        Dim AppendixLM As String = RetrieveModi(txtAppendixHeadLeftModi.Text)
        Dim AppendixRM As String = RetrieveModi(txtAppendixHeadRightModi.Text)
        Dim AppendixNumChar As Char = GetNumChar(cboAppendixHeadNumStyle.SelectedIndex)
        Dim AppendixNum As String = AppendixLM & AppendixNumChar & AppendixRM
        txtAppendixHeadNumDisplay.Text = AppendixNum
    End Sub

    ''' <summary>
    ''' Checks the DispOnlySelf boxes of levels 1 to nth-1. Level 0 is never touched, and an nth of
    ''' 1 or less does nothing. For example, nth = 4 checks levels 1, 2 and 3.
    ''' </summary>
    Private Sub CheckDispOnlySelfB4Nth(ByVal nth As Integer)
        If nth > 1 Then
            Dim i As Integer
            For i = 1 To nth - 1
                chkDispOnlySelfGrp(i).Checked = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unchecks DispOnlySelf for levels nth+1 through 8, but only for nth from 1 to 7; nth = 0 or 8
    ''' leaves every box alone. For example, nth = 6 unchecks levels 7 and 8.
    ''' </summary>
    Private Sub UncheckDispOnlySelfA5Nth(ByVal nth As Integer)
        If nth > 0 AndAlso nth < 8 Then
            Dim i As Integer
            For i = nth + 1 To 8
                chkDispOnlySelfGrp(i).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' A level's preview uses the characters of the levels above it, so a change at one level
    ''' refreshes that level and every deeper one up to 8; an nth above 8 refreshes nothing.
    ''' </summary>
    Private Sub UpdateHeadingNumDisplayFromNth(ByVal nth As Integer)
        Dim i As Integer
        For i = nth To 8
            UpdateHeadingNumDisplayForNth(i)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the preview for heading level nth (0 to 8) from headingNumChars, that level's
    ''' modifier text boxes, its check boxes and thmoss.
    ''' </summary>
    Private Sub UpdateHeadingNumDisplayForNth(ByVal nth As Integer)
        Dim ModDispNum As String = ""
        Dim HeadingNumChar As String
        Dim DispLM As String
        Dim DspRM As String

        Dim lmTxt As TextBox = Me.txtLeftModiGrp(nth)
        Dim rmTxt As TextBox = Me.txtRightModiGrp(nth)
        Dim LeftModi As String = RetrieveModi(lmTxt.Text)
        Dim RightModi As String = RetrieveModi(rmTxt.Text)
        Dim NumDisplay As TextBox = Me.txtNumDisplayGrp(nth)
        Dim ModiOnlySelf As CheckBox = Me.chkModiOnlySelfGrp(nth)
        Dim DispOnlySelf As CheckBox = Me.chkDispOnlySelfGrp(nth)
        Dim BtnPriorDispOnlySelf As CheckBox
        Dim NumStyle As ComboBox = Me.cboNumStyleGrp(nth)

        ' Without DispOnlySelf, the text chains levels 0 to nth. A parent character i is dropped
        ' when chkDispOnlySelfGrp(i + 1) is checked, except that i = nth - 1 is always kept. For
        ' example, nth = 3 with level 2 checked and level 1 unchecked gives characters 0, 2 and 3.
        If Not DispOnlySelf.Checked Then
            Dim i As Integer
            For i = 0 To nth
                If i < nth Then
                    If nth > 1 AndAlso i < nth - 1 Then
                        BtnPriorDispOnlySelf = chkDispOnlySelfGrp(i + 1)
                        If BtnPriorDispOnlySelf.Checked Then
                            Continue For
                        End If
                    End If
                    ModDispNum &= headingNumChars(i)
                Else
                    ' The level's own character carries modifiers only when ModiOnlySelf is
                    ' checked, and then only on each side that thmoss(nth) enables; otherwise the
                    ' character is bare.
                    If Not ModiOnlySelf.Checked Then
                        ModDispNum &= headingNumChars(i)
                    Else
                        DispLM = CStr(IIf(thmoss(i).mosLM, LeftModi, ""))
                        DspRM = CStr(IIf(thmoss(i).mosRM, RightModi, ""))
                        ModDispNum &= DispLM & headingNumChars(i) & DspRM
                    End If
                End If
            Next
        Else
            ' With DispOnlySelf checked, only this level shows, always wrapped in both modifiers.
            ' Level 0 takes its style from cboLvl1NumStyle rather than from cboNumStyleGrp(0).
            If nth = 0 Then
                ModDispNum &= LeftModi & GetNumChar(cboLvl1NumStyle.SelectedIndex) & RightModi
            Else
                HeadingNumChar = GetNumChar(NumStyle.SelectedIndex)
                ModDispNum = LeftModi & HeadingNumChar & RightModi
            End If
        End If
        NumDisplay.Text = ModDispNum
    End Sub

End Class
