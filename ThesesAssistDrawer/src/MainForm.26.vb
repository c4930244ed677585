' Drives a Word or WPS document through the wdObj application object to jump to where a bookmark
' name is referenced, select reference lists, paragraphs and chapter sections, duplicate a chapter
' section above or below itself, and convert, lock or unlock fields. Every command reads
' wdObj.ActiveDocument or wdObj.Selection. The shared wpsVersion and RefListPara flags choose
' between host-specific and reference-style-specific routines. The reference jump reveals field
' codes before searching for the name as text, restores the display afterwards, and keeps the
' pre-jump position in rngB4Jump. Results are left as the document selection, and failures are
' reported through TadShowMsg.
Option Explicit On


Imports word = Microsoft.Office.Interop.Word 'ເພື່ອໃຊ້ຕົວແປ຋Word.Application
Imports Microsoft.VisualBasic.FileIO.FileSystem '文件夹包含文件的filesystem.copy使用删除源文件夹的时候
Imports ThesesAssistDrawer.ShpAndPic
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports ThesesAssistDrawer.MainForm
Imports System.Management

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set while references are being edited in a split window. ReturnRefCRLocBookmark then
    ''' searches through the first pane's view and may move focus away from the pane after it.
    ''' </summary>
    Friend refEditing As Boolean
