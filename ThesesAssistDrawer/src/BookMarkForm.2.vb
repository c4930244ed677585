Imports Microsoft.Office.Interop

Partial Public Class BookMarkForm

    ''' <summary>
    ''' Selects the bookmark in the document. With several names selected, each click goes to the
    ''' next of them in turn.
    ''' </summary>
    Private Sub btnGoto_Click(sender As Object, e As EventArgs) Handles btnGoto.Click
        ' With nothing selected the click does nothing, which also keeps the Mod below from
        ' dividing by zero.
        If lboBmNames.SelectedItems.Count = 0 Then Return
        ' selIdx is kept between clicks and is folded back into range here, because the selection
        ' may have shrunk since the last click. For example, with three names selected and selIdx
        ' at 5, it becomes 2.
        selIdx = selIdx Mod lboBmNames.SelectedItems.Count
        Dim bookMark As String = lboBmNames.SelectedItems(selIdx).ToString
        ' The index moves on only after the name is read, so the next click takes the following
        ' selected name and wraps to the first after the last.
        selIdx += 1
        GotoBm(bookMark)
    End Sub

    ''' <summary>
    ''' Does nothing on the first item, or when nothing is selected (SelectedIndex -1).
    ''' </summary>
    Private Sub btnGotoPrev_Click(sender As Object, e As EventArgs) Handles btnGotoPrev.Click
        If lboBmNames.SelectedIndex > 0 Then GotoListItem(lboBmNames.SelectedIndex - 1)
    End Sub

    ''' <summary>
    ''' With nothing selected, SelectedIndex is -1, so a non-empty list goes to item 0. An empty
    ''' list gives -1 &lt; -1, which is false, so nothing happens.
    ''' </summary>
    Private Sub btnGotoNext_Click(sender As Object, e As EventArgs) Handles btnGotoNext.Click
        If lboBmNames.SelectedIndex < lboBmNames.Items.Count - 1 Then GotoListItem(lboBmNames.SelectedIndex + 1)
    End Sub

    Private Sub GotoListItem(idx As Integer)
        ' In a multi-selection list, setting SelectedIndex adds to the current selection. Clearing
        ' first leaves exactly one item, so SelectedItem below is the one just chosen.
        lboBmNames.ClearSelected()
        lboBmNames.SelectedIndex = idx
        GotoBm(lboBmNames.SelectedItem.ToString)
    End Sub

    Private Sub GotoBm(bookMark As String)
        ' A name that is no longer in the document gets a message with the name after a blank
        ' line. The document is left untouched.
        If Not mf.CheckBmExist(bookMark) Then
            Dim strText As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgBookmarkNotExistWPS, _
                                         My.Resources.TadStrings.msgBookmarkNotExistWord) & vbCrLf & vbCrLf & bookMark
            Dim strPrompt As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(strText, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Return
        End If
        With mf
            ' created4mRibbon picks which pre/post pair brackets the selection. The Finally makes
            ' the matching post call run even if Select throws.
            If .created4mRibbon Then
                .AddinPreTadNoUndo()
                Try
                    wdObj.ActiveDocument.Bookmarks(bookMark).Select()
                Finally
                    .AddinPostTadNoUndo(False)
                End Try
            Else
                .preTadNoUndo()
                Try
                    wdObj.ActiveDocument.Bookmarks(bookMark).Select()
                Finally
                    .postTadNoUndo(True)
                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes every selected bookmark that still exists, then re-reads the list.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' The names are copied to strings before any document change, so the loop does not depend
        ' on the list's live selection.
        Dim names As New List(Of String)
        For Each objValue In lboBmNames.SelectedItems
            names.Add(objValue.ToString)
        Next
        With mf
            ' One named pre/post pair brackets all the deletions. The Finally closes it even when
            ' a delete throws.
            If .created4mRibbon Then .AddinPreTad("TAD_DeleteBookmark") Else .preTad("TAD_DeleteBookmark")
            Try
                For Each bookMark In names
                    ' Names already gone from the document are skipped instead of raising an
                    ' error.
                    If .CheckBmExist(bookMark) Then wdObj.ActiveDocument.Bookmarks(bookMark).Delete()
                Next
            Finally
                If .created4mRibbon Then .AddinPostTad(False) Else .postTad(False)
            End Try
        End With
        ' The list is re-read only after the bracket has closed.
        RefreshBmNames(True)
    End Sub

    ' Copy variants: 1 = the text each bookmark marks, 2 = name and text separated by a tab (the
    ' list that the batch bookmark insertion reads from the clipboard), 4 = a REF field code for
    ' each bookmark. Variant 3 (names only) is tsmiCopy3 / tsmiCopyAll3.
    Private Sub tsmiCopy_Click(sender As Object, e As EventArgs) Handles tsmiCopy.Click
        CopyBms(lboBmNames.SelectedItems, 1, My.Resources.TadStrings.msgCopyBMs)
    End Sub

    Private Sub tsmiCopy2_Click(sender As Object, e As EventArgs) Handles tsmiCopy2.Click
        CopyBms(lboBmNames.SelectedItems, 2, My.Resources.TadStrings.msgCopyBMs2)
    End Sub

    Private Sub tsmiCopy4_Click(sender As Object, e As EventArgs) Handles tsmiCopy4.Click
        CopyBms(lboBmNames.SelectedItems, 4, My.Resources.TadStrings.msgCopyBMs4)
    End Sub

    Private Sub tsmiCopyAll_Click(sender As Object, e As EventArgs) Handles tsmiCopyAll.Click
        CopyBms(lboBmNames.Items, 1, My.Resources.TadStrings.msgCopyBMsAll)
    End Sub

    Private Sub tsmiCopyAll2_Click(sender As Object, e As EventArgs) Handles tsmiCopyAll2.Click
        CopyBms(lboBmNames.Items, 2, My.Resources.TadStrings.msgCopyBMsAll2)
    End Sub

    Private Sub tsmiCopyAll4_Click(sender As Object, e As EventArgs) Handles tsmiCopyAll4.Click
        CopyBms(lboBmNames.Items, 4, My.Resources.TadStrings.msgCopyBMsAll4)
    End Sub

    ''' <summary>
    ''' Kind 1 takes the marked text, and kind 2 takes the name, a tab, then the text. Every other
    ''' kind, 4 included, gives "REF name \h". Names missing from the document are skipped, and
    ''' lines are joined by CRLF with no trailing break.
    ''' </summary>
    Private Sub CopyBms(items As IEnumerable, kind As Integer, msg As String)
        Dim lines As New List(Of String)
        For Each objValue In items
            Dim bookmark As String = objValue.ToString
            If Not mf.CheckBmExist(bookmark) Then Continue For
            Select Case kind
                Case 1
                    lines.Add(wdObj.ActiveDocument.Bookmarks(bookmark).Range.Text)
                Case 2
                    lines.Add(bookmark & vbTab & wdObj.ActiveDocument.Bookmarks(bookmark).Range.Text)
                Case Else
                    lines.Add("REF " & bookmark & " \h")
            End Select
        Next
        ' If no line was collected, SetText gets an empty string and throws. The empty Catch
        ' swallows this and any other clipboard failure, so the clipboard stays cleared and no
        ' message is shown.
        Try
            Clipboard.Clear()
            Clipboard.SetText(String.Join(vbCrLf, lines))
            Dim strPrompt As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(msg, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Catch ex As Exception

        End Try
    End Sub
End Class
