' Selects heading paragraphs of one outline level in the active Word document by building a Word
' wildcard Find pattern from that level's numbering style and its left and right text. Each match
' is marked as an editable range for everyone. All marked ranges are then selected at once, and
' the markers are removed. The helpers supply the heading style for a level, the character set
' that level's numbers may use, and escaped left and right text. BatSelHeadingLvlN chooses between
' this Word path and a separate WPS path.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports System.Runtime.ConstrainedExecution
Imports System.Security.Permissions

Partial Public Class MainForm


#Region "论文格式定义"
    ''' <summary>
    ''' Builds matchString1, plus doubleCheckString2 for deep levels, then searches either the whole
    ''' document or only the current selection. Every heading found is marked, and the marks become
    ''' one multi-range selection. bSelPara selects whole paragraphs; otherwise only the number text
    ''' is selected.
    ''' </summary>
    Private Sub BatSelHeadingLvlNword(ByVal N As Integer, ByVal bSelPara As Boolean)
        Dim doc As Document
        Dim hs As ThesisHeadingStyle
        Dim leftModi As String
        Dim rightModi As String
        Dim numStyle As Integer
        Dim bDispOnlySelf As Boolean
        Dim maxLevelN As Integer
        Dim maxLevelNinDoc As Integer
        Dim numberMatch As String
        Dim numberMatchString As String
        Dim modiMatchString As String
        Dim matchString1 As String = ""
        Dim doubleCheckString2 As String = ""
        Dim tmpNumberMatchStrings As List(Of String)
        hs = GetThesisHeadingStyle(N)
        With hs
            leftModi = .leftModi.Trim
            rightModi = .rightModi.Trim
            numStyle = .numStyle
            bDispOnlySelf = .dispOnlySelf
        End With
        leftModi = PreprocessModi(leftModi)
        rightModi = PreprocessModi(rightModi)
        '将modi字符串去除分号和反斜杠，并且对*&等字符进行特殊处理
        numberMatch = GetNumberMatchString(numStyle)
        ' Digits are always accepted alongside the level's own set, so numStyle 4 gives "0-9A-Z",
        ' while numStyle 0 stays "0-9" instead of "0-90-9".
        numberMatchString = IIf(numberMatch <> "0-9", "0-9", "") & numberMatch
        ' Right-side text must be followed by at least one space, full-width space, non-breaking
        ' space (^s) or tab (^t).
        modiMatchString = IIf(rightModi <> "", rightModi & "[ 　^s^t]{1,}", "")
        maxLevelN = GetMaxLvlNwithDOS()
        '这三句仅用于更友好的错误提示
        If maxLevelN = 0 Then
            maxLevelNinDoc = N
        Else
            ' Example: N=4 with maxLevelN=2 gives 3, so the pattern holds two parent number groups
            ' plus the level's own number.
            maxLevelNinDoc = N - maxLevelN + 1
        End If
        '如果不显示所有上一级标题，则不用考虑上一级的上下文关系
        If N > 1 AndAlso (Not bDispOnlySelf) Then
            ' The list holds maxLevelNinDoc-1 character sets, one per parent level, so Item(0) to
            ' Item(maxLevelNinDoc-2) are the only indices used below.
            tmpNumberMatchStrings = GetNumberMatchStringsAboveN(N, maxLevelN)
            '必须要使用select case,才能捕捉到else的情况，否则不能捕捉到所有错误
            Select Case maxLevelNinDoc
                Case 2
                    ' Each number group is a bracketed set of number characters and blanks,
                    ' followed by a literal dot. The final [!...] requires a character that is
                    ' neither a number nor a dot, so "1.2" does not also match inside "1.2.3".
                    matchString1 = "[^11^12^13^14][" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" & numberMatchString & " 　^s^t]{1,}" & modiMatchString _
                    & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case 3
                    matchString1 = "[^11^12^13^14][" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(1) _
                    & " 　^s^t]{1,}.[" & numberMatchString & " 　^s^t]{1,}" & modiMatchString _
                    & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case 4
                    ' From four groups on, the match must begin at a paragraph mark (^13); levels
                    ' 2 and 3 also accept line, page and column breaks.
                    matchString1 = "^13[" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(1) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(2) & " 　^s^t]{1,}.[" & numberMatchString & " 　^s^t]{1,}" & modiMatchString _
                    & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case 5
                    matchString1 = "^13[" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(1) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(2) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(3) & " 　^s^t]{1,}.[" & numberMatchString & " 　^s^t]{1,}" & modiMatchString _
                    & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case 6
                    matchString1 = "^13[" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(1) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(2) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(3) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(4) & " 　^s^t]{1,}."

                    ' For six or more groups the pattern is split: matchString1 covers the parent
                    ' groups, and the own number, right text and terminator are checked
                    ' separately, starting exactly where the first match ends.
                    doubleCheckString2 = "[" & numberMatchString & " 　^s^t]{1,}" & modiMatchString _
                    & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case 7
                    matchString1 = "^13[" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(1) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(2) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(3) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(4) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(5) & " 　^s^t]{1,}."

                    doubleCheckString2 = "[" & numberMatchString & " 　^s^t]{1,}" & modiMatchString _
                    & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case 8
                    matchString1 = "^13[" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(1) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(2) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(3) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(4) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(5) & " 　^s^t]{1,}."

                    doubleCheckString2 = "[" & tmpNumberMatchStrings.Item(6) & " 　^s^t]{1,}.[" & numberMatchString & " 　^s^t]{1,}" _
                    & modiMatchString & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case 9
                    matchString1 = "^13[" & tmpNumberMatchStrings.Item(0) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(1) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(2) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(3) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(4) & " 　^s^t]{1,}.[" _
                    & tmpNumberMatchStrings.Item(5) & " 　^s^t]{1,}."

                    doubleCheckString2 = "[" & tmpNumberMatchStrings.Item(6) & " 　^s^t]{1,}.[" & tmpNumberMatchStrings.Item(7) & " 　^s^t]{1,}.[" _
                    & numberMatchString & " 　^s^t]{1,}" & modiMatchString & "[!" & numberMatchString & ".]"
                    GoTo jump1
                Case Else
                    ' When the case has no branch, matchString1 keeps its empty initial value.
                    GoTo jump1
            End Select
        End If
        '数字+\f+符号正则匹配

        '目前只有以下三种情况
        'modi为右边，例如：图表名称
        'modi在左右，例如：结果 (A),(B),...
        'modi为左边，例如：附录A
        If leftModi = "" AndAlso rightModi = "" Then
            ' Reached for level 1 or when dispOnlySelf is set; the GoTo statements above skip this
            ' block. The left and right text are escaped character sets, so any mix of their
            ' characters and blanks is accepted.
            matchString1 = "[^11^12^13^14][" & numberMatch & " 　^s^t]{1,}"
        ElseIf leftModi <> "" AndAlso rightModi = "" Then
            matchString1 = "[^11^12^13^14][ 　^s^t" & leftModi & "]{1,}[" & numberMatch & " 　^s^t]{1,}"
        ElseIf leftModi = "" AndAlso rightModi <> "" Then
            matchString1 = "[^11^12^13^14][" & numberMatch & " 　^s^t]{1,}[ 　^s^t" & rightModi & "]{1,}"
        Else
            matchString1 = "[^11^12^13^14][ 　^s^t" & leftModi & "]{1,}[" & numberMatch & " 　^s^t]{1,}[ 　^s^t" & rightModi & "]{1,}"
        End If
