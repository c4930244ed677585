' Gathers the main form's command handlers for the Word or WPS document held in wdObj, along with
' the menu, ribbon and field helpers they use. Most Commit methods follow the same pattern: return
' early when IsWdObjActive fails, open a named step with preTad (or preTadNoUndo), run one
' document operation, then close the step with postTad, passing False when the operation threw.
' The auto-insert commands instead show a floating FormAlphaChannel, record the current selection
' range and optionally move to the next pane, bracketing those COM calls with
' OleMessageFilter.Register and Revoke. curBmLockRange links LockRange and UnlockRange to the TOC
' and TOF inserters: when it is non-empty, new tables are limited to that bookmark.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word

Imports ThesesAssistDrawer.ModFormHotkeyCus
Imports ThesesAssistDrawer.ModStrConst
Imports ThesesAssistDrawer.ModStrToOtherType
Imports ThesesAssistDrawer.ModTypeConvert
Imports ThesesAssistDrawer.ModTypeDef
Imports ThesesAssistDrawer.ModWordApps
Imports ThesesAssistDrawer.ModWordHotkeys
Imports ThesesAssistDrawer.ModWPSApis
Imports ThesesAssistDrawer.My
Imports ThesesAssistDrawer.My.Resources

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Runs the host's SelectSimilarFormatting macro to widen the selection, then locks every field
    ''' in the new selection. If the macro fails, a warning is shown and nothing is locked.
    ''' </summary>
    Private Sub CommitCapNumLock()
        Try
            wdObj.Run("SelectSimilarFormatting")
        Catch lE As Exception
            TadShowMsg(My.Resources.TadStrings.msgRunMacroSelectSimilarFormattingFailed, My.Resources.TadStrings.msgExceptionWord,
                       MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
            Exit Sub
        End Try

        With wdObj.Selection
            Dim fldsCnt As Integer = .Fields.Count
            ' Fields.Count is an Integer used as a condition, so any non-zero count locks the
            ' fields; an empty selection leaves them untouched.
            If fldsCnt Then
                .Fields.Locked = True
            End If
        End With
    End Sub
    Friend Sub CommitRecordLoc()
        If IsWdObjActive() = False Then
            Exit Sub
        End If
        ' The step is opened only after the active-document check, so an early exit never leaves
        ' an unclosed step.
        preTad("TAD_RecordLoc")
        ToggleRecordLoc(True)
        postTad(True)
    End Sub
    Friend Sub CommitReturnLocB4Jump()
        If IsWdObjActive() = False Then
            Exit Sub
        End If
        preTad("TAD_ReturnLocB4Jump")
        ReturnLocB4Jump()
        postTad(True)
    End Sub
    Friend Sub CommitToggleFieldCodes()
        If IsWdObjActive() = False Then
            Exit Sub
        End If
        ' Toggling field codes changes only the view, so it uses the no-undo pair instead of a
        ' named undo step.
        preTadNoUndo()
        ToggleFieldCodes()
        postTadNoUndo(True)
    End Sub
    Friend Sub CommitNoteDel()
        If IsWdObjActive() = False Then
            Exit Sub
        End If

        ' IIf evaluates both resource strings and returns an Object, which is why the caption is
        ' converted with CStr when the error is shown.
        Dim scCaption As Object = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        preTad("TAD_DeleteNote")
        Try
            NoteDel()
            postTad(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, CStr(scCaption), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            postTad(False)
        End Try
    End Sub
    Friend Sub CommitNoteJump()
        If IsWdObjActive() = False Then
            Exit Sub
        End If
        preTadNoUndo()
        NoteJump()
        postTadNoUndo(True)
    End Sub
    Friend Sub CommitInsertEndNote(num As Integer)
        If IsWdObjActive() = False Then
            Exit Sub
        End If

        ' num is forwarded unchanged to InsertEndNoteCircledNum; any exception it raises is shown
        ' to the user and the step is closed with False.
        Dim scCaption As Object = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        preTad("TAD_InsertEndNote")
        Try
            InsertEndNoteCircledNum(num)
            postTad(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, CStr(scCaption), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            postTad(False)
        End Try
    End Sub
    Friend Sub CommitInsertFootNote()
        If IsWdObjActive() = False Then
            Exit Sub
        End If

        Dim scCaption As Object = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        preTad("TAD_InsertFootNote")
        Try
            InsertFootNote()
            postTad(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, CStr(scCaption), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            postTad(False)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same step name as CommitInsertFootNote but inserts the numbered variant through
    ''' InsertFootNoteCircledNum.
    ''' </summary>
    Friend Sub CommitInsertFootNote2(num As Integer)
        If IsWdObjActive() = False Then
            Exit Sub
        End If

        Dim scCaption As Object = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        preTad("TAD_InsertFootNote")
        Try
            InsertFootNoteCircledNum(num)
            postTad(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, CStr(scCaption), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            postTad(False)
        End Try
    End Sub
    Friend Sub CommitEditRefs()
        If IsWdObjActive() = False Then
            Exit Sub
        End If

        preTad("TAD_EditRefs")
        ' With a paragraph-based reference list, each call alternates: it opens the list for
        ' editing when refEditing is off and restores it when refEditing is on. Otherwise, the
        ' endnote editor for the current host is used.
        If RefListPara Then
            If refEditing Then
                EditRefsParaListRestore()
            Else
                EditRefsParaList()
            End If
        ElseIf wpsVersion Then
            EditRefsEndNoteWPS()
        Else
            EditRefsEndNoteWord()
        End If
        postTad(True)
    End Sub
    Friend Sub CommitInsertRef()
        If IsWdObjActive() = False Then
            Exit Sub
        End If

        preTad("TAD_InsertCR")

        Dim scCaption = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        ' A cross-reference target must be recorded before one can be inserted; an empty curBmName
        ' means none was recorded. Because preTad has already opened the step, this early exit
        ' still calls postTad.
        If curBmName = "" Then
            TadShowMsg(My.Resources.TadStrings.msgRecCRb4Insert, CStr(scCaption), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            postTad(True)
            Exit Sub
        End If

        With wdObj.Selection
            ' Inserting is refused when the selection holds any inline picture, equation or
            ' floating shape. Each Count is treated as true when non-zero, and OrElse stops at the
            ' first match.
            If .InlineShapes.Count OrElse .OMaths.Count OrElse .ShapeRange.Count Then
                TadShowMsg(My.Resources.TadStrings.msgInsertCRInvalid, CStr(scCaption), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                postTad(True)
                Exit Sub
            End If
        End With

        ' A failure while adding the field is shown, and postTad(False) closes the step.
        Try
            AddFieldForCrossReference(wdObj.Selection)
            postTad(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, CStr(IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            postTad(False)
        End Try
    End Sub
    ''' <summary>
    ''' Starts an auto-insert capture only when no capture form exists yet. Repeated calls skip
    ''' setup and just reactivate the document window.
    ''' </summary>
    Friend Sub CommitRecInsRange()
        If IsNothing(autoInsertRngForm) Then
            autoRngInserting = True
            autoInsertRngForm = New FormAlphaChannel
            With autoInsertRngForm
                .Show()
                ' The bitmap is drawn with full alpha (255) and the form is then attached to the
                ' mouse so it follows the pointer.
                .SetBitmap(My.Resources.z_SelInsRng_32, 255, &H20, &H20)
                TadMoveFormWithMouse(autoInsertRngForm)
            End With

            ' The filter is registered only around the COM calls that read the selection and
            ' switch panes, and is revoked before activation.
            OleMessageFilter.Register()
            With wdObj
                ' The range selected when capture starts is kept in autoRngLoc2 as the insertion
                ' point for later.
                autoRngLoc2 = .Selection.Range

                With .ActiveWindow
                    ' In a split window, the starting location and pane are stored in curLoc and
                    ' prevPane before focus moves to the next pane, so the user can pick content
                    ' there while the original position stays known.
                    If autoRngInserting AndAlso .Panes.Count > 1 Then
                        curLoc = autoRngLoc2
                        prevPane = .ActivePane
                        prevPane.Next.Activate()
                    End If
                End With
            End With
            OleMessageFilter.Revoke()
        End If
        ActivateWdObj2(wdObj)
    End Sub
    ''' <summary>
    ''' Searches the active window's panes for the one that is the same object as ActivePane and
    ''' returns it. It returns Nothing if no pane matches by reference.
    ''' </summary>
    Private Function GetActivePane() As Word.Pane
        Dim aWin As Word.Window = wdObj.ActiveWindow
        For Each pane As Word.Pane In wdObj.ActiveWindow.Panes
            If pane Is aWin.ActivePane Then
                Return pane
            End If
        Next
        Return Nothing
    End Function
    Friend Sub CommitRecordRef()
        If IsWdObjActive() = False Then
            Exit Sub
        End If
        ' AutoInsertRef selects the mode. When it is on, the method starts the same floating-form
        ' capture as CommitRecInsRange, using a Word or WPS icon. When it is off, the
        ' cross-reference target is recorded at once inside an undo step.
        If AutoInsertRef Then
            If IsNothing(autoInsertRefForm) Then
                autoRefInserting = True
                autoInsertRefForm = New FormAlphaChannel
                With autoInsertRefForm
                    .Show()
                    .SetBitmap(IIf(wpsVersion, My.Resources.z_RecInsRef_wps32, My.Resources.z_RecInsRef_word32), 255, &H20, &H20)
                    TadMoveFormWithMouse(autoInsertRefForm)
                End With

                OleMessageFilter.Register()
                With wdObj

                    autoRefLoc2 = .Selection.Range
                    With .ActiveWindow
                        If autoRefInserting AndAlso .Panes.Count > 1 Then

                            curLoc = autoRefLoc2
                            prevPane = .ActivePane
                            prevPane.Next.Activate()

                        End If


                    End With
                End With
                OleMessageFilter.Revoke()
            End If
            ActivateWdObj2(wdObj)
        Else
            preTad("TAD_RecordCR")
            RecordRef()
            postTad(True)
        End If
    End Sub
    ''' <summary>
    ''' While InsertEquCaption runs, equCapInserting is true. Exceptions are swallowed, and Finally
    ''' always clears the flag and closes the step with True, even after a failure. Activate brings
    ''' this form to the foreground first.
    ''' </summary>
    Friend Sub CommitEquCaption()
        Try
            preTad("TAD_InsertEquCaption")
            equCapInserting = True
            Activate()
            InsertEquCaption()
        Catch ex As Exception

        Finally
            equCapInserting = False
            postTad(True)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as CommitEquCaption, using tabCapInserting and InsertTabCaption.
    ''' </summary>
    Friend Sub CommitTabCaption()
        Try
            preTad("TAD_InsertTabCaption")
            tabCapInserting = True
            Activate()
            InsertTabCaption()
        Catch ex As Exception

        Finally
            tabCapInserting = False
            postTad(True)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same work as CommitFigCaption but opens no undo step and has no Try block around
    ''' the insertion.
    ''' </summary>
    Friend Sub CommitFigCaptionNoUndo()
        figCapInserting = True
        Activate()
        InsertFigCaption()
        figCapInserting = False
    End Sub
    Friend Sub CommitFigCaption()
        Try
            preTad("TAD_InsertFigCaption")
            figCapInserting = True
            Activate()
            InsertFigCaption()
        Catch ex As Exception

        Finally
            figCapInserting = False
            postTad(True)
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as CommitEquCaption, using quickCapInserting and InsertQuickCaption.
    ''' </summary>
    Friend Sub CommitQuickCaption()
        Try
            preTad("TAD_InsertQuickCaption")
            quickCapInserting = True
            Activate()
            InsertQuickCaption()
        Catch ex As Exception

        Finally
            quickCapInserting = False
            postTad(True)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the name makes InsertTOC and InsertTOF cover the whole document again. The bookmark
    ''' itself is left in the document.
    ''' </summary>
    Private Sub UnlockRange()
        curBmLockRange = ""
    End Sub
    ''' <summary>
    ''' Bookmarks the current selection so that tables inserted later are limited to it. An empty
    ''' (collapsed) selection cannot be locked: the user is warned and curBmLockRange keeps its
    ''' previous value.
    ''' </summary>
    Private Sub LockRange()
        Dim newBm As ULong = GetBmSerialNum()

        With wdObj.Selection
            If (.Start = .End) Then
                Dim scCaption As Object
                scCaption = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

                TadShowMsg(My.Resources.TadStrings.msgLockRangeFailed, CStr(scCaption), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
                Return
            End If

            ' The name is "_TadCon" followed by the time-based serial number. Word treats bookmark
            ' names that begin with an underscore as hidden.
            curBmLockRange = "_TadCon" & newBm
            .Application.ActiveDocument.Bookmarks.Add(curBmLockRange, .Range)
        End With
    End Sub
    ''' <summary>
    ''' Appends serial numbers to bmPrefix until the name is unused in the active document. The
    ''' serial only changes every tenth of a second, so a collision makes the loop spin until the
    ''' clock moves to the next tenth.
    ''' </summary>
    Private Function GetBmNameRandom(bmPrefix As String) As String
        Dim bmName = bmPrefix & GetBmSerialNum().ToString
        With wdObj.ActiveDocument.Bookmarks
            While .Exists(bmName)
                bmName = bmPrefix & GetBmSerialNum().ToString
            End While
        End With
        Return bmName
    End Function
    ''' <summary>
    ''' Returns the number of tenths of a second from a fixed base moment to now, with CULng
    ''' rounding the Double result. For example, one hour after the base gives 3,600,000 ms / 100 =
    ''' 36,000. Two calls within the same tenth can return the same value.
    ''' </summary>
    Friend Function GetBmSerialNum() As ULong
        Dim nowTime = Date.UtcNow
        Dim baseTime = New Date(2011, 8, 30)
        Dim tspDif = nowTime - baseTime
        Return CULng(tspDif.TotalMilliseconds / 100)
    End Function
    Private Sub UpdateTsmiRefFormat()
        ' The icon and the label both follow RefFormatSimplified. In the Chinese label, &R marks R
        ' as the menu access key.
        tsmiRefFormat.Image = IIf(RefFormatSimplified, My.Resources.Refs_RefFormatSimple, My.Resources.Refs_RefFormatComplex)
        If enVersion Then
            tsmiRefFormat.Text = "Reference format: " & IIf(RefFormatSimplified, "simplified", "detailed")
        Else
            tsmiRefFormat.Text = "著录格式：" & IIf(RefFormatSimplified, "简化 (&R)", "详细 (&R)")
        End If
    End Sub
    Private Sub ToggleCtrl4NavSelect()
        ' If the form was opened from a host ribbon, the ribbon's split button and its inner
        ' button are invalidated so that the ribbon queries their state again. Otherwise, the tray
        ' menu item, the optional button form and the icon are updated directly from NavSelectOn.
        If created4mWordRibbon Then
            wordRibbon.InvalidateControl("sbNavSelect")
            wordRibbon.InvalidateControl("sbNavSelect__btn")
        ElseIf created4mWpsRibbon Then
            wpsRibbon.InvalidateControl("sbNavSelect")
            wpsRibbon.InvalidateControl("sbNavSelect__btn")
        Else
            tsmiNavSelect.Text = IIf(NavSelectOn,
                                     My.Resources.TadStrings.tsmiTextNavSelectOn,
                                     My.Resources.TadStrings.tsmiTextNavSelectOff)

            If Not IsNothing(buttonForm) Then
                buttonForm.btnNavSelect.Text = IIf(NavSelectOn,
                                            My.Resources.TadStrings.btnTextNavSelectOn,
                                            My.Resources.TadStrings.btnTextNavSelectOff)
            End If

            tsmiNavSelect.Image = IIf(NavSelectOn,
                                      My.Resources.NavSelect,
                                      My.Resources.NavSelectOff)
        End If
    End Sub
    Private Sub ToggleCtrl4LockAspect()
        ' Uses the same routing as ToggleCtrl4NavSelect, but for the lock-aspect controls, driven
        ' by LockAspectOn.
        If created4mWordRibbon Then
            wordRibbon.InvalidateControl("sbLockAspect")
            wordRibbon.InvalidateControl("sbLockAspect__btn")
        ElseIf created4mWpsRibbon Then
            wpsRibbon.InvalidateControl("sbLockAspect")
            wpsRibbon.InvalidateControl("sbLockAspect__btn")
        Else
            tsmiLockAspect.Text = IIf(LockAspectOn,
                                      My.Resources.TadStrings.tsmiTextLockAspectOn,
                                      My.Resources.TadStrings.tsmiTextLockAspectOff)

            If Not IsNothing(buttonForm) Then
                buttonForm.btnLockAspect.Text = IIf(LockAspectOn,
                                            My.Resources.TadStrings.btnTextLockAspectOn,
                                            My.Resources.TadStrings.btnTextLockAspectOff)
            End If

            tsmiLockAspect.Image = IIf(LockAspectOn, My.Resources.Fig_LockAspect, My.Resources.Fig_UnlockAspect)
        End If
    End Sub

    Private Sub UpdateText4SwitchWord2Wps()
        ' The switch items always name the other host, and the tooltips and tray text are set for
        ' the current host.
        If wpsVersion Then
            tsmiSwitchWord2Wps.Text = My.Resources.TadStrings.tsmiTextSwitch2Word
            tsmiSwitchWord2Wps2.Text = My.Resources.TadStrings.tsmiTextSwitch2Word
            NotifyIcon1.Text = My.Resources.TadStrings.notiTextWPS

            tsmiQuickCap.ToolTipText = My.Resources.TadStrings.ttt4QuickCaptionWPS
            tsmiUpdateTocFormat.ToolTipText = My.Resources.TadStrings.ttt4UpdateTocFormatWPS
            tsmiUpdateCaptionFormat.ToolTipText = My.Resources.TadStrings.ttt4UpdateCaptionFormatWPS
            tsmiUpdateLayouts.ToolTipText = My.Resources.TadStrings.ttt4UpdateLayoutsWPS

            tsmiImportFigSize.ToolTipText = My.Resources.TadStrings.tttImportPicSizeWPS
            tsmiAdjustHeight.ToolTipText = My.Resources.TadStrings.tttAdjustHeightWPS
            tsmiAdjustWidth.ToolTipText = My.Resources.TadStrings.tttAdjustWidthWPS
            tsmiAdjustSize.ToolTipText = My.Resources.TadStrings.tttAdjustSizeWPS
        Else
            tsmiSwitchWord2Wps.Text = My.Resources.TadStrings.tsmiTextSwitch2Wps
            tsmiSwitchWord2Wps2.Text = My.Resources.TadStrings.tsmiTextSwitch2Wps
            NotifyIcon1.Text = My.Resources.TadStrings.notiTextWord

            tsmiQuickCap.ToolTipText = My.Resources.TadStrings.ttt4QuickCaptionWord
            tsmiUpdateTocFormat.ToolTipText = My.Resources.TadStrings.ttt4UpdateTocFormatWord
            tsmiUpdateCaptionFormat.ToolTipText = My.Resources.TadStrings.ttt4UpdateCaptionFormatWord
            tsmiUpdateLayouts.ToolTipText = My.Resources.TadStrings.ttt4UpdateLayoutsWord

            tsmiImportFigSize.ToolTipText = My.Resources.TadStrings.tttImportPicSizeWord
            tsmiAdjustHeight.ToolTipText = My.Resources.TadStrings.tttAdjustHeightWord
            tsmiAdjustWidth.ToolTipText = My.Resources.TadStrings.tttAdjustWidthWord
            tsmiAdjustSize.ToolTipText = My.Resources.TadStrings.tttAdjustSizeWord
        End If
    End Sub

    ''' <summary>
    ''' Runs only when prevRng2 is collapsed. It then selects the span between that point and the
    ''' start of the current selection, whichever order they are in. For example, prevRng2 at 120
    ''' with the selection starting at 80 selects 80–120; a selection starting at 200 selects
    ''' 120–200. The current selection's end is ignored.
    ''' </summary>
    Private Sub SelectRngWhenSelChange()
        Dim rngSelStart = prevRng2.Start
        Dim rngSelEnd = prevRng2.End

        If rngSelStart <> rngSelEnd Then
            Return
        End If

        Dim selStart, selEnd As Integer

        With wdObj.Selection
            selStart = .Start
        End With


        If selStart > rngSelStart Then
            selEnd = selStart
            selStart = rngSelStart
        Else
            selEnd = rngSelStart
        End If

        wdObj.ActiveDocument.Range(selStart, selEnd).Select()
    End Sub

    ''' <summary>
    ''' When a lock bookmark exists, the table of figures is limited to it; otherwise the whole
    ''' document is used.
    ''' </summary>
    Private Sub InsertTOF(lbl As String)
        If curBmLockRange = "" Then
            InsertTOF4All(lbl)
        Else
            InsertTOF4Rng(curBmLockRange, lbl)
        End If
    End Sub
    Private Sub InsertTOF4Rng(rngBmName As String, lbl As String)
        With wdObj.Selection
            Dim fields = .Fields
            Dim range = .Range
            ' With wdFieldEmpty, Word parses the supplied text as the full field code. The new
            ' field replaces the current selection.
            Dim tofCode As Object = Word.WdFieldType.wdFieldEmpty
            Dim tofCmd As Object = "TOC " & "\c " & Chr(34) & lbl & Chr(34) & " \h \u \b " & rngBmName
            Dim preserveFormatting As Object = True

            fields.Add(range, tofCode, tofCmd, preserveFormatting)
        End With
    End Sub
    Private Sub InsertTOF4All(lbl As String)
        With wdObj.Selection
            Dim fields = .Fields
            Dim range = .Range
            Dim tofCode As Object = Word.WdFieldType.wdFieldEmpty
            ' Same field as InsertTOF4Rng but without \b, so captions from the whole document are
            ' collected.
            Dim tofCmd As Object = "TOC " & "\c " & Chr(34) & lbl & Chr(34) & " \h \u"
            Dim preserveFormatting As Object = True

            fields.Add(range, tofCode, tofCmd, preserveFormatting)
        End With
    End Sub
    ''' <summary>
    ''' Chooses the locked-range or whole-document heading table, in the same way as InsertTOF.
    ''' </summary>
    Private Sub InsertTOC()
        If curBmLockRange = "" Then
            InsertTOC4All()
        Else
            InsertTOC4Rng(curBmLockRange)
        End If
    End Sub
    Private Sub InsertTOC4Rng(rngBmName As String)
        Dim lvl As Integer
        ' The heading depth comes from the current template setup. \o "1-N" uses N = tocLvl + 1,
        ' so for example tocLvl 2 produces \o "1-3".
        Dim tpSetup = ThesisTemplateSetups(CurTemplateSetupID)
        lvl = tpSetup.tocLvl

        With wdObj.Selection
            Dim fields = .Fields
            Dim range = .Range
            Dim tofCode As Object = Word.WdFieldType.wdFieldEmpty
            Dim tofCmd As Object = "TOC " & "\o " & Chr(34) & "1-" & (lvl + 1).ToString & Chr(34) & " \h \u \b " & rngBmName
            Dim preserveFormatting As Object = True

            fields.Add(range, tofCode, tofCmd, preserveFormatting)
        End With
    End Sub
    Private Sub InsertTOC4All()
        Dim lvl As Integer
        Dim tpSetup = ThesisTemplateSetups(CurTemplateSetupID)
        lvl = tpSetup.tocLvl

        With wdObj.Selection
            Dim fields = .Fields
            Dim range = .Range
            Dim tofCode As Object = Word.WdFieldType.wdFieldEmpty
            ' Same heading range as InsertTOC4Rng, but without \b, so the table covers the whole
            ' document.
            Dim tofCmd As Object = "TOC " & "\o " & Chr(34) & "1-" & (lvl + 1).ToString & Chr(34) & " \h \u"
            Dim preserveFormatting As Object = True
            fields.Add(range, tofCode, tofCmd, preserveFormatting)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds every table of contents, and then every table of figures, in the active document.
    ''' It updates both page numbers and entries.
    ''' </summary>
    Private Sub UpdateToc()
        Dim doc = wdObj.ActiveDocument
        For Each toc As Word.TableOfContents In doc.TablesOfContents
            toc.Update()
        Next
        For Each tof As Word.TableOfFigures In doc.TablesOfFigures
            tof.Update()
        Next
    End Sub
End Class
