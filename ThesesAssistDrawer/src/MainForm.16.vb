' Inserts queued bookmarks at the Word selection, and runs a wildcard search over the whole
' document or the current selection that can reshape each match and then, in batch, replace text,
' paste clipboard content, insert REF cross-reference fields, wrap content in field braces or
' resize inline figures. The search phase adjusts each hit, collects the ranges one mode needs
' into a local list and marks every hit with an everyone-editor permission. The post-phases then
' walk that list in a fixed order and report progress through wsForm.UpdateSearchStatus. At the
' end the marked ranges, including those kept in the form-level rngListSearch, are selected
' together and their markers removed. Any "text, tab, bookmark name" lines gathered along the way
' are put on the clipboard.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Walks bmList in order. Each entry holds a bookmark name at index 0 and optional text at
    ''' index 1. An entry with no text gets a point bookmark at the selection. An entry with text
    ''' has that text typed and gets a bookmark spanning exactly it. Two paragraph marks follow
    ''' every entry, so consecutive bookmarks land in separate paragraphs. The list is only read
    ''' here, not cleared.
    ''' </summary>
    Private Sub InsertBookmarkBatchOtherRow()
        Try
            Dim outstr As String
            Dim appendstr As String
            Dim queueCount As Integer = bmList.Count
            Dim wdWinSel As Word.Selection = wdObj.Selection
            For i As Integer = 0 To queueCount - 1
                outstr = bmList(i)(0)
                appendstr = bmList(i)(1)
                If appendstr = "" Then
                    wdObj.ActiveDocument.Bookmarks.Add(outstr, wdWinSel.Range)
                    wdWinSel.TypeParagraph()
                    wdWinSel.TypeParagraph()
                Else
                    ' Start is read before typing and End after, because TypeText leaves the
                    ' selection collapsed after the inserted text. For example, start 100 and
                    ' typing "abc" gives end 103, so the bookmark covers 100 to 103.
                    Dim startPos As Integer = wdWinSel.Start
                    wdWinSel.TypeText(appendstr)
                    Dim endPos As Integer = wdWinSel.End
                    Dim rng As Word.Range = wdObj.ActiveDocument.Range(startPos, endPos)
                    wdObj.ActiveDocument.Bookmarks.Add(outstr, rng)
                    wdWinSel.TypeParagraph()
                    wdWinSel.TypeParagraph()
                End If
            Next
            wdWinSel = Nothing
        Catch ex As Exception
            ' A failure stops the loop at the current entry, and bookmarks already added stay in
            ' the document. The caption depends on wpsVersion.
            TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Queue read by InsertBookmarkBatchOtherRow; every element must hold at least two strings.
    ''' </summary>
    Private bmList As New List(Of String())

    ''' <summary>
    ''' 通魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾆ･魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾒｪ魹ｽ魹ｽ魹ｽﾚ｡魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾐ｡魹ｽ魹ｽ魹ｽ
    ''' </summary>
    ''' <param name="srchTxt">魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾎｪ魹ｽ魹ｽ魹ｽﾖｷ魹ｽ魹ｽ魹ｽﾆ･魹ｽ茱ｩ</param>
    ''' <param name="paraAlign">魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ</param>
    ''' <param name="stlName">魹ｽ魹ｽ魹ｽ魹ｽﾊｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ</param>
    ''' <returns>魹ｽ魹ｽ魹ｽﾘｰ魹ｽ魹ｽ魹ｽ魹ｽﾊｽ魹ｽ羇｢魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾂｷ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾒｷ魹ｽ魹ｽ魹ｽﾇｰ魹ｽ魹ｽ魹ｽ魹ｽ</returns>
    Friend Function BatSelByWildcardWord(srchTxt As String, paraAlign As Integer, outlineLvl As Integer, stlName As String,
                                         bExpand2Para As Boolean, bExpand2ParaAndSign As Boolean, bCollapse2Start As Boolean, bCollapse2End As Boolean,
                                         startMove As Integer, endMove As Integer, bAddPlaceHolder As Boolean, bRightAdd As Boolean, placeHolder As String,
                                         bBatchReplace As Boolean, bRefNum As Boolean, Optional dataList As List(Of String) = Nothing,
                                         Optional bmDict As Dictionary(Of String, String) = Nothing, Optional bmPrefix As String = "",
                                         Optional bBatchRef As Boolean = False, Optional bBatchCB As Boolean = False, Optional bBatchFieldBraces As Boolean = False,
                                         Optional bBatchFigSizeAdjust As Boolean = False) As Integer()
        ' Ranges handed to the post-phases below. A hit is added for the first enabled mode in the
        ' order replace, clipboard, reference, then field braces or figure size, so each hit is
        ' added at most once.
        Dim rngList As New List(Of Word.Range)
        Dim txt2cb1 As String = ""
        ' rngListSearch lives on the form between calls. It is emptied here unless bKeepPrevSearch
        ' is set, which lets earlier results be reselected at the end together with the new ones.
        If IsNothing(Me.rngListSearch) Then
            Me.rngListSearch = New List(Of Word.Range)
        Else
            If Not Me.bKeepPrevSearch Then Me.rngListSearch.Clear()
        End If
        Dim wdDoc As Word.Document = Me.wdObj.ActiveDocument
        Dim aaa As Object = Word.WdEditorType.wdEditorEveryone
        ' Clearing every everyone-editor permission first means the final SelectAllEditableRanges
        ' sees only ranges marked during this call or re-marked from rngListSearch.
        wdDoc.DeleteAllEditableRanges(aaa)
        Dim dataCount As Integer
        Dim dataIdx As Integer = 0
        Dim repCnt As Integer = 0
        ' dataCount stays 0 when no dataList is passed.
        If Not IsNothing(dataList) Then dataCount = dataList.Count
        Dim bBmProvided As Boolean = IIf(bmPrefix <> "", True, False)

        Dim dictEnabled As Boolean
        ' Dictionary replacement applies only with a non-empty bmDict; otherwise replacement
        ' cycles through dataList.
        If IsNothing(bmDict) OrElse bmDict.Count <= 0 Then
            dictEnabled = False
        Else
            dictEnabled = True
        End If
        Dim enableDict As Boolean = IIf(dictEnabled, True, False)

        Dim birdSearched As Integer = 0
        Dim selCnt As Integer = 0
        With Me.wdObj.Selection
            ' A collapsed selection searches the whole document; otherwise only hits inside the
            ' selection are used.
            If .Start = .End Then
                Dim srchRng As Word.Range = wdDoc.Content
                With srchRng.Find
                    .ClearFormatting()
                    SetParaAlign4Find(paraAlign, srchRng.Find)
                    SetOutlineLvl4Find(outlineLvl, srchRng.Find)
                    SetStyleName4Find(stlName, srchRng.Find)
                    .Text = srchTxt
                    .MatchWildcards = True
                    .Forward = True
                    .Wrap = Word.WdFindWrap.wdFindStop
                    ' Each Execute moves srchRng onto the next hit. A copy is taken before srchRng
                    ' collapses to its end, so the next search resumes after this hit and later
                    ' edits to the copy do not move the search position.
                    While .Execute
                        Dim rngTmp As Word.Range = srchRng.Duplicate
                        srchRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

                        '魹ｽ魹ｽ魹ｽ魹ｽﾝｲ魹ｽ魹ｽ滄ｶ魹ｽ魹ｽ魹ｽﾐｷ魹ｽﾎｧ
                        If bExpand2Para Then
                            ' Expanding to the paragraph includes its trailing paragraph mark.
                            ' Moving End back one character leaves only the text, while the
                            ' ParaAndSign option keeps the mark.
                            rngTmp.Expand(Word.WdUnits.wdParagraph)
                            rngTmp.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        ElseIf bExpand2ParaAndSign Then
                            rngTmp.Expand(Word.WdUnits.wdParagraph)
                        End If
                        If bCollapse2Start Then
                            rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                        ElseIf bCollapse2End Then
                            rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                        End If
                        ' Offsets apply after any collapse. For example, collapsing to the end and
                        ' then endMove 3 gives the three characters after the hit, and a negative
                        ' startMove extends the range to the left.
                        If startMove <> 0 Then rngTmp.MoveStart(Word.WdUnits.wdCharacter, startMove)
                        If endMove <> 0 Then rngTmp.MoveEnd(Word.WdUnits.wdCharacter, endMove)
                        '魹ｽ魹ｽ魹ｽ魹ｽﾕｼﾎｻ魹ｽ魹ｽ
                        If bAddPlaceHolder Then
                            ' On a collapsed range, InsertAfter and InsertBefore expand the range
                            ' to cover the inserted placeholder. All later steps therefore act on
                            ' the placeholder rather than on the hit.
                            If bRightAdd Then
                                rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                                rngTmp.InsertAfter(placeHolder)
                            Else
                                rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                                rngTmp.InsertBefore(placeHolder)
                            End If
                        End If
                        '魹ｽ魹ｽ魹ｽﾃ｣魹ｽ
                        If bBatchReplace Then rngList.Add(rngTmp.Duplicate)
                        ''魹ｽ魹ｽ魹ｽ魹ｽﾗｨ魹ｽ魹ｽ
                        If bBatchCB Then
                            If Not bBatchReplace Then rngList.Add(rngTmp.Duplicate)
                        Else
                            ' Outside clipboard mode, a non-empty prefix bookmarks each adjusted
                            ' range immediately under a name from GetBmNameRandom. It also records
                            ' one "text, tab, name" line in txt2cb1, with spaces removed from the
                            ' text.
                            If bmPrefix <> "" Then
                                Dim newBmName As String = GetBmNameRandom(bmPrefix)
                                wdObj.ActiveDocument.Bookmarks.Add(newBmName, rngTmp)
                                txt2cb1 = txt2cb1 & DelSpacesInText(rngTmp.Text) & vbTab & newBmName & vbCrLf
                            End If
                        End If
                        ''魹ｽ魹ｽﾌｬ魹ｽ魹ｽ魹ｽ魹ｽ
                        If bBatchRef AndAlso Not (bBatchReplace OrElse bBatchCB) Then rngList.Add(rngTmp.Duplicate)
                        ''魹ｽ魹ｽ魹ｽ魹ｽﾗｨ魹ｽ 魹ｽ魹ｽ 魹ｽ魹ｽ魹ｽ魹ｽﾓｦ魹ｽ魹ｽ魹ｽ魹ｽ
                        If (bBatchFieldBraces OrElse bBatchFigSizeAdjust) AndAlso Not (bBatchReplace OrElse bBatchCB OrElse bBatchRef) Then rngList.Add(rngTmp.Duplicate)

                        Try
                            ' The everyone-editor permission serves as a marker so all hits can be
                            ' selected at once at the end. Failures are ignored, so one bad range
                            ' does not stop the search.
                            rngTmp.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                            If bKeepPrevSearch Then Me.rngListSearch.Add(rngTmp.Duplicate)
                        Catch ex As Exception

                        End Try
                        '魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾔｻ魹ｽﾈ｡
                        selCnt += 1
                    End While
                End With
            Else
                Dim srchRng As Word.Range = .Range
                ' selRange keeps the original selection bounds, because Execute keeps moving
                ' srchRng.
                Dim selRange As Word.Range = srchRng.Duplicate
                With srchRng.Find
                    .ClearFormatting()
                    SetParaAlign4Find(paraAlign, srchRng.Find)
                    SetOutlineLvl4Find(outlineLvl, srchRng.Find)
                    SetStyleName4Find(stlName, srchRng.Find)
                    .Text = srchTxt
                    .MatchWildcards = True
                    .Forward = True
                    .Wrap = Word.WdFindWrap.wdFindStop
                    While .Execute
                        Dim rngTmp As Word.Range = srchRng.Duplicate
                        ' The loop ends at the first hit that lies outside the original selection.
                        If Not rngTmp.InRange(selRange) Then Exit While
                        srchRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                        '魹ｽ魹ｽ魹ｽ魹ｽﾝｲ魹ｽ魹ｽ滄ｶ魹ｽ魹ｽ魹ｽﾐｷ魹ｽﾎｧ
                        If bExpand2Para Then
                            rngTmp.Expand(Word.WdUnits.wdParagraph)
                            rngTmp.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        ElseIf bExpand2ParaAndSign Then
                            rngTmp.Expand(Word.WdUnits.wdParagraph)
                        End If
                        If bCollapse2Start Then
                            rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                        ElseIf bCollapse2End Then
                            rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                        End If
                        If startMove <> 0 Then rngTmp.MoveStart(Word.WdUnits.wdCharacter, startMove)
                        If endMove <> 0 Then rngTmp.MoveEnd(Word.WdUnits.wdCharacter, endMove)
                        '魹ｽ魹ｽ魹ｽ魹ｽﾕｼﾎｻ魹ｽ魹ｽ
                        If bAddPlaceHolder Then
                            If bRightAdd Then
                                rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                                rngTmp.InsertAfter(placeHolder)
                            Else
                                rngTmp.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                                rngTmp.InsertBefore(placeHolder)
                            End If
                        End If
                        '魹ｽ魹ｽ魹ｽ魹ｽ
                        If bBatchReplace Then rngList.Add(rngTmp.Duplicate)
                        ''魹ｽ魹ｽ魹ｽ魹ｽﾗｨ魹ｽ魹ｽ
                        If bBatchCB Then
                            If Not bBatchReplace Then rngList.Add(rngTmp.Duplicate)
                        Else
                            If bmPrefix <> "" Then
                                Dim newBmName As String = GetBmNameRandom(bmPrefix)
                                wdObj.ActiveDocument.Bookmarks.Add(newBmName, rngTmp)
                                txt2cb1 = txt2cb1 & DelSpacesInText(rngTmp.Text) & vbTab & newBmName & vbCrLf
                            End If
                        End If
                        '魹ｽ魹ｽ魹ｽ魹ｽ
                        If bBatchRef AndAlso Not (bBatchReplace OrElse bBatchCB) Then rngList.Add(rngTmp.Duplicate)
                        ''魹ｽ魹ｽ魹ｽ魹ｽﾗｨ 魹ｽ魹ｽ 魹ｽ魹ｽ魹ｽ魹ｽﾓｦ魹ｽ魹ｽ魹ｽ魹ｽ
                        If (bBatchFieldBraces OrElse bBatchFigSizeAdjust) AndAlso Not (bBatchReplace OrElse bBatchCB OrElse bBatchRef) Then rngList.Add(rngTmp.Duplicate)

                        Try
                            rngTmp.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                            If bKeepPrevSearch Then Me.rngListSearch.Add(rngTmp.Duplicate)
                        Catch ex As Exception

                        End Try
                        '魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾔｻ魹ｽﾈ｡
                        selCnt += 1
                    End While
                End With
            End If
        End With
        ' The post-phases run in this order over the same rngList. dataIdx and repCnt keep
        ' counting across all of them.
        If bBatchReplace Then
            For Each srchRng As Word.Range In rngList
                ' In dictionary mode, a range changes only when its exact text is a key, yet it
                ' still counts in repCnt.
                If enableDict Then
                    Dim ThisStr As String = srchRng.Text
                    If bmDict.ContainsKey(ThisStr) Then
                        srchRng.Text = bmDict(ThisStr)
                    End If
                Else
                    ' Values cycle through dataList. With 3 items and 5 ranges, indexes 0, 1, 2,
                    ' 0, 1 are used.
                    Dim repTxt As String = dataList(dataIdx Mod dataCount)
                    srchRng.Text = repTxt
                End If
                dataIdx += 1
                repCnt += 1
                Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
            Next
        End If
        ' In clipboard mode, bCBempty deletes each range's content instead of pasting. Pasting
        ' happens before txt2cb1 is written to the clipboard at the end, so every range receives
        ' the same clipboard content.
        If bBatchCB Then
            If bmPrefix <> "" Then
                If bCBempty Then
                    For Each srchRng As Word.Range In rngList
                        srchRng.Delete()
                        Dim newBmName As String = GetBmNameRandom(bmPrefix)
                        wdObj.ActiveDocument.Bookmarks.Add(newBmName, srchRng)
                        ' The bookmark covers an emptied spot, so only its name is recorded.
                        txt2cb1 = txt2cb1 & newBmName & vbCrLf
                        dataIdx += 1
                        repCnt += 1
                        Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                Else
                    For Each srchRng As Word.Range In rngList
                        srchRng.Paste()
                        ' Fields in the pasted content are updated so their results match their
                        ' new position.
                        srchRng.Fields.Update()
                        Dim newBmName As String = GetBmNameRandom(bmPrefix)
                        wdObj.ActiveDocument.Bookmarks.Add(newBmName, srchRng)
                        txt2cb1 = txt2cb1 & DelSpacesInText(srchRng.Text) & vbTab & newBmName & vbCrLf
                        dataIdx += 1
                        repCnt += 1
                        Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                End If
            Else
                If bCBempty Then
                    For Each srchRng As Word.Range In rngList
                        srchRng.Delete()
                        dataIdx += 1
                        repCnt += 1
                        Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                Else
                    For Each srchRng As Word.Range In rngList
                        srchRng.Paste()
                        srchRng.Fields.Update()
                        dataIdx += 1
                        repCnt += 1
                        Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                End If
            End If
        End If
        ' Each range's text, with spaces removed, is looked up in bmDict. If found, the text is
        ' replaced by a REF field to that bookmark. \h makes the field a hyperlink, and bRefNum
        ' adds \n for the target's paragraph number. bmDict must be supplied in this mode.
        If bBatchRef Then
            Dim rngFld As Word.Field = Nothing
            If bRefNum Then
                For Each srchRng As Word.Range In rngList
                    ' rngFld is the last field inserted. If this range starts before that field's
                    ' result ends, the two overlap, so the lookup uses a copy that starts one
                    ' character past the result. For example, a result ending at 50 turns range 45
                    ' to 60 into 51 to 60.
                    If Not IsNothing(rngFld) AndAlso srchRng.Start < rngFld.Result.End Then
                        Dim ThisRng As Word.Range = srchRng.Duplicate
                        ThisRng.Start = rngFld.Result.End + 1
                        Dim sel_txt As String = DelSpacesInText(ThisRng.Text)
                        If bmDict.ContainsKey(sel_txt) Then
                            rngFld = wdDoc.Fields.Add(ThisRng, Word.WdFieldType.wdFieldRef, bmDict(sel_txt) & " \n \h")
                            repCnt += 1
                        End If
                    Else
                        Dim sel_txt As String = DelSpacesInText(srchRng.Text)
                        If bmDict.ContainsKey(sel_txt) Then
                            rngFld = wdDoc.Fields.Add(srchRng, Word.WdFieldType.wdFieldRef, bmDict(sel_txt) & " \n \h")
                            repCnt += 1
                        End If
                    End If
                    ' dataIdx advances for every range to drive progress; repCnt counts only
                    ' inserted fields.
                    dataIdx += 1
                    Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                Next
            Else
                For Each srchRng As Word.Range In rngList
                    If Not IsNothing(rngFld) AndAlso srchRng.Start < rngFld.Result.End Then
                        Dim ThisRng As Word.Range = srchRng.Duplicate
                        ThisRng.Start = rngFld.Result.End + 1
                        Dim sel_txt As String = DelSpacesInText(ThisRng.Text)
                        If bmDict.ContainsKey(sel_txt) Then
                            rngFld = wdDoc.Fields.Add(ThisRng, Word.WdFieldType.wdFieldRef, bmDict(sel_txt) & " \h")
                            repCnt += 1
                        End If
                    Else
                        Dim sel_txt As String = DelSpacesInText(srchRng.Text)
                        If bmDict.ContainsKey(sel_txt) Then
                            ' Only on this path is the range's style captured before insertion,
                            ' with its font copied onto the new field result.
                            Dim fontModel As Word.Style = srchRng.Style
                            rngFld = wdDoc.Fields.Add(srchRng, Word.WdFieldType.wdFieldRef, bmDict(sel_txt) & " \h")
                            rngFld.Result.Font = fontModel.Font
                            repCnt += 1
                        End If
                    End If
                    dataIdx += 1
                    Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                Next
            End If
        End If
        ' Wraps each range's content in field braces. The content is saved as WordOpenXML and
        ' deleted. An empty field is added at that spot with its codes shown, and the saved XML is
        ' inserted into the field code. RemoveParaSign is then applied to the code range.
        If bBatchFieldBraces Then
            Dim fld As Word.Field = Nothing
            For Each srchRng As Word.Range In rngList
                CustomRecordPause()
                Dim ThisXML As String = srchRng.WordOpenXML
                CustomRecordResume()
                srchRng.Delete()
                Dim addRng As Word.Range = srchRng
                fld = wdDoc.Fields.Add(addRng, Word.WdFieldType.wdFieldEmpty, "", False)
                fld.ShowCodes = True
                Dim addRng2 As Word.Range = fld.Code
                addRng2.InsertXML(ThisXML)
                RemoveParaSign(addRng2)
                dataIdx += 1
                repCnt += 1
                Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
            Next
        End If
        If bBatchFigSizeAdjust Then
            For Each srchRng As Word.Range In rngList
                ' Only ranges holding at least one inline shape are resized and counted in repCnt;
                ' every range advances dataIdx.
                If srchRng.InlineShapes.Count <> 0 Then
                    AdjustFigSize(srchRng)
                    repCnt += 1
                End If
                dataIdx += 1
                Me.wsForm.UpdateSearchStatus(dataIdx, repCnt, bBatchReplace, bBatchCB, bBmProvided, bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
            Next
        End If

        Try
            ' Every range kept in rngListSearch is re-marked. All marked ranges are then selected
            ' together and the markers deleted, which leaves the hits as one multi-part selection.
            ' Failures here are ignored so they cannot block the returned counts.
            For Each rng As Word.Range In Me.rngListSearch                 ''ﾃｺ魹ｽ陬｣魹ｽ魹ｽ魹ｽ魹ｽ咯｡ﾗ｢魹ｽ筌ｬ魹ｽ魹ｽﾊｹ魹ｽ魹ｽﾎｻ魹ｽﾕｼ魹ｽﾆ･魹ｽﾛｶ魹ｽﾊｧ魹ｽ魹ｽ
                rng.Editors.Add(Word.WdEditorType.wdEditorEveryone)
            Next
            wdDoc.SelectAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
            wdDoc.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
        Catch ex As Exception

        End Try

        ''魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾎｪ魹ｽ魹ｽ魹ｽ螢ｬ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽ魹ｽﾂｷ魹ｽ
        If txt2cb1 <> "" Then
            Try
                Clipboard.Clear()
                Clipboard.SetText(txt2cb1)
            Catch ex As Exception

            End Try
            Me.wsForm.UpdateCtrls()
        End If
        birdSearched = repCnt
        ' Returns the number of hits first, then the number of changes. For example, in reference
        ' mode, 8 hits of which 5 matched dictionary keys gives {8, 5}.
        Return {selCnt, birdSearched}
    End Function

End Class
