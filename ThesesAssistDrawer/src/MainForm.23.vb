' Finds a run of adjacent bracketed citation references around the cursor in a Word or WPS
' document and folds it into a compact form such as "[1-4]" or "[1,2]", or expands it back. The
' GetRngOfConsecRefs functions grow a one-character range outward, one character per side per
' pass, and keep the result only if it is wrapped in brackets and holds enough endnotes or fields.
' The merge routines keep the first and last references visible, insert "-" or "," after the
' first, and hide the middle ones inside the code of a new empty field. The unmerge routine moves
' those hidden references back out and undoes the separator and the first/last formatting. All
' merge and unmerge routines work on the shared range rngConsec and finish by pinning it with a
' hidden bookmark whose name starts with "_TadItms".
Option Explicit Off
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices
Imports System.Math

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' CommitConsecBookmark uses this to choose its prompt when no run is held: the list-paragraph
    ''' field message when True, the endnote message otherwise.
    ''' </summary>
    Public Property RefListPara As Boolean

#Region "引用整理。连接模式下，应用于Word2003（或改用高级文本方式），应用于高版本Word。非连接模式只能应用于高版本Word"
#End Region




#Region "多个连续合并的引用标注"
    ''' <summary>
    ''' 获取光标所处的连续数字编号的尾注引用所在的范围。
    ''' </summary>
    ''' <param name="rng2">指定一个范围。如为空，则在选择范围获取</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRngOfConsecRefsEndnoteWord(Optional ByVal rng2 As Word.Range = Nothing) As Word.Range

        ' A single character that can sit inside a run: a separator (comma, hyphen, full-width
        ' comma or em dash), a bracket, or character code 2. Unlike the field versions, digits are
        ' not in this set.
        Dim beginMark As New Regex("^[,\-，—\[\]" & ChrW(2) & "]$")
        ' endMark: text that starts with a separator and continues only with brackets or code-2
        ' characters. startMark: the mirror case, ending with a separator. comple1Mark: exactly
        ' one separator with marks on both sides, i.e. a complete pair. comple2Mark: marks only,
        ' with no separator yet.
        Dim endMark As New Regex("^[,\-，—][\[\]" & ChrW(2) & "]*$")
        Dim startMark As New Regex("^[\[\]" & ChrW(2) & "]*[,\-，—]$")
        Dim comple1Mark As New Regex("^[\[\]" & ChrW(2) & "]+[,\-，—][\[\]" & ChrW(2) & "]+$")
        Dim comple2Mark As New Regex("^[\[\]" & ChrW(2) & "]+$")
        Dim tadMarker As New Regex("^\[.+\]$")

        ' flaggedBegin and flaggedEnd say whether each edge is still growing. The other three
        ' flags record which separator shape has been seen, and both edges share them, so a shape
        ' found on one side limits what the other side may take.
        Dim flaggedBegin As Boolean = True
        Dim flaggedEnd As Boolean = True
        Dim flaggedEndMark As Boolean = False
        Dim flaggedStartMark As Boolean = False
        Dim flaggedCompleteMark As Boolean = False

        Dim rng As Word.Range
        Dim rngStrStart As String

        If IsNothing(rng2) Then
            rng = wdObj.Selection.Range
        Else
            ' rng is the same Range object as the caller's, so the collapsing and moving below
            ' also reshape rng2.
            rng = rng2
        End If

        '第一步：判断Selection是否合适
        With rng
            ' Collapsing and then extending by one character makes the first test see only the
            ' character just after the insertion point.
            .Collapse(WdCollapseDirection.wdCollapseStart)
            .MoveEnd(WdUnits.wdCharacter, 1)
            rngStrStart = .Text

            If Not beginMark.IsMatch(rngStrStart) Then
                Return Nothing
            End If
        End With

        '第二步：判断起点向左是否与Selection合适
        Do Until flaggedBegin = False And flaggedEnd = False

            ' MoveStart returns how far it moved, so 0 means the document start was reached and
            ' the left edge stops there.
            If flaggedBegin AndAlso rng.MoveStart(WdUnits.wdCharacter, -1) = 0 Then flaggedBegin = False
            If flaggedBegin Then
                With rng
                    rngStrStart = .Text
                    '一旦标记终点后，现在是起点到终点之间的符号，尽可能先判断完整符号，非完整符号和标记起点都①结束这个起点，②调整Selection；否则③就调整Selection。与终点的判断相反
                    If flaggedStartMark Then
                        If Not comple1Mark.IsMatch(rngStrStart) Then
                            flaggedBegin = False
                            .MoveStart(WdUnits.wdCharacter, 1)
                        End If
                    ElseIf flaggedEndMark Then
                        If comple1Mark.IsMatch(rngStrStart) Then
                            flaggedStartMark = True
                        Else
                            flaggedBegin = False
                            .MoveStart(WdUnits.wdCharacter, 1)
                        End If
                    Else

                        If flaggedCompleteMark Then
                            If Not startMark.IsMatch(rngStrStart) Then
                                flaggedBegin = False
                                .MoveStart(WdUnits.wdCharacter, 1)
                            End If
                        ElseIf endMark.IsMatch(rngStrStart) Then
                            flaggedEndMark = True
                        ElseIf startMark.IsMatch(rngStrStart) Then
                            flaggedCompleteMark = True
                        ElseIf Not comple2Mark.IsMatch(rngStrStart) Then
                            flaggedBegin = False
                            .MoveStart(WdUnits.wdCharacter, 1)
                        End If
                    End If
                End With
            End If

            ' Each pass widens the right edge by one character. Any character that breaks the
            ' current shape is given back with MoveEnd(-1), and the edge is frozen.
            If flaggedEnd Then
                With rng
                    .MoveEnd(WdUnits.wdCharacter, 1)
                    rngStrStart = .Text
                    '一旦标记起点后，现在是起点到终点之间的符号，尽可能先判断完整符号，非完整符号和标记终点都①结束这个终点，②调整Selection；否则③就调整Selection
                    If flaggedStartMark Then
                        If Not comple1Mark.IsMatch(rngStrStart) Then
                            flaggedEnd = False
                            .MoveEnd(WdUnits.wdCharacter, -1)
                        End If
                    ElseIf flaggedCompleteMark Then
                        If comple1Mark.IsMatch(rngStrStart) Then
                            flaggedStartMark = True
                        Else
                            flaggedEnd = False
                            .MoveEnd(WdUnits.wdCharacter, -1)
                        End If
                    ElseIf flaggedEndMark Then
                        If Not endMark.IsMatch(rngStrStart) Then
                            flaggedEnd = False
                            .MoveEnd(WdUnits.wdCharacter, -1)
                        End If
                    ElseIf startMark.IsMatch(rngStrStart) Then
                        flaggedCompleteMark = True
                    ElseIf endMark.IsMatch(rngStrStart) Then
                        flaggedEndMark = True
                    ElseIf Not comple2Mark.IsMatch(rngStrStart) Then
                        flaggedEnd = False
                        .MoveEnd(WdUnits.wdCharacter, -1)
                    End If
                End With
            End If
        Loop

        '第三步：判断最终获得的rng是否合规
        rngStrStart = rng.Text
        '仅以下作为结尾说明正确：仅数字为一个连续编号引用；数字加“[]”是一个连续编号中间一个引用；数字加“[]”是连续编号范围标注
        If Not tadMarker.IsMatch(rngStrStart) Then
            ' Whatever the edges reached, the result must begin with "[" and end with "]";
            ' otherwise there is no run.
            Return Nothing
        End If

        ' A single endnote reference is not a run, so at least two are needed.
        If rng.Endnotes.Count < 2 Then
            Return Nothing
        End If

        Return rng
    End Function

    ''' <summary>
    ''' 获取光标所处的连续数字编号的书签域引用所在的范围。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>含前后中括号，不含前后多余字符</remarks>
    Private Function GetRngOfConsecRefsB4RefEditing() As Word.Range
        ' Digits are accepted here because field results show their numbers as ordinary text.
        Dim beginMark As New Regex("^[,\-，—\[\]\d]$")
        Dim tadMarker As New Regex("^\[.+\]$")

        Dim rng As Word.Range
        rng = wdObj.Selection.Range
        Dim rngStrStart As String

        '第一步：判断Selection是否合适
        With rng
            .Collapse(WdCollapseDirection.wdCollapseStart)
            .MoveEnd(WdUnits.wdCharacter, 1)
            rngStrStart = .Text

            ' If the cursor sits right after the closing bracket, the next character fails the
            ' test, so the character before the cursor is tried instead. A COM failure while
            ' moving is also treated as no run.
            If Not beginMark.IsMatch(rngStrStart) Then
                Try
                    rng.Collapse(WdCollapseDirection.wdCollapseStart)
                    rng.MoveStart(WdUnits.wdCharacter, -1)
                    rngStrStart = rng.Text

                    If Not beginMark.IsMatch(rngStrStart) Then
                        Return Nothing
                    End If

                Catch ex As Exception
                    Return Nothing
                End Try
            End If
        End With

        '第二步：与连续域合并与解合并后的处理一致
        MoveStartEndOfRng2Consec(rng)

        '第三步：判断最终获得的rng是否合规
        rngStrStart = rng.Text

        '仅以下作为结尾说明正确：仅数字为一个连续编号引用；数字加“[]”是一个连续编号中间一个引用；数字加“[]”是连续编号范围标注
        If Not tadMarker.IsMatch(rngStrStart) Then
            Return Nothing
        End If

        ' At least one field is enough here, while GetRngOfConsecRefsListPara requires two.
        If rng.Fields.Count < 1 Then
            Return Nothing
        End If


        Return rng
    End Function

    ''' <summary>
    ''' 获取光标所处的连续编号的目录引用域所在的范围。
    ''' </summary>
    ''' <param name="rng2">指定一个范围。如为空，则在选择范围获取</param>
    ''' <returns></returns>
    ''' <remarks>不含前后中括号或多余字符</remarks>
    Private Function GetRngOfConsecRefsListPara(Optional ByVal rng2 As Word.Range = Nothing) As Word.Range

        Dim beginMark As New Regex("^[,\-，—\[\]\d]$")
        Dim tadMarker As New Regex("^\[.+\]$")

        Dim rng As Word.Range

        If IsNothing(rng2) Then
            rng = wdObj.Selection.Range
        Else
            rng = rng2
        End If

        Dim rngStrStart As String

        '第一步：判断Selection是否合适
        With rng
            .Collapse(WdCollapseDirection.wdCollapseStart)
            .MoveEnd(WdUnits.wdCharacter, 1)
            rngStrStart = .Text

            If Not beginMark.IsMatch(rngStrStart) Then
                Return Nothing
            End If
        End With

        '第二步：与连续域合并与解合并后的处理一致
        MoveStartEndOfRng2Consec(rng)

        '第三步：判断最终获得的rng是否合规
        rngStrStart = rng.Text

        '仅以下作为结尾说明正确：数字加“]]”为两个连续编号中间一个引用；数字加“]]” 是连续编号范围标注
        If Not tadMarker.IsMatch(rngStrStart) Then
            Return Nothing
        End If

        ' Two fields are the fewest that can form a run to merge.
        If rng.Fields.Count < 2 Then
            Return Nothing
        End If

        Return rng
    End Function

    ''' <summary>
    ''' 把起点或终点调整到明确的符号上（包含英文逗号分开的两个编号）
    ''' </summary>
    ''' <param name="rng">要调整的范围</param>
    ''' <remarks></remarks>
    Private Sub MoveStartEndOfRng2Consec(ByRef rng As Word.Range)
        ' These are the same shapes as in GetRngOfConsecRefsEndnoteWord, with digits and
        ' separators allowed inside. For example, with "[1,2]" and the cursor before ",", the
        ' range grows ","→"1,"(startMark)→"1,2"(comple1Mark)→"[1,2"→"[1,2]" and stops at the
        ' surrounding spaces.
        Dim endMark As New Regex("^[,\-，—][\d\[\],\-，—]*$")
        Dim startMark As New Regex("^[\d\[\],\-，—]*[,\-，—]$")
        Dim comple1Mark As New Regex("^[\d\[\]]+[,\-，—][\d\[\]]+$")
        Dim comple2Mark As New Regex("^[\d\[\]]+$")

        Dim flaggedBegin As Boolean = True
        Dim flaggedEnd As Boolean = True
        Dim flaggedEndMark As Boolean = False
        Dim flaggedStartMark As Boolean = False
        Dim flaggedCompleteMark As Boolean = False

        Dim rngStrStart As String

        'rng的起点调整到：终点adStart向前包括计数符号和逗号到完整符号之间的终点。终点adEnd向后包括计数符号和逗号到完整符号之间的一个终点。
        Do Until flaggedBegin = False And flaggedEnd = False

            ' Same outward walk as in the endnote version. In addition, a complete pair seen first
            ' also sets flaggedStartMark, and rejected separators are trimmed off the edges.
            If flaggedBegin AndAlso rng.MoveStart(WdUnits.wdCharacter, -1) = 0 Then flaggedBegin = False
            If flaggedBegin Then
                With rng
                    rngStrStart = .Text
                    '一旦标记终点后，现在是起点到终点之间的符号，尽可能先判断完整符号，非完整符号和标记起点都①结束这个起点，②调整Selection；否则③就调整Selection。与终点的判断相反
                    If flaggedStartMark Then
                        If Not comple1Mark.IsMatch(rngStrStart) Then
                            flaggedBegin = False
                            .MoveStart(WdUnits.wdCharacter, 1)
                        End If
                    ElseIf flaggedEndMark Then
                        If comple1Mark.IsMatch(rngStrStart) Then
                            flaggedStartMark = True
                        Else
                            flaggedBegin = False
                            .MoveStart(WdUnits.wdCharacter, 1)
                            ' After the left edge is frozen, leading separators are stepped over
                            ' so the range does not start with a dangling ",". flaggedEndMark is
                            ' then cleared so the right edge is judged by the other branches.
                            While endMark.IsMatch(rng.Text)
                                .MoveStart(WdUnits.wdCharacter, 1)
                            End While
                            flaggedEndMark = False
                        End If
                    ElseIf flaggedCompleteMark Then
                        If Not startMark.IsMatch(rngStrStart) Then
                            flaggedBegin = False
                            .MoveStart(WdUnits.wdCharacter, 1)
                        End If
                    ElseIf endMark.IsMatch(rngStrStart) Then
                        flaggedEndMark = True
                    ElseIf startMark.IsMatch(rngStrStart) Then
                        flaggedCompleteMark = True
                    ElseIf comple1Mark.IsMatch(rngStrStart) Then
                        flaggedStartMark = True
                    ElseIf Not comple2Mark.IsMatch(rngStrStart) Then
                        flaggedBegin = False
                        .MoveStart(WdUnits.wdCharacter, 1)
                    End If
                End With
            End If

            If flaggedEnd Then
                With rng
                    .MoveEnd(WdUnits.wdCharacter, 1)
                    rngStrStart = .Text
                    '一旦标记起点后，现在是起点到终点之间的符号，尽可能先判断完整符号，非完整符号和标记终点都①结束这个终点，②调整Selection；否则③就调整Selection
                    If flaggedStartMark Then
                        If Not comple1Mark.IsMatch(rngStrStart) Then
                            flaggedEnd = False
                            .MoveEnd(WdUnits.wdCharacter, -1)
                        End If
                    ElseIf flaggedCompleteMark Then
                        If comple1Mark.IsMatch(rngStrStart) Then
                            flaggedStartMark = True
                        Else
                            flaggedEnd = False
                            .MoveEnd(WdUnits.wdCharacter, -1)
                            ' Mirror of the left trim: trailing separators are dropped from the
                            ' end before the right edge is frozen.
                            While startMark.IsMatch(rng.Text)
                                .MoveEnd(WdUnits.wdCharacter, -1)
                            End While
                            flaggedCompleteMark = False
                        End If
                    ElseIf flaggedEndMark Then
                        If Not endMark.IsMatch(rngStrStart) Then
                            flaggedEnd = False
                            .MoveEnd(WdUnits.wdCharacter, -1)
                        End If
                    ElseIf startMark.IsMatch(rngStrStart) Then
                        flaggedCompleteMark = True
                    ElseIf endMark.IsMatch(rngStrStart) Then
                        flaggedEndMark = True
                    ElseIf comple1Mark.IsMatch(rngStrStart) Then
                        flaggedStartMark = True
                    ElseIf Not comple2Mark.IsMatch(rngStrStart) Then
                        flaggedEnd = False
                        .MoveEnd(WdUnits.wdCharacter, -1)
                    End If
                End With
            End If
        Loop
    End Sub

    ''' <summary>
    ''' 获取还不存在的书签名称（不存在书签名称情况下），或已存在的。首先获取已有的连续编号书签或起生成连续编号书签名称
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetConsecBmName(ByVal rng As Word.Range) As String
        ' An empty string is returned when no "_TadItms" bookmark lies in the range, and callers
        ' treat "" as a signal to create a new name.
        Dim bkName As String = ""
        Dim bkStartsWith As String = "_TadItms"

        Dim bms As Word.Bookmarks
        bms = rng.Bookmarks
        ' Word leaves underscore-prefixed (hidden) bookmarks out of the collection unless
        ' ShowHidden is on, so it is switched on for the search and off afterwards.
        bms.ShowHidden = True

        Dim bm As Word.Bookmark

        If bms.Count <> 0 Then
            ' The first matching bookmark wins if several overlap the range.
            For Each bm In bms
                If bm.Name.StartsWith(bkStartsWith) Then
                    bkName = bm.Name
                    Exit For
                End If
            Next
        End If

        bms.ShowHidden = False

        Return bkName
    End Function

    Private Sub UpdateConsecBookmark()
        Dim BmName As String = GetConsecBmName(rngConsec)

        If BmName = "" Then
            ' A new name is the prefix followed by the serial number from GetBmSerialNum.
            Dim sn As ULong = GetBmSerialNum()
            BmName = "_TadItms" & sn
        End If

        ' Adding a bookmark under an existing name moves that bookmark onto rngConsec, so a run
        ' keeps one name across merge and unmerge.
        wdObj.ActiveDocument.Bookmarks.Add(BmName, rngConsec)
    End Sub

    Private Sub CommitConsecBookmark()

        If IsNothing(rngConsec) Then
            ' IIf picks the message for the current mode and the caption for WPS or Word; no
            ' bookmark is written when nothing was found.
            TadShowMsg(IIf(RefListPara, My.Resources.TadStrings.msgPrep4GetRngOfConsecRefsListPara, My.Resources.TadStrings.msgPrep4GetRngOfConsecRefsEndNote), IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            Exit Sub
        End If

        UpdateConsecBookmark()
        rngConsec.Select()

    End Sub

    Private Sub ConsecMergeListPara()
        Dim flds As Word.Fields
        Dim i As Integer
        flds = rngConsec.Fields
        Dim fldsCount As Integer
        fldsCount = flds.Count
        Dim fldFirst, fldLast, fldTemp As Word.Field

        ' The first and last fields stay visible and carry the brackets; only fields 2 to n-1 get
        ' hidden.
        fldFirst = flds(1)
        fldLast = flds(fldsCount)

        Dim rng, rngTarget, rngTemp As Word.Range
        Dim rngTargetText As String
        ' Collapsing the first field's result to its end and then moving one character puts the
        ' insertion point after the whole first field, not inside its result.
        rng = fldFirst.Result.Duplicate
        rng.Collapse(WdCollapseDirection.wdCollapseEnd)

        ' Three or more fields become a range with "-" (e.g. [1][2][3][4] → [1-4]); exactly two
        ' become a list with ",".
        If fldsCount > 2 Then

            If wpsVersion Then

                rng.Move(WdUnits.wdCharacter, 1)
                rng.InsertAfter("-")
                rng.Move(WdUnits.wdCharacter, 1)

                Dim rngField As Word.Range
                Dim fld As Word.Field

                '先加个域F，目的使得“[1-”式样辟为“[1-3]”。
                fld = rng.Document.Fields.Add(rng, WdFieldType.wdFieldEmpty, "", False)
                fld.ShowCodes = True
                rngField = fld.Code

                rngTarget = rngField.Document.Range(rngField.Start + 1, rngField.Start + 1)
                ' The loop runs fldsCount-2 times. Collapsing rngTarget to its start before each
                ' paste puts every pasted field ahead of the ones already moved.
                For i = fldsCount To 3 Step -1
                    fldTemp = flds(fldsCount)
                    rngTargetText = fldTemp.Result.Text
                    fldTemp.Cut()
                    rngTarget.Collapse(WdCollapseDirection.wdCollapseStart)
                    rngTarget.PasteAndFormat(Word.WdRecoveryType.wdFormatOriginalFormatting)
                Next
                fld.ShowCodes = False
            Else
                ' rngTemp is taken before "-" is inserted, so its bounds come from the unchanged
                ' positions of the second and next-to-last fields.
                rngTemp = rng.Document.Range(flds(2).Result.Start - 1, flds(fldsCount - 1).Result.End + 1)

                rng.Move(WdUnits.wdCharacter, 1)
                rng.InsertAfter("-")

                Dim fld As Field
                Dim fldRng As Range

                ' The middle span is wrapped in a new empty field. Field-code display is then
                ' toggled for the fields in a range one character wider on each side.
                fld = rngTemp.Fields.Add(rngTemp, WdFieldType.wdFieldEmpty, , False)

                fldRng = fld.Result.Duplicate
                fldRng.MoveStart(WdUnits.wdCharacter, -1)
                fldRng.MoveEnd(WdUnits.wdCharacter, 1)
                fldRng.Fields.ToggleShowCodes()
            End If
        Else
            rng.Move(WdUnits.wdCharacter, 1)
            rng.InsertAfter(",")
        End If

        If wpsVersion Then
            ' WPS gets trimmed, locked results; Word gets number-picture switches. Either way the
            ' first field ends up showing "[n" and the last "m]".
            ModifyFirstLastFldWPS(fldFirst, fldLast)
        Else
            ModifyFirstLastFldWord(fldFirst, fldLast)
        End If

        UpdateConsecBookmark()

        ' The cursor is left just before the closing bracket, a spot from which the
        ' GetRngOfConsecRefs functions find the run again.
        rngConsec.Collapse(WdCollapseDirection.wdCollapseEnd)
        rngConsec.Move(WdUnits.wdCharacter, -1)

        rngConsec.Select()
    End Sub

    Private Sub ModifyFirstLastFldWord(ByRef fldFirst As Word.Field, ByRef fldLast As Word.Field)
        Dim codeFirst, codeLast, searchText As String
        Dim nPt, nPt2 As Integer
        codeFirst = fldFirst.Code.Text
        codeLast = fldLast.Code.Text

        ' This is a literal backslash-n switch, because VB strings have no escapes. Inserting at
        ' nPt+2 puts the picture right after it: "REF x \n \h" becomes "REF x \n \# [# \h". Codes
        ' without "\n" are left unchanged.
        searchText = "\n"

        nPt = codeFirst.IndexOf(searchText)
        If nPt > -1 Then
            fldFirst.Code.Text = codeFirst.Insert(nPt + 2, " \# [#")
        End If
        nPt2 = codeLast.IndexOf(searchText)
        If nPt2 > -1 Then
            fldLast.Code.Text = codeLast.Insert(nPt2 + 2, " \# #]")
        End If

        fldFirst.Update()
        fldLast.Update()
    End Sub


    Private Sub ModifyFirstLastFldWPS(ByRef fldFirst As Word.Field, ByRef fldLast As Word.Field)
        ' The regexes keep the leading "[digits" of the first result and the trailing "digits]" of
        ' the last; "[12]" becomes "[12" and "13]" stays "13]". Results that do not match are left
        ' as they are.
        Dim starter As Regex = New Regex("^\[\d+")
        Dim closer As Regex = New Regex("\d+\]$")
        Dim rm1, rm2 As Match
        Dim textFirst, textLast As String

        textFirst = fldFirst.Result.Text
        textLast = fldLast.Result.Text

        rm1 = starter.Match(textFirst)
        If rm1.Success Then
            fldFirst.Result.Text = rm1.Value
        End If

        rm2 = closer.Match(textLast)
        If rm2.Success Then
            fldLast.Result.Text = rm2.Value
        End If
        ' Locking stops a field update from restoring the full bracketed result;
        ' ConsecUnmergeListPara unlocks them.
        fldFirst.Locked = True
        fldLast.Locked = True

    End Sub

    Private Sub ConsecMergeEndnote()
        Dim rngEndnotesText, rngTemp, rngCurrentEndnoteRef1, rngTo As Word.Range
        Dim findbool As Boolean
        Dim endnote As Word.Endnote
        Dim find As Word.Find
        Dim endnotes As Word.Endnotes
        Dim endnotesCount As Integer
        Dim i As Integer
        Dim f2 As Word.Field


        ' Every "][" between adjacent references is deleted, turning "[a][b][c]" into "[abc]".
        ' Each pass searches a fresh duplicate from the start of rngConsec, and the loop ends when
        ' none is left.
        Do
            rngEndnotesText = rngConsec.Duplicate
            find = rngEndnotesText.Find
            find.Text = "]["
            find.MatchByte = True

            find.MatchWildcards = False

            findbool = find.Execute()
            ' A successful Execute redefines rngEndnotesText to the found "][", so Delete removes
            ' only those two characters.
            If findbool = True Then rngEndnotesText.Delete()
            find = Nothing
        Loop While findbool = True

        endnotes = rngConsec.Endnotes
        endnotesCount = endnotes.Count

        ' Only the inner references (2 to n-1) are hidden; with exactly two endnotes this loop
        ' does nothing.
        For i = 2 To endnotesCount - 1
            endnote = endnotes(i)
            rngCurrentEndnoteRef1 = endnote.Reference.Duplicate
            rngCurrentEndnoteRef1.Collapse(WdCollapseDirection.wdCollapseStart)

            ' An empty field is created right at the reference, and the reference mark is cut and
            ' pasted into its code, so the endnote remains but its mark is no longer shown.
            f2 = rngCurrentEndnoteRef1.Document.Fields.Add(rngCurrentEndnoteRef1, WdFieldType.wdFieldEmpty, Text:="", PreserveFormatting:=False)
            f2.ShowCodes = True
            rngEndnotesText = f2.Code

            rngTemp = rngEndnotesText.Document.Range(rngEndnotesText.Start, rngEndnotesText.End)
            rngCurrentEndnoteRef1 = endnote.Reference.Duplicate
            rngTo = rngCurrentEndnoteRef1.Document.Range(rngCurrentEndnoteRef1.Start, rngCurrentEndnoteRef1.End)
            rngTo.Cut()
            rngTemp.PasteAndFormat(WdRecoveryType.wdFormatOriginalFormatting)
            f2.ShowCodes = False
        Next

        endnote = endnotes(1)
        rngCurrentEndnoteRef1 = endnote.Reference.Duplicate
        rngCurrentEndnoteRef1.Collapse(WdCollapseDirection.wdCollapseEnd)
        ' The separator goes right after the first reference mark, giving e.g. "[1-4]" for four
        ' endnotes or "[1,2]" for two.
        If endnotesCount > 2 Then
            rngCurrentEndnoteRef1.InsertAfter("-")
        Else
            rngCurrentEndnoteRef1.InsertAfter(",")
        End If

        UpdateConsecBookmark()

        rngConsec.Collapse(WdCollapseDirection.wdCollapseEnd)
        rngConsec.Move(WdUnits.wdCharacter, -1)

        rngConsec.Select()

    End Sub

    Private Sub ConsecUnmergeListPara()
        Dim flds, flds2 As Word.Fields
        Dim i, j As Integer
        flds = rngConsec.Fields

        Dim fldsCount As Integer
        fldsCount = flds.Count

        Dim fld, fldFirst, fldLast As Word.Field

        fldFirst = flds(1)
        fldLast = flds(fldsCount)

        Dim codeFirst, codeLast As String

        ' Only empty-type fields are treated as the containers made by a merge; the REF-style
        ' references themselves are skipped.
        For Each fld In flds
            If fld.Type = WdFieldType.wdFieldEmpty Then
                fld.ShowCodes = True
                flds2 = fld.Code.Fields
                j = flds2.Count

                If j <> 0 Then
                    Dim rngToInsert, rngConsecRng As Word.Range
                    Dim fld2T As Field
                    If wpsVersion Then
                        ' Each nested field is pasted at the same spot right after the first
                        ' field, so taking them from last to first leaves them in ascending
                        ' order.
                        For i = j To 1 Step -1
                            fld2T = flds2(i)
                            fld2T.Cut()
                            rngToInsert = fldFirst.Result.Duplicate
                            rngToInsert.Collapse(WdCollapseDirection.wdCollapseEnd)
                            rngToInsert.Move(WdUnits.wdCharacter, 1)
                            rngToInsert.PasteAndFormat(WdRecoveryType.wdFormatOriginalFormatting)
                        Next
                    Else
                        ' In Word, the span from just before the first nested result to just after
                        ' the last is moved in one cut, directly after the first visible field.
                        rngConsecRng = wdObj.ActiveDocument.Range(flds2(1).Result.Start - 1, flds2(j).Result.End + 1)
                        rngConsecRng.Cut()
                        rngToInsert = fldFirst.Result.Duplicate
                        rngToInsert.Collapse(WdCollapseDirection.wdCollapseEnd)
                        rngToInsert.Move(WdUnits.wdCharacter, 1)
                        rngToInsert.PasteAndFormat(WdRecoveryType.wdFormatOriginalFormatting)
                    End If
                End If

                ' The container is deleted only after its nested fields have been moved out, so
                ' the references survive.
                fld.Delete()
            End If
        Next


        Dim rngSep As Word.Range
        rngSep = rngConsec.Duplicate
        ' The "-" or "," left after the first field is located by ConsecFindSepRng and removed
        ' when found.
        rngSep = ConsecFindSepRng(rngSep)
        If Not IsNothing(rngSep) Then rngSep.Delete()


        ' This undoes whichever change ModifyFirstLastFldWPS or ModifyFirstLastFldWord made, so
        ' the update below shows full "[n]" results again.
        If wpsVersion Then
            fldFirst.Locked = False
            fldLast.Locked = False
        Else
            codeFirst = fldFirst.Code.Text
            codeLast = fldLast.Code.Text

            codeFirst = codeFirst.Replace(" \# [#", "")
            codeLast = codeLast.Replace(" \# #]", "")

            fldFirst.Code.Text = codeFirst
            fldLast.Code.Text = codeLast
        End If

        ' Updating refreshes the first and last results now that their locks or picture switches
        ' are gone.
        rngConsec.Fields.Update()

        UpdateConsecBookmark()

        ' While references are being edited, the caller's selection is left where it is.
        If Not consecRefsEditing Then
            rngConsec.Collapse(WdCollapseDirection.wdCollapseEnd)
            rngConsec.Move(WdUnits.wdCharacter, -1)
            rngConsec.Select()
        End If
    End Sub

    ''' <summary>
    ''' When True, ConsecUnmergeListPara skips moving the cursor and leaves the selection unchanged.
    ''' </summary>
    Private consecRefsEditing As Boolean
#End Region


End Class
