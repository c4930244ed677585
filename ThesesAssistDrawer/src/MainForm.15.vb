' Runs a wildcard search in a Word document through Interop and applies batch edits to the
' matches. BatSelByWildcardWps finds each hit in the whole document or only in the current
' selection, reshapes it, and can insert a placeholder or bookmark at it. It collects copies of
' the hits in a list that later passes walk to replace text, delete or paste clipboard content
' with bookmarks, insert REF fields, wrap hits in field codes, or resize figures. Hits are tagged
' as editable ranges for everyone so the last step can select them all at once, and rngListSearch
' carries hits across calls when bKeepPrevSearch is set. Each batch pass reports progress to
' wsForm after every item, and the names of created bookmarks end up on the clipboard.
Imports System
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits Form

#Region " Global variable declare"
    ''' <summary>
    ''' When True the clipboard pass deletes each hit and bookmarks the empty spot; when False it
    ''' pastes the clipboard over each hit.
    ''' </summary>
    Friend bCBempty As Boolean
    ''' <summary>
    ''' Search dialog that gets a progress update after each processed hit and a control refresh
    ''' after bookmarks are created; it must be set before any batch pass runs.
    ''' </summary>
    Friend wsForm As WildcardSearchForm
    ''' <summary>
    ''' When True, hits from earlier calls stay in rngListSearch and are reselected along with the
    ''' new ones at the end.
    ''' </summary>
    Friend bKeepPrevSearch As Boolean
    ''' <summary>
    ''' Duplicates of hits that are re-tagged as editable and selected together when
    ''' BatSelByWildcardWps finishes.
    ''' </summary>
    Private rngListSearch As List(Of Word.Range)
#End Region

