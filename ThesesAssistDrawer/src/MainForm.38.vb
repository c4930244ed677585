' Adds Word add-in entry points and document helpers to the main form. Each public Addin routine
' brackets one action between AddinPreTad, which is given a label, and AddinPostTad. The Boolean
' passed to AddinPostTad is True on the paths that end in an error or a refusal. The private
' helpers work through the shared wdObj application object and its selection. They insert and
' delete note references, move the caret to the matching note, and lock, unlock or unlink fields
' in text boxes. Other helpers read a bookmark list from the clipboard and reassign drop-down
' menus when the same item is clicked again.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word
Imports ThesesAssistDrawer.My.Resources

Partial Public Class MainForm
    Inherits Form

    'Field NameS
#Region "Private VariableS"
    ''' <summary>
    ''' Its DropDown is replaced at run time by UpdateDropDown4tsmiRecentlyUsed with the drop-down
    ''' of whichever item was clicked.
    ''' </summary>
    Friend WithEvents tsmiRecentlyUsed As ToolStripMenuItem 'the recently used inserted bookmarks
    ''' <summary>
    ''' Read by the shared EditRefsParaList routine, so it must be set before that routine runs;
    ''' AddinEditRefsNoNew sets it True and AddinEditRefs sets it False.
    ''' </summary>
    Public bEditRefsNoNew As Boolean 'are the reference fields editing and inserting new ones disabled?
    ''' <summary>
    ''' Filled by LockRange and returned by AddinLockRange2, which substitutes txtNone when it is
    ''' empty.
    ''' </summary>
    Private curBmLockRange As String 'the string used in the query form SetLockRangeQ
    ''' <summary>
    ''' Holds the range recorded by AddinRecInsRef or AddinRecInsRng, but only when the active
    ''' window is split into more than one pane.
    ''' </summary>
    Private curLoc As Word.Range 'current location
    'flags indicating if the caption is being inserted
    Private quickCapInserting, figCapInserting, tabCapInserting, equCapInserting As Boolean
    ''' <summary>
    ''' Last clipboard text parsed by UpdateBmList4mCB; bmList is rebuilt only when the clipboard
    ''' differs from this value.
    ''' </summary>
    Private bmBulk As String
    ''' <summary>
    ''' Together with prevTsmiCnt, counts consecutive clicks on the same menu item in
    ''' UpdateDropDown4tsmiFrequentlyUsed.
    ''' </summary>
    Private prevTsmi As ToolStripMenuItem 'used to record the junp-continously listitem
    ''' <summary>
    ''' Zero on the first click of an item, then incremented on each repeat click of the same item.
    ''' </summary>
    Private prevTsmiCnt As Integer
#End Region

#Region "Self-Defined Actions"

    'MainFrame's functionality are encapsulate in parent form TAD
    Public Function AddinLockRange2() As String
        'this form never closes, so the LockRange is the LockRange
        LockRange()
        ' LockRange is expected to leave its result in curBmLockRange; an empty result is reported
        ' as txtNone rather than as an empty string.
        If curBmLockRange <> "" Then
            Return curBmLockRange
        Else
            Return TadStrings.txtNone
        End If
    End Function

    ''' <summary>
    ''' The list of tables is built with the same InsertTOF routine as the list of figures; only the
    ''' caption label passed in differs.
    ''' </summary>
    Public Sub AddinInsertLOT()
        AddinPreTad("TAD_InsertLOT")
        InsertTOF(GetLblOfTabCapCur())
        AddinPostTad(False)
    End Sub

    Public Sub AddinInsertLOF()
        AddinPreTad("TAD_InsertLOF")
        InsertTOF(GetLblOfFigCapCur())
        AddinPostTad(False)
    End Sub

    Public Sub AddinInsertTOC()
        AddinPreTad("TAD_InsertTOC")
        InsertTOC()
        AddinPostTad(False)
    End Sub

    ''' <summary>
    ''' Saving and opening a template are not bracketed by AddinPreTad and AddinPostTad, unlike
    ''' creating one.
    ''' </summary>
    Public Sub AddinSaveTemplate()
        SaveTemplate()
    End Sub

    Public Sub AddinOpenTemplate()
        OpenTemplate()
    End Sub

    Public Sub AddinCreateTemplate()
        AddinPreTad("TAD_CreateTemplate")
        CreateTemplate2()
        AddinPostTad(False)
    End Sub

    Public Sub AddinReturnLoc()
        ' Does nothing until AddinRecordLoc has stored a range at least once.
        If recordedLoc IsNot Nothing Then recordedLoc.Select()
    End Sub

    Public Sub AddinRecordLoc()
        ' The stored range tracks later edits as a Word range does, so AddinReturnLoc returns to
        ' the same text rather than to a fixed character offset.
        recordedLoc = wdObj.Selection.Range
    End Sub

    Public Sub AddinReturnLocB4Jump()
        ReturnLocB4Jump()
    End Sub

    Public Sub AddinInsertFootNote()
        AddinPreTad("TAD_InsertFootNote")
        InsertFootNote()
        AddinPostTad(False)
    End Sub

    Public Sub AddinEditRefsRestore()
        AddinPreTad("TAD_EditRefsRestore")
        EditRefsParaListRestore()
        AddinPostTad(False)
    End Sub

    Public Sub AddinEditRefsEndNote()
        AddinPreTad("TAD_EditRefsEndNote")
        ' The endnote conversion has separate routines for WPS and Word, chosen by wpsVersion.
        If wpsVersion Then
            EditRefsEndNoteWPS()
        Else
            EditRefsEndNoteWord()
        End If
        AddinPostTad(False)
    End Sub

    ''' <summary>
    ''' Identical to AddinEditRefs except for the flag, which tells EditRefsParaList not to allow
    ''' editing or inserting new reference fields.
    ''' </summary>
    Public Sub AddinEditRefsNoNew()
        bEditRefsNoNew = True
        AddinPreTad("TAD_EditRefsNoNew")
        EditRefsParaList()
        AddinPostTad(False)
    End Sub

    Public Sub AddinEditRefs()
        bEditRefsNoNew = False
        AddinPreTad("TAD_EditRefs")
        EditRefsParaList()
        AddinPostTad(False)
    End Sub

    Public Sub AddinNoteDel()
        Dim msgTitle As Object
        ' The message title depends on the host; here it is read through TAD.mf rather than from
        ' this form's own wpsVersion.
        msgTitle = IIf(TAD.mf.wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
        AddinPreTad("TAD_DeleteNote")
        ' A failure in NoteDel is shown to the user and ends with AddinPostTad(True); success ends
        ' with AddinPostTad(False).
        Try
            NoteDel()
            AddinPostTad(False)
        Catch ex As Exception
            TadShowMsg(ex.Message, CStr(msgTitle), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            AddinPostTad(True)
        End Try
    End Sub
    ''' <summary>
    ''' NoteJump only moves the selection and changes no text, and it is bracketed by the NoUndo
    ''' pair instead.
    ''' </summary>
    Public Sub AddinNoteJump()
        AddinPreTadNoUndo()
        NoteJump()
        AddinPostTadNoUndo(False)
    End Sub

    Public Sub AddinInsertRef()
        AddinPreTad("TAD_InsCR")
        Dim PromptTitle As Object
        PromptTitle = IIf(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
        ' curBmName must already have been set by recording a cross-reference target; otherwise
        ' the user is told to record one first.
        If curBmName = "" Then
            'if no bookmark was inserted beforehand
            TadShowMsg(TadStrings.msgRecCRb4Insert, CStr(PromptTitle), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            ' The refusal paths close with postTadNoOle(True) instead of AddinPostTad.
            postTadNoOle(True)
            Exit Sub
        End If
        With wdObj.Selection
            ' The cross-reference field is inserted only when the selection holds no inline
            ' pictures, equations or floating shapes.
            If .InlineShapes.Count > 0 OrElse .OMaths.Count > 0 OrElse .ShapeRange.Count > 0 Then
                'if it is not an empty paragraph
                'showmessage
                TadShowMsg(TadStrings.msgInsertCRInvalid, CStr(PromptTitle), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                postTadNoOle(True)
                Exit Sub
            End If
        End With
        'is it OK to insert?
        Try
            ' An error from inserting is shown and ends the call through AddinPostTad(True).
            AddFieldForCrossReference(wdObj.Selection)
        Catch ex As Exception
            TadShowMsg(ex.Message, CStr(IIf(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            AddinPostTad(True)
            Exit Sub
        End Try
        AddinPostTad(False)
    End Sub

    Public Sub AddinRecordRef()
        AddinPreTad("TAD_RecordCR")
        RecordRef()
        AddinPostTad(False)
    End Sub

    Public Sub AddinRecInsRef()
        ' Starts a two-step insert: the current selection becomes the insertion point autoRefLoc2,
        ' and the status bar prompts for the target.
        autoRefInserting = True
        wdObj.StatusBar = TadStrings.sbarRefInserting
        autoRefLoc2 = wdObj.Selection.Range
        With wdObj.ActiveWindow
            ' autoRefInserting was set just above, so only the pane count decides this; with a
            ' split window the current pane is stored in prevPane and the next pane is activated.
            If autoRefInserting AndAlso .Panes.Count > 1 Then
                'in the left pane
                curLoc = autoRefLoc2
                prevPane = .ActivePane
                prevPane.Next.Activate()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as AddinRecInsRef, but for ranges, using autoRngInserting and autoRngLoc2.
    ''' </summary>
    Public Sub AddinRecInsRng()
        autoRngInserting = True
        wdObj.StatusBar = TadStrings.sbarRngInserting
        autoRngLoc2 = wdObj.Selection.Range
        With wdObj.ActiveWindow
            If autoRngInserting AndAlso .Panes.Count > 1 Then
                'in the left pane
                curLoc = autoRngLoc2
                prevPane = .ActivePane
                prevPane.Next.Activate()
            End If
        End With
    End Sub

    Public Sub AddinInsertEquCap()
        ' The four caption wrappers share one pattern: they set a flag, insert the caption,
        ' swallow any exception, and always clear the flag and call AddinPostTad(False).
        Try
            AddinPreTad("TAD_InsertEquCaption")
            equCapInserting = True
            InsertEquCaption()
        Catch ex As Exception
        Finally
            equCapInserting = False
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinInsertTabCap()
        Try
            AddinPreTad("TAD_InsertTabCaption")
            tabCapInserting = True
            InsertTabCaption()
        Catch ex As Exception
        Finally
            tabCapInserting = False
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinInsertFigCap()
        Try
            AddinPreTad("TAD_InsertFigCaption")
            figCapInserting = True
            InsertFigCaption()
        Catch ex As Exception
        Finally
            figCapInserting = False
            AddinPostTad(False)
        End Try
    End Sub

    Public Sub AddinInsertQuickCap()
        Try
            AddinPreTad("TAD_InsertQuickCaption")
            quickCapInserting = True
            InsertQuickCaption()
        Catch ex As Exception
        Finally
            quickCapInserting = False
            AddinPostTad(False)
        End Try
    End Sub