#Region "Properties:"
#End Region
#Region "refs:"
#Region "LOC"
    ''' <summary>
    ''' Selects the first hyperlink field that GetHyperFieldInToc returns for the bookmark name,
    ''' checking each table of contents in turn, and stops there. When no table yields one, the user
    ''' is told the bookmark is not referenced, with the host name chosen by wpsVersion.
    ''' </summary>
    Private Sub ReturnRefCRLocBookmarkToc(bmName As String)
        Dim doc As word.Document = wdObj.ActiveDocument
        For Each toc As Microsoft.Office.Interop.Word.TableOfContents In doc.TablesOfContents
            Dim res As Microsoft.Office.Interop.Word.Field = GetHyperFieldInToc(toc, bmName)
            If Not IsNothing(res) Then
                res.Select()
                Exit Sub
            End If
        Next
        Dim wdver As String = If(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        TadShowMsg(My.Resources.TadStrings.msgCurBmNotRefed, wdver, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
    End Sub
    ''' <summary>
    ''' Turns table-of-contents field codes on or off by host. ReturnRefCRLocBookmark calls it with
    ''' True before its search and with False afterwards.
    ''' </summary>
    Private Sub TocToggleShowFieldCodes(sc As Boolean)
        If wpsVersion Then
            TocToggleShowFieldCodesWps(sc)
        Else
            TocToggleShowFieldCodesWord(sc)
        End If
    End Sub
    Private Sub TocToggleShowFieldCodesWps(sc As Boolean)
        Dim doc As word.Document = wdObj.ActiveDocument
        For Each toc As Microsoft.Office.Interop.Word.TableOfContents In doc.TablesOfContents
            Dim rngtoc = toc.Range.Duplicate
            Dim fldcount As Integer = 0
            For Each fld As Microsoft.Office.Interop.Word.Field In rngtoc.Fields
                fldcount += 1
                ' Only even-numbered fields in each table change. For example, with five fields,
                ' fields 2 and 4 get ShowCodes = sc, while fields 1, 3 and 5 keep their state.
                If fldcount > 1 AndAlso fldcount Mod 2 = 0 Then
                    fld.ShowCodes = sc
                End If
            Next
        Next
    End Sub
    Private Sub TocToggleShowFieldCodesWord(sc As Boolean)
        Dim doc As word.Document = wdObj.ActiveDocument
        For Each toc As Microsoft.Office.Interop.Word.TableOfContents In doc.TablesOfContents
            Dim rngtoc = toc.Range.Duplicate
            Dim paras = rngtoc.Paragraphs
            Dim cntparas = paras.Count
            ' Covers paragraph 2 up to, but not including, the second-to-last paragraph. With six
            ' paragraphs, the range runs from the start of paragraph 2 to the start of paragraph
            ' 5. ToggleShowCodes flips each field's current state rather than setting it to sc, so
            ' the display comes back only when True and False calls come in pairs. The table needs
            ' at least two paragraphs for paras(2) to exist.
            doc.Range(paras(2).Range.Start, paras(cntparas - 1).Range.Start).Fields.ToggleShowCodes()
            ' The table's second field is set directly to sc instead of being flipped.
            If sc Then
                rngtoc.Fields(2).ShowCodes = True
            Else
                rngtoc.Fields(2).ShowCodes = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves the selection to where bmName occurs as text, searching from the current selection and
    ''' wrapping round the document, with field codes made visible first. Names beginning with _TOC,
    ''' in any case, are treated as table-of-contents targets. The field-code display is put back on
    ''' both the found and the not-found paths.
    ''' </summary>
    Friend Sub ReturnRefCRLocBookmark(bmName As String) 'bm被删除的时候会异常
        Dim normalview As Boolean
        Dim refReviewingpaneclosed As Boolean
        Dim locintoc As Boolean
        Dim togglemanually As Boolean
        Dim orgGoToRefview As Microsoft.Office.Interop.Word.Pane = Nothing
        Dim refpane As Microsoft.Office.Interop.Word.Pane = Nothing

        If bmName.ToUpper.StartsWith("_TOC") Then
            locintoc = True
        End If
        Dim refview As word.View
        Dim sel As word.Selection = wdObj.Selection
        Dim currentpane = sel.Application.ActiveWindow
        With currentpane ' win
            ' In reference-editing mode the search runs in pane 1. If the pane after it is active,
            ' pane 1 is activated and normalview records that focus must be handed back should the
            ' search fail.
            If refEditing Then
                refpane = .Panes(1)
                orgGoToRefview = .Panes(1).Next
                If .ActivePane Is orgGoToRefview Then
                    refpane.Activate()
                    normalview = True
                End If
                refview = refpane.View
            Else
                refview = .View
            End If
            With refview
                ' For table targets the table codes are toggled. Otherwise the view's codes are
                ' turned on only when they are off, and togglemanually records that this method
                ' must turn them off again.
                If locintoc Then
                    TocToggleShowFieldCodes(True)
                ElseIf Not .ShowFieldCodes Then
                    .ShowFieldCodes = True
                    togglemanually = True
                End If
            End With
        End With
        ' rng starts as the selection's range. Execute narrows rng to the match while the
        ' selection has not moved yet, which is why sel.Range still gives the pre-jump position
        ' stored in rngB4Jump.
        Dim rng As word.Range = sel.Range
        With rng.Find
            .ClearFormatting()
            .Text = bmName
            ' MatchByte makes the search tell full-width from half-width characters, so only a
            ' name of the exact width matches.
            .MatchByte = True
            .MatchWildcards = False
            .Forward = True
            .Wrap = word.WdFindWrap.wdFindContinue
            If .Execute Then
                rngB4Jump = sel.Range
                If togglemanually Then
                    refview.ShowFieldCodes = False
                ElseIf locintoc Then
                    TocToggleShowFieldCodes(False)
                End If
                ' A bookmark from GetConsecBM4mRng takes priority. Otherwise a table target
                ' selects a field in the match's paragraph (field 2 under WPS, field 1 under
                ' Word), and any other target selects the matched text.
                Dim aBm = GetConsecBM4mRng(rng)
                If IsNothing(aBm) Then
                    If locintoc Then
                        If wpsVersion Then
                            rng.Paragraphs(1).Range.Fields(2).Select()
                        Else
                            rng.Paragraphs(1).Range.Fields(1).Select()
                        End If
                    Else
                        rng.Select()
                    End If
                Else
                    aBm.Select()
                End If
            Else
                If togglemanually Then
                    refview.ShowFieldCodes = False
                ElseIf locintoc Then
                    TocToggleShowFieldCodes(False)
                End If
                ' Focus returns to the originally active pane only on this failure path; after a
                ' successful jump, pane 1 stays active.
                If normalview Then orgGoToRefview.Activate()
                Dim wdver As String = If(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                TadShowMsg(My.Resources.TadStrings.msgCurBmNotRefed, wdver, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Selects from the first endnote's first paragraph and extends by refcnt - 1 further
    ''' paragraphs; with 4 endnotes, the end moves 3 paragraphs. This covers the endnotes exactly
    ''' only when each one is a single paragraph, and Endnotes(1) requires at least one endnote.
    ''' </summary>
    Private Sub SelectAllRefsEndnote() 'selectAllRefs
        Dim refcnt As Integer
        Dim doc As word.Document = wdObj.ActiveDocument
        refcnt = doc.Endnotes.Count
        doc.Endnotes(1).Range.Paragraphs(1).Range.Select()
        If refcnt > 1 Then
            wdObj.Selection.MoveEnd(word.WdUnits.wdParagraph, refcnt - 1)
        End If
        ActivateWdObj2(wdObj)
    End Sub
    ''' <summary>
    ''' Selects the range GetRngRefs reports for a list-paragraph reference section. When it returns
    ''' Nothing, the user is warned with msgWrongPlaceRefsEndLoc instead. The host window is
    ''' activated either way.
    ''' </summary>
    Private Sub SelectAllRefsListPara()
        Dim rngref As word.Range = GetRngRefs()
        If IsNothing(rngref) Then
            Dim wdver As Object = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, wdver, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            ActivateWdObj2(wdObj)
        Else
            rngref.Select()
            ActivateWdObj2(wdObj)
        End If
    End Sub
    Private Sub SelectAllRefs()
        If RefListPara Then
            SelectAllRefsListPara()
        Else
            SelectAllRefsEndnote()
        End If
    End Sub
    ''' <summary>
    ''' Searches the whole document content for the first occurrence of bmName, without wrapping.
    ''' Returns the range narrowed to that match, or Nothing when there is none, and leaves the
    ''' selection unchanged.
    ''' </summary>
    Private Function GetRngInsideRefFieldByBmName(bmName As String) As word.Range
        Dim rngtoref As word.Range
        Dim aDoc As word.Document = wdObj.ActiveDocument
        rngtoref = aDoc.Content
        With rngtoref.Find
            .ClearFormatting()
            .Text = bmName
            .MatchByte = True
            .MatchWildcards = False
            .Forward = True
            .Wrap = word.WdFindWrap.wdFindStop
            If .Execute Then
                Return rngtoref
            End If
        End With
        Return Nothing
    End Function
    Private Sub CommitReturnRefCRLoc()
        If RefListPara Then
            ReturnRefCRLocListPara()
        Else
            ReturnRefCRLocEndNote()
        End If
    End Sub
    ''' <summary>
    ''' Extends the selection to its whole first paragraph, including the paragraph mark. Any error
    ''' is swallowed, so a failure leaves the selection as it was.
    ''' </summary>
    Private Sub CommitSelectParaAndSign()
        Try
            With wdObj.Selection
                .Paragraphs(1).Range.Select()
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CommitSelectPara()
        Try
            With wdObj.Selection
                .Paragraphs(1).Range.Select()
                ' Shrinking the end by one character drops the paragraph mark, leaving just the
                ' paragraph's text selected.
                .MoveLeft(word.WdUnits.wdCharacter, 1, word.WdMovementType.wdExtend)
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Duplicates the current chapter or section by pasting a copy at its start, so the original
    ''' ends up below the copy. Bookmarks at the section start (other than _Toc ones) are collected
    ''' first, and RenewBmInRng is applied to the original after copying. Each collected name is
    ''' then re-added where the paste leaves the selection, all fields are updated, and the caret is
    ''' placed at the start of the copy.
    ''' </summary>
    Private Sub CommitCopyChapSecDownward()
        Dim namelist As New List(Of String)
        Dim aName As String
        Dim chapsecrng As Microsoft.Office.Interop.Word.Range = GetCurChapSecRng()
        If IsNothing(chapsecrng) Then Exit Sub
        Dim adoc As word.Document = wdObj.ActiveDocument
        adoc.Range(chapsecrng.Start, chapsecrng.Start).Select()
        Dim sel As word.Selection = wdObj.Selection
        Dim insertionpoint As Integer
        ' Hidden bookmarks are shown while collecting so they are included. The _Toc check here is
        ' case-sensitive, unlike the ToUpper test in ReturnRefCRLocBookmark.
        sel.Bookmarks.ShowHidden = True
        For Each bm As word.Bookmark In sel.Bookmarks 'range和selection集合有微小差异，无法通用
            aName = bm.Name
            If Not aName.StartsWith("_Toc") Then
                namelist.Add(aName)
            End If
        Next
        sel.Bookmarks.ShowHidden = False
        chapsecrng.Copy()
        RenewBmInRng(chapsecrng)
        insertionpoint = sel.Start
        sel.Paste()
        ' Adding a bookmark under an existing name moves that bookmark, so each collected name
        ' ends up at the point where the paste left the selection.
        For Each aName In namelist
            sel.Bookmarks.Add(aName)
        Next
        adoc.Range(insertionpoint, insertionpoint).Select()
        adoc.Fields.Update()
    End Sub
    ''' <summary>
    ''' Follows the same steps as the downward copy but is anchored at the section end. The copy is
    ''' therefore pasted after the original, and bookmarks found at that end point are re-added
    ''' after the paste.
    ''' </summary>
    Private Sub CommitCopyChapSecUpward()
        Dim namelist As New List(Of String)
        Dim aName As String
        Dim chapsecrng As Microsoft.Office.Interop.Word.Range = GetCurChapSecRng()
        If IsNothing(chapsecrng) Then Exit Sub
        Try
            wdObj.ActiveDocument.Range(chapsecrng.End, chapsecrng.End).Select()
        Catch ex As Exception
            ' If the end position cannot be selected, the position one character earlier is used
            ' instead.
            wdObj.ActiveDocument.Range(chapsecrng.End - 1, chapsecrng.End - 1).Select()
        End Try
        Dim sel As word.Selection = wdObj.Selection
        Dim insertionpoint As Integer
        sel.Bookmarks.ShowHidden = True
        For Each bm As word.Bookmark In sel.Bookmarks
            aName = bm.Name
            If Not aName.StartsWith("_Toc") Then
                namelist.Add(aName)
            End If
        Next
        sel.Bookmarks.ShowHidden = False
        chapsecrng.Copy()
        RenewBmInRng(chapsecrng)
        insertionpoint = sel.Start
        sel.Paste()
        For Each aName In namelist
            sel.Bookmarks.Add(aName)
        Next
        Dim adoc As word.Document = wdObj.ActiveDocument
        adoc.Range(insertionpoint, insertionpoint).Select()
        adoc.Fields.Update()
    End Sub
    ''' <summary>
    ''' The OLE message filter is revoked only around GetCurChapSecRng, and only when the form was
    ''' not created from the ribbon; it is registered again right after. The found range is then
    ''' selected from start to end.
    ''' </summary>
    Private Sub CommitSelectChapSec() '这个是渲染出来适合插入、拷贝等等用的selection
        If Not created4mRibbon Then
            OleMessageFilter.Revoke()
        End If
        Dim chapsecrng As Microsoft.Office.Interop.Word.Range = GetCurChapSecRng()
        If Not created4mRibbon Then
            OleMessageFilter.Register()
        End If
        If IsNothing(chapsecrng) Then Exit Sub
        Dim adoc As word.Document = wdObj.ActiveDocument
        adoc.Range(chapsecrng.Start, chapsecrng.End).Select()
    End Sub
    ''' <summary>
    ''' With an empty selection, the user is asked whether to act on the whole document. A Yes
    ''' unlinks every document field, replacing it with its result, and converts text-box fields
    ''' too. A non-empty selection is handled the same way on its own fields and range, without
    ''' asking. Unlink is skipped when the count is 0.
    ''' </summary>
    Private Sub CommitFieldsConvert2Text()
        Dim res As Integer
        Dim wdverInfo As Object
        Dim wdverPrompt As Object
        With wdObj.Selection
            wdverInfo = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            wdverPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            If .Start = .End Then
                If TadShowMsg(My.Resources.TadStrings.msgNoFieldsInSel4Convert, wdverPrompt,
                   MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, Nothing) = Windows.Forms.DialogResult.Yes Then
                    res = .Document.Fields.Count
                    If Not res = 0 Then .Document.Fields.Unlink()
                    ConvertTextboxFields2TextInDoc(.Document)
                    Me.Activate()
                    TadShowMsg(My.Resources.TadStrings.msgFieldsConvert2Text, wdverInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                End If
            Else
                res = .Fields.Count
                If Not res = 0 Then .Fields.Unlink()
                ConvertTextboxFields2TextInSel(.Range)
                Me.Activate()
                TadShowMsg(My.Resources.TadStrings.msgFieldsConvert2Text, wdverInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Uses the same empty-selection prompt as the text conversion. Locked = 0 clears the lock so
    ''' the fields can update again, including those in text boxes.
    ''' </summary>
    Private Sub CommitFieldsUnlock()
        Dim res As Integer
        Dim wdverInfo As Object
        Dim wdverPrompt As Object
        With wdObj.Selection
            wdverInfo = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            wdverPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            If .Start = .End Then
                If TadShowMsg(My.Resources.TadStrings.msgNoFieldsInSel4Unlock, wdverPrompt,
                   MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, Nothing) = Windows.Forms.DialogResult.Yes Then
                    res = .Document.Fields.Count
                    If Not res = 0 Then .Document.Fields.Locked = 0
                    UnlockTextboxFieldsInDoc(.Document)
                    Me.Activate()
                    TadShowMsg(My.Resources.TadStrings.msgFieldsUnlock, wdverInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                End If
            Else
                res = .Fields.Count
                If Not res = 0 Then .Fields.Locked = 0
                UnlockTextboxFieldsInSel(.Range)
                Me.Activate()
                TadShowMsg(My.Resources.TadStrings.msgFieldsUnlock, wdverInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Uses the same prompt pattern as the unlock command. Locked = -1 is the COM true value and
    ''' locks the fields against updates, with text-box fields handled by LockTextboxFieldsInDoc or
    ''' LockTextboxFieldsInSel.
    ''' </summary>
    Private Sub CommitFieldsLock()
        Dim res As Integer
        Dim wdverInfo As Object
        Dim wdverPrompt As Object
        With wdObj.Selection
            wdverInfo = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            wdverPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            If .Start = .End Then
                If TadShowMsg(My.Resources.TadStrings.msgNoFieldsInSel4Lock, wdverPrompt,
                   MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, Nothing) = Windows.Forms.DialogResult.Yes Then
                    res = .Document.Fields.Count
                    If Not res = 0 Then .Document.Fields.Locked = -1
                    LockTextboxFieldsInDoc(.Document)
                    Me.Activate()
                    TadShowMsg(My.Resources.TadStrings.msgFieldsLock, wdverInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                End If
            Else
                res = .Fields.Count
                If Not res = 0 Then .Fields.Locked = -1
                LockTextboxFieldsInSel(.Range)
                Me.Activate()
                TadShowMsg(My.Resources.TadStrings.msgFieldsLock, wdverInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs SelectSimilarFormatting through the host to extend the selection to all text formatted
    ''' like the current selection, then unlocks the fields in it. If the command fails, the user is
    ''' warned and nothing is unlocked.
    ''' </summary>
    Private Sub CommitCapNumUnlock()
        Dim res As Integer
        Try
            wdObj.Run("SelectSimilarFormatting")
        Catch ex As Exception
            TadShowMsg(My.Resources.TadStrings.msgRunMacroSelectSimilarFormattingFailed, My.Resources.TadStrings.msgExceptionWord, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
            Exit Sub
        End Try
        With wdObj.Selection
            res = .Fields.Count
            If Not res = 0 Then .Fields.Locked = 0
        End With
    End Sub
#End Region
#End Region
End Class