#Region "Main search and replace --add bookmark"
    ''' <summary>
    ''' Returns two numbers: the count of hits found and the count of items the batch passes
    ''' processed. elemCount1 and elemCount2 are not reset between passes, so with two passes
    ''' enabled the second number adds both. The REF pass looks keys up in bmDict, and the plain
    ''' replace pass indexes dataList by its row count, so each needs its data.
    ''' </summary>
    Overloads Friend Function BatSelByWildcardWps(ByVal srchTxt As String, ByVal paraAlign As Integer, ByVal outlineLvl As Integer, ByVal stlName As String,
                                                  ByVal bExpand2Para As Boolean, ByVal bExpand2ParaAndSign As Boolean,
                                                  ByVal bCollapse2Start As Boolean, ByVal bCollapse2End As Boolean,
                                                  ByVal startMove As Integer, ByVal endMove As Integer,
                                                  ByVal bAddPlaceHolder As Boolean, ByVal bRightAdd As Boolean, ByVal placeHolder As String,
                                                  ByVal bBatchReplace As Boolean, ByVal bRefNum As Boolean,
                                                  Optional ByVal dataList As List(Of String) = Nothing, Optional ByVal bmDict As Dictionary(Of String, String) = Nothing,
                                                  Optional ByVal bmPrefix As String = "", Optional ByVal bBatchRef As Boolean = False, Optional bBatchCB As Boolean = False,
                                                  Optional ByVal bBatchFieldBraces As Boolean = False, Optional ByVal bBatchFigSizeAdjust As Boolean = False) As Integer()
        '查找及替换通配符文本
        '避免循环查找造成堆栈溢出，采用逐步缩小查找区域法，且每次成功则缩小区域至已查找区域后，以避免重复
        Dim rngList As New List(Of Word.Range)
        ' Gets one line per created bookmark, "text<TAB>name" (only the name in delete mode); if
        ' it is non-empty it is copied to the clipboard at the end.
        Dim bmNameList As String = ""
        ' The list is created on first use; clearing it when bKeepPrevSearch is False means only
        ' this call's hits get reselected.
        If IsNothing(rngListSearch) Then
            rngListSearch = New List(Of Word.Range)
        ElseIf Not bKeepPrevSearch Then
            rngListSearch.Clear()
        End If

        Dim doc As Word.Document = wdObj.ActiveDocument
        With doc
            .DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone) '使删去书签不担心删书签后可编辑域出错
        End With
        Dim rowCount As Integer
        ' rowCount stays 0 when no dataList is passed.
        If Not IsNothing(dataList) Then rowCount = dataList.Count
        Dim bAddBmForSearch As Boolean = IIf(bmPrefix <> "", True, False)
        ' With entries in bmDict, the replace pass maps each hit's exact text to a new value
        ' instead of cycling through dataList.
        Dim bBatchChgWithBmdict As Boolean = IIf(Not IsNothing(bmDict) AndAlso bmDict.Count > 0, True, False)
        Dim rowIt As Integer = 0
        Dim elemCount As Integer = 0
        Dim elemCount1 As Integer = 0
        Dim elemCount2 As Integer = 0

        ' Start of the next search; a hit found before it means Find has wrapped around.
        Dim lngPre As Integer
        Dim srchPerunt As Word.Range
        Dim tabDictKey As String

        Dim sel As Word.Selection = wdObj.Selection
        ' A bare insertion point means search the whole document; a selection with extent limits
        ' the search to it.
        If sel.Start = sel.End Then
            '实测发现find.execute速度极快，用while，不用do...while回避可能的首项没找到时出failed与没找到首项的区别
            '故而，一定前置要用while...do的格式，而不是do...while...
            srchPerunt = doc.Content
            lngPre = srchPerunt.Start
            With srchPerunt.Find
                .ClearFormatting()
                SetParaAlign4Find(paraAlign, srchPerunt.Find)
                SetOutlineLvl4Find(outlineLvl, srchPerunt.Find)
                SetStyleName4Find(stlName, srchPerunt.Find)
                .Text = srchTxt
                .MatchWildcards = True
                .Forward = True
                .Wrap = Word.WdFindWrap.wdFindContinue
                Do While .Execute = True
                    ' With wrap set to continue, Execute jumps back to the top after the last hit.
                    ' Example: hits at 10 and 50, lngPre is 55 after the second, the next Execute
                    ' finds 10, 10 < 55, so the loop ends.
                    If srchPerunt.Start < lngPre Then Exit Do
                    Dim tRng As Word.Range = srchPerunt.Duplicate
                    ' Collapsing the search range to the hit's end makes the next Execute start
                    ' after this hit, so the same text is not found again; Select moves the
                    ' visible selection along in document mode.
                    srchPerunt.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    srchPerunt.Select()
                    ' Reshaping runs in a fixed order: expand, collapse, shift start and end,
                    ' placeholder. Example: with bCollapse2Start and endMove 3, a hit at 100–110
                    ' becomes 100–103.
                    If bExpand2Para Then
                        tRng.Expand(Word.WdUnits.wdParagraph)
                        ' Drops the paragraph mark so the range covers the paragraph text only.
                        tRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
                    ElseIf bExpand2ParaAndSign Then '此处不选符号，只是前面多处有选符号的情况，另多处有选段末段前分页符选项，不再此重复
                        tRng.Expand(Word.WdUnits.wdParagraph)
                    End If
                    If bCollapse2Start Then
                        tRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                    ElseIf bCollapse2End Then
                        tRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    End If
                    If startMove <> 0 Then
                        tRng.MoveStart(Word.WdUnits.wdCharacter, startMove)
                    End If
                    If endMove <> 0 Then
                        tRng.MoveEnd(Word.WdUnits.wdCharacter, endMove)
                    End If
                    ' InsertAfter and InsertBefore grow the collapsed range to cover the new text,
                    ' so from here on tRng is the placeholder itself and bookmarks and batch
                    ' passes act on it.
                    If bAddPlaceHolder Then
                        If bRightAdd Then
                            tRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                            tRng.InsertAfter(placeHolder)
                        Else
                            tRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                            tRng.InsertBefore(placeHolder)
                        End If
                    End If
                    ' The first enabled batch option adds one copy of the match, so rngList holds
                    ' one entry per match and every later pass walks all of them.
                    If bBatchReplace Then
                        rngList.Add(tRng.Duplicate)
                    End If

                    ' In clipboard mode no bookmark is added here; the clipboard pass adds it on
                    ' the pasted or emptied range instead.
                    If bBatchCB Then
                        If Not bBatchReplace Then rngList.Add(tRng.Duplicate)
                    ElseIf bmPrefix <> "" Then
                        Dim bmName As String = GetBmNameRandom(bmPrefix)
                        wdObj.ActiveDocument.Bookmarks.Add(bmName, tRng)
                        ' Spaces are stripped from the hit text before pairing it with the random
                        ' bookmark name.
                        bmNameList &= DelSpacesInText(tRng.Text) & vbTab & bmName & vbCrLf
                    End If
                    If bBatchRef AndAlso Not (bBatchReplace OrElse bBatchCB) Then
                        rngList.Add(tRng.Duplicate)
                    End If
                    If (bBatchFieldBraces OrElse bBatchFigSizeAdjust) AndAlso Not (bBatchReplace OrElse bBatchCB OrElse bBatchRef) Then
                        rngList.Add(tRng.Duplicate)
                    End If
                    Try
                        ' Tagging the hit as editable for everyone marks it for the
                        ' multi-selection at the end; errors are ignored so one failing hit does
                        ' not stop the search.
                        tRng.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                        If bKeepPrevSearch Then
                            rngListSearch.Add(tRng.Duplicate)
                        End If
                    Catch ex As Exception
                    End Try
                    ' Read after any placeholder insert, so it reflects the shifted positions.
                    lngPre = srchPerunt.Start
                    ' Counts every hit, whether or not a later pass acts on it.
                    elemCount += 1
                Loop
            End With
        Else
            srchPerunt = sel.Range
            ' Find moves srchPerunt, so this copy keeps the fixed bounds of the selection.
            Dim wrdRangeBak As Word.Range = srchPerunt.Duplicate
            lngPre = srchPerunt.Start
            With srchPerunt.Find
                .ClearFormatting()
                SetParaAlign4Find(paraAlign, srchPerunt.Find)
                SetOutlineLvl4Find(outlineLvl, srchPerunt.Find)
                SetStyleName4Find(stlName, srchPerunt.Find)
                .Text = srchTxt
                .MatchWildcards = True
                .Forward = True
                .Wrap = Word.WdFindWrap.wdFindContinue
                Do While .Execute
                    If srchPerunt.Start < lngPre Then Exit Do
                    Dim tRng As Word.Range = srchPerunt.Duplicate
                    ' Wrapping lets Find run past the selection's end before it returns to the
                    ' top; the first hit outside the saved bounds ends the loop.
                    If Not tRng.InRange(wrdRangeBak) Then Exit Do
                    srchPerunt.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    ' The reshaping, placeholder, list and bookmark steps below match the
                    ' document-wide branch, except that the visible selection is not moved.
                    If bExpand2Para Then
                        tRng.Expand(Word.WdUnits.wdParagraph)
                        tRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
                    ElseIf bExpand2ParaAndSign Then '此处不选符号，只是前面多处有选符号的情况，另多处有选段末段前分页符选项，不再此重复
                        tRng.Expand(Word.WdUnits.wdParagraph)
                    End If
                    If bCollapse2Start Then
                        tRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                    ElseIf bCollapse2End Then
                        tRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    End If
                    If startMove <> 0 Then
                        tRng.MoveStart(Word.WdUnits.wdCharacter, startMove)
                    End If
                    If endMove <> 0 Then
                        tRng.MoveEnd(Word.WdUnits.wdCharacter, endMove)
                    End If
                    If bAddPlaceHolder Then
                        If bRightAdd Then
                            tRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                            tRng.InsertAfter(placeHolder)
                        Else
                            tRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                            tRng.InsertBefore(placeHolder)
                        End If
                    End If
                    If bBatchReplace Then
                        rngList.Add(tRng.Duplicate)
                    End If

                    If bBatchCB Then
                        If Not bBatchReplace Then rngList.Add(tRng.Duplicate)
                    ElseIf bmPrefix <> "" Then
                        Dim bmName As String = GetBmNameRandom(bmPrefix)
                        wdObj.ActiveDocument.Bookmarks.Add(bmName, tRng)
                        bmNameList &= DelSpacesInText(tRng.Text) & vbTab & bmName & vbCrLf
                    End If
                    If bBatchRef AndAlso Not (bBatchReplace OrElse bBatchCB) Then
                        rngList.Add(tRng.Duplicate)
                    End If
                    If (bBatchFieldBraces OrElse bBatchFigSizeAdjust) AndAlso Not (bBatchReplace OrElse bBatchCB OrElse bBatchRef) Then
                        rngList.Add(tRng.Duplicate)
                    End If
                    Try
                        tRng.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                        If bKeepPrevSearch Then
                            rngListSearch.Add(tRng.Duplicate)
                        End If
                    Catch ex As Exception
                    End Try
                    lngPre = srchPerunt.Start
                    elemCount += 1
                Loop
            End With
        End If


        If bBatchReplace Then
            Dim datReplace As String
            Dim tabKey As String
            For Each rng As Word.Range In rngList
                If bBatchChgWithBmdict Then
                    tabKey = rng.Text
                    ' Hits whose text has no key stay unchanged but are still counted.
                    If bmDict.ContainsKey(tabKey) Then rng.Text = bmDict(tabKey)
                Else
                    ' Rows repeat in order: with 3 rows and 5 hits, the hits take rows 0, 1, 2, 0,
                    ' 1.
                    datReplace = dataList.Item((elemCount1 Mod rowCount)) '每行选项就在行内转
                    rng.Text = datReplace
                End If
                elemCount1 += 1
                elemCount2 += 1
                wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                          , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
            Next
        End If

        If bBatchCB Then
            If bmPrefix <> "" Then
                If bCBempty Then
                    For Each rng As Word.Range In rngList
                        ' Delete empties the range, so the bookmark added next marks the empty
                        ' spot left behind.
                        rng.Delete()
                        Dim bmName As String = GetBmNameRandom(bmPrefix)
                        wdObj.ActiveDocument.Bookmarks.Add(bmName, rng)
                        bmNameList &= bmName & vbCrLf
                        elemCount1 += 1
                        elemCount2 += 1
                        wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                                  , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                Else '剪贴式
                    For Each rng As Word.Range In rngList
                        '已经剪贴无法恢复，故没必要定位起止，而且无法定位起止，故不再使用clipboard类对象
                        rng.Paste()
                        ' Fields in the pasted content are refreshed before its text is recorded
                        ' in bmNameList.
                        rng.Fields.Update()
                        Dim bmName As String = GetBmNameRandom(bmPrefix)
                        wdObj.ActiveDocument.Bookmarks.Add(bmName, rng)
                        bmNameList &= DelSpacesInText(rng.Text) & vbTab & bmName & vbCrLf
                        elemCount1 += 1
                        elemCount2 += 1
                        wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                                  , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                End If
            Else
                '可复用情况，不加书签，已测：删掉与粘贴两种情况都可
                If bCBempty Then '删掉保留可用
                    For Each rng As Word.Range In rngList
                        rng.Delete()
                        elemCount1 += 1
                        elemCount2 += 1
                        wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                                  , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                Else '复制，严格说没起什么用，故早先界面有关于批量复制黏贴的选项，功能没起作用
                    For Each rng As Word.Range In rngList
                        rng.Paste()
                        rng.Fields.Update()
                        elemCount1 += 1
                        elemCount2 += 1
                        wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                                  , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                    Next
                End If
            End If
            '不加书签实现可复用删除，已实现，效果可行

        End If

        ' Each hit's space-stripped text is looked up in bmDict to get a bookmark name, and a REF
        ' field to that name replaces the hit. \h makes the result a link, and with bRefNum, \n
        ' shows the bookmarked paragraph's number. elemCount2 counts only hits whose key was
        ' found.
        If bBatchRef Then
            Dim fldRefDup As Word.Field = Nothing
            If bRefNum Then
                For Each rng As Word.Range In rngList '为检查添加引用编号时，连续添加处理，否则前面引用符合新生成则脱壳
                    ' If a hit starts before the end of the last inserted field's result, its
                    ' start moves just past that result. Example: the last result ends at 205 and
                    ' the hit spans 200–210, so the field is built on 206–210.
                    If Not IsNothing(fldRefDup) AndAlso rng.Start < fldRefDup.Result.End Then
                        Dim rngTemp As Word.Range = rng.Duplicate()
                        rngTemp.Start = fldRefDup.Result.End + 1
                        tabDictKey = DelSpacesInText(rngTemp.Text)
                        If bmDict.ContainsKey(tabDictKey) Then
                            fldRefDup = doc.Fields.Add(rngTemp, Word.WdFieldType.wdFieldRef, bmDict(tabDictKey) & " \n \h")
                            elemCount2 += 1
                        End If
                    Else
                        tabDictKey = DelSpacesInText(rng.Text)
                        If bmDict.ContainsKey(tabDictKey) Then
                            fldRefDup = doc.Fields.Add(rng, Word.WdFieldType.wdFieldRef, bmDict(tabDictKey) & " \n \h")
                            elemCount2 += 1
                        End If
                    End If
                    elemCount1 += 1
                    wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                              , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                Next
            Else
                For Each rng As Word.Range In rngList
                    ' Same pass without \n, so each field shows the bookmarked text itself as a
                    ' link.
                    If Not IsNothing(fldRefDup) AndAlso rng.Start < fldRefDup.Result.End Then
                        Dim rngTemp As Word.Range = rng.Duplicate()
                        rngTemp.Start = fldRefDup.Result.End + 1
                        tabDictKey = DelSpacesInText(rngTemp.Text)
                        If bmDict.ContainsKey(tabDictKey) Then
                            fldRefDup = doc.Fields.Add(rngTemp, Word.WdFieldType.wdFieldRef, bmDict(tabDictKey) & " \h")
                            elemCount2 += 1
                        End If
                    Else
                        tabDictKey = DelSpacesInText(rng.Text)
                        If bmDict.ContainsKey(tabDictKey) Then
                            fldRefDup = doc.Fields.Add(rng, Word.WdFieldType.wdFieldRef, bmDict(tabDictKey) & " \h")
                            elemCount2 += 1
                        End If
                    End If
                    elemCount1 += 1
                    wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                              , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
                Next
            End If
        End If

        ' The hit's content is saved as WordOpenXML before Delete, since it becomes the code of a
        ' new empty field. ShowCodes exposes the field's code range so InsertXML can write into
        ' it. Recording is paused only while the XML is read.
        If bBatchFieldBraces Then
            Dim fldBrace As Word.Field = Nothing
            For Each rng As Word.Range In rngList
                CustomRecordPause()
                Dim fldBraceXmlStr As String = rng.WordOpenXML
                CustomRecordResume()
                rng.Delete()
                fldBrace = doc.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, "", False)
                fldBrace.ShowCodes = True
                Dim fldRng As Word.Range = fldBrace.Code
                fldRng.InsertXML(fldBraceXmlStr)
                elemCount1 += 1
                elemCount2 += 1
                wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                          , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
            Next
        End If

        If bBatchFigSizeAdjust Then
            For Each rng As Word.Range In rngList
                ' Only hits containing inline shapes go to AdjustFigSize and count in elemCount2;
                ' every hit advances elemCount1.
                If rng.InlineShapes.Count <> 0 Then
                    AdjustFigSize(rng)
                    elemCount2 += 1
                End If
                elemCount1 += 1
                wsForm.UpdateSearchStatus(elemCount1, elemCount2, bBatchReplace, bBatchCB, bAddBmForSearch _
                                          , bBatchRef, bBatchFieldBraces, bBatchFigSizeAdjust)
            Next
        End If

        ' Re-tags every kept hit as editable, including hits from earlier calls when
        ' bKeepPrevSearch is set, then selects all editable ranges so the hits show as one
        ' multi-selection. It then removes the tags so the document keeps no permission marks.
        ' Errors are ignored.
        Try
            For Each rng As Word.Range In rngListSearch
                rng.Editors.Add(Word.WdEditorType.wdEditorEveryone)
            Next
            doc.SelectAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
            doc.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
        Catch ex As Exception
        End Try

        If bmNameList <> "" Then
            Try
                ' The name list replaces whatever was on the clipboard, including content the
                ' clipboard pass pasted; clipboard errors are ignored and the controls are still
                ' refreshed.
                Clipboard.Clear()
                Clipboard.SetText(bmNameList)
            Catch ex As Exception

            End Try
            wsForm.UpdateCtrls()
        End If

        ' The second returned value is the processed count; the first is the hit count.
        rowIt = elemCount2
        Return {elemCount, rowIt}
    End Function
#End Region

End Class