jump1:
        doc = wdObj.ActiveDocument
        ' Clears leftover everyone-editor ranges, because the ranges added below serve as
        ' selection markers and old ones would be selected too.
        doc.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
        With wdObj.Selection
            If .Start = .End Then  '只是插入光标
                ' With only a caret, the whole document body is searched.
                Dim searchRange As Range = doc.Content
                PreBatSelHeadingLvlN(Nothing)
                With searchRange.Find
                    .ClearFormatting()
                    .Text = matchString1
                    .MatchWildcards = True
                    .Forward = True
                    .Wrap = WdFindWrap.wdFindStop
                    Do While .Execute
                        ' Execute redefines searchRange to each match, so a copy is adjusted
                        ' instead, leaving the next search to continue after the match.
                        Dim rng1 As Range = searchRange.Duplicate
                        ' Matches inside tables are skipped.
                        If rng1.Tables.Count <> 0 Then GoTo jump2
                        If Not bDispOnlySelf AndAlso maxLevelNinDoc > 5 Then '只匹配上一级匹配的标题
                            Dim rng2 As Range = rng1.Duplicate
                            rng2.Collapse(WdCollapseDirection.wdCollapseEnd)
                            With rng2.Find
                                .ClearFormatting()
                                .Text = doubleCheckString2
                                .MatchWildcards = True
                                .Forward = True
                                .Wrap = WdFindWrap.wdFindStop
                                ' The tail pattern must exist and start exactly at rng1.End; a
                                ' tail found further on belongs to other text, so the match is
                                ' dropped.
                                If Not .Execute Then GoTo jump2
                                Dim testRngStart As Integer = rng1.End
                                Dim testRngEnd As Integer = rng2.Start
                                If testRngStart <> testRngEnd Then GoTo jump2
                                Dim tmpendpos As Integer = rng2.End
                                ' Extends rng1 by the tail's length so it covers the full heading
                                ' number.
                                rng1.MoveEnd(WdUnits.wdCharacter, tmpendpos - testRngEnd)
                            End With
                        End If
                        If bSelPara Then
                            ' Drops the leading break or paragraph character the pattern needed,
                            ' so that Expand takes the heading's own paragraph and not the one
                            ' before it.
                            rng1.MoveStart(WdUnits.wdCharacter, 1)
                            rng1.Expand(WdUnits.wdParagraph)
                        Else
                            rng1.MoveStart(WdUnits.wdCharacter, 1)
                            If N > 1 AndAlso (Not bDispOnlySelf) Then '加上上一级标题的后结尾
                                ' Only the parent-level patterns end with a [!...] terminator
                                ' character, so one character is trimmed only in this case.
                                rng1.MoveEnd(WdUnits.wdCharacter, -1)
                            End If
                        End If
                        ' Marks the range; SelectAllEditableRanges later turns every mark into
                        ' part of one selection.
                        rng1.Editors.Add(WdEditorType.wdEditorEveryone)
