' Entry points for the add-in's commands, one per command, each handing the work to a worker
' routine elsewhere in the partial class. Most place the worker between AddinPreTad, given a
' per-command label such as "TAD_DeleteRefs", and AddinPostTad. Several catch exceptions and show
' the message with a caption chosen by wpsVersion. A few first check Registered and RegWhileTryIt
' and stop with a notice when both are False. The toggles flip settings on wdObj.ActiveWindow.View
' and mirror the new state in the public flags or in menu items.
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop
Imports ThesesAssistDrawer.My.Resources

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by AddinToggleShowFieldCode2 from the view's ShowFieldCodes after the flip, so it
    ''' reflects the window only as of the last toggle through that method.
    ''' </summary>
    Public bShowFieldCodes As Boolean
    ''' <summary>
    ''' Set by AddinToggleShowFigBorder from ShowPicturePlaceHolders after the flip; other routines
    ''' that flip the same view property leave it untouched.
    ''' </summary>
    Public bShowFigBorder As Boolean
    ''' <summary>
    ''' Shown by AddinShowSetupForm; while it is Nothing, that method does nothing at all.
    ''' </summary>
    Friend setUpForm As SetUpForm
    ''' <summary>
    ''' Declared WithEvents so a Tick handler can bind to it with Handles; AddinShowSetupForm starts
    ''' it right after showing the form at zero opacity.
    ''' </summary>
    Friend WithEvents timerDelay2ShowSetupForm As System.Windows.Forms.Timer

#Region "没有title的模块"

    ''' <summary>
    ''' AddinPreTad runs inside the Try, so if either it or the worker throws, ex.Message is shown
    ''' and the Finally still calls AddinPostTad(False).
    ''' </summary>
    Public Sub AddinDelRef()
        Try
            AddinPreTad("TAD_DeleteRefs")
            CommitDelRefs()
        Catch ex As Exception
            ' The three-argument If is typed and short-circuiting, so the caption needs no
            ' conversion; wpsVersion True picks the WPS caption, False the Word one.
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinSameRefAddSuffix()
        Try
            AddinPreTad("TAD_SameRefsAddSuffix")
            CommitSameRefsAddSuffix()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinSameRefDelSuffix()
        Try
            AddinPreTad("TAD_SameRefsDelSuffix")
            CommitSameRefsDelSuffix()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinSameRefsMerge()
        ' Registration guard: the command goes on only when Registered or RegWhileTryIt is True.
        ' With both False the user gets the notice, and neither AddinPreTad nor AddinPostTad is
        ' called.
        If Not Registered AndAlso Not RegWhileTryIt Then
            ' IIf returns Object and evaluates both branches, which is why the result goes through
            ' CStr before it is used as the caption.
            Dim info = IIf(wpsVersion, TadStrings.msgInfoWPS, TadStrings.msgInfoWord)
            TadShowMsg(TadStrings.msgFunctionActiveAfterRegistered, CStr(info), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Return
        End If
        Try
            AddinPreTad("TAD_SameRefsMerge")
            CommitSameRefsMerge()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinSameRefsMergeNoDel()
        ' Same registration guard as AddinSameRefsMerge; the stop happens before any setup call.
        If Not Registered AndAlso Not RegWhileTryIt Then
            Dim info = IIf(wpsVersion, TadStrings.msgInfoWPS, TadStrings.msgInfoWord)
            TadShowMsg(TadStrings.msgFunctionActiveAfterRegistered, CStr(info), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Return
        End If
        Try
            AddinPreTad("TAD_SameRefsMergeNoDel")
            CommitSameRefsMergeNoDel()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinReturnRefCRLoc()
        Try
            ' Uses the NoUndo setup and teardown pair instead of AddinPreTad and AddinPostTad, and
            ' passes no label.
            AddinPreTadNoUndo()
            CommitReturnRefCRLoc()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTadNoUndo(False)
        End Try
    End Sub

    Public Sub AddinPasteData()
        ' Outside table cells the command only calls ActivateWdObj2 and returns, so neither
        ' AddinPreTad nor AddinPostTad runs.
        If Not IsSelInTabCells() Then
            ActivateWdObj2(wdObj)
            Return
        End If
        ' AddinPreTad is outside the Try. Exceptions from CommitPasteDataInTable are caught and
        ' shown in a message, so AddinPostTad is still reached after them.
        AddinPreTad("TAD_PasteTableData")
        Try
            CommitPasteDataInTable()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        End Try
        AddinPostTad(False)
    End Sub

    Public Sub AddinCreateTabCapConti()
        ' Same registration guard as the merge commands above.
        If Not Registered AndAlso Not RegWhileTryIt Then
            Dim info = IIf(wpsVersion, TadStrings.msgInfoWPS, TadStrings.msgInfoWord)
            TadShowMsg(TadStrings.msgFunctionActiveAfterRegistered, CStr(info), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Return
        End If
        ' Errors from CreateTabCapConti are shown in a message, and AddinPostTad still
        ' runs.
        AddinPreTad("TAD_TabCapConti")
        Try
            CreateTabCapConti()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        End Try
        AddinPostTad(False)
    End Sub

    Public Sub AddinSwitchCell2()
        ' The variants ending in 2 invalidate controls on wpsRibbon; the unsuffixed ones below do
        ' the same on wordRibbon. Outside table cells autoRngSwitching is cleared and both
        ' "sbTblSwitch1" and "sbTblSwitch1__btn" are invalidated so the ribbon queries their state
        ' again. Inside a table the switch runs without the setup and teardown pair.
        If Not IsSelInTabCells() Then
            autoRngSwitching = False
            wpsRibbon.InvalidateControl("sbTblSwitch1")
            wpsRibbon.InvalidateControl("sbTblSwitch1__btn")
        Else
            CommitSwitchRngTableCells()
        End If
    End Sub
    Public Sub AddinSwitchColumns2()
        If Not IsSelInTabCells() Then
            autoRngSwitching = False
            wpsRibbon.InvalidateControl("sbTblSwitch1")
            wpsRibbon.InvalidateControl("sbTblSwitch1__btn")
        Else
            CommitSwitchRngTableColumns()
        End If
    End Sub
    Public Sub AddinSwitchRows2()
        If Not IsSelInTabCells() Then
            autoRngSwitching = False
            wpsRibbon.InvalidateControl("sbTblSwitch1")
            wpsRibbon.InvalidateControl("sbTblSwitch1__btn")
        Else
            CommitSwitchRngTableRows()
        End If
    End Sub
    Public Sub AddinSwitchCell()
        ' Word counterpart of AddinSwitchCell2; only the ribbon object whose controls are
        ' invalidated differs.
        If Not IsSelInTabCells() Then
            autoRngSwitching = False
            wordRibbon.InvalidateControl("sbTblSwitch1")
            wordRibbon.InvalidateControl("sbTblSwitch1__btn")
        Else
            CommitSwitchRngTableCells()
        End If
    End Sub
    Public Sub AddinSwitchColumns()
        If Not IsSelInTabCells() Then
            autoRngSwitching = False
            wordRibbon.InvalidateControl("sbTblSwitch1")
            wordRibbon.InvalidateControl("sbTblSwitch1__btn")
        Else
            CommitSwitchRngTableColumns()
        End If
    End Sub
    Public Sub AddinSwitchRows()
        If Not IsSelInTabCells() Then
            autoRngSwitching = False
            wordRibbon.InvalidateControl("sbTblSwitch1")
            wordRibbon.InvalidateControl("sbTblSwitch1__btn")
        Else
            CommitSwitchRngTableRows()
        End If
    End Sub

    Public Sub AddinMFLShareFigCap()
        ' Forwarded directly, with no setup, teardown or exception handling here.
        MFLShareFigCap()
    End Sub

    Public Sub AddinMFLSeparateFigCap()
        MFLSeparateFigCap()
    End Sub

    Public Sub AddinConvert2ThreeLineTable()
        Try
            AddinPreTad("TAD_Convert2ThreeLineTable")
            Convert2ThreeLineTable()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinCreateThreeLineTable()
        Try
            AddinPreTad("TAD_CreateThreeLineTable")
            CreateThreeLineTable()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinConsecToggleMerge()
        Try
            AddinPreTad("TAD_ConsecToggleMerge")
            CommitConsecToggleMerge()
        Catch ex As Exception
            Dim caption As String = If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        Finally
            ' The only command in this file that passes True to AddinPostTad; all others pass
            ' False.
            AddinPostTad(True)
        End Try
    End Sub

    Public Sub AddinSelectAllTabs()
        ' Any exception from the selection is discarded, and ScreenUpdating is set to True after
        ' the Try in either case.
        Try
            SelectAllTables()
        Catch ex As Exception

        End Try
        wdObj.ScreenUpdating = True
    End Sub

    Public Sub AddinSelectAllFigs()
        Try
            SelectAllFigures()
        Catch ex As Exception

        End Try
        wdObj.ScreenUpdating = True
    End Sub


    Public Sub AddinToggleShowFigBorder2()
        ' Flips ShowPicturePlaceHolders on the active window's view. Unlike
        ' AddinToggleShowFigBorder, it does not store the result in bShowFigBorder.
        Try
            With wdObj.ActiveWindow.View
                .ShowPicturePlaceHolders = Not .ShowPicturePlaceHolders
                Dim fig_ShowFig As Boolean = .ShowPicturePlaceHolders
                If fig_ShowFig Then
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AddinToggleShowFigBorder()
        Try
            With wdObj.ActiveWindow.View
                ' The property is read back after being set, so bShowFigBorder holds what the view
                ' reports. If any access throws, the flag keeps its previous value.
                .ShowPicturePlaceHolders = Not .ShowPicturePlaceHolders
                bShowFigBorder = .ShowPicturePlaceHolders
            End With
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AddinToggleShowFieldCode2()
        Try
            With wdObj.ActiveWindow.View
                ' Same read-back scheme for field codes: bShowFieldCodes takes the view's value
                ' after the flip, and keeps its old value on an exception.
                .ShowFieldCodes = Not .ShowFieldCodes
                bShowFieldCodes = .ShowFieldCodes
            End With
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AddinToggleShowFieldCode()

    End Sub

    Private Sub ToggleShowFieldCode()
        Try
            With wdObj.ActiveWindow.View
                ' After the flip the menu item offers the opposite action: with codes shown, it is
                ' labelled and drawn to show field results, and with results shown, to show codes.
                .ShowFieldCodes = Not .ShowFieldCodes
                If .ShowFieldCodes Then
                    tsmiFieldsShowCode.Text = TadStrings.tsmiTextShowFieldResult
                    tsmiFieldsShowCode.ToolTipText = TadStrings.tttFieldsShowResult
                    tsmiFieldsShowCode.Image = My.Resources.Fields_ShowResult
                Else
                    tsmiFieldsShowCode.Text = TadStrings.tsmiTextShowFieldCode
                    tsmiFieldsShowCode.ToolTipText = TadStrings.tttFieldsShowCode
                    tsmiFieldsShowCode.Image = My.Resources.Fields_ShowCode
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToggleShowFigBorder()
        Try
            With wdObj.ActiveWindow.View
                ' Same scheme for figures: with placeholders on, the item offers to show figures
                ' again, and with them off, to show figure borders.
                .ShowPicturePlaceHolders = Not .ShowPicturePlaceHolders
                Dim fig_ShowFig As Boolean = .ShowPicturePlaceHolders
                If fig_ShowFig Then
                    tsmiShowFigBorder.Text = TadStrings.tsmiTextShowFig
                    tsmiShowFigBorder.ToolTipText = TadStrings.tttShowFig
                    tsmiShowFigBorder.Image = My.Resources.Fig_ShowFig
                Else
                    tsmiShowFigBorder.Text = TadStrings.tsmiTextShowFigBorder
                    tsmiShowFigBorder.ToolTipText = TadStrings.tttShowFigBorder
                    tsmiShowFigBorder.Image = My.Resources.Fig_ShowFigBorder
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AddinImportFigSize()
        ' Screen redraw is off while ImportFigSize runs and back on afterwards, then
        ' wdObj.Activate brings the application back to the front.
        wdObj.ScreenUpdating = False
        ImportFigSize()
        wdObj.ScreenUpdating = True
        wdObj.Activate()
    End Sub

    Public Sub AddinAdjustFigSize()
        AddinPreTad("TAD_AdjustFigSize")
        ' Works on the current selection's range; the label given to AddinPreTad names the
        ' command.
        AdjustFigSize(wdObj.Selection.Range)
        AddinPostTad(False)
    End Sub

    Public Sub AddinAdjustFigWidth()
        AddinPreTad("TAD_AdjustFigWidth")
        AdjustFigWidth(wdObj.Selection.Range)
        AddinPostTad(False)
    End Sub

    Public Sub AddinAdjustFigHeight()
        AddinPreTad("TAD_AdjustFigHeight")
        AdjustFigHeight(wdObj.Selection.Range)
        AddinPostTad(False)
    End Sub

    Public Sub AddinPasteAndAdjustFigSize()
        AddinPreTad("TAD_PasteAndAdjustFigSize")
        ' Unlike the three adjust commands above, the worker takes no range argument here.
        PasteAndAdjustFigSize()
        AddinPostTad(False)
    End Sub

    Public Sub AddinCopyParaAndSign()
        Try
            Dim paraRng As Word.Range
            With wdObj.Selection
                ' A paragraph's Range includes its paragraph mark, so the copy carries the mark
                ' and its paragraph formatting; any exception is ignored.
                paraRng = .Paragraphs(1).Range
                paraRng.Copy()
            End With
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AddinCopyPara()
        Dim paraRng As Word.Range
        With wdObj.Selection
            paraRng = .Paragraphs(1).Range
            With paraRng
                ' Drops the trailing paragraph mark before the copy. For example, the paragraph
                ' "abc" plus its mark spans 4 characters, and the copy holds only the 3 text
                ' characters.
                .MoveEnd(Word.WdUnits.wdCharacter, -1)
            End With
            paraRng.Copy()
        End With
    End Sub

    Public Sub AddinSelectParaSimilarStyle()
        Try
            ' Calls wdObj.Run with the name "SelectSimilarFormatting"; if the call throws, nothing
            ' happens.
            wdObj.Run("SelectSimilarFormatting")
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AddinSelectParaAndSign()
        ' Screen redraw is off while the selection is computed and is turned back on after it.
        wdObj.ScreenUpdating = False
        CommitSelectParaAndSign()
        wdObj.ScreenUpdating = True
    End Sub

    Public Sub AddinSelectPara()
        wdObj.ScreenUpdating = False
        CommitSelectPara()
        wdObj.ScreenUpdating = True
    End Sub

    Public Sub AddinParaClear()
        AddinPreTad("TAD_ParaClear")
        CommitParaClear()
        AddinPostTad(False)
    End Sub

    Public Sub AddinParaPasteAndClear()
        AddinPreTad("TAD_ParaPasteAndClear")
        CommitParaPasteAndClear()
        AddinPostTad(False)
    End Sub

    Public Sub AddinInsertParaSign4Replace()
        AddinPreTad("TAD_InsertParaSign4Replace")
        CommitInsertParaSign4Replace()
        AddinPostTad(False)
    End Sub

    Public Sub AddinDelSpaces()
        AddinPreTad("TAD_DelSpaces")
        CommitDelSpaces()
        AddinPostTad(False)
    End Sub

    Public Sub AddinDelConsecSpaces()
        AddinPreTad("TAD_DelConsecSpaces")
        CommitDelConsecSpaces()
        AddinPostTad(False)
    End Sub

    Public Sub AddinDelEmptyParas()
        AddinPreTad("TAD_DelEmptyParas")
        CommitDelEmptyParas()
        AddinPostTad(False)
    End Sub

    Public Sub AddinDelConsecEmptyParas()
        AddinPreTad("TAD_DelConsecEmptyParas")
        CommitDelConsecEmptyParas()
        AddinPostTad(False)
    End Sub

    Public Sub AddinParaBottomLine()
        AddinPreTad("TAD_ParaBottomLine")
        ' Toggle: the bottom line is removed when IsCurParaBottomLined reports one and added
        ' otherwise, with either branch inside one AddinPreTad and AddinPostTad pair.
        If IsCurParaBottomLined() Then
            RemoveParaBottomLine()
        Else
            AddParaBottomLine()
        End If
        AddinPostTad(False)
    End Sub

    Public Sub AddinParaTopLine()
        AddinPreTad("TAD_ParaTopLine")
        ' Same toggle logic as AddinParaBottomLine, applied to the top line of the current
        ' paragraph.
        If IsCurParaTopLined() Then
            RemoveParaTopLine()
        Else
            AddParaTopLine()
        End If
        AddinPostTad(False)
    End Sub

    Public Sub AddinConvertAutoNum2Text()
        AddinPreTad("TAD_ConvertAutoNum2Text")
        ConvertAutoNum2Text()
        AddinPostTad(False)
    End Sub

    Public Sub AddinSelectTextNum()
        AddinPreTad("TAD_SelectTextNum")
        SelectTextNum()
        AddinPostTad(False)
    End Sub

    Public Sub AddinSelectTextNumPara()
        AddinPreTad("TAD_SelectTextNumPara")
        SelectTextNumPara()
        AddinPostTad(False)
    End Sub

    Public Sub AddinClearTextNum()
        AddinPreTad("TAD_ClearTextNum")
        ClearTextNum()
        AddinPostTad(False)
    End Sub

    Public Sub AddinMakeMLLheading1ContinuePrevious()
        AddinPreTad("TAD_ChapNumContiPrev")
        MakeMLLheading1ContinuePrevious()
        AddinPostTad(False)
    End Sub

    Public Sub AddinMakeMLLheading1StartAtOne()
        AddinPreTad("TAD_ChapNumStartAtOne")
        MakeMLLheading1StartAtOne()
        AddinPostTad(False)
    End Sub

    Public Sub AddinChapNumStyleArabic()
        AddinPreTad("TAD_ChapNumStyleArabic")
        ' Both hosts share one label; only the worker routine differs by wpsVersion.
        If wpsVersion Then
            ChapNumStyleArabicWPS()
        Else
            ChapNumStyleArabicWord()
        End If
        AddinPostTad(False)
    End Sub

    Public Sub AddinChapNumStyleChinese()
        AddinPreTad("TAD_ChapNumStyleChinese")
        ' As in AddinChapNumStyleArabic, the label is shared and wpsVersion chooses the worker.
        If wpsVersion Then
            ChapNumStyleChineseWPS()
        Else
            ChapNumStyleChineseWord()
        End If
        AddinPostTad(False)
    End Sub

    Public Sub AddinCopyChapSecUpward()
        AddinPreTad("TAD_CopyChapSecUpward")
        ' The status bar shows a progress message while the copy runs and is set back to an empty
        ' string afterwards.
        wdObj.StatusBar = TadStrings.msgCopyChapSecUpwardOn
        CommitCopyChapSecUpward()
        wdObj.StatusBar = ""
        AddinPostTad(False)
    End Sub

    Public Sub AddinCopyChapSecDownward()
        AddinPreTad("TAD_CopyChapSecDownward")
        ' Same status-bar bracketing as the upward copy, with the downward message.
        wdObj.StatusBar = TadStrings.msgCopyChapSecDownwardOn
        CommitCopyChapSecDownward()
        wdObj.StatusBar = ""
        AddinPostTad(False)
    End Sub

    Public Sub AddinSelectChapSec()
        wdObj.ScreenUpdating = False
        CommitSelectChapSec()
        wdObj.ScreenUpdating = True
    End Sub

    Public Sub AddinToggleCtrl4LockAspect()
        ToggleCtrl4LockAspect()
    End Sub

    Public Sub AddinToggleCtrl4NavSelect()
        ToggleCtrl4NavSelect()
    End Sub

    Public Sub AddinShowSetupForm()
        ' If setUpForm is already visible, a message box owned by that form tells the user so, and
        ' nothing else happens.
        If Not IsNothing(setUpForm) Then
            If setUpForm.Visible Then
                Dim prompt = IIf(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
                MessageBox.Show(setUpForm, TadStrings.msgSettingsFormAlreadyOpened, CStr(prompt),
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' Otherwise the form is shown fully transparent and the timer is started, so any
            ' change to its opacity comes later from the timer rather than from this method.
            setUpForm.Opacity = 0
            setUpForm.Show()
            timerDelay2ShowSetupForm.Start()
        End If
    End Sub

    Public Sub AddinShowAboutForm(addinStarted As Boolean)
        ' addinStarted decides which of the two about-form routines runs.
        If addinStarted Then ShowAboutForm() Else ShowAboutFormB4AddinStarted()
    End Sub

    Public Sub AddinBatSelParaHeadingLvlN(N As Integer)
        ' The label includes the level; for example, N = 3 gives "TAD_BatSelHeadingLvl3". This
        ' method passes True to BatSelHeadingLvlN.
        AddinPreTad("TAD_BatSelHeadingLvl" & N.ToString)
        BatSelHeadingLvlN(N, True)
        AddinPostTad(False)
    End Sub

    Public Sub AddinBatSelNumHeadingLvlN(N As Integer)
        ' Uses the same label as AddinBatSelParaHeadingLvlN for a given N, but passes False to
        ' BatSelHeadingLvlN.
        AddinPreTad("TAD_BatSelHeadingLvl" & N.ToString)
        BatSelHeadingLvlN(N, False)
        AddinPostTad(False)
    End Sub

    Public Sub AddinShowRange()
        ShowRange()
    End Sub

    Public Sub AddinUnlockRange()
        UnlockRange()
    End Sub

    Public Function AddinUnlockRange2() As String
        ' Function form for callers that need a string back: after UnlockRange it returns
        ' TadStrings.txtNone every time.
        UnlockRange()
        Return TadStrings.txtNone
    End Function

    Public Sub AddinLockRange()
    End Sub

    Public Function AddinGetCurBmName() As String
        ' Returns curBmName when it is non-empty, and TadStrings.txtNone otherwise. Because VB
        ' string comparison treats Nothing as equal to "", a Nothing curBmName also yields
        ' txtNone.
        If curBmName <> "" Then Return curBmName
        Return TadStrings.txtNone
    End Function

#End Region

End Class
