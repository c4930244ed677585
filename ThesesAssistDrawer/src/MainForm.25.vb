' Merges duplicate reference-list entries and maintains runs of consecutive citations in an open
' Word or WPS document, through the Office interop objects held by the form. The same-reference
' merge scans the reference paragraphs and keys them by trimmed text. It then either deletes the
' later duplicates and points their cross-reference bookmark names at the first entry, or hides
' them after adding cross-references at the first entry. The consecutive-citation methods act on
' the form's rngConsec, which must be set first, and pick merged or unmerged, list-paragraph or
' endnote handling from bConsecUnmerge and RefListPara. Both paths report through the status bar
' when started from the ribbon, and through a progress form and an owned message box otherwise.
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class MainForm
    Inherits Form

#Region "字段和属性"

    ''' <summary>
    ''' True while the current consecutive-citation run is unmerged: the toggle then merges it, and
    ''' the update refreshes it in its unmerged form; False selects the opposite branch in both.
    ''' </summary>
    Private bConsecUnmerge As Boolean

#End Region


#Region "建立并执行交叉引用"

#Region "执行交叉引用"


#Region "同一文献合并"

    ''' <summary>
    ''' Deletes every later paragraph whose trimmed text repeats an earlier one in the reference
    ''' range, then renames the bookmark names of the deleted entries to the first entry's name
    ''' throughout the document, so their citations point at the surviving entry.
    ''' </summary>
    Private Sub CommitSameRefsMerge()
        If Not Check4SameRefsOperations() Then Exit Sub

        '获取文档中的参考文献范围
        Dim rngRefs As Word.Range = GetRngRefs()

        '20190926
        If IsNothing(rngRefs) Then '找不到文献的职责移给GetRngRefs
            TadShowMsg( _
                My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, _
                IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Asterisk, _
                Nothing _
                )
            ActivateWdObj2(wdObj)
            Exit Sub
        End If

        ' When CheckRngRefsParaCnt rejects the range, the user is told and nothing is changed.
        If Not CheckRngRefsParaCnt(rngRefs) Then
            TadShowMsg( _
                My.Resources.TadStrings.msgSameRefNotEnoughRefs, _
                IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Asterisk, _
                Nothing _
                )
            ActivateWdObj2(wdObj)
            Exit Sub
        End If

        '选区起点向前移动一个字符,以保证包含所选区域的首段
        rngRefs.MoveStart(Word.WdUnits.wdCharacter, 1)


        '更新状态栏信息
        Dim sbarText As String = My.Resources.TadStrings.sbarMergingSameRefs
        ' Ribbon launches use the Word status bar; form launches show the progress form, which the
        ' final report closes and disposes before showing the message box owned by this form.
        If created4mRibbon Then
            wdObj.StatusBar = sbarText
        Else
            ShowPrgsForm(sbarText, 10, True, False)
        End If

        '在一个Dictionary对象中存储

        Dim dicParaText_BM As New Dictionary(Of String, String)
        Dim dicBmMaster_BmList As New Dictionary(Of String, List(Of String))
        Dim rngSameRefsDel As New List(Of Word.Range)

        Dim msgText As String, msgTtl As String
        ' Any exception's message becomes the final report under the exception title; deletions
        ' already made before the failure stay in the document.
        Try
            '遍历文献段落创建工作数据
            Dim paras As Word.Paragraphs = rngRefs.Paragraphs
            For Each para As Word.Paragraph In paras
                Dim rng As Word.Range = para.Range
                ' The paragraph mark is dropped and the text trimmed, so "Smith 2001. " and "Smith
                ' 2001." produce the same key and count as duplicates.
                rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
                Dim paraText As String = rng.Text.Trim
                Dim bm As String = GetBm4mRefRng(rng)
                ' The first paragraph with a given text becomes the master. For example, texts A,
                ' B, A, A give the map {bookmark of first A: [bookmarks of the third and fourth]}
                ' and two ranges to delete.
                If dicParaText_BM.ContainsKey(paraText) Then '确定段落文本重复时考虑记录引用
                    Dim bmMaster As String = dicParaText_BM(paraText)
                    If dicBmMaster_BmList.ContainsKey(bmMaster) Then

                        dicBmMaster_BmList(bmMaster).Add(bm)
                    Else
                        Dim bmList As New List(Of String)
                        bmList.Add(bm)
                        dicBmMaster_BmList.Add(bmMaster, bmList)
                    End If
                    ' A copy of the trimmed range is kept; at deletion its whole first paragraph,
                    ' including the mark, is removed.
                    rngSameRefsDel.Add(rng.Duplicate())
                    '执行删除工作需要挑出所有重复的参考文献段落
                Else
                    dicParaText_BM.Add(paraText, bm)
                End If
            Next


            ' With no duplicates the method reports that and returns from inside the Try, skipping
            ' the shared report at the end, so the document is left untouched.
            If rngSameRefsDel.Count = 0 Then
                Dim msg As String = My.Resources.TadStrings.msgSameRefNotFound
                Dim title As String = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                If created4mRibbon Then 'Ribbon启动给状态栏返回信息,窗体启动给窗体返回信息框
                    wdObj.StatusBar = msg
                    wdObj.ScreenRefresh()
                    TadShowMsg(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                    wdObj.StatusBar = ""
                Else
                    prgsForm.Close()
                    DisposeFormAndEmptySpace(prgsForm) 'NOTE: 20201020补上DisposeFormAndEmptySpace,改正窗体启动时的Word后台进程残留问题
                    TadShowMsg(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
                End If

                Exit Sub '无需继续执行操作并返回消息
            End If


            '执行文本删除
            For Each rng As Word.Range In rngSameRefsDel
                ' Deletion happens only after the scan, so the paragraph collection being iterated
                ' is never edited during the loop.
                rng.Paragraphs.Item(1).Range.Delete()
            Next

            '执行域代码
            Dim actWin As Word.Window = wdObj.ActiveWindow
            Dim actView As Word.View = actWin.View
            Dim showFldCodesAtBegin As Boolean
            ' Field codes are shown so the Find in BatReplaceBmNameInRefFlds4SameRefsMerge can
            ' match bookmark names inside field codes; the flag records that this method turned
            ' them on, so only then are they turned off again.
            If Not actView.ShowFieldCodes Then
                actView.ShowFieldCodes = True
                showFldCodesAtBegin = True
            End If

            For Each bmMaster As String In dicBmMaster_BmList.Keys
                BatReplaceBmNameInRefFlds4SameRefsMerge(bmMaster, dicBmMaster_BmList(bmMaster))
            Next
            If showFldCodesAtBegin Then actView.ShowFieldCodes = False

            rngRefs.Select()

            msgText = My.Resources.TadStrings.msgMergeSameRefsCompleted
            msgTtl = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch ex As Exception  '程序运行产生错误时提示错误信息
            msgText = ex.Message
            msgTtl = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        End Try

        If created4mRibbon Then
            wdObj.StatusBar = msgText
            wdObj.ScreenRefresh()
            TadShowMsg(msgText, msgTtl, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            wdObj.StatusBar = ""
        Else
            prgsForm.Close()
            DisposeFormAndEmptySpace(prgsForm) 'NOTE: 20201020补上DisposeFormAndEmptySpace,改正窗体启动时的Word后台进程残留问题
            TadShowMsg(msgText, msgTtl, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End If

    End Sub


    ''' <summary>
    ''' Works on the current selection rather than the located reference list. Each duplicate gets a
    ''' cross-reference at the end of its text and a matching field at its first occurrence, and the
    ''' duplicate is hidden instead of deleted.
    ''' </summary>
    Private Sub CommitSameRefsMergeNoDel()
        Dim rng As Word.Range
        Dim rngRefs As Word.Range = wdObj.Selection.Range

        '20190926
        If Not CheckRngRefsParaCnt(rngRefs) Then
            TadShowMsg( _
                My.Resources.TadStrings.msgSameRefNotEnoughRefs2, _
                IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Asterisk, _
                Nothing _
                )
            ActivateWdObj2(wdObj)
            Exit Sub
        End If

        '仿照更新状态栏信息
        Dim sbarText As String = My.Resources.TadStrings.sbarMergingSameRefs
        If created4mRibbon Then
            wdObj.StatusBar = sbarText
        Else
            ShowPrgsForm(sbarText, 10, True, False)
        End If

        '在一个Dictionary对象中存储

        Dim dicParaText_rngLoc As New Dictionary(Of String, Word.Range)
        Dim rngSameRefsDel As New List(Of Word.Range)

        Dim msgText As String, msgTtl As String
        Try
            '遍历文献段落创建工作数据
            Dim paras As Word.Paragraphs = rngRefs.Paragraphs
            For Each para As Word.Paragraph In paras
                rng = para.Range
                ' Paragraphs already hidden, such as those from an earlier run, are skipped, so
                ' they are neither keys nor duplicates.
                If rng.Font.Hidden Then '隐藏的段落不计入考虑 20190928
                    Continue For
                End If
                rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
                Dim paraTextKey As String = rng.Text.Trim
                ' The insertion point at the start of this entry, after any leading number bracket
                ' or inline shape, is computed for every paragraph, but it is stored only for the
                ' first occurrence of a text.
                Dim rngRetain As Word.Range = GetRngLoc4SameRefsMergeNoDel(rng)


                ' For a duplicate, RecordRef runs with the collapsed point at the end of the
                ' duplicate's text selected; AddFieldForCrossReference then runs at the stored
                ' point of the first occurrence.
                If dicParaText_rngLoc.ContainsKey(paraTextKey) Then '确定段落文本重复时考虑记录引用
                    '考虑对dicParaText_rngLoc的内容做更新

                    '给重复段落末尾添加交叉引用
                    Dim rngRetainThis As Word.Range = rng.Duplicate
                    rngRetainThis.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    rngRetainThis.Select()
                    RecordRef()

                    '给段落起点表示的域代码末尾添加交叉引用
                    dicParaText_rngLoc.Item(paraTextKey).Select()
                    AddFieldForCrossReference(wdObj.Selection)

                    '更新域引用位置
                    dicParaText_rngLoc.Item(paraTextKey) = wdObj.Selection.Range

                    '执行删除工作需要挑出所有重复的参考文献段落
                    rngSameRefsDel.Add(rng.Duplicate())
                Else
                    dicParaText_rngLoc.Add(paraTextKey, rngRetain)
                End If
            Next

            If rngSameRefsDel.Count = 0 Then
                Dim msg As String = My.Resources.TadStrings.msgSameRefNotFound
                Dim title As String = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                If created4mRibbon Then 'Ribbon启动给状态栏返回信息,窗体启动给窗体返回信息框
                    wdObj.StatusBar = msg
                    wdObj.ScreenRefresh()
                    TadShowMsg(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                    wdObj.StatusBar = ""
                Else
                    prgsForm.Close()
                    DisposeFormAndEmptySpace(prgsForm) 'NOTE: 20201020补上DisposeFormAndEmptySpace,改正窗体启动时的Word后台进程残留问题
                    TadShowMsg(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
                End If

                Exit Sub '无需继续执行操作并返回消息
            End If

            '执行文本隐藏
            For Each rng In rngSameRefsDel
                ' Hiding keeps the duplicate text and its cross-reference in the document, and the
                ' hidden-font check above keeps it out of later passes.
                rng.Paragraphs.Item(1).Range.Font.Hidden = True
            Next

            rngRefs.Select()

            msgText = My.Resources.TadStrings.msgMergeSameRefsCompleted
            msgTtl = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch ex As Exception  '程序运行产生错误时提示错误信息
            msgText = ex.Message
            msgTtl = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        End Try

        If created4mRibbon Then
            wdObj.StatusBar = msgText
            wdObj.ScreenRefresh()
            TadShowMsg(msgText, msgTtl, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            wdObj.StatusBar = ""
        Else
            prgsForm.Close()
            DisposeFormAndEmptySpace(prgsForm) 'NOTE: 20201020补上DisposeFormAndEmptySpace,改正窗体启动时的Word后台进程残留问题
            TadShowMsg(msgText, msgTtl, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End If

    End Sub

    ''' <summary>
    ''' Returns a collapsed point near the start of the entry. After a leading "[", "【", "(" or "（"
    ''' the point goes past the first closing bracket; after a first-character inline shape it goes
    ''' past the shape; otherwise it stays at the start.
    ''' </summary>
    Private Function GetRngLoc4SameRefsMergeNoDel(ByVal rng As Word.Range) As Word.Range
        Dim rngResult As Word.Range = rng.Duplicate
        rngResult.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        rngResult.MoveEnd(Word.WdUnits.wdCharacter, 1)

        If IsRngTxtLeftModi(rngResult) Then
            ' Extends up to and including the closing bracket, e.g. "[1]" or "[12]", so the point
            ' lands just after the closing bracket.
            rngResult.MoveEndUntil(Cset:="]】)）")
            rngResult.MoveEnd(Word.WdUnits.wdCharacter, 1)
            rngResult.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        ElseIf rngResult.InlineShapes.Count <> 0 Then
            ' The first character holds an inline shape, so the point is placed after it.
            rngResult.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        Else
            rngResult.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        End If

        ' Superscript is cleared at the point so text inserted there is not superscripted.
        rngResult.Font.Superscript = False
        Return rngResult
    End Function

    ''' <summary>
    ''' True only when the text is exactly one of the four opening brackets; any longer or different
    ''' text returns False.
    ''' </summary>
    Private Function IsRngTxtLeftModi(ByVal rng As Word.Range) As Boolean
        Dim rngText As String = rng.Text
        If rngText = "[" Then
            Return True
        ElseIf rngText = "【" Then
            Return True
        ElseIf rngText = "(" Then
            Return True
        ElseIf rngText = "（" Then
            Return True
        End If
        Return False
    End Function

    Private Sub BatCR4SameRefsMerge(ByVal bmMaster As String, ByVal bmList As List(Of String))
        If Not Me.RefListPara Then Return
    End Sub

    ''' <summary>
    ''' For each duplicate bookmark name, one replace-all over the whole document content swaps it
    ''' for the master name as plain text, with no wildcards.
    ''' </summary>
    Private Sub BatReplaceBmNameInRefFlds4SameRefsMerge(ByVal bmMaster As String, ByVal bmList As List(Of String))  'NOTE: 暂时和BatReplaceBmNameInRefFields无任何差别(可能是因为交叉引用域生成方式相较先前曾略有改变）
        Dim docDst As Word.Document = wdObj.ActiveDocument
        Dim rngDoc As Word.Range
        For Each bmS As String In bmList
            rngDoc = docDst.Content
            With rngDoc.Find
                .ClearFormatting()
                .Text = bmS
                .Replacement.Text = bmMaster
                .MatchByte = True
                .MatchWildcards = False
                .Forward = True
                .Wrap = Word.WdFindWrap.wdFindStop
                .Execute(Replace:=Word.WdReplace.wdReplaceAll)
            End With
        Next
    End Sub

#End Region

#Region "连续引用标记与合并"

    Private Sub CommitConsecToggleMerge()


        ' Every consecutive-citation command needs rngConsec; without it the user gets a prompt
        ' matching the current reference mode and nothing changes.
        If IsNothing(Me.rngConsec) Then

            TadShowMsg( _
                IIf(Me.RefListPara, _
                    My.Resources.TadStrings.msgPrep4GetRngOfConsecRefsListPara, _
                    My.Resources.TadStrings.msgPrep4GetRngOfConsecRefsEndNote), _
                IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Asterisk, _
                Me _
                )
            Exit Sub
        End If


        If Me.bConsecUnmerge Then
            If Me.RefListPara Then
                ConsecMergeListPara()
            Else

                ConsecMergeEndnote()
            End If


        Else
            If Me.RefListPara Then
                ConsecUnmergeListPara()
            Else
                ConsecUnmergeEndnote()
            End If

        End If

    End Sub

    ''' <summary>
    ''' After UpdateConsecBookmark the range is collapsed to its end and moved back one character,
    ''' so the caret sits just before the run's last character, inside the run.
    ''' </summary>
    Private Sub ConsecUpdateUnmergedEndnote()
        UpdateConsecBookmark()
        rngConsec.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        rngConsec.Move(Word.WdUnits.wdCharacter, -1)
        rngConsec.Select()
    End Sub

    Private Sub ConsecUpdateUnmergedListPara()
        ' In list-paragraph mode the citations are fields, so they are updated before the bookmark
        ' is refreshed.
        rngConsec.Fields.Update()
        UpdateConsecBookmark()
        rngConsec.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        rngConsec.Move(Word.WdUnits.wdCharacter, -1)
        rngConsec.Select()


    End Sub

    ''' <summary>
    ''' Rewrites the separator between the first and last citations of a merged run from the endnote
    ''' count. For example, three endnotes give "-", as in [3-5], and two give ",", as in [3,4].
    ''' </summary>
    Private Sub ConsecUpdateMergedEndnote()

        Dim rng As Word.Range = rngConsec.Duplicate
        rng = ConsecFindSepRng(rng)
        ' When ConsecFindSepRng finds no separator, the text is left as it is, but the bookmark
        ' and caret are still updated.
        If Not IsNothing(rng) Then
            Dim endNotes As Word.Endnotes = rngConsec.Endnotes
            Dim x = endNotes.Count
            If x > 2 Then
                rng.Text = "-"
            Else
                rng.Text = ","

            End If
        End If

        UpdateConsecBookmark()
        rngConsec.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        rngConsec.Move(Word.WdUnits.wdCharacter, -1)
        rngConsec.Select()

    End Sub

    ''' <summary>
    ''' Same separator rule as the endnote version, counting fields instead; fldCnt is read before
    ''' the separator text is replaced.
    ''' </summary>
    Private Sub ConsecUpdateMergedListPara()

        Dim fldCnt As Integer
        Dim flds As Word.Fields = rngConsec.Fields

        Dim rng As Word.Range = rngConsec.Duplicate
        rng = ConsecFindSepRng(rng)
        fldCnt = flds.Count
        If Not IsNothing(rng) Then
            If fldCnt > 2 Then
                rng.Text = "-"
            Else
                rng.Text = ","
            End If
        End If

        Dim firstFld As Word.Field, lastFld As Word.Field
        ' Under WPS the first and last fields are unlocked, updated and passed to
        ' ModifyFirstLastFldWPS before all of the run's fields are updated.
        If wpsVersion Then
            firstFld = flds(1)
            lastFld = flds(fldCnt)
            firstFld.Locked = False
            lastFld.Locked = False
            firstFld.Update()   'NOTE: 20201127第一次运行时有时会发生删除个别中括号、导致域代码错误的现象，可尝试改正
            lastFld.Update()
            ModifyFirstLastFldWPS(firstFld, lastFld)
        End If
        rngConsec.Fields.Update()
        UpdateConsecBookmark()
        rngConsec.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        rngConsec.Move(Word.WdUnits.wdCharacter, -1)
        rngConsec.Select()

    End Sub

#Region "根据点击BM更新的策略"
    ''' <summary>
    ''' Applies the merged list-paragraph separator rule to the range of a given bookmark. The local
    ''' rngConsec shadows the form's field, so the current run, its bookmark and the selection are
    ''' left unchanged.
    ''' </summary>
    Private Sub ConsecUpdateMergedListParaByBM(ByVal bm As Word.Bookmark)
        Dim rngConsec As Word.Range = bm.Range
        Dim flds As Word.Fields = rngConsec.Fields

        Dim rng As Word.Range = rngConsec.Duplicate
        rng = ConsecFindSepRng(rng)
        ' Without a separator there is nothing to rewrite, and no fields are updated.
        If IsNothing(rng) Then
            Exit Sub
        End If

        Dim fldCnt As Integer = flds.Count
        If fldCnt > 2 Then
            rng.Text = "-"
        Else
            rng.Text = ","
        End If

        Dim firstFld As Word.Field, lastFld As Word.Field
        If wpsVersion Then
            firstFld = flds(1)
            lastFld = flds(fldCnt)
            firstFld.Locked = False
            lastFld.Locked = False
            firstFld.Update()    'NOTE: 20201127第一次运行时有时会发生删除个别中括号、导致域代码错误的现象，可尝试改正
            lastFld.Update()
            ModifyFirstLastFldWPS(firstFld, lastFld)
        End If
        rngConsec.Fields.Update()

    End Sub
#End Region

    ''' <summary>
    ''' Refreshes the current run in whichever state bConsecUnmerge records, without toggling it.
    ''' </summary>
    Private Sub CommitConsecUpdate()

        If IsNothing(Me.rngConsec) Then

            TadShowMsg( _
                IIf(Me.RefListPara, _
                    My.Resources.TadStrings.msgPrep4GetRngOfConsecRefsListPara, _
                    My.Resources.TadStrings.msgPrep4GetRngOfConsecRefsEndNote), _
                IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Asterisk, _
                Me _
                )
            Exit Sub
        End If

        If Me.bConsecUnmerge Then
            If Me.RefListPara Then
                ConsecUpdateUnmergedListPara()
            Else


                ConsecUpdateUnmergedEndnote()
            End If


        Else
            If Me.RefListPara Then
                ConsecUpdateMergedListPara()
            Else
                ConsecUpdateMergedEndnote()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Accepts a run of two or more fields whose first result looks like "[3" and whose last looks
    ''' like "5]", i.e. one bracket pair split across the run. A single "[3]" field or fewer than
    ''' two fields returns False.
    ''' </summary>
    Private Function CheckConsecRngFormatListPara(ByRef flds As Word.Fields) As Boolean

        Dim rgx1 As New Regex("^\[\d+$"), rgx2 As New Regex("^\d+\]$")
        Dim cnt As Integer = flds.Count
        If cnt < 2 Then Return False
        Dim firstFld As Word.Field = flds(1)
        If Not rgx1.IsMatch(firstFld.Result.Text) Then
            Return False
        End If
        Dim lastFld As Word.Field = flds(cnt)
        If Not rgx2.IsMatch(lastFld.Result.Text) Then
            Return False
        End If
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim rng As Word.Range
        With firstFld.Result
            rng = doc.Range(Start:=.Start, End:=lastFld.Result.End)
        End With
        Return True
    End Function

    ''' <summary>
    ''' Each name is used as part of a case-insensitive regular expression; the first name in list
    ''' order that matches wins, and an empty string means none matched.
    ''' </summary>
    Private Function GetMatchedBmName4FldCode(ByVal fldCode As String, ByVal bmList As List(Of String)) As String
        For Each bm As String In bmList
            Dim rgx As New Regex("^*" & bm, RegexOptions.IgnoreCase)
            If rgx.IsMatch(fldCode) Then
                Return bm
            End If
        Next
        Return ""
    End Function

    Private Sub ReturnRefCRLocEndNote()
        Dim ents As New List(Of Word.Endnote)
        Dim ent As Word.Endnote
        Dim ents4this As Word.Endnotes
        Dim para As Word.Paragraph
        Dim paras As Word.Paragraphs
        Dim refer As Word.Range
        Dim selection As Word.Selection = wdObj.Selection
        Dim rgxIsRef As New Regex("^\[" & ChrW(2) & "\]$")
        Dim pStyle As Word.Style

        ' Only the first selected paragraph that has the endnote-text style and holds an endnote
        ' is used, and only its first endnote is taken.
        paras = selection.Paragraphs
        For Each para In paras
            pStyle = para.Style
            If pStyle.NameLocal = snEndnoteText Then
                ents4this = para.Range.Endnotes
                If ents4this.Count <> 0 Then
                    ents.Add(para.Range.Endnotes(1))
                    Exit For
                End If
            End If
        Next

        If ents.Count = 0 Then Exit Sub
        ' The selection is saved in rngB4Jump before jumping.
        rngB4Jump = selection.Range

        For Each ent In ents
            ' If the endnote belongs to a merged consecutive run, the caret goes to rngConsec;
            ' otherwise it goes to the endnote's reference mark in the body.
            If CheckEntInMergedConsec(ent) Then
                rngConsec.Select()
                wdObj.Activate()
                Exit For
            Else
                refer = ent.Reference
                refer.Select()
                wdObj.Activate()
            End If
        Next
        selection = Nothing

    End Sub

    ''' <summary>
    ''' Finds the HYPER field of a table-of-contents entry. Field 1 is the TOC field itself, and
    ''' each entry takes a pair of fields, with its HYPER field at index 2, 4, 6 and so on.
    ''' </summary>
    Private Function GetHyperFieldInToc(ByVal c As Word.TableOfContents, ByVal bmName As String) As Word.Field
        Dim rng As Word.Range = c.Range.Duplicate
        Dim cnt As Integer = rng.Fields.Count
        If cnt > 1 Then
            Dim rgx As New Regex("\d+")
            Dim mtch As Match = rgx.Match(bmName)
            Dim chNo As Integer
            If mtch.Success Then
                chNo = Integer.Parse(mtch.Value)
            Else
                Return Nothing
            End If
            Dim hpld As Word.Field = rng.Fields(2)   '获取目录中HYPER域的信息
            mtch = rgx.Match(hpld.Code.Text)
            Dim mainNo As Integer
            If mtch.Success Then
                mainNo = Integer.Parse(mtch.Value)
            Else
                Return Nothing
            End If
            ' The entry offset is the first number in the bookmark name minus the first number in
            ' the code of field 2. For example, 105 and 103 give offset 2, which with 9 fields (4
            ' entries) passes, since 3 ≤ 4, and returns field 6.
            Dim indx As Integer = chNo - mainNo
            If indx >= 0 AndAlso indx + 1 <= (cnt - 1) / 2 Then
                Dim j As Integer = 2 * (indx + 1) '对应位置的HYPER域的下标（即TOC域后的第一个HYPER域的index为2）
                Return rng.Fields(j)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

#End Region

#End Region

#End Region

End Class