jump2:
                    Loop
                End With
                PostBatSelHeadingLvlN(Nothing)
            Else
                ' For an existing selection the search starts from the selection's range.
                Dim searchRange As Range
                searchRange = .Range
                Try
                    ' Takes in the paragraph mark before the selection so a heading on the first
                    ' selected line can still match. At the document start Previous gives no
                    ' range, and the exception is ignored.
                    If searchRange.Previous(WdUnits.wdCharacter).Text = vbCr Then
                        searchRange.MoveStart(WdUnits.wdCharacter, -1)
                    End If
                Catch ex As Exception

                End Try
                ' Kept before searching, because Execute replaces searchRange with each match and
                ' later searches run past the selection.
                Dim tmprange As Range = searchRange.Duplicate
                PreBatSelHeadingLvlN(tmprange)
                With searchRange.Find
                    .ClearFormatting()
                    .Text = matchString1
                    .MatchWildcards = True
                    .Forward = True
                    .Wrap = WdFindWrap.wdFindStop
                    Do While .Execute
                        Dim rng1 As Range = searchRange.Duplicate
                        If rng1.Tables.Count <> 0 Then GoTo jump3
                        If Not bDispOnlySelf AndAlso maxLevelNinDoc > 5 Then '只匹配上一级匹配的标题
                            Dim rng2 As Range = rng1.Duplicate
                            rng2.Collapse(WdCollapseDirection.wdCollapseEnd)
                            With rng2.Find
                                .ClearFormatting()
                                .Text = doubleCheckString2
                                .MatchWildcards = True
                                .Forward = True
                                .Wrap = WdFindWrap.wdFindStop
                                If Not .Execute Then GoTo jump3
                                Dim testRngStart As Integer = rng1.End
                                Dim testRngEnd As Integer = rng2.Start
                                If testRngStart <> testRngEnd Then GoTo jump3
                                Dim tmpendpos As Integer = rng2.End
                                rng1.MoveEnd(WdUnits.wdCharacter, tmpendpos - testRngEnd)
                            End With
                        End If
                        If bSelPara Then
                            rng1.MoveStart(WdUnits.wdCharacter, 1)
                            rng1.Expand(WdUnits.wdParagraph)
                        Else
                            rng1.MoveStart(WdUnits.wdCharacter, 1)
                            If N > 1 AndAlso (Not bDispOnlySelf) Then '加上上一级标题的后结尾
                                rng1.MoveEnd(WdUnits.wdCharacter, -1)
                            End If
                        End If
                        ' The first match lying outside the original selection ends the loop, so
                        ' nothing past the selection is marked.
                        If rng1.InRange(tmprange) Then
                            rng1.Editors.Add(WdEditorType.wdEditorEveryone)
                        Else
                            Exit Do
                        End If
