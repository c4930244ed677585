Imports Microsoft.Office.Interop
Imports ThesesAssistDrawer.My.Resources

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Common steps"
    ''' <summary>
    ''' Checks the clicked item among its siblings and records it in the recently and frequently
    ''' used drop-downs. Most menu commands call this before doing their work.
    ''' </summary>
    Private Sub MarkMenuItemUsed(ByVal sender As Object)
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
    End Sub

    Private Function IsRegOrTry() As Boolean
        ' Only Registered or RegWhileTryIt pass; a running trial alone (TryIt) does not. Otherwise
        ' a message owned by this form is shown and False is returned.
        If Registered OrElse RegWhileTryIt Then Return True
        TadShowMsg(TadStrings.msgFunctionActiveAfterRegistered, IIf(wpsVersion, TadStrings.msgInfoWPS, TadStrings.msgInfoWord),
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Return False
    End Function

    Private Sub ShowTadException(ByVal ex As Exception)
        TadShowMsg(ex.Message, IIf(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord),
                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
    End Sub

    ' A menu job in one undo step; an exception is shown, as the drawer's own handlers do.
    Private Sub RunTadJob(ByVal sender As Object, ByVal cmd As String, ByVal job As Action)
        ' The item is recorded as used before the job runs, so it is recorded even when the job
        ' throws.
        MarkMenuItemUsed(sender)
        preTad(cmd)
        Try
            ' Catching here makes postTad run and close the undo step opened by preTad, even when
            ' the job fails.
            job()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)
    End Sub

    ' The drawer's frame (message filter, pop-up) around an add-in twin, which keeps its own undo step and message.
    Private Sub RunAddinJob(ByVal sender As Object, ByVal job As Action)
        MarkMenuItemUsed(sender)
        ' The no-undo, no-screen-update variants are used because the add-in counterparts open
        ' their own undo step and show their own messages.
        preTadNoUndoNoScreenUpdate()
        job()
        postTadNoUndoNoScreenUpdate()
    End Sub

    ' Closing is an event of the drop-down, not of its menu item, so it is joined here.
    Private Sub MainForm_LoadDropDownClosing(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each handler is attached once, on Load, so it runs once for each closing of its
        ' drop-down.
        AddHandler tsmiChapSec.DropDown.Closing, AddressOf tsmiChapSec_DropDownClosing
        AddHandler tsmiFig.DropDown.Closing, AddressOf tsmiFig_DropDownClosing
        AddHandler tsmiMainFuncs.DropDown.Closing, AddressOf tsmiMainFuncs_DropDownClosing
    End Sub

    ' A menu head that is clicked runs again the item last used in it (checked by ClearAndCheckMenuItem).
    Private Sub tsmiMenuHead_Click(sender As Object, e As EventArgs) Handles tsmiRecentlyUsed.Click,
        tsmiMainFuncs.Click, tsmiMainFuncs2.Click, tsmiThesesEdit2.Click, tsmiThesesLayout2.Click,
        tsmiMinorFuncs2.Click, tsmiSelected.Click, tsmiSelected1.Click, tsmiSelected2.Click
        ' ClickTsmiDropDownOwner receives the head item itself and works out the last-used item
        ' from the checks that MarkMenuItemUsed set.
        ClickTsmiDropDownOwner(sender)
    End Sub
#End Region

#Region "Drawer buttons and timers"
    Private Sub btnEditRefs_Click(sender As Object, e As EventArgs) Handles btnEditRefs.Click
        ' A left click commits; a right click on the button switches the mode instead, through the
        ' MouseUp handler below.
        CommitEditRefs()
    End Sub

    Private Sub btnEditRefs_MouseUp(sender As Object, e As MouseEventArgs) Handles btnEditRefs.MouseUp
        ' Only the right button toggles; the left button's action comes from the Click event.
        If e.Button = MouseButtons.Right Then ToggleEditRefs()
    End Sub

    Private Sub btnInsertFootNote_Click(sender As Object, e As EventArgs) Handles btnInsertFootNote.Click
        InsertNoteByMode()
    End Sub

    Private Sub btnInsertFootNote_MouseUp(sender As Object, e As MouseEventArgs) Handles btnInsertFootNote.MouseUp
        If e.Button = MouseButtons.Right Then ToggleInsertFootnote()
    End Sub

    ' The button says what it inserts; ToggleInsertFootnote switches it to endnotes and back.
    Private Sub InsertNoteByMode()
        ' The mode is read from the button text, so that text and the resource string must stay
        ' equal.
        If btnInsertFootNote.Text = TadStrings.btnTextInsertEndnote Then
            With CircleNum
                CommitInsertEndNote(.num)
                ' The endnote takes the current number, and the number then advances when
                ' autoIncre is set, up to 999. At 998 the note gets 998 and the next one 999; at
                ' 999 the number stays 999.
                If .autoIncre AndAlso .num < 999 Then .num += 1
            End With
        Else
            CommitInsertFootNote()
        End If
    End Sub

    Private Sub btnInsertRef_Click(sender As Object, e As EventArgs) Handles btnInsertRef.Click
        CommitInsertRef()
    End Sub

    Private Sub btnRecordLoc_Click(sender As Object, e As EventArgs) Handles btnRecordLoc.Click
        CommitRecordLoc()
    End Sub

    Private Sub btnRecordLoc_MouseUp(sender As Object, e As MouseEventArgs) Handles btnRecordLoc.MouseUp
        If e.Button = MouseButtons.Right Then ToggleRecordLoc()
    End Sub

    Private Sub btnRecordRef_Click(sender As Object, e As EventArgs) Handles btnRecordRef.Click
        CommitRecordRef()
    End Sub

    Private Sub btnSetUp_Click(sender As Object, e As EventArgs) Handles btnSetUp.Click,
        tsmiSetUp.Click, tsmiSetup1.Click, tsmiSetup2.Click
        ' The flag records that setup was opened while the drawer was popped up.
        If isDrawerPopUp Then isSetupOpenWhenDrawerPopUp = True
        AddinShowSetupForm()
    End Sub

    Private Sub timerDelay2ShowSetupForm_Tick(sender As Object, e As EventArgs) Handles timerDelay2ShowSetupForm.Tick
        ' Stopping first makes the timer fire only once. The form is then made fully opaque and
        ' brought to the front.
        timerDelay2ShowSetupForm.Stop()
        setUpForm.Opacity = 1
        setUpForm.Activate()
    End Sub

    Private Sub timerShowTsmiRecentlyUsedDropDown_Tick(sender As Object, e As EventArgs) _
        Handles timerShowTsmiRecentlyUsedDropDown.Tick
        ' The same one-shot pattern: the drop-down opens once after the delay.
        timerShowTsmiRecentlyUsedDropDown.Stop()
        tsmiRecentlyUsed.ShowDropDown()
    End Sub
#End Region

#Region "Drop-down opening"
    ' Recently and frequently used show the drop-down of another menu: its PreCheck runs too.
    Private Sub tsmiFuncMenu_DropDownOpening(sender As Object, e As EventArgs) Handles tsmiFig.DropDownOpening,
        tsmiPara.DropDownOpening, tsmiFields.DropDownOpening, tsmiTab.DropDownOpening, tsmiRefs.DropDownOpening,
        tsmiStyleManage.DropDownOpening, tsmiStyleManage2.DropDownOpening, tsmiMinorFuncs.DropDownOpening,
        tsmiMinorFuncs2.DropDownOpening, tsmiContents.DropDownOpening, tsmiTemplates.DropDownOpening,
        tsmiChapNumStyle.DropDownOpening, tsmiBmManagement.DropDownOpening, tsmiLayoutAdjustment.DropDownOpening,
        tsmiMultiFigLayout.DropDownOpening, tsmiMakeSameDimension.DropDownOpening,
        tsmiRecentlyUsed.DropDownOpening, tsmiFrequentlyUsed.DropDownOpening
        ' The case is chosen by which drop-down object is opening, not by sender. Any item that
        ' shares a listed drop-down gets the same check, and a drop-down that matches no case gets
        ' none.
        Dim dd As ToolStripDropDown = CType(sender, ToolStripMenuItem).DropDown
        Select Case True
            Case dd Is tsmiFig.DropDown
                PreCheckRng4tsmiFig()
            Case dd Is tsmiPara.DropDown
                PreCheckPara4tsmiPara()
            Case dd Is tsmiFields.DropDown
                PreCheck4tsmiFields()
            Case dd Is tsmiTab.DropDown
                PreCheck4tsmiTab()
            Case dd Is tsmiRefs.DropDown
                PreCheck4tsmiRefs()
            Case dd Is tsmiStyleManage.DropDown
                PreCheck4tsmiStyleManage()
            Case dd Is tsmiMinorFuncs.DropDown
                PreCheck4tsmiMinorFuncs()
            Case dd Is tsmiContents.DropDown
                PreCheck4tsmiContents()
            Case dd Is tsmiTemplates.DropDown
                PreCheck4tsmiTemplate()
            Case dd Is tsmiChapNumStyle.DropDown
                PreCheck4tsmiChapNumStyle()
            Case dd Is tsmiBmManagement.DropDown
                ' The bookmark list is refreshed before its precheck runs.
                UpdateBmList4mCB()
                PreCheck4tsmiBmManagement()
            Case dd Is tsmiLayoutAdjustment.DropDown
                PreCheck4tsmiLayoutAdjustment()
            Case dd Is tsmiMultiFigLayout.DropDown
                PreCheck4tsmiMultiFigLayout()
            Case dd Is tsmiMakeSameDimension.DropDown
                ' Only this precheck receives the menu item itself.
                PreCheck4tsmiMakeSameDimension(tsmiMakeSameDimension)
        End Select
    End Sub

    Private Function DrawerMatItems() As ToolStripMenuItem()
        ' The array order equals the DrawerMat index: 0 for tsmiPaint1 up to 5 for tsmiGold.
        Return {tsmiPaint1, tsmiPaint2, tsmiWood, tsmiCopper, tsmiSilver, tsmiGold}
    End Function

    ' Same order as the add-in's drawer material gallery: any other value is gold.
    Private Sub tsmiDrawerMat_DropDownOpening(sender As Object, e As EventArgs) Handles tsmiDrawerMat.DropDownOpening
        Dim items = DrawerMatItems()
        ' Values 0 to 4 keep their own item; anything else, such as 5, 7 or −1, checks gold.
        Dim cur As Integer = IIf(DrawerMat >= 0 AndAlso DrawerMat < 5, DrawerMat, 5)
        For i As Integer = 0 To items.Length - 1
            ' Exactly one item ends up checked.
            items(i).Checked = (i = cur)
        Next
    End Sub

    Private Sub tsmiSysUtils_DropDownOpening(sender As Object, e As EventArgs) Handles tsmiSysUtils.DropDownOpening
        Try
            ' If the native library is missing, the item simply shows as unchecked.
            tsmiFormTopMost.Checked = IsCurWndTopMost()
        Catch ex As DllNotFoundException
            tsmiFormTopMost.Checked = False
        End Try
    End Sub

    Private Sub tsmiUpdate_DropDownOpening(sender As Object, e As EventArgs) Handles tsmiUpdate.DropDownOpening
        ' The tooltip shows the current version in the form GetProdVer returns.
        tsmiCheckUpdate.ToolTipText = TadStrings.msgVersionCurrent & GetProdVer()
    End Sub
#End Region

#Region "tsmiFig"
    Private Sub tsmiLockAspect_Click(sender As Object, e As EventArgs) Handles tsmiLockAspect.Click
        MarkMenuItemUsed(sender)
        ' The setting is flipped first, and ToggleCtrl4LockAspect then brings the controls in line
        ' with it.
        LockAspectOn = Not LockAspectOn
        ToggleCtrl4LockAspect()
    End Sub

    Private Sub tsmiLockAspect_MouseDown(sender As Object, e As MouseEventArgs) Handles tsmiLockAspect.MouseDown
        ' Set on mouse down, before Click fires; the flag is read elsewhere.
        isMouseDownOnLockAspect = True
    End Sub

    Private Sub tsmiPasteAndAdjust_Click(sender As Object, e As EventArgs) Handles tsmiPasteAndAdjust.Click
        MarkMenuItemUsed(sender)
        ' Each figure command runs inside a named undo step that preTad opens and postTad(True)
        ' closes, so one undo reverses it.
        preTad("TAD_PasteAndAdjustFigSize")
        PasteAndAdjustFigSize()
        postTad(True)
    End Sub

    Private Sub tsmiAdjustHeight_Click(sender As Object, e As EventArgs) Handles tsmiAdjustHeight.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_AdjustFigHeight")
        ' The adjustment works on the range of the current Word selection.
        AdjustFigHeight(wdObj.Selection.Range)
        postTad(True)
    End Sub

    Private Sub tsmiAdjustWidth_Click(sender As Object, e As EventArgs) Handles tsmiAdjustWidth.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_AdjustFigWidth")
        AdjustFigWidth(wdObj.Selection.Range)
        postTad(True)
    End Sub

    Private Sub tsmiAdjustSize_Click(sender As Object, e As EventArgs) Handles tsmiAdjustSize.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_AdjustFigSize")
        AdjustFigSize(wdObj.Selection.Range)
        postTad(True)
    End Sub

    Private Sub tsmiImportFigSize_Click(sender As Object, e As EventArgs) Handles tsmiImportFigSize.Click
        MarkMenuItemUsed(sender)
        ' Importing sizes uses the no-undo variants, so no named undo step is opened.
        preTadNoUndo()
        ImportFigSize()
        postTadNoUndo(True)
    End Sub

    Private Sub tsmiShowFigBorder_Click(sender As Object, e As EventArgs) Handles tsmiShowFigBorder.Click
        MarkMenuItemUsed(sender)
        ToggleShowFigBorder()
        ' Toggles without an undo step, then gives focus back to the document window.
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiSelectAllFigs_Click(sender As Object, e As EventArgs) Handles tsmiSelectAllFigs.Click
        MarkMenuItemUsed(sender)
        AddinSelectAllFigs()
        ActivateWdObj2(wdObj)
    End Sub
#End Region

#Region "tsmiTab"
    Private Sub tsmiThreeLineTab_Click(sender As Object, e As EventArgs) Handles tsmiThreeLineTab.Click
        ' RunTadJob wraps the step in an undo step and shows any exception.
        RunTadJob(sender, "TAD_CreateThreeLineTable", AddressOf CreateThreeLineTable)
    End Sub

    Private Sub tsmiConvert2ThreeLine_Click(sender As Object, e As EventArgs) Handles tsmiConvert2ThreeLine.Click
        RunTadJob(sender, "TAD_Convert2ThreeLineTable", AddressOf Convert2ThreeLineTable)
    End Sub

    Private Sub tsmiSwitchCell_Click(sender As Object, e As EventArgs) Handles tsmiSwitchCell.Click
        MarkMenuItemUsed(sender)
        ' Nothing happens unless the selection lies in table cells, and these swaps run without an
        ' undo frame here.
        If IsSelInTabCells() Then CommitSwitchRngTableCells()
    End Sub

    Private Sub tsmiSwitchRow_Click(sender As Object, e As EventArgs) Handles tsmiSwitchRow.Click
        MarkMenuItemUsed(sender)
        If IsSelInTabCells() Then CommitSwitchRngTableRows()
    End Sub

    Private Sub tsmiSwitchColumn_Click(sender As Object, e As EventArgs) Handles tsmiSwitchColumn.Click
        MarkMenuItemUsed(sender)
        If IsSelInTabCells() Then CommitSwitchRngTableColumns()
    End Sub

    Private Sub tsmiSelectAllTabs_Click(sender As Object, e As EventArgs) Handles tsmiSelectAllTabs.Click
        MarkMenuItemUsed(sender)
        AddinSelectAllTabs()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiTabCapConti_Click(sender As Object, e As EventArgs) Handles tsmiTabCapConti.Click
        MarkMenuItemUsed(sender)
        ' The registration check comes after MarkMenuItemUsed, so a refused click is still
        ' recorded as used.
        If Not IsRegOrTry() Then Return
        preTad("TAD_TabCapConti")
        Try
            CreateTabCapConti()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)
    End Sub
#End Region

#Region "tsmiPara"
    Private Sub tsmiTopLine_Click(sender As Object, e As EventArgs) Handles tsmiTopLine.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_ParaTopLine")
        ' The same command adds the top line when it is absent and removes it when it is present.
        If IsCurParaTopLined() Then
            RemoveParaTopLine()
        Else
            AddParaTopLine()
        End If
        postTad(True)
    End Sub

    Private Sub tsmiBottomLine_Click(sender As Object, e As EventArgs) Handles tsmiBottomLine.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_ParaBottomLine")
        ' The same toggle, for the bottom line.
        If IsCurParaBottomLined() Then
            RemoveParaBottomLine()
        Else
            AddParaBottomLine()
        End If
        postTad(True)
    End Sub

    Private Sub tsmiToggleIndent_Click(sender As Object, e As EventArgs) Handles tsmiToggleIndent.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_ParaToggleIndent")
        ParaToggleIndent()
        postTad(True)
    End Sub

    Private Sub tsmiToggleVisible_Click(sender As Object, e As EventArgs) Handles tsmiToggleVisible.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_ParaToggleVisible")
        ParaToggleVisible()
        postTad(True)
    End Sub

    Private Sub tsmiMarkSame_Click(sender As Object, e As EventArgs) Handles tsmiMarkSame.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_ParaMarkSame")
        ParaMarkSame()
        postTad(True)
    End Sub

    Private Sub tsmiConvert2Normal_Click(sender As Object, e As EventArgs) Handles tsmiConvert2Normal.Click
        RunTadJob(sender, "TAD_ParaConv2Norm", AddressOf ParaConvert2Normal)
    End Sub

    Private Sub tsmiSelectPara_Click(sender As Object, e As EventArgs) Handles tsmiSelectPara.Click
        MarkMenuItemUsed(sender)
        ' Selecting changes no content, so no named undo step is opened.
        preTadNoUndo()
        CommitSelectPara()
        postTadNoUndo(True)
    End Sub

    Private Sub tsmiSelectParaAndSign_Click(sender As Object, e As EventArgs) Handles tsmiSelectParaAndSign.Click
        MarkMenuItemUsed(sender)
        preTadNoUndo()
        CommitSelectParaAndSign()
        postTadNoUndo(True)
    End Sub

    Private Sub tsmiSelectParaSimilarStyle_Click(sender As Object, e As EventArgs) Handles tsmiSelectParaSimilarStyle.Click
        MarkMenuItemUsed(sender)
        ' The add-in counterpart runs on its own, and focus is then handed back to the document.
        AddinSelectParaSimilarStyle()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiCopyPara_Click(sender As Object, e As EventArgs) Handles tsmiCopyPara.Click
        MarkMenuItemUsed(sender)
        AddinCopyPara()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiCopyParaAndSign_Click(sender As Object, e As EventArgs) Handles tsmiCopyParaAndSign.Click
        MarkMenuItemUsed(sender)
        AddinCopyParaAndSign()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiParaClear_Click(sender As Object, e As EventArgs) Handles tsmiParaClear.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_ParaClear")
        CommitParaClear()
        postTad(True)
    End Sub

    Private Sub tsmiParaPasteAndClear_Click(sender As Object, e As EventArgs) Handles tsmiParaPasteAndClear.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_ParaPasteAndClear")
        CommitParaPasteAndClear()
        postTad(True)
    End Sub

    Private Sub tsmiInsertParaSign4Replace_Click(sender As Object, e As EventArgs) Handles tsmiInsertParaSign4Replace.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertParaSign4Replace")
        CommitInsertParaSign4Replace()
        postTad(True)
    End Sub

    Private Sub tsmiDelSpaces_Click(sender As Object, e As EventArgs) Handles tsmiDelSpaces.Click
        MarkMenuItemUsed(sender)
        ' Each deletion command is a single named undo step, so one undo reverses the whole
        ' deletion.
        preTad("TAD_DelSpaces")
        CommitDelSpaces()
        postTad(True)
    End Sub

    Private Sub tsmiDelConsecSpaces_Click(sender As Object, e As EventArgs) Handles tsmiDelConsecSpaces.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_DelConsecSpaces")
        CommitDelConsecSpaces()
        postTad(True)
    End Sub

    Private Sub tsmiDelEmptyParas_Click(sender As Object, e As EventArgs) Handles tsmiDelEmptyParas.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_DelEmptyParas")
        CommitDelEmptyParas()
        postTad(True)
    End Sub

    Private Sub tsmiDelConsecEmptyParas_Click(sender As Object, e As EventArgs) Handles tsmiDelConsecEmptyParas.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_DelConsecEmptyParas")
        CommitDelConsecEmptyParas()
        postTad(True)
    End Sub
#End Region

#Region "tsmiChapSec"
    Private Sub tsmiNavSelect_Click(sender As Object, e As EventArgs) Handles tsmiNavSelect.Click
        MarkMenuItemUsed(sender)
        ' The same flip-then-sync pattern as lock aspect.
        NavSelectOn = Not NavSelectOn
        ToggleCtrl4NavSelect()
    End Sub

    Private Sub tsmiNavSelect_MouseDown(sender As Object, e As MouseEventArgs) Handles tsmiNavSelect.MouseDown
        isMouseDownOnNavSelect = True
    End Sub

    Private Sub tsmiHeadingLvlN_Click(sender As Object, e As EventArgs) Handles tsmiHeadingLvlN.Click
        ' Switches what the level items select: heading numbers or heading paragraphs.
        ToggleHeadingLvlN()
    End Sub

    ' The level items select heading numbers or heading paragraphs, as tsmiHeadingLvlN shows.
    Private Sub tsmiHeadingNumLvl_Click(sender As Object, e As EventArgs) Handles tsmiHeadingNumLvl1.Click,
        tsmiHeadingNumLvl2.Click, tsmiHeadingNumLvl3.Click, tsmiHeadingNumLvl4.Click, tsmiHeadingNumLvl5.Click,
        tsmiHeadingNumLvl6.Click, tsmiHeadingNumLvl7.Click, tsmiHeadingNumLvl8.Click, tsmiHeadingNumLvl9.Click
        MarkMenuItemUsed(sender)
        ' IndexOf gives 0 to 8, and adding 1 gives the level. For example, tsmiHeadingNumLvl3
        ' gives n = 3 and the undo step "TAD_BatSelHeadingLvl3".
        Dim n As Integer = Array.IndexOf({tsmiHeadingNumLvl1, tsmiHeadingNumLvl2, tsmiHeadingNumLvl3, tsmiHeadingNumLvl4,
            tsmiHeadingNumLvl5, tsmiHeadingNumLvl6, tsmiHeadingNumLvl7, tsmiHeadingNumLvl8, tsmiHeadingNumLvl9}, sender) + 1
        preTad("TAD_BatSelHeadingLvl" & n.ToString)
        ' The second argument is the inverse of bHeadingLvlNBatSelNum.
        BatSelHeadingLvlN(n, Not bHeadingLvlNBatSelNum)
        postTad(True)
    End Sub
#End Region

#Region "tsmiContents, tsmiTemplates, tsmiLayoutAdjustment"
    Private Sub tsmiInsertTOC_Click(sender As Object, e As EventArgs) Handles tsmiInsertTOC.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertTOC")
        InsertTOC()
        postTad(True)
    End Sub

    Private Sub tsmiInsertLOF_Click(sender As Object, e As EventArgs) Handles tsmiInsertLOF.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertLOF")
        ' The list of figures uses the current figure caption label; the list of tables below uses
        ' the table label.
        InsertTOF(GetLblOfFigCapCur())
        postTad(True)
    End Sub

    Private Sub tsmiInsertLOT_Click(sender As Object, e As EventArgs) Handles tsmiInsertLOT.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertLOT")
        InsertTOF(GetLblOfTabCapCur())
        postTad(True)
    End Sub

    Private Sub tsmiLockRange_Click(sender As Object, e As EventArgs) Handles tsmiLockRange.Click
        MarkMenuItemUsed(sender)
        ' The range lock commands run without an undo step and then return focus to the document.
        LockRange()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiUnlockRange_Click(sender As Object, e As EventArgs) Handles tsmiUnlockRange.Click
        MarkMenuItemUsed(sender)
        UnlockRange()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiShowRange_Click(sender As Object, e As EventArgs) Handles tsmiShowRange.Click
        MarkMenuItemUsed(sender)
        ShowRange()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiCreateTemplate_Click(sender As Object, e As EventArgs) Handles tsmiCreateTemplate.Click
        MarkMenuItemUsed(sender)
        ' When the drawer is popped up, its visibility is switched before the template is created.
        If isDrawerPopUp Then DrawerShowHideSwitch(isDrawerGuiVisible)
        CreateTemplate()
    End Sub

    Private Sub tsmiUpdateTocFormat_Click(sender As Object, e As EventArgs) Handles tsmiUpdateTocFormat.Click
        RunAddinJob(sender, AddressOf AddinUpdateTocFormat)
    End Sub

    Private Sub tsmiUpdateCaptionFormat_Click(sender As Object, e As EventArgs) Handles tsmiUpdateCaptionFormat.Click
        RunAddinJob(sender, AddressOf AddinUpdateCaptionFormat)
    End Sub

    Private Sub tsmiUpdateLayouts_Click(sender As Object, e As EventArgs) Handles tsmiUpdateLayouts.Click
        RunAddinJob(sender, AddressOf AddinUpdateLayouts)
    End Sub

    Private Sub tsmiRegulateLayouts_Click(sender As Object, e As EventArgs) Handles tsmiRegulateLayouts.Click
        ' Here the check comes before RunAddinJob, so a refused click is not recorded as used.
        If Not IsRegOrTry() Then Return
        RunAddinJob(sender, AddressOf AddinRegulateLayouts)
    End Sub

    Private Sub tsmiRegUpdLayouts_Click(sender As Object, e As EventArgs) Handles tsmiRegUpdLayouts.Click
        If Not IsRegOrTry() Then Return
        RunAddinJob(sender, AddressOf AddinRegUpdLayouts)
    End Sub
#End Region

#Region "tsmiFields"
    Private Sub tsmiFieldsShowCode_Click(sender As Object, e As EventArgs) Handles tsmiFieldsShowCode.Click
        MarkMenuItemUsed(sender)
        ToggleShowFieldCode()
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiFooterPageTotal_Click(sender As Object, e As EventArgs) Handles tsmiFooterPageTotal.Click
        MarkMenuItemUsed(sender)
        ' The page-total field is added in one undo step; an exception is shown and the step still
        ' closes.
        preTad("TAD_AddField")
        Try
            AddFieldPageTotal()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)
    End Sub