#End Region

#Region "?????????"

    ''' <summary>
    ''' Field codes are switched on for the search and switched back only if this routine turned
    ''' them on.
    ''' </summary>
    Private Sub UpdateCapLvlInRange(ByVal rng As Word.Range)
        '?????????,???MF2.InterceptOLEActivation???Ole URL???
        Dim bRestoreCode As Boolean
        bRestoreCode = ToggleShowFieldCodes()

        Dim lastRngCollapsed As Word.Range 'the range flag collapsed
        Dim tempRng As Word.Range 'temperary range
        lastRngCollapsed = rng.Duplicate
        With rng.Find
            .ClearFormatting()
            ' Word's ^e find code matches endnote reference marks.
            .Text = "^e"
            .Forward = True
            .Wrap = WdFindWrap.wdFindStop
            ' Each successful Execute moves rng onto the match; the loop stops at the first match
            ' that is no longer inside the starting snapshot lastRngCollapsed, or when nothing
            ' more is found.
            While .Execute()
                tempRng = rng.Duplicate
                If Not tempRng.InRange(lastRngCollapsed) Then Exit While
            End While
        End With
        If bRestoreCode Then ToggleShowFieldResults()
    End Sub

    Private Sub ConvertTextboxFields2TextInDoc(ByVal doc As Word.Document)
        ' Shapes without a text frame raise an error that On Error Resume Next skips, so the loop
        ' goes on to the next shape.
        On Error Resume Next
        Dim shp As Word.Shape
        For Each shp In doc.Shapes
            ' Unlink replaces each field in the text box with its current result as plain text.
            shp.TextFrame.TextRange.Fields.Unlink()
        Next
    End Sub

    ''' <summary>
    ''' Same as the document-wide version, but limited to the shapes anchored in the given range.
    ''' </summary>
    Private Sub ConvertTextboxFields2TextInSel(ByVal rng As Word.Range)
        On Error Resume Next
        Dim shp As Word.Shape
        For Each shp In rng.ShapeRange
            shp.TextFrame.TextRange.Fields.Unlink()
        Next
    End Sub

    ''' <summary>
    ''' The lock and unlock helpers come in document and selection pairs; the document versions go
    ''' through doc.Shapes and the selection versions through rng.ShapeRange.
    ''' </summary>
    Private Sub UnlockTextboxFieldsInDoc(ByVal doc As Word.Document)
        On Error Resume Next
        Dim shp As Word.Shape
        For Each shp In doc.Shapes
            ' Unlocked fields can be refreshed again by a field update.
            shp.TextFrame.TextRange.Fields.Locked = False
        Next
    End Sub

    Private Sub UnlockTextboxFieldsInSel(ByVal rng As Word.Range)
        On Error Resume Next
        Dim shp As Word.Shape
        For Each shp In rng.ShapeRange
            shp.TextFrame.TextRange.Fields.Locked = False
        Next
    End Sub

    Private Sub LockTextboxFieldsInDoc(ByVal doc As Word.Document)
        On Error Resume Next
        Dim shp As Word.Shape
        For Each shp In doc.Shapes
            ' Locked fields keep their current result when fields are updated.
            shp.TextFrame.TextRange.Fields.Locked = True
        Next
    End Sub

    Private Sub LockTextboxFieldsInSel(ByVal rng As Word.Range)
        On Error Resume Next
        Dim shp As Word.Shape
        For Each shp In rng.ShapeRange
            shp.TextFrame.TextRange.Fields.Locked = True
        Next
    End Sub

    ''' <summary>
    ''' Deletes notes at the selection. In footnote or endnote text it removes the reference mark of
    ''' every note in the selection; in the main text it removes the note whose mark is at the start
    ''' of the selection. Errors inside are passed to the caller, and the progress form is closed
    ''' in every case.
    ''' </summary>
    Private Sub NoteDel()
        Try
            Dim fld As Word.Field
            Dim rng1, rng2 As Range
            Dim j As Integer
            Dim fnt As Footnotes
            Dim fnrng As Word.Range
            Dim msgTitle, msgBar As String
            Dim cnt As Integer
            Dim ed As Endnotes
            Dim edrng As Word.Range
            Try
                With wdObj.Selection
                    rng2 = Nothing
                    If IsSelInFootnoteText() Then
                        'in footnote Text
                        wdObj.ActiveWindow.View.ShowFieldCodes = True
                        fnrng = .Range.Duplicate
                        fnt = fnrng.Footnotes
                        cnt = fnt.Count
                        ' Progress is shown only when more than one note is selected: on the
                        ' status bar when started from the ribbon, otherwise in the progress form.
                        If cnt > 1 Then
                            msgTitle = If(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
                            msgBar = TadStrings.sbarNotesItemDeleting
                            If created4mRibbon Then
                                wdObj.StatusBar = msgBar
                            Else
                                ShowPrgsForm(msgBar, 10, True, False)
                            End If
                        End If
                        ' Index 1 is read on every pass because deleting a note's reference
                        ' removes that note from the range's collection, so the next note moves to
                        ' the front; cnt fixes the number of passes.
                        For j = 1 To cnt
                            rng1 = fnt(1).Reference
                            ' If the reference sits inside a field, the delete span is built from
                            ' the field rather than from the bare mark.
                            fld = GetFld4mInnerRng(rng1)
                            If IsNothing(fld) Then
                                rng2 = rng1.Duplicate 'rng2??????,???????,rng is set to Nothing
                            Else
                                rng2 = fld.Code
                                ' Widens the code range by one character on each side so the
                                ' field's delimiters are included; if the span then holds an
                                ' inline shape, the end moves one more character to take it in.
                                rng2.MoveStart(Unit:=WdUnits.wdCharacter, Count:=-1)
                                rng2.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=1)
                                If rng2.InlineShapes.Count <> 0 Then
                                    rng2.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=1)
                                End If
                            End If
                            If Not IsNothing(rng2) Then
                                If rng2.Fields.Count <> 0 Then
                                    ' The first field in the span is deleted before the span
                                    ' itself is deleted.
                                    rng2.Fields.Item(1).Delete()
                                End If
                                rng2.Delete()
                            End If
                        Next
                        wdObj.ActiveWindow.View.ShowFieldCodes = False
                        '===
                    ElseIf IsSelInEndnoteText() Then
                        'in endnote Text
                        wdObj.ActiveWindow.View.ShowFieldCodes = True
                        edrng = .Range.Duplicate
                        ed = edrng.Endnotes
                        cnt = ed.Count
                        If cnt > 1 Then
                            msgTitle = If(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
                            msgBar = TadStrings.sbarNotesItemDeleting
                            If created4mRibbon Then
                                wdObj.StatusBar = msgBar
                            Else
                                ShowPrgsForm(msgBar, 10, True, False)
                            End If
                        End If
                        For j = 1 To cnt
                            rng1 = ed(1).Reference
                            fld = GetFld4mInnerRng(rng1)
                            If IsNothing(fld) Then
                                rng2 = rng1.Duplicate 'rng2??????,???????,rng is set to Nothing
                            Else
                                rng2 = fld.Code
                                rng2.MoveStart(Unit:=WdUnits.wdCharacter, Count:=-1)
                                rng2.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=1)
                                If rng2.InlineShapes.Count <> 0 Then
                                    rng2.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=1)
                                End If
                            End If
                            If Not IsNothing(rng2) Then
                                If rng2.Fields.Count <> 0 Then
                                    rng2.Fields.Item(1).Delete()
                                End If
                                rng2.Delete()
                            End If
                        Next
                        wdObj.ActiveWindow.View.ShowFieldCodes = False
                        '===
                    Else
                        rng1 = .Range.Duplicate
                        ' When the selection contains an inline shape, its end is first pulled
                        ' back one character.
                        If rng1.InlineShapes.Count <> 0 Then
                            rng1.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=-1)
                        End If
                        ' Only the first character of the selection is examined: for a selection
                        ' covering a note mark followed by "abc", rng1 becomes just the mark.
                        rng1.Collapse(Direction:=WdCollapseDirection.wdCollapseStart)
                        rng1.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=1)
                        ' The character is deleted only if it carries a footnote or endnote
                        ' reference; otherwise rng2 stays Nothing and nothing is removed.
                        If (rng1.Footnotes.Count <> 0 OrElse rng1.Endnotes.Count <> 0) Then
                            rng2 = rng1.Duplicate
                        Else
                            rng2 = Nothing
                        End If
                        If Not IsNothing(rng2) Then
                            'delete the fields first
                            If rng2.Fields.Count <> 0 Then
                                rng2.Fields.Item(1).Delete()
                            End If
                            rng2.Delete()
                        End If
                    End If
                End With
            Catch ex As Exception
                ' Restores the field-result view only when one of the note branches had switched
                ' codes on, then rethrows so AddinNoteDel can report the error.
                If fnrng IsNot Nothing OrElse edrng IsNot Nothing Then wdObj.ActiveWindow.View.ShowFieldCodes = False
                Throw
            End Try

            '=====
        Finally
            ' prgsForm is closed here on both normal exit and exception, but only on the
            ' non-ribbon path, which is the only path that opens it.
            If (Not created4mRibbon) AndAlso (Not IsNothing(prgsForm)) Then
                prgsForm.Close()
                DisposeFormAndEmptySpace(prgsForm)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Moves the caret from note text to its reference mark, or from a mark in the main text to its
    ''' note, using the first note in the selection; errors are ignored and leave the selection
    ''' unchanged.
    ''' </summary>
    Private Sub NoteJump()
        'Adopted from CleverAddin
        Dim fld As Field
        Try
            Dim rng1, rng2 As Range
            With wdObj.Selection
                rng2 = Nothing
                If IsSelInFootnoteText() Then
                    'in footnote Text
                    rng1 = .Footnotes(1).Reference
                    fld = GetFld4mInnerRng(rng1)
                    If IsNothing(fld) Then
                        rng2 = rng1.Duplicate 'rng2??????,???????,rng is set to Nothing
                    Else
                        ' When the reference is inside a field, the caret goes to the end of the
                        ' field result; stepping one character forward and then back settles the
                        ' collapsed range beside that result.
                        rng2 = fld.Result
                        rng2.Collapse(Direction:=WdCollapseDirection.wdCollapseEnd) '??????WORD?,FIELDS OF 5 CHARACTER LONG
                        rng2.Move(Unit:=WdUnits.wdCharacter, Count:=1)
                        rng2.Move(Unit:=WdUnits.wdCharacter, Count:=-1)
                    End If
                ElseIf IsSelInEndnoteText() Then
                    'in endnote Text
                    rng1 = .Endnotes.Item(1).Reference
                    fld = GetFld4mInnerRng(rng1)
                    If IsNothing(fld) Then
                        rng2 = rng1.Duplicate 'rng2??????,???????,rng is set to Nothing
                    Else
                        rng2 = fld.Result
                        rng2.Collapse(Direction:=WdCollapseDirection.wdCollapseEnd) '??????WORD?,IS TWO
                        rng2.Move(Unit:=WdUnits.wdCharacter, Count:=1)
                        rng2.Move(Unit:=WdUnits.wdCharacter, Count:=-1)
                    End If
                Else
                    ' As in NoteDel, only the character at the start of the selection is tested,
                    ' with a trailing inline shape excluded first.
                    rng1 = .Range.Duplicate
                    If rng1.InlineShapes.Count <> 0 Then
                        rng1.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=-1)
                    End If
                    rng1.Collapse(Direction:=WdCollapseDirection.wdCollapseStart)
                    rng1.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=1)
                    rng2 = GetRng4Jump(rng1)
                    ' If the character after the caret gives no target, the one-character window
                    ' moves back to the character before the caret, so a caret placed just after a
                    ' mark still jumps.
                    If IsNothing(rng2) Then
                        rng1.MoveStart(Unit:=WdUnits.wdCharacter, Count:=-1)
                        rng1.MoveEnd(Unit:=WdUnits.wdCharacter, Count:=-1)
                        rng2 = GetRng4Jump(rng1)
                    End If
                End If
                If Not IsNothing(rng2) Then
                    ' The target is collapsed to its start so the jump leaves an insertion point
                    ' rather than a selection.
                    rng2.Collapse(Direction:=WdCollapseDirection.wdCollapseStart)
                    rng2.Select()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToggleFieldCodes()
        'Adopted from CleverAddin
        Try
            With wdObj.ActiveWindow.View
                ' Flips the view between field codes and field results; the selection is then
                ' scrolled into view because the text layout changes.
                .ShowFieldCodes = Not .ShowFieldCodes
            End With
            wdObj.ActiveWindow.ScrollIntoView(wdObj.Selection.Range)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Always shows field results, whatever the current state; it is paired with
    ''' ToggleShowFieldCodes.
    ''' </summary>
    Private Sub ToggleShowFieldResults()
        With wdObj.ActiveWindow.View
            .ShowFieldCodes = False
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when it switched codes on itself; if codes were already shown, it returns
    ''' the default False, so the caller leaves the view as it found it.
    ''' </summary>
    Private Function ToggleShowFieldCodes() As Boolean
        With wdObj.ActiveWindow.View
            If .ShowFieldCodes = False Then
                .ShowFieldCodes = True
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' Adds or removes the first-line indent of the current paragraph, depending on its present
    ''' state.
    ''' </summary>
    Private Sub ParaToggleIndent()
        'TAD
        If IsCurParaFirstLineIndented() Then
            RemoveParaFirstLineIndent()
        Else
            AddParaFirstLineIndent()
        End If
    End Sub

    Private Sub ParaToggleVisible()
        'TAD
        If IsCurParaHidden() Then
            MakeParaVisible()
        Else
            MakeParaHidden()
        End If
    End Sub

    Private Sub ParaMarkSame()
        'TAD, not necessary
    End Sub

    ''' <summary>
    ''' The selection must lie inside a table, because Tables(1) and Cells(1) are read without a
    ''' check; the block starts at the first selected cell.
    ''' </summary>
    Private Function CheckTblCapacityAtSelection(ByVal dataRowCnt As Integer, ByVal dataColCnt As Integer) As Boolean
        With wdObj.Selection
            Dim tbl As Word.Table = .Tables(1)
            Dim cel0 As Word.Cell = .Cells(1)
            Dim rCnt As Integer = tbl.Rows.Count
            Dim cCnt As Integer = tbl.Columns.Count
            Dim msgTitle As String = If(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
            ' Example: in a table with 5 rows, with the first selected cell in row 3, 4 data rows
            ' would need rows 3 to 6, and 3 + 4 - 1 = 6 > 5, so the user is told and False is
            ' returned.
            If (cel0.RowIndex + dataRowCnt - 1) > rCnt Then
                TadShowMsg(TadStrings.msgRowCntExceed, msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Return False
            End If
            If (cel0.ColumnIndex + dataColCnt - 1) > cCnt Then
                TadShowMsg(TadStrings.msgColCntExceed, msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Return False
            End If
        End With
        Return True
    End Function

    Private Sub UpdateBmList4mCB()
        Dim clipStr As String = ""
        Dim itmAry() As String
        Dim itm As String
        Dim lines() As String
        Try
            ' A clipboard access failure ends the update quietly and leaves bmList as it was.
            If Clipboard.ContainsText Then
                clipStr = Clipboard.GetText()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ' The list is parsed again only when the clipboard text has changed; an empty clipboard
        ' keeps the existing list and the cached text.
        If bmBulk <> clipStr Then
            If clipStr = "" Then Exit Sub
            bmBulk = clipStr
            lines = clipStr.Split(New String() {vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
            bmList.Clear()
            ' The current-item index is reset because the old position means nothing in the new
            ' list.
            bmListCurItm = 0
            For Each itm In lines
                ' Each line is split on spaces and tabs: "bm1 Fig 1" gives {"bm1", "Fig"}, further
                ' tokens are dropped, a single token gets "" as its second entry, and blank lines
                ' are skipped.
                itmAry = itm.Split(New String() {" ", vbTab}, StringSplitOptions.RemoveEmptyEntries)
                If itmAry.Length > 1 Then
                    bmList.Add(New String() {itmAry(0), itmAry(1)})
                ElseIf itmAry.Length > 0 Then
                    bmList.Add(New String() {itmAry(0), ""})
                End If
            Next
        End If
    End Sub

    Private Sub UpdateDropDown4tsmiFrequentlyUsed(ByVal sender As Object)
        Dim tsmi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' Counts repeat clicks: a click on a different item resets the count to 0, and each repeat
        ' click of the same item adds 1.
        If tsmi Is prevTsmi Then
            prevTsmiCnt += 1
        Else
            prevTsmiCnt = 0
        End If
        ' On the third consecutive click of the same item (count 2), tsmiFrequentlyUsed takes over
        ' that item's drop-down.
        If prevTsmiCnt > 1 Then
            'Copy the pop-up list from tsmiRecentlyUsed to tsmiFrequentlyUsed
            Dim tsmp As ToolStripDropDown = DirectCast(If(tsmi.GetCurrentParent(), tsmi.Owner), ToolStripDropDown)
            tsmiFrequentlyUsed.DropDown = tsmp
        End If
        prevTsmi = tsmi
    End Sub

    Private Sub UpdateDropDown4tsmiRecentlyUsed(ByVal sender As Object)
        Dim tsmi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' Unlike the frequently-used version, this reassigns the drop-down on every click, with no
        ' repeat count.
        Dim tsmp As ToolStripDropDown = DirectCast(If(tsmi.GetCurrentParent(), tsmi.Owner), ToolStripDropDown)
        tsmiRecentlyUsed.DropDown = tsmp
        'Copy the pop-up list from tsmiFrequentlyUsed to tsmiRecentlyUsed
    End Sub

#End Region


End Class