jump3:
                    Loop
                End With
                PostBatSelHeadingLvlN(tmprange)
            End If
        End With
        ' Selects every marked heading at once, then removes the markers so no editing permission
        ' is left in the document.
        doc.SelectAllEditableRanges(WdEditorType.wdEditorEveryone)
        doc.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
    End Sub

    ''' <summary>
    ''' Returns the number character set for each parent level, each with digits added as in
    ''' BatSelHeadingLvlNword. N2 of 0 or equal to N gives levels 1 to N-1; otherwise levels N2 to
    ''' N-1, e.g. N=5 with N2=3 gives levels 3 and 4.
    ''' </summary>
    Private Function GetNumberMatchStringsAboveN(ByVal N As Integer, ByVal N2 As Integer) As List(Of String)
        '若N-1 >= N2
        '         '(N-N2+2)级标题 放在第一位，(N-N2+3)放在第二位
        '         '(N-N2+2)...(N-1)级标题包括全角空格、制表符、点符号、minusHyphen
        '         '(N-N2+3)...(N-1)级标题包括minusHyphen
        '         '(N-N2+2)级标题为最高级
        Dim rv As New List(Of String)
        Dim hs As ThesisHeadingStyle
        Dim numberMatchString As String
        If N2 = N OrElse N2 = 0 Then
            For i As Integer = 1 To N - 1
                hs = GetThesisHeadingStyle(i)
                numberMatchString = GetNumberMatchString(hs.numStyle)
                rv.Add(IIf(numberMatchString <> "0-9", "0-9", "") & numberMatchString)
            Next
        Else
            For i As Integer = N2 To N - 1
                hs = GetThesisHeadingStyle(i)
                numberMatchString = GetNumberMatchString(hs.numStyle)
                rv.Add(IIf(numberMatchString <> "0-9", "0-9", "") & numberMatchString)
            Next
        End If
        Return rv
    End Function

    ''' <summary>
    ''' Reads the heading style from the currently chosen template setup; every N other than 1 to 8,
    ''' including 0 or negative values, falls through to the level 9 style.
    ''' </summary>
    Private Function GetThesisHeadingStyle(ByVal N As Integer) As ThesisHeadingStyle
        Dim hs As ThesisHeadingStyle
        With Me.ThesisTemplateSetups.Item(Me.CurTemplateSetupID)
            Select Case N
                Case 1
                    hs = .heading1Style
                Case 2
                    hs = .heading2Style
                Case 3
                    hs = .heading3Style
                Case 4
                    hs = .heading4Style
                Case 5
                    hs = .heading5Style
                Case 6
                    hs = .heading6Style
                Case 7
                    hs = .heading7Style
                Case 8
                    hs = .heading8Style
                Case Else
                    hs = .heading9Style
            End Select
        End With
        Return hs
    End Function

    ''' <summary>
    ''' Returns the contents of a wildcard [ ] set. Entries written as "X-Y" are code-point ranges,
    ''' the others list every allowed character. numStyle 7 and any unlisted value share the last
    ''' set.
    ''' </summary>
    Private Function GetNumberMatchString(ByVal ns As Integer) As String
        Select Case ns
            Case 0
                Return "0-9"
            Case 1
                Return "①②③④⑤⑥⑦⑧⑨⑩⑪⑫⑬⑭⑮⑯⑰⑱⑲⑳"
            Case 2
                Return "Ⅰ-Ⅻ"
            Case 3
                Return "ⅰ-ⅻ"
            Case 4
                Return "A-Z"
            Case 5
                Return "a-z"
            Case 6
                Return "一二三四五六七八九十百千万零〇"
            Case Else
                Return "壹贰叁肆伍陆柒捌玖拾佰仟零〇"
        End Select
    End Function

    ''' <summary>
    ''' Semicolons are removed before escaping, so they never reach the Find pattern.
    ''' </summary>
    Private Function PreprocessModi(ByVal modi As String) As String
        modi = RemoveSemiColon(modi)
        Return InsertBackSlash(modi)
    End Function

    Private Function RemoveSemiColon(ByVal modi As String) As String
        If modi.Length = 0 Then Return ""
        modi = modi.Replace(";", "")
        Return modi.Replace("；", "")
    End Function

    ''' <summary>
    ''' Puts a backslash before every character so Word wildcard symbols in the left or right text
    ''' are taken literally.
    ''' </summary>
    Private Function InsertBackSlash(ByVal modi As String) As String
        If modi = "" Then Return ""
        Dim count As Integer = modi.Length
        For i As Integer = 0 To count - 1
            ' After i insertions, original character i sits at index 2*i, e.g. "(A)" becomes
            ' "\(\A\)".
            modi = modi.Insert(2 * i, "\")
        Next
        Return modi
    End Function

#End Region

#Region "删除未编号的后续标题"
    ''' <summary>
    ''' Chooses the WPS or Word implementation from wpsVersion; bSelPara defaults to selecting whole
    ''' paragraphs.
    ''' </summary>
    Private Sub BatSelHeadingLvlN(ByVal N As Integer, Optional ByVal bSelPara As Boolean = True)
        If wpsVersion Then
            BatSelHeadingLvlNwps(N, bSelPara)
        Else
            BatSelHeadingLvlNword(N, bSelPara)
        End If
    End Sub
#End Region

    '去除字符串中的全角半角空格
    Friend Function DelSpacesInText(ByVal txt As String) As String
        ' Removes runs of ASCII spaces, non-breaking spaces (U+00A0) and full-width spaces
        ' (U+3000); tabs and line breaks stay.
        Dim spacesRemover As New Regex("[ " & ChrW(&HA0) & "　]+")
        Return spacesRemover.Replace(txt, "")
    End Function

End Class
