' Refreshes the add-in's menus and flags before they are shown, reading the current Word or WPS
' selection, the registration state and which child forms are open. Two kinds of routine do this.
' The PreCheck4tsmi routines set each menu item's Enabled, ToolTipText, Text or Image directly.
' The AddinPreCheck…2 and PreCheck4rb routines only store Boolean or String fields for another
' consumer to read. Both kinds share the same checks (checkBmOfTadHea, CheckHeadParaSelected,
' CheckAppendixHeadParaSelected, GetMultiFigLayoutSelInfo, IsConsecRefsMerged), so menu items and
' flags agree for the same selection. Host differences are chosen throughout through wpsVersion,
' and language differences through enVersion.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Linq
Imports ThesesAssistDrawer.My.Resources

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Enables the three figure-adjust items when the selection holds any inline shape or floating
    ''' shape, with tooltips worded for the current host. The show-figure-border item is hidden
    ''' under WPS. In Word it is relabelled from the window's picture-placeholder setting, so it
    ''' always offers the opposite of the current view.
    ''' </summary>
    Private Sub PreCheckRng4tsmiFig()
        With wdObj.Selection
            ' Either count being non-zero is enough. A text-only selection gives zero for both, so
            ' all three items are disabled and share one explanatory tooltip.
            If .InlineShapes.Count <> 0 OrElse .ShapeRange.Count <> 0 Then
                tsmiAdjustHeight.Enabled = True
                tsmiAdjustWidth.Enabled = True
                tsmiAdjustSize.Enabled = True
                If wpsVersion = True Then
                    tsmiAdjustHeight.ToolTipText = TadStrings.tttAdjustHeightWPS
                    tsmiAdjustWidth.ToolTipText = TadStrings.tttAdjustWidthWPS
                    tsmiAdjustSize.ToolTipText = TadStrings.tttAdjustSizeWPS
                Else
                    tsmiAdjustHeight.ToolTipText = TadStrings.tttAdjustHeightWord
                    tsmiAdjustWidth.ToolTipText = TadStrings.tttAdjustWidthWord
                    tsmiAdjustSize.ToolTipText = TadStrings.tttAdjustSizeWord
                End If
            Else
                tsmiAdjustHeight.Enabled = False
                tsmiAdjustWidth.Enabled = False
                tsmiAdjustSize.Enabled = False
                tsmiAdjustHeight.ToolTipText = TadStrings.ttt4FigAdjust
                tsmiAdjustWidth.ToolTipText = TadStrings.ttt4FigAdjust
                tsmiAdjustSize.ToolTipText = TadStrings.ttt4FigAdjust
            End If
        End With
        If wpsVersion = True Then
            tsmiShowFigBorder.Visible = False
        Else
            tsmiShowFigBorder.Visible = True
            With wdObj.ActiveWindow.View
                ' The setting is read fresh on each call, so the label follows placeholder changes
                ' made in Word itself. When placeholders are shown, the item offers to show
                ' figures; otherwise it offers to show only borders.
                If .ShowPicturePlaceHolders = True Then
                    tsmiShowFigBorder.ToolTipText = TadStrings.tttShowFig
                    tsmiShowFigBorder.Text = TadStrings.tsmiTextShowFig
                    tsmiShowFigBorder.Image = My.Resources.Fig_ShowFig
                Else
                    tsmiShowFigBorder.ToolTipText = TadStrings.tttShowFigBorder
                    tsmiShowFigBorder.Text = TadStrings.tsmiTextShowFigBorder
                    tsmiShowFigBorder.Image = My.Resources.Fig_ShowFigBorder
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Each of the two items works as a toggle. It shows "delete" text and image when the current
    ''' paragraph already has that line, and "add" wording otherwise. The top and bottom checks are
    ''' independent of each other.
    ''' </summary>
    Private Sub PreCheckPara4tsmiPara()
        If IsCurParaTopLined() Then
            tsmiTopLine.Text = TadStrings.tsmiTextTopLineDel
            tsmiTopLine.Image = My.Resources.Para_TopLineDel
        Else
            tsmiTopLine.Text = TadStrings.tsmiTextTopLineAdd
            tsmiTopLine.Image = My.Resources.Para_TopLine
        End If
        If IsCurParaBottomLined() Then
            tsmiBottomLine.Text = TadStrings.tsmiTextBotLineDel
            tsmiBottomLine.Image = My.Resources.Para_BottomLineDel
        Else
            tsmiBottomLine.Text = TadStrings.tsmiTextBotLineAdd
            tsmiBottomLine.Image = My.Resources.Para_BottomLine
        End If
    End Sub
    ''' <summary>
    ''' Under WPS none of the three field-related refreshes runs, so those items keep whatever state
    ''' they last had.
    ''' </summary>
    Private Sub PreCheck4tsmiFields()
        If wpsVersion = False Then
            preCheck4tsmiHeaderSwitch()
            PreCheck4tsmiFieldsHeading()
            PreCheck4tsmiFieldsAppendixHead()
        End If
    End Sub
    ''' <summary>
    ''' True only when curBmName is set and starts with "_TadHea". The IsNothing guard keeps
    ''' StartsWith from being called on Nothing. An empty name fails StartsWith and gives False. No
    ''' return type is declared, so the Boolean comes back boxed as Object.
    ''' </summary>
    Private Function checkBmOfTadHea()
        If IsNothing(curBmName) = False AndAlso curBmName.StartsWith("_TadHea") = True Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Stores the paragraph-line state in fields instead of changing menu items, using the same two
    ''' checks as PreCheckPara4tsmiPara.
    ''' </summary>
    Public Sub AddinPreCheck4mnuTopBotLines2()
        isParaTopLined = IsCurParaTopLined()
        isParaBottomLined = IsCurParaBottomLined()
    End Sub
    Public Sub AddinPreCheck4mnuTopBotLines()
    End Sub
    Public Sub AddinPreCheck4mnuConsec2()
        ' bConsecUnmerge is True when consecutive references are not merged. It is copied to
        ' bConsecUnmerge2, so both fields match after this call.
        bConsecUnmerge = Not IsConsecRefsMerged()
        bConsecUnmerge2 = bConsecUnmerge
    End Sub
    Public Sub AddinPreCheck4mnuConsec()
    End Sub
    Private Sub PreCheck4tsmiTab()
        ' A feature is locked only when Registered and RegWhileTryIt are both False. The
        ' registration message is put in front of the normal tooltip so the reason shows on the
        ' disabled item.
        If Registered = False AndAlso RegWhileTryIt = False Then
            tsmiTabCapConti.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf + TadStrings.ttt4TabCapConti
            tsmiTabCapConti.Enabled = False
        Else
            tsmiTabCapConti.ToolTipText = TadStrings.ttt4TabCapConti
            tsmiTabCapConti.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The reference tools depend on both the _RefsStartLoc and _RefsEndLoc bookmarks being
    ''' present. If only one exists, it counts as absent. When unregistered, all four items are
    ''' disabled whatever the bookmarks are. When registered, sorting also needs no sort form open.
    ''' Regulate and merge need only the bookmarks, and merge-without-delete is always enabled.
    ''' </summary>
    Private Sub PreCheck4tsmiRefs()
        Dim bExist As Boolean

        If CheckBmExist("_RefsStartLoc") = True AndAlso CheckBmExist("_RefsEndLoc") = True Then
            bExist = True
        Else
            bExist = False
        End If
        If Registered = False AndAlso RegWhileTryIt = False Then
            tsmiRegulateRefCR.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf + TadStrings.ttt4RegulateRefCR
            tsmiSortRefs.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf + TadStrings.ttt4SortRefs
            tsmiSameRefMerge.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf + TadStrings.ttt4SameRefsMerge
            tsmiSameRefMergeNoDel.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf + TadStrings.ttt4SameRefsMergeNoDel
            tsmiRegulateRefCR.Enabled = False
            tsmiSortRefs.Enabled = False
            tsmiSameRefMerge.Enabled = False
            tsmiSameRefMergeNoDel.Enabled = False
        Else
            ' An open sort form takes priority. Its tooltip then mentions only the open form, even
            ' when the bookmarks are missing.
            If IsNothing(srForm) Then
                If bExist = True Then
                    tsmiSortRefs.ToolTipText = TadStrings.ttt4SortRefs
                    tsmiSortRefs.Enabled = True
                Else
                    tsmiSortRefs.ToolTipText = TadStrings.msgFunctionActiveAfterBmExist + vbCrLf + TadStrings.ttt4SortRefs
                    tsmiSortRefs.Enabled = False
                End If
            Else
                tsmiSortRefs.ToolTipText = TadStrings.msgSortRefsFormAlreadyOpened
                tsmiSortRefs.Enabled = False
            End If
            If bExist = True Then
                tsmiRegulateRefCR.ToolTipText = TadStrings.ttt4RegulateRefCR
                tsmiSameRefMerge.ToolTipText = TadStrings.ttt4SameRefsMerge
                tsmiRegulateRefCR.Enabled = True
                tsmiSameRefMerge.Enabled = True
            Else
                tsmiRegulateRefCR.ToolTipText = TadStrings.msgFunctionActiveAfterBmExist + vbCrLf + TadStrings.ttt4RegulateRefCR
                tsmiSameRefMerge.ToolTipText = TadStrings.msgFunctionActiveAfterBmExist + vbCrLf + TadStrings.ttt4SameRefsMerge
                tsmiRegulateRefCR.Enabled = False
                tsmiSameRefMerge.Enabled = False
            End If
            tsmiSameRefMergeNoDel.ToolTipText = TadStrings.ttt4SameRefsMergeNoDel
            tsmiSameRefMergeNoDel.Enabled = True
        End If
        ' Runs in every registration state and also writes the shared bConsecUnmerge field. When
        ' references are not merged, the toggle offers "merge"; otherwise it offers "unmerge".
        bConsecUnmerge = Not IsConsecRefsMerged()
        tsmiConsecUpdate.ToolTipText = TadStrings.ttt4ConsecUpdate
        If bConsecUnmerge = True Then
            tsmiConsecToggleMerge.ToolTipText = TadStrings.ttt4ConsecMerge
            tsmiConsecToggleMerge.Text = TadStrings.tsmiTextConsecMerge
            tsmiConsecToggleMerge.Image = My.Resources.Refs_ConsecMerge
        Else
            tsmiConsecToggleMerge.ToolTipText = TadStrings.ttt4ConsecUnmerge
            tsmiConsecToggleMerge.Text = TadStrings.tsmiTextConsecUnmerge
            tsmiConsecToggleMerge.Image = My.Resources.Refs_ConsecUnMerge
        End If
    End Sub

    ''' <summary>
    ''' All three style-management items are Word-only. Under WPS they are disabled and carry the
    ''' same Word-only message.
    ''' </summary>
    Private Sub PreCheck4tsmiStyleManage()
        If wpsVersion = True Then
            tsmiAddStyle.Enabled = False
            tsmiDeleteStyle.Enabled = False
            tsmiClearStyle.Enabled = False
            tsmiAddStyle.ToolTipText = TadStrings.msgFunctionActive4Word
            tsmiDeleteStyle.ToolTipText = TadStrings.msgFunctionActive4Word
            tsmiClearStyle.ToolTipText = TadStrings.msgFunctionActive4Word
        Else
            tsmiAddStyle.Enabled = True
            tsmiDeleteStyle.Enabled = True
            tsmiAddStyle.ToolTipText = TadStrings.ttt4AddStyle
            tsmiDeleteStyle.ToolTipText = TadStrings.ttt4DeleteStyle
            tsmiClearStyle.Enabled = True
            tsmiClearStyle.ToolTipText = TadStrings.ttt4ClearStyles
        End If
    End Sub
    Public Sub AddinPreCheck4mnuBmManagement2()
        ' Each flag is True when its form is not open, which means the command may open a new one.
        bBmShowList = IsNothing(bmForm)
        bBmAdd = IsNothing(bmAddForm)
        ' The list is refreshed before bmList is read, so the count and current entry below match
        ' the latest state.
        UpdateBmList4mCB()
        ' An empty list clears the flag and sets sBmListCur to "". Otherwise sBmListCur takes the
        ' first element of the entry at bmListCurItm, the same value shown in the insert tooltip
        ' of PreCheck4tsmiBmManagement.
        If bmList.Count = 0 Then
            bBmList = False
            sBmListCur = ""
        Else
            bBmList = True
            sBmListCur = bmList(bmListCurItm)(0)
        End If
    End Sub
    Public Sub AddinPreCheck4mnuBmManagement()
    End Sub
    Public Sub AddinPreCheck4mnuChapNumStyle2()
        ' Follows PreCheck4tsmiChapNumStyle: available only while cniForm is not open.
        bCircledNumIns = IsNothing(cniForm)
    End Sub
    Public Sub AddinPreCheck4mnuChapNumStyle()
    End Sub
    Private Sub PreCheck4tsmiMinorFuncs()
        ' The footnote and endnote separator items are hidden under WPS, not just disabled.
        If wpsVersion = True Then
            tsmiDeleteFootNoteSeparator.Visible = False
            tsmiDeleteEndNoteSeparator.Visible = False
        Else
            tsmiDeleteFootNoteSeparator.Visible = True
            tsmiDeleteEndNoteSeparator.Visible = True
        End If
        ' Three-way choice, tested in order: unregistered, then wildcard form already open, then
        ' enabled. The tooltip body is picked per host with IIf.
        If Registered = False AndAlso RegWhileTryIt = False Then
            ' + binds tighter than &, so the message and line break are joined first. The IIf
            ' result, an Object, is then appended as a String.
            tsmiWildcardSearch.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf &
                IIf(wpsVersion, TadStrings.tttWildcardSearchWPS, TadStrings.tttWildcardSearchWord)
            tsmiWildcardSearch.Enabled = False
        ElseIf IsNothing(wsForm) Then
            tsmiWildcardSearch.Enabled = True
            tsmiWildcardSearch.ToolTipText = IIf(wpsVersion, TadStrings.tttWildcardSearchWPS, TadStrings.tttWildcardSearchWord)
        Else
            tsmiWildcardSearch.Enabled = False
            tsmiWildcardSearch.ToolTipText = TadStrings.msgWildcardSearchFormAlreadyOpened + vbCrLf &
                IIf(wpsVersion, TadStrings.tttWildcardSearchWPS, TadStrings.tttWildcardSearchWord)
        End If
    End Sub
    Private Sub PreCheck4tsmiChapNumStyle()
        ' Only one circled-number form may be open, so the item is disabled while cniForm exists.
        If IsNothing(cniForm) Then
            tsmiCircledNum.Enabled = True
            tsmiCircledNum.ToolTipText = TadStrings.tttCircledNum
        Else
            tsmiCircledNum.Enabled = False
            tsmiCircledNum.ToolTipText = TadStrings.msgCircledNumInsFormAlreadyOpened + vbCrLf + TadStrings.tttCircledNum
        End If
    End Sub
    ''' <summary>
    ''' The list and add items lock while their forms are open. The three insert items depend on
    ''' bmList holding at least one entry. Unlike AddinPreCheck4mnuBmManagement2, this routine does
    ''' not refresh bmList first, so it uses the list as the last refresh left it.
    ''' </summary>
    Private Sub PreCheck4tsmiBmManagement()
        If IsNothing(bmForm) Then
            tsmiBmShowList.Enabled = True
            tsmiBmShowList.ToolTipText = TadStrings.tttBmShowList
        Else
            tsmiBmShowList.Enabled = False
            tsmiBmShowList.ToolTipText = TadStrings.msgBookmarkFormAlreadyOpened + vbCrLf + TadStrings.tttBmShowList
        End If
        If IsNothing(bmAddForm) Then
            tsmiBmAdd.Enabled = True
            tsmiBmAdd.ToolTipText = TadStrings.tttBmAdd
        Else
            tsmiBmAdd.Enabled = False
            tsmiBmAdd.ToolTipText = TadStrings.msgBookmarkAddFormAlreadyOpened + vbCrLf + TadStrings.tttBmAdd
        End If
        If bmList.Count = 0 Then
            tsmiBmInsert.ToolTipText = TadStrings.msgFunctionActiveAfterCopyText + vbCrLf + TadStrings.ttt4BmInsert
            tsmiBmInsertBatch.ToolTipText = TadStrings.msgFunctionActiveAfterCopyText + vbCrLf + TadStrings.ttt4BmInsertBatch
            tsmiBmInsertBatchOtherRow.ToolTipText = TadStrings.msgFunctionActiveAfterCopyText + vbCrLf + TadStrings.ttt4BmInsertBatchOtherRow
            tsmiBmInsert.Enabled = False
            tsmiBmInsertBatch.Enabled = False
            tsmiBmInsertBatchOtherRow.Enabled = False
        Else
            ' The single-insert tooltip names the current bookmark, taken from the first element
            ' of the entry at bmListCurItm.
            tsmiBmInsert.ToolTipText = TadStrings.ttt4BmName + bmList(bmListCurItm)(0) + vbCrLf + TadStrings.ttt4BmInsert
            tsmiBmInsertBatch.ToolTipText = TadStrings.ttt4BmInsertBatch
            tsmiBmInsertBatchOtherRow.ToolTipText = TadStrings.ttt4BmInsertBatchOtherRow
            tsmiBmInsert.Enabled = True
            tsmiBmInsertBatch.Enabled = True
            tsmiBmInsertBatchOtherRow.Enabled = True
        End If
    End Sub
    Private Sub PreCheck4tsmiTemplate()
        ' Only the tooltip changes here. The item is neither enabled nor disabled by this routine.
        tsmiCreateTemplate.ToolTipText = IIf(wpsVersion, TadStrings.ttt4CreateTemplateWPS, TadStrings.ttt4CreateTemplateWord)
    End Sub
    Public Sub AddinPreCheck4mnuFormat2()
        ' bDocScientific is updated only in the registered branch. When unregistered, it keeps its
        ' previous value.
        If Registered = False AndAlso RegWhileTryIt = False Then
            bUnreged = True
        Else
            bUnreged = False
            If IsDocScientific() Then
                bDocScientific = True
            Else
                bDocScientific = False
            End If
        End If
    End Sub
    Public Sub AddinPreCheck4mnuFormat()
    End Sub
    ''' <summary>
    ''' Unregistered: both layout items are disabled with host-specific tooltips. Registered: both
    ''' are enabled, and the tooltip is chosen in this order: English version, scientific document,
    ''' other document.
    ''' </summary>
    Private Sub PreCheck4tsmiLayoutAdjustment()
        If Registered = False AndAlso RegWhileTryIt = False Then
            tsmiRegulateLayouts.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf &
                IIf(wpsVersion, TadStrings.ttt4RegulateLayoutsWPS, TadStrings.ttt4RegulateLayoutsWord)
            tsmiRegUpdLayouts.ToolTipText = TadStrings.msgFunctionActiveAfterRegistered + vbCrLf &
                IIf(wpsVersion, TadStrings.ttt4RegUpdLayoutsWPS, TadStrings.ttt4RegUpdLayoutsWord)
            tsmiRegulateLayouts.Enabled = False
            tsmiRegUpdLayouts.Enabled = False
        Else
            ' With enVersion set, the Word tooltips are used even under WPS, and no document-type
            ' prefix is added.
            If enVersion = True Then
                tsmiRegulateLayouts.ToolTipText = TadStrings.ttt4RegulateLayoutsWord
                tsmiRegUpdLayouts.ToolTipText = TadStrings.ttt4RegUpdLayoutsWord
            ElseIf IsDocScientific() = True Then
                tsmiRegulateLayouts.ToolTipText = "适用于理工类毕业论文，" + vbCrLf & IIf(wpsVersion, TadStrings.ttt4RegulateLayoutsWPS, TadStrings.ttt4RegulateLayoutsWord)
                tsmiRegUpdLayouts.ToolTipText = "适用于理工类毕业论文，" + vbCrLf & IIf(wpsVersion, TadStrings.ttt4RegUpdLayoutsWPS, TadStrings.ttt4RegUpdLayoutsWord)
            Else
                tsmiRegulateLayouts.ToolTipText = "适用于文史类毕业论文，" + vbCrLf & IIf(wpsVersion, TadStrings.ttt4RegulateLayoutsWPS, TadStrings.ttt4RegulateLayoutsWord)
                tsmiRegUpdLayouts.ToolTipText = "适用于文史类毕业论文，" + vbCrLf & IIf(wpsVersion, TadStrings.ttt4RegUpdLayoutsWPS, TadStrings.ttt4RegUpdLayoutsWord)
            End If
            tsmiRegulateLayouts.Enabled = True
            tsmiRegUpdLayouts.Enabled = True
        End If
    End Sub
    Private Sub PreCheck4tsmiContents()
        ' Visual Basic treats a Nothing string as equal to "", so an unset curBmLockRange also
        ' shows the "none" text, in English or localized form depending on enVersion.
        If curBmLockRange = "" Then
            tsmiLockRange.ToolTipText = TadStrings.ttt4LockRange & IIf(enVersion, "none", "无")
        Else
            tsmiLockRange.ToolTipText = TadStrings.ttt4LockRange + curBmLockRange
        End If
    End Sub
    ''' <summary>
    ''' Fills the header-switch, heading and appendix-heading flags. Unlike PreCheck4tsmiFields, it
    ''' is not skipped under WPS.
    ''' </summary>
    Public Sub AddinPreCheck4mnuFieldsInsert2()
        PreCheck4rbHeaderSwitch()
        PreCheck4rbFieldsHeading()
        PreCheck4rbFieldsAppendixHead()
    End Sub
    Private Sub PreCheck4rbHeaderSwitch()
        ' Heading text is fetched only for a _TadHea bookmark. If the fetch throws,
        ' noteCurHeadingNumAndText keeps its previous value.
        If Not checkBmOfTadHea() Then
            isBmOfTadHea = False
        Else
            isBmOfTadHea = True
            Try
                noteCurHeadingNumAndText = GetCurHeadingNumAndText()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' For a _TadHea bookmark, each tooltip becomes fixed text plus the bookmark name, then a new
    ''' line and the current heading number and text. If fetching the heading throws, the first part
    ''' has already been set and stays, and both items are still enabled.
    ''' </summary>
    Private Sub preCheck4tsmiHeaderSwitch()
        If Not checkBmOfTadHea() Then
            tsmiHeaderHeadingSwitch.ToolTipText = TadStrings.tttHeaderHeadingSwitchPrompt
            tsmiHeaderAppendixHeadSwitch.ToolTipText = TadStrings.tttHeaderAppendixHeadSwitchPrompt
            tsmiHeaderHeadingSwitch.Enabled = False
            tsmiHeaderAppendixHeadSwitch.Enabled = False
        Else
            Try
                tsmiHeaderHeadingSwitch.ToolTipText = TadStrings.tttHeaderHeadingSwitch + curBmName
                tsmiHeaderAppendixHeadSwitch.ToolTipText = TadStrings.tttHeaderAppendixHeadSwitch + curBmName
                Dim strTemp As String = GetCurHeadingNumAndText()
                tsmiHeaderHeadingSwitch.ToolTipText += vbCrLf + strTemp
                tsmiHeaderAppendixHeadSwitch.ToolTipText += vbCrLf + strTemp
            Catch ex As Exception
            End Try
            tsmiHeaderHeadingSwitch.Enabled = True
            tsmiHeaderAppendixHeadSwitch.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' True only when the caption chapter level is below 9 and the selection's local style name is
    ''' in snHeadingUser but not in snHeading. Because snHeading is checked first, a name in both
    ''' lists gives False. A null style also gives False.
    ''' </summary>
    Private Function CheckHeadParaSelected() As Boolean
        '得到选区或光标所在处的样式，检查是否是标题样式snHeading或snHeadingUser()
        Dim styCur As Word.Style = Nothing
        styCur = wdObj.Selection.Style
        If IsNothing(styCur) Then
            Return False
        End If
        Dim iChapLvl As Integer
        ' The level is read from the entry of CapParsForFig at index CapParsForFigCur. For
        ' example, a level of 9 returns False whatever the style.
        iChapLvl = CapParsForFig(CapParsForFigCur).chapterLevel
        If iChapLvl < 9 Then
            If snHeading.Contains(styCur.NameLocal) Then
                Return False
            ElseIf snHeadingUser.Contains(styCur.NameLocal) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Stores the same heading check as PreCheck4tsmiFieldsHeading, but in a field instead of on
    ''' the menu item.
    ''' </summary>
    Private Sub PreCheck4rbFieldsHeading()
        If CheckHeadParaSelected() Then
            isHeadParaSelected = True
        Else
            isHeadParaSelected = False
        End If
    End Sub
    Private Sub PreCheck4tsmiFieldsHeading()
        If CheckHeadParaSelected() Then
            tsmiFieldsHeading.Enabled = True
        Else
            tsmiFieldsHeading.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' True when the selection's local style name is one of the names in snAppendixHead. A null
    ''' style gives False.
    ''' </summary>
    Private Function CheckAppendixHeadParaSelected() As Boolean
        '得到选区或光标所在处的样式，检查是否是附录标题样式snAppendixHead()
        Dim styCur As Word.Style = Nothing
        styCur = wdObj.Selection.Style
        If IsNothing(styCur) Then
            Return False
        End If
        If snAppendixHead.Contains(styCur.NameLocal) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Keeps isAppendixHeadParaSelected in step with the enabled state
    ''' PreCheck4tsmiFieldsAppendixHead gives its menu item.
    ''' </summary>
    Private Sub PreCheck4rbFieldsAppendixHead()
        If CheckAppendixHeadParaSelected() Then
            isAppendixHeadParaSelected = True
        Else
            isAppendixHeadParaSelected = False
        End If
    End Sub
    Private Sub PreCheck4tsmiFieldsAppendixHead()
        If CheckAppendixHeadParaSelected() Then
            tsmiFieldsAppendixHead.Enabled = True
        Else
            tsmiFieldsAppendixHead.Enabled = False
        End If
    End Sub
    Public Sub AddinPreCheck4mnuMultiFigLayout2()
        ' Any valid selection allows same height, width and size. Same scale additionally needs
        ' the InlineShapes2toInfinity kind. For example, a valid selection of another kind leaves
        ' bSameScale False.
        Dim selInfo As TAD.MultiFigLayoutSelInfo = GetMultiFigLayoutSelInfo()
        If selInfo <> TAD.MultiFigLayoutSelInfo.InvalidSel Then
            bSameHeight = True
            bSameWidth = True
            bSameSize = True
            If selInfo <> TAD.MultiFigLayoutSelInfo.InlineShapes2toInfinity Then
                bSameScale = False
            Else
                bSameScale = True
            End If
        Else
            bSameHeight = False
            bSameWidth = False
            bSameSize = False
            bSameScale = False
        End If
        ' Shared and separate captions both need multiple inline shapes and neither caption form
        ' open. If either form is open, both flags are False.
        If selInfo = TAD.MultiFigLayoutSelInfo.InlineShapes2toInfinity AndAlso IsNothing(shareFigCapForm) AndAlso IsNothing(separateFigCapForm) Then
            bShareFigCap = True
            bSeparateFigCap = True
        Else
            bShareFigCap = False
            bSeparateFigCap = False
        End If
    End Sub
    Public Sub AddinPreCheck4mnuMultiFigLayout()
    End Sub
    ''' <summary>
    ''' Menu version of AddinPreCheck4mnuMultiFigLayout2. A single item covers all same-dimension
    ''' commands. Its tooltip is cleared when enabled and explains the requirement when disabled.
    ''' </summary>
    Private Sub PreCheck4tsmiMultiFigLayout()
        Dim selInfo As TAD.MultiFigLayoutSelInfo = GetMultiFigLayoutSelInfo()
        If selInfo <> TAD.MultiFigLayoutSelInfo.InvalidSel Then
            tsmiMakeSameDimension.Enabled = True
            tsmiMakeSameDimension.ToolTipText = ""
        Else
            tsmiMakeSameDimension.Enabled = False
            tsmiMakeSameDimension.ToolTipText = TadStrings.ttt4MakeSameDimension
        End If
        If selInfo = TAD.MultiFigLayoutSelInfo.InlineShapes2toInfinity AndAlso IsNothing(shareFigCapForm) AndAlso IsNothing(separateFigCapForm) Then
            tsmiShareFigCap.Enabled = True
            tsmiSeparateFigCap.Enabled = True
            tsmiShareFigCap.ToolTipText = TadStrings.tttMultiFigShareCap
            tsmiSeparateFigCap.ToolTipText = TadStrings.tttMultiFigSeparateCap
        Else
            tsmiShareFigCap.Enabled = False
            tsmiSeparateFigCap.Enabled = False
            tsmiShareFigCap.ToolTipText = TadStrings.ttt4MultiFigCap
            tsmiSeparateFigCap.ToolTipText = TadStrings.ttt4MultiFigCap
        End If
    End Sub
End Class