#End Region

#Region "tsmiRefs and the main functions"
    Private Sub tsmiRefFormat_TextChanged(sender As Object, e As EventArgs) Handles tsmiRefFormat.TextChanged
        ' Keeps the tooltips of the reference format items in line with the new text.
        UpdateTooltip4RefFormatTsmis()
    End Sub

    ' A right click switches between the simplified and the detailed reference formats.
    Private Sub tsmiRefFormat_MouseDown(sender As Object, e As MouseEventArgs) Handles tsmiRefFormat.MouseDown
        If e.Button <> MouseButtons.Right Then Return
        ' The flag is set before the mode flips and is read elsewhere.
        tsmiRefFormatRMB = True
        RefFormatSimplified = Not RefFormatSimplified
        UpdateTsmiRefFormat()
    End Sub

    Private Sub tsmiConsecBookmark_Click(sender As Object, e As EventArgs) Handles tsmiConsecBookmark.Click
        RunTadJob(sender, "TAD_ConsecBookmark", AddressOf CommitConsecBookmark)
    End Sub

    Private Sub tsmiConsecToggleMerge_Click(sender As Object, e As EventArgs) Handles tsmiConsecToggleMerge.Click
        RunTadJob(sender, "TAD_ConsecToggleMerge", AddressOf CommitConsecToggleMerge)
    End Sub

    Private Sub tsmiConsecUpdate_Click(sender As Object, e As EventArgs) Handles tsmiConsecUpdate.Click
        RunTadJob(sender, "TAD_ConsecUpdate", AddressOf CommitConsecUpdate)
    End Sub

    Private Sub tsmiSelectAllRefs_Click(sender As Object, e As EventArgs) Handles tsmiSelectAllRefs.Click
        MarkMenuItemUsed(sender)
        ' This title is used for both refusal messages below.
        Dim ttl As String = IIf(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
        ' In list-paragraph mode both boundary bookmarks must exist; otherwise the document must
        ' contain at least one endnote.
        If RefListPara Then
            If Not CheckBmExist("_RefsStartLoc") OrElse Not CheckBmExist("_RefsEndLoc") Then
                TadShowMsg(TadStrings.msgFunctionActiveAfterBmExist, ttl, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Return
            End If
        ElseIf wdObj.ActiveDocument.Endnotes.Count = 0 Then
            TadShowMsg(TadStrings.msgNoEndnoteFoundWord, ttl, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Return
        End If
        ' Selecting changes no content, so the no-undo variants frame it, and exceptions are
        ' shown.
        preTadNoUndo()
        Try
            SelectAllRefs()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTadNoUndo(True)
    End Sub

    Private Sub tsmiSameRefAddSuffix_Click(sender As Object, e As EventArgs) Handles tsmiSameRefAddSuffix.Click
        RunTadJob(sender, "TAD_SameRefsAddSuffix", AddressOf CommitSameRefsAddSuffix)
    End Sub

    Private Sub tsmiSameRefDelSuffix_Click(sender As Object, e As EventArgs) Handles tsmiSameRefDelSuffix.Click
        RunTadJob(sender, "TAD_SameRefsDelSuffix", AddressOf CommitSameRefsDelSuffix)
    End Sub

    Private Sub tsmiSameRefMerge_Click(sender As Object, e As EventArgs) Handles tsmiSameRefMerge.Click
        MarkMenuItemUsed(sender)
        ' Registration is checked after MarkMenuItemUsed, as in tsmiTabCapConti.
        If Not IsRegOrTry() Then Return
        preTad("TAD_SameRefsMerge")
        Try
            CommitSameRefsMerge()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)
    End Sub

    Private Sub tsmiSameRefMergeNoDel_Click(sender As Object, e As EventArgs) Handles tsmiSameRefMergeNoDel.Click
        MarkMenuItemUsed(sender)
        If Not IsRegOrTry() Then Return
        preTad("TAD_SameRefsMergeNoDel")
        Try
            CommitSameRefsMergeNoDel()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)
    End Sub

    Private Sub tsmiSortRefs_Click(sender As Object, e As EventArgs) Handles tsmiSortRefs.Click
        MarkMenuItemUsed(sender)
        ' Sorting runs without any frame here.
        AddinSortRefs()
    End Sub

    Private Sub tsmiRegulateRefCR_Click(sender As Object, e As EventArgs) Handles tsmiRegulateRefCR.Click
        MarkMenuItemUsed(sender)
        If Not IsRegOrTry() Then Return
        ' A refused user returns here; the commit runs without an undo frame in this handler.
        CommitRegulateRefCRs()
    End Sub

    Private Sub tsmiConvertEN2LP_Click(sender As Object, e As EventArgs) Handles tsmiConvertEN2LP.Click
        RunTadJob(sender, "TAD_ConvertEN2LP", AddressOf ConvertEndnotes2ListParas)
    End Sub

    ' Endnote references become "[n]" in the text; the notes become the list paragraphs "[n] text"
    ' at the end, each bookmarked as GetBmListOfRefs names them, between _RefsStartLoc and _RefsEndLoc.
    Private Sub ConvertEndnotes2ListParas()
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim cnt As Integer = doc.Endnotes.Count
        If cnt = 0 Then
            TadShowMsg(TadStrings.msgNoEndnoteFoundWord, IIf(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord),
                       MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Return
        End If
        ' All texts are read before any deletion, because deleting endnotes renumbers the ones
        ' that remain.
        Dim txts(cnt - 1) As String
        For i As Integer = 1 To cnt
            ' Paragraph marks and spaces are trimmed from both ends of each note.
            txts(i - 1) = doc.Endnotes(i).Range.Text.Trim({ChrW(13), " "c})
        Next
        ' Working from the last note back keeps doc.Endnotes(i) pointing at the note numbered i.
        ' With three notes, note 3 becomes "[3]" first, then note 2, then note 1.
        For i As Integer = cnt To 1 Step -1
            Dim en As Word.Endnote = doc.Endnotes(i)
            ' The reference position is taken before Delete, and the number is inserted at that
            ' same spot afterwards.
            Dim pos As Integer = en.Reference.Start
            en.Delete()
            Dim rng As Word.Range = doc.Range(pos, pos)
            rng.InsertAfter("[" & i & "]")
            ' After InsertAfter, rng spans only the inserted "[i]", so only that text is
            ' superscripted.
            rng.Font.Superscript = True
        Next
        ' Item bookmarks continue from this serial: with serial 40 and three notes they are
        ' _TadItm41, _TadItm42 and _TadItm43.
        Dim serial As ULong = GetBmSerialNum()
        CT_GotoEnd()
        With wdObj.Selection
            ' st marks the start of the list for _RefsStartLoc.
            Dim st As Integer = .Start
            For i As Integer = 1 To cnt
                Dim paraStart As Integer = .Start
                CT_TypePara(snRefListUser, "[" & i & "] " & txts(i - 1))
                ' Each bookmark runs from the start of the paragraph to one character before where
                ' the selection stands after typing.
                doc.Bookmarks.Add("_TadItm" & (serial + CULng(i)).ToString, doc.Range(paraStart, .Start - 1))
            Next
            doc.Bookmarks.Add("_RefsStartLoc", doc.Range(st, st))
            ' The paragraph after the list gets the Normal style when that style exists, so it is
            ' not left in the reference list style.
            If CheckStyleExist(snNormal) Then .Style = snNormal
            ' _RefsEndLoc is a collapsed range placed right after the last list paragraph.
            doc.Bookmarks.Add("_RefsEndLoc", doc.Range(.Start, .Start))
        End With
    End Sub

    Private Sub tsmiRecInsRng_Click(sender As Object, e As EventArgs) Handles tsmiRecInsRng.Click
        MarkMenuItemUsed(sender)
        CommitRecInsRange()
    End Sub

    Private Sub tsmiNoteJump_Click(sender As Object, e As EventArgs) Handles tsmiNoteJump.Click
        MarkMenuItemUsed(sender)
        CommitNoteJump()
    End Sub

    Private Sub tsmiReturnLocB4Jump_Click(sender As Object, e As EventArgs) Handles tsmiReturnLocB4Jump.Click
        MarkMenuItemUsed(sender)
        CommitReturnLocB4Jump()
    End Sub

    Private Sub tsmiCircledNum_Click(sender As Object, e As EventArgs) Handles tsmiCircledNum.Click
        MarkMenuItemUsed(sender)
        AddinCircledNumIns()
    End Sub

    Private Sub tsmiQuickCap_Click(sender As Object, e As EventArgs) Handles tsmiQuickCap.Click
        MarkMenuItemUsed(sender)
        CommitQuickCaption()
    End Sub

    Private Sub tsmiRecordRef_Click(sender As Object, e As EventArgs) Handles tsmiRecordRef.Click
        MarkMenuItemUsed(sender)
        CommitRecordRef()
    End Sub

    Private Sub tsmiInsertFootNote_Click(sender As Object, e As EventArgs) Handles tsmiInsertFootNote.Click
        MarkMenuItemUsed(sender)
        InsertNoteByMode()
    End Sub

    ' A right click on the two-way items switches their mode only and keeps the menu open.
    Private Sub tsmiEditRefs_Click(sender As Object, e As EventArgs) Handles tsmiEditRefs.Click
        ' A right mouse down sets this flag. The Click that follows only clears it, so switching
        ' the mode does not also run the command.
        If tsmiEdifRefsRMB Then
            tsmiEdifRefsRMB = False
            Return
        End If
        MarkMenuItemUsed(sender)
        CommitEditRefs()
    End Sub

    Private Sub tsmiEditRefs_MouseDown(sender As Object, e As MouseEventArgs) Handles tsmiEditRefs.MouseDown
        ' Left-button presses go on to Click as a normal command.
        If e.Button <> MouseButtons.Right Then Return
        tsmiEdifRefsRMB = True
        ToggleEditRefs()
    End Sub

    Private Sub tsmiRecordLoc_Click(sender As Object, e As EventArgs) Handles tsmiRecordLoc.Click
        ' The same swallow-once rule as tsmiEditRefs.
        If tsmiRecordLocRMB Then
            tsmiRecordLocRMB = False
            Return
        End If
        MarkMenuItemUsed(sender)
        CommitRecordLoc()
    End Sub

    Private Sub tsmiRecordLoc_MouseDown(sender As Object, e As MouseEventArgs) Handles tsmiRecordLoc.MouseDown
        If e.Button <> MouseButtons.Right Then Return
        tsmiRecordLocRMB = True
        ToggleRecordLoc()
    End Sub
#End Region

#Region "tsmiStyleManage"
    Private Sub tsmiAddStyle_Click(sender As Object, e As EventArgs) Handles tsmiAddStyle.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_AddStyle")
        ' Adding a style is one undo step; the delete and clear commands below also show
        ' exceptions.
        CommitAddStyle()
        postTad(True)
    End Sub

    Private Sub tsmiDeleteStyle_Click(sender As Object, e As EventArgs) Handles tsmiDeleteStyle.Click
        RunTadJob(sender, "TAD_DeleteStyle", AddressOf CommitDeleteStyle)
    End Sub

    Private Sub tsmiClearStyle_Click(sender As Object, e As EventArgs) Handles tsmiClearStyle.Click
        RunTadJob(sender, "TAD_ClearStyles", AddressOf CommitClearStyles)
    End Sub
#End Region

#Region "tsmiBmManagement"
    Private Sub tsmiBmShowList_Click(sender As Object, e As EventArgs) Handles tsmiBmShowList.Click
        MarkMenuItemUsed(sender)
        AddinBmShowList()
    End Sub

    Private Sub tsmiBmAdd_Click(sender As Object, e As EventArgs) Handles tsmiBmAdd.Click
        MarkMenuItemUsed(sender)
        AddinBmAdd()
    End Sub

    Private Sub tsmiBmInsert_Click(sender As Object, e As EventArgs) Handles tsmiBmInsert.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertBookmark")
        InsertBookmark()
        postTad(True)
        ' InsertBookmarkPost runs after postTad, outside the undo step.
        InsertBookmarkPost()
    End Sub

    Private Sub tsmiBmInsertBatch_Click(sender As Object, e As EventArgs) Handles tsmiBmInsertBatch.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertBookmarkBatch")
        InsertBookmarkBatch()
        postTad(True)
    End Sub

    Private Sub tsmiBmInsertBatchOtherRow_Click(sender As Object, e As EventArgs) Handles tsmiBmInsertBatchOtherRow.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertBookmarkBatchOtherRow")
        InsertBookmarkBatchOtherRow()
        postTad(True)
    End Sub
#End Region

#Region "tsmiMinorFuncs"
    Private Sub tsmiWildcardSearch_Click(sender As Object, e As EventArgs) Handles tsmiWildcardSearch.Click
        MarkMenuItemUsed(sender)
        AddinWildcardSearch()
    End Sub

    Private Sub tsmiDeleteFootNoteSeparator_Click(sender As Object, e As EventArgs) Handles tsmiDeleteFootNoteSeparator.Click
        MarkMenuItemUsed(sender)
        ' With no footnote the user is told so, and no undo step is opened.
        If wdObj.ActiveDocument.Footnotes.Count = 0 Then
            TadShowMsg(TadStrings.msgNoFootnoteFoundWord, TadStrings.msgInfoWord, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Return
        End If
        preTad("TAD_ToggleFootnoteSep")
        Try
            ToggleFootNoteSeparator(wdObj.ActiveWindow)
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)
    End Sub

    Private Sub tsmiDeleteEndNoteSeparator_Click(sender As Object, e As EventArgs) Handles tsmiDeleteEndNoteSeparator.Click
        MarkMenuItemUsed(sender)
        ' The same rule applies for endnotes.
        If wdObj.ActiveDocument.Endnotes.Count = 0 Then
            TadShowMsg(TadStrings.msgNoEndnoteFoundWord, TadStrings.msgInfoWord, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Return
        End If
        preTad("TAD_ToggleEndnoteSep")
        Try
            ToggleEndNoteSeparator(wdObj.ActiveWindow)
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)
    End Sub

    Private Sub tsmiInsertCheckBox_Click(sender As Object, e As EventArgs) Handles tsmiInsertCheckBox.Click
        MarkMenuItemUsed(sender)
        preTad("TAD_InsertCheckBox")
        AddinInsertCheckBox()
        postTad(True)
    End Sub

    ' Acts on the window that was in front before the menu popped up (fgHwndB4PopUp); Windows only.
    Private Sub tsmiFormTopMost_Click(sender As Object, e As EventArgs) Handles tsmiFormTopMost.Click
        Try
            ' If the native library is missing, the click does nothing.
            If IsCurWndTopMost() Then
                UnsetCurWndTopMost()
            Else
                SetCurWndTopMost()
            End If
        Catch ex As DllNotFoundException
        End Try
    End Sub
#End Region

#Region "Drawer, tray and links"
    Private Sub tsmiOpenDrawer_Click(sender As Object, e As EventArgs) Handles tsmiOpenDrawer.Click, tsmiOpenDrawer2.Click
        DrawerOpenCloseSwitch()
    End Sub

    ' The drawer lets go of one program and attaches to the other.
    Private Sub tsmiSwitchWord2Wps_Click(sender As Object, e As EventArgs) Handles tsmiSwitchWord2Wps.Click,
        tsmiSwitchWord2Wps2.Click
        Dim wasOpen As Boolean = bDrawerOpen
        ' The drawer is closed before the switch and reopened after it, so it attaches to the
        ' newly chosen program.
        If wasOpen Then DrawerOpenCloseSwitch()
        wpsVersion = Not wpsVersion
        ' The choice is saved to the settings immediately.
        UpdateMruXmlFileWpsVersion(wpsVersion)
        UpdateText4SwitchWord2Wps()
        ChangeBkImageAfterVersionSwitch()
        If wasOpen Then DrawerOpenCloseSwitch()
    End Sub

    Private Sub tsmiDrawerMatItem_Click(sender As Object, e As EventArgs) Handles tsmiPaint1.Click, tsmiPaint2.Click,
        tsmiWood.Click, tsmiCopper.Click, tsmiSilver.Click, tsmiGold.Click
        ClearAndCheckMenuItem(sender)
        ' The item's index in DrawerMatItems becomes the new DrawerMat, from 0 to 5, and the
        ' background is then redrawn.
        DrawerMat = Array.IndexOf(DrawerMatItems(), sender)
        ChangeBkImage()
    End Sub

    Private Sub tsmiOpenPhotosDir_Click(sender As Object, e As EventArgs) Handles tsmiOpenPhotosDir.Click
        Try
            ' Starting a folder path opens it in the shell; a missing folder shows the exception.
            Process.Start(photoDir)
        Catch ex As Exception
            ShowTadException(ex)
        End Try
    End Sub

    Private Sub tsmiDrawPrize_Click(sender As Object, e As EventArgs) Handles tsmiDrawPrize.Click
        ' This click counts as the user asking again, so the earlier closed-by-user flag is
        ' cleared first.
        bPrizeClosedByUser = False
        PrizeShow()
    End Sub

    Private Sub tsmiDrawPrizeRules_Click(sender As Object, e As EventArgs) Handles tsmiDrawPrizeRules.Click
        Dim pri As New PrizeRulesForm
        TadShowDialog(pri, Me)
        ' The dialog form is disposed once it closes.
        DisposeFormAndEmptySpace(pri)
    End Sub

    Private Sub tsmiVideos_Click(sender As Object, e As EventArgs) Handles tsmiVideos.Click
        Try
            ' The tutorials page follows the build's language.
            Process.Start(urlHome & IIf(enVersion, "/prod_tad/en", "/prod_tad/ch") & "/videos/tutorials.html")
        Catch ex As Exception
            ShowTadException(ex)
        End Try
    End Sub

    ' Logging in is entering the licence: the registration dialog of tsmiReg.
    Private Sub tsmiLidLogin_Click(sender As Object, e As EventArgs) Handles tsmiLidLogin.Click
        ' PerformClick runs tsmiReg's Click handler, which starts AddinRegisterTAD.
        tsmiReg.PerformClick()
    End Sub
#End Region

End Class
