' Builds regular-expression lists that recognise hand-typed heading numbers and strips them from
' Word ranges. It also inserts Word field codes at the current selection for headers and caption
' sequences. Each pattern list is a List(Of String()) with one array per heading level, so level n
' reads element n-1. The Erase methods try a level's patterns in order and stop at the first one
' that matches. The header methods all write through wdObj.Selection, so where the cursor sits
' before each call decides where the fields land.
Option Strict Off
Option Explicit On

Imports Word = Microsoft.Office.Interop.Word

Imports System.Text.RegularExpressions

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "成员变量、属性"

    ''' <summary>
    ''' Only elements 0 and 1 are read here, quoted into StyleRef field codes, so both must hold
    ''' valid style names before any appendix header method runs.
    ''' </summary>
    Friend snAppendixHead() As String  '存放附录一至三级标题名称的数组

#End Region

#Region "自定义消息常量"


#End Region

#Region "构建正则表达式"

    ''' <summary>
    ''' Returns six one-pattern arrays in a fixed order, and callers index them by level. Entry 0
    ''' needs at least one dot, so "1.2.3 Title" is consumed there, while a bare "3 Title" falls
    ''' through to entry 3.
    ''' </summary>
    Private Function GetRegStrsListScience() As List(Of String())
        ' Zero or more whitespace, ASCII dots, ideographic full stops, commas or enumeration
        ' commas. Because it may match nothing, each pattern also accepts a number with no
        ' surrounding punctuation.
        Const mdf As String = "[\s\.。,，、]*"

        Dim rtn As New List(Of String())

        rtn.Add(New String() {"^" & mdf & "(\d{1,3}\.){1,8}\d{1,3}" & mdf})
        ' The pattern is lowercase, but every matcher below uses IgnoreCase, so "Chapter 2" and
        ' "CHAPTER II" also match.
        rtn.Add(New String() {"^" & mdf & "chapter\s*[0-9a-z]+" & mdf})
        rtn.Add(New String() {"^" & mdf & "第\s*[0-9一二三四五六七八九十零〇]{1,3}\s*章" & mdf})
        rtn.Add(New String() {"^" & mdf & "[0-9一二三四五六七八九十零〇]{1,3}" & mdf})
        rtn.Add(New String() {"^" & mdf & "附\s*录\s*([0-9a-z一二三四五六七八九十零〇]{1,3}\s*){0,1}" & mdf})
        rtn.Add(New String() {"^" & mdf & "appendix\s*([0-9a-z]+\s*){0,1}" & mdf})

        Return rtn
    End Function

    ''' <summary>
    ''' Reads the nine heading styles of the active template setup and turns each into its own
    ''' pattern array, so list index k holds the patterns for heading level k+1.
    ''' </summary>
    Private Function GetRegStrsListLiterature() As List(Of String())
        Dim rtn As New List(Of String())

        Dim ts As TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim tmpHds() As ThesisHeadingStyle = {ts.heading1Style, ts.heading2Style, ts.heading3Style, _
                ts.heading4Style, ts.heading5Style, ts.heading6Style, _
                ts.heading7Style, ts.heading8Style, ts.heading9Style}
        Dim tmpHS As ThesisHeadingStyle
        Dim tmp() As String
        For Each tmpHS In tmpHds
            tmp = GetRegStrs(tmpHS)
            rtn.Add(tmp)
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' Escapes regex metacharacters by prefixing a backslash. The backslash is first in the list so
    ''' that backslashes added for later characters are not escaped again: "(" becomes "\(", not
    ''' "\\(".
    ''' </summary>
    Private Function GetModifierWithSlash(ByVal m As String) As String
        Const sln As String = "\"
        Dim rgrs() As String = New String() {sln, "^", "$", ".", "*", "+", "?", "=", "!", ":", "|", "/", "(", ")", "[", "]", "{", "}"}
        Dim tmp As String
        For Each tmp In rgrs
            m = m.Replace(tmp, sln & tmp)
        Next
        Return m
    End Function

    ''' <summary>
    ''' Returns the text before the first ASCII or full-width semicolon, so "（;【" yields "（". Empty
    ''' input returns "" without splitting.
    ''' </summary>
    Private Function RetrieveModi(ByVal m As String) As String
        If m = "" Then Return ""

        Dim tmp() As String = {";", "；"}
        Return m.Split(tmp, StringSplitOptions.None)(0)
    End Function

    '根据paraFmt生成历史标题使用的正则表达式
    Private Function GetRegStrs(ByVal hs As ThesisHeadingStyle) As String()
        ' Starts as a one-slot array so that the first pattern found fills index 0. ReDim Preserve
        ' then grows the array one slot per new pattern.
        Dim rtn(0) As String
        Dim tmpRS As String
        Dim modiL(), modiR() As String

        ' Either semicolon separates alternatives. A modifier with no separator gives a single
        ' element, and an empty modifier gives one "" element, which becomes a bare whitespace
        ' anchor below.
        modiL = hs.leftModi.Split(New String() {";", "；"}, StringSplitOptions.None)
        modiR = hs.rightModi.Split(New String() {";", "；"}, StringSplitOptions.None)

        Dim numSty As String
        ' Roman and Latin letter classes are matched with IgnoreCase later, so the upper- and
        ' lowercase variants both accept either case in practice.
        Select Case hs.numStyle
            Case 0  '阿拉伯数字
                numSty = "[0-9]{1,3}"
            Case 1  '带圈数字
                numSty = "[①②③④⑤⑥⑦⑧⑨⑩⑪⑫⑬⑭⑮⑯⑰⑱⑲⑳]"
            Case 2  '罗马大写数字
                numSty = "[IVXLC]{1,10}"
            Case 3  '罗马小写数字
                numSty = "[ivxlc]{1,10}"
            Case 4  '英文大写
                numSty = "[A-Z]{1,3}"
            Case 5  '英文小写
                numSty = "[a-z]{1,3}"
            Case 6  '汉字小写
                numSty = "[一二三四五六七八九十零〇]{1,5}"
            Case Else '乱给的汉字大写
                numSty = "[零壹贰叁肆伍陆柒捌玖拾]{1,5}"
        End Select

        Dim i As Integer = 0
        Dim lm, rm As String
        ' Every left modifier is paired with every right modifier. For example, leftModi "第;" and
        ' rightModi "章;、" give modiL {"第",""} and modiR {"章","、"}, which makes four patterns such
        ' as "^\s*第\s*[0-9]{1,3}\s*章\s*" and "^\s*[0-9]{1,3}\s*、\s*".
        For Each modL In modiL
            lm = IIf(modL = "", "^\s*", "^\s*" & GetModifierWithSlash(modL) & "\s*")
            For Each modR In modiR
                rm = IIf(modR = "", "\s*", "\s*" & GetModifierWithSlash(modR) & "\s*")
                tmpRS = lm & numSty & rm
                ' Skips combinations that produce the same pattern, such as a modifier repeated in
                ' the setting, so each pattern appears once.
                If Not rtn.Contains(tmpRS) Then
                    ReDim Preserve rtn(i)
                    rtn(i) = tmpRS
                    i += 1
                End If
            Next
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' n is a 1-based heading level. An n outside the list range makes the list indexer throw. The
    ''' first pattern that matches is erased and the rest are not tried.
    ''' </summary>
    Private Sub EraseManualNumOfHeadingN(ByRef rng As Word.Range, ByVal n As Integer, ByRef regStrsList As List(Of String()))
        Dim rss() As String = regStrsList(n - 1)

        Dim tmpSRS As String
        For Each tmpSRS In rss
            If EraseManualNumSuccess(rng, tmpSRS) Then Return
        Next
    End Sub

    ''' <summary>
    ''' Tries every level in list order, so earlier entries take priority. With the science list,
    ''' "第3章 绪论" fails entries 0 and 1 and is stripped by entry 2.
    ''' </summary>
    Private Sub EraseManualNumOfHeadingN4All(ByRef rng As Word.Range, ByRef regStrsList As List(Of String()))
        Dim tmps() As String
        For Each tmps In regStrsList
            Dim tmpSRS As String
            For Each tmpSRS In tmps
                If EraseManualNumSuccess(rng, tmpSRS) Then Return
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same search as EraseManualNumOfHeadingN, but it tells the caller whether anything was
    ''' removed.
    ''' </summary>
    Private Function EraseManualNumOfHeadingNSuccess(ByRef rng As Word.Range, _
                                               n As Integer, ByRef regStrsList As List(Of String())) As Boolean
        Dim rss() As String = regStrsList(n - 1)

        Dim tmpSRS As String
        For Each tmpSRS In rss
            If EraseManualNumSuccess(rng, tmpSRS) Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Only the first pattern array is used. When Word numbers the paragraph automatically, the
    ''' list label is tested; otherwise the range text is tested. Either way, it returns after the
    ''' first pattern that matches.
    ''' </summary>
    Private Function EraseManualNumOfRefsListSuccess(ByRef rng As Word.Range, _
                                                 ByRef regStrsList2 As List(Of String())) As Boolean
        Dim lstStr As String = rng.ListFormat.ListString

        ' A non-empty ListString means the paragraph carries automatic list numbering.
        ' EraseManualNum then re-checks the typed text itself before changing it.
        If lstStr <> "" Then
            Dim tt() As String = regStrsList2(0)
            Dim ts As String
            For Each ts In tt
                If IsRegMatch(lstStr, ts) Then
                    EraseManualNum(rng, ts)
                    Return True
                End If
            Next
        Else
            Dim tt() As String = regStrsList2(0)
            Dim ts As String
            For Each ts In tt
                If IsRegMatch(rng, ts) Then
                    EraseManualNum2(rng, ts)
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Unlike the Success variant, this keeps looping after a match. Each erase call moves the end
    ''' of the ByRef range back one character, so later patterns run on a shorter range.
    ''' </summary>
    Private Sub EraseManualNumOfRefsList(ByRef rng As Word.Range, ByRef regStrsList2 As List(Of String()))
        Dim lstStr As String = rng.ListFormat.ListString

        If lstStr <> "" Then
            Dim tt() As String = regStrsList2(0)
            Dim ts As String
            For Each ts In tt
                If IsRegMatch(lstStr, ts) Then EraseManualNum(rng, ts)
            Next
        Else
            Dim tt() As String = regStrsList2(0)
            Dim ts As String
            For Each ts In tt
                If IsRegMatch(rng, ts) Then EraseManualNum2(rng, ts)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Tests the whole range text, including its trailing paragraph mark. Because the patterns are
    ''' anchored with ^, only the leading characters decide the match.
    ''' </summary>
    Private Function EraseManualNumSuccess(ByRef rng As Word.Range, ByVal regStr As String) As Boolean
        If IsRegMatch(rng, regStr) Then
            EraseManualNum2(rng, regStr)
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Drops the last character, normally the paragraph mark, before rewriting. Assigning
    ''' Range.Text replaces the whole range, so this keeps the paragraph itself. For example, "1.2
    ''' 方法" followed by a mark becomes "方法".
    ''' </summary>
    Private Sub EraseManualNum(ByRef rng As Word.Range, ByVal regStr As String)
        Dim rgx As Regex = New Regex(regStr, RegexOptions.IgnoreCase)
        Dim str As String
        rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
        str = rng.Text

        ' Leaves the range untouched when it yields no text.
        If IsNothing(str) Then Exit Sub

        If rgx.IsMatch(str) Then
            rng.Text = rgx.Replace(str, "")
        End If
    End Sub

    ''' <summary>
    ''' Writes the replaced text back without checking for a match. Callers only reach it after
    ''' IsRegMatch succeeded, so a prefix is present.
    ''' </summary>
    Private Sub EraseManualNum2(ByRef rng As Word.Range, ByVal regStr As String)
        Dim rgx As Regex = New Regex(regStr, RegexOptions.IgnoreCase)
        Dim str As String
        rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
        str = rng.Text

        If IsNothing(str) Then Exit Sub

        rng.Text = rgx.Replace(str, "")
    End Sub

    ''' <summary>
    ''' Builds a new case-insensitive Regex on every call. There is no caching, so the pattern
    ''' strings can vary freely between calls.
    ''' </summary>
    Private Function IsRegMatch(ByVal str As String, ByVal regStr As String) As Boolean
        Dim rgx As Regex = New Regex(regStr, RegexOptions.IgnoreCase)
        If rgx.IsMatch(str) Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Returns False on empty range text before building a match, so an empty paragraph is never
    ''' treated as numbered.
    ''' </summary>
    Private Function IsRegMatch(ByVal rng As Word.Range, ByVal regStr As String) As Boolean
        Dim rgx As Regex = New Regex(regStr, RegexOptions.IgnoreCase)
        Dim str As String = rng.Text
        If str = "" Then Return False

        If rgx.IsMatch(str) Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Returns True only for centred alignment. Justified, left and right alignment all give False.
    ''' </summary>
    Private Function IsParaCenterAligned(ByRef para As Word.Paragraph) As Boolean
        If para.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter Then Return True

        Return False
    End Function

#End Region

#Region "添加域"

#Region "页眉页脚"

    ''' <summary>
    ''' Passing wdFieldEmpty with explicit text inserts the code string exactly as written.
    ''' MERGEFORMAT keeps the formatting applied to the result when the field updates.
    ''' </summary>
    Private Sub AddFieldPageNum()
        With wdObj.Selection
            Dim fldCode As String = "PAGE  \* MERGEFORMAT"
            .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)
        End With
    End Sub

    ''' <summary>
    ''' Shows the page number of the bookmark named _LastPage, so the displayed total is only as
    ''' right as that bookmark's position.
    ''' </summary>
    Private Sub AddFieldPageTotal()
        With wdObj.Selection
            Dim fldCode As String = "PAGEREF _LastPage"
            .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)
        End With
    End Sub

    ''' <summary>
    ''' Same field pair as the Word variant, but nothing is ever updated.
    ''' </summary>
    Private Sub AppendHeading1Fields4HeaderWPS()
        Dim myFld, myFld2 As Word.Field
        ' The \n switch makes the first field show the heading's number, and the plain second
        ' field shows its text. Separated by a typed space, the header reads as number then title.
        Dim fldCode As String = "StyleRef " & Chr(34) & snHeadingUser(0) & Chr(34) & " \n"
        'StyleRef "标题 1" \n
        Dim fldCode2 As String = "StyleRef " & Chr(34) & snHeadingUser(0) & Chr(34)
        'StyleRef "标题 1"

        With wdObj.Selection
            myFld = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)

            .TypeText(" ")

            myFld2 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode2, PreserveFormatting:=False)
        End With
    End Sub

    Private Sub AppendHeading1Fields4HeaderWord(ByVal updateField As Boolean)
        Dim myFld, myFld2 As Word.Field
        Dim fldCode As String = "StyleRef " & Chr(34) & snHeadingUser(0) & Chr(34) & " \n"
        'StyleRef "标题 1" \n
        Dim fldCode2 As String = "StyleRef " & Chr(34) & snHeadingUser(0) & Chr(34)
        'StyleRef "标题 1"

        With wdObj.Selection
            myFld = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)

            .TypeText(" ")

            myFld2 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode2, PreserveFormatting:=False)
        End With

        ' Only the text field is refreshed here, while the level-2 method below refreshes both
        ' fields.
        If updateField Then
            myFld2.Update()
        End If
    End Sub

    Private Sub AppendHeading2Fields4Header(ByVal updateField As Boolean)
        Dim myFld1, myFld2 As Word.Field
        Dim fldCode As String = "StyleRef " & Chr(34) & snHeadingUser(1) & Chr(34) & " \n"
        'StyleRef "标题 2" \n
        Dim fldCode2 As String = "StyleRef " & Chr(34) & snHeadingUser(1) & Chr(34)
        'StyleRef "标题 2"

        With wdObj.Selection
            myFld1 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)

            .TypeText(" ")

            myFld2 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode2, PreserveFormatting:=False)
        End With

        If updateField Then
            myFld1.Update()
            myFld2.Update()
        End If
    End Sub

    ''' <summary>
    ''' Builds an IF field, then steps the selection into it by fixed counts and inserts, in order:
    ''' MOD of a PAGEREF to the bookmark in curBmName, MOD of PAGE, the level-1 heading pair, and
    ''' the level-2 heading pair. The page parities are compared. With the bookmark on page 5 and
    ''' the current page 8, the MOD results are 1 and 0, which differ, so the second text is shown.
    ''' </summary>
    Private Sub AppendHeadingSwitchFields4Header()
        Dim fldCode As String

        Dim myFld, myFld1 As Word.Field

        Dim bmName As String = curBmName

        ' This is the IF skeleton with two empty quoted placeholders. The MoveLeft and MoveRight
        ' counts below depend on the exact length of every code string, so editing any of them
        ' shifts where later fields land.
        fldCode = "IF  =  """" """""
        With wdObj.Selection
            myFld = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)
            ' Field codes stay visible so that the cursor moves step through the code characters
            ' the counts assume.
            myFld.ShowCodes = True
            .MoveLeft(Unit:=Word.WdUnits.wdCharacter, Count:=11)
        End With

        fldCode = "=MOD(,2)"
        With wdObj.Selection
            myFld1 = .Fields.Add(.Range, Text:=fldCode)
            myFld1.ShowCodes = True
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=7)
        End With

        fldCode = "PageRef " & bmName & ""
        'PageRef 
        With wdObj.Selection
            .Fields.Add(.Range, Text:=fldCode)
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=8)
        End With

        fldCode = "=MOD(,2)"
        With wdObj.Selection
            myFld1 = .Fields.Add(.Range, Text:=fldCode)
            myFld1.ShowCodes = True
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=7)
        End With

        fldCode = "Page" & ""
        'Page 
        With wdObj.Selection
            .Fields.Add(.Range, Text:=fldCode)
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=7)
        End With

        ' Passing False skips inner updates, because the outer IF is evaluated once after
        ' everything is nested.
        AppendHeading1Fields4HeaderWord(False)
        With wdObj.Selection
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=3)
        End With

        AppendHeading2Fields4Header(False)

        ' Refreshes only the outer IF, now that all the nested fields are in place.
        myFld.Update()

        With wdObj.Selection
            ' Moves the selection past the finished field so that later typing does not land
            ' inside it.
            .EndKey()
        End With

    End Sub

    Private Sub AppendAppendixHead1Fields4HeaderWPS()
        Dim myFld, myFld2 As Word.Field
        Dim fldCode As String = "StyleRef " & Chr(34) & snAppendixHead(0) & Chr(34) & " \n"
        'StyleRef "附录标题 1" \n
        Dim fldCode2 As String = "StyleRef " & Chr(34) & snAppendixHead(0) & Chr(34)
        'StyleRef "附录标题 1"

        With wdObj.Selection
            myFld = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)
            .TypeText(" ")

            myFld2 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode2, PreserveFormatting:=False)
        End With
    End Sub

    Private Sub AppendAppendixHead1Fields4HeaderWord(ByVal updateField As Boolean)
        Dim myFld, myFld2 As Word.Field
        Dim fldCode As String = "StyleRef " & Chr(34) & snAppendixHead(0) & Chr(34) & " \n"
        'StyleRef "附录标题 1" \n
        Dim fldCode2 As String = "StyleRef " & Chr(34) & snAppendixHead(0) & Chr(34)
        'StyleRef "附录标题 1"

        With wdObj.Selection
            myFld = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)
            .TypeText(" ")

            myFld2 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode2, PreserveFormatting:=False)
        End With

        If updateField Then
            myFld2.Update()
        End If
    End Sub

    Private Sub AppendAppendixHead2Fields4Header(ByVal updateField As Boolean)
        Dim myFld1, myFld2 As Word.Field
        Dim fldCode As String = "StyleRef " & Chr(34) & snAppendixHead(1) & Chr(34) & " \n"
        'StyleRef "附录标题 2" \n
        Dim fldCode2 As String = "StyleRef " & Chr(34) & snAppendixHead(1) & Chr(34)
        'StyleRef "附录标题 2"

        With wdObj.Selection
            myFld1 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)
            .TypeText(" ")

            myFld2 = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode2, PreserveFormatting:=False)
        End With

        If updateField Then
            myFld1.Update()
            myFld2.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same construction as AppendHeadingSwitchFields4Header, but the two quoted branches are
    ''' filled from snAppendixHead instead of the user heading styles.
    ''' </summary>
    Private Sub AppendAppendixHeadSwitchFields4Header()
        Dim fldCode As String

        Dim myFld, myFld1 As Word.Field

        Dim bmName As String = curBmName

        fldCode = "IF  =  """" """""
        With wdObj.Selection
            myFld = .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, _
                Text:=fldCode, PreserveFormatting:=False)
            myFld.ShowCodes = True
            .MoveLeft(Unit:=Word.WdUnits.wdCharacter, Count:=11)
        End With

        fldCode = "=MOD(,2)"
        With wdObj.Selection
            myFld1 = .Fields.Add(.Range, Text:=fldCode)
            myFld1.ShowCodes = True
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=7)
        End With

        fldCode = "PageRef " & bmName & ""
        'PageRef 
        With wdObj.Selection
            .Fields.Add(.Range, Text:=fldCode)
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=8)
        End With

        fldCode = "=MOD(,2)"
        With wdObj.Selection
            myFld1 = .Fields.Add(.Range, Text:=fldCode)
            myFld1.ShowCodes = True
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=7)
        End With

        fldCode = "Page" & ""
        'Page 
        With wdObj.Selection
            .Fields.Add(.Range, Text:=fldCode)
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=7)
        End With

        AppendAppendixHead1Fields4HeaderWord(False)
        With wdObj.Selection
            .MoveRight(Unit:=Word.WdUnits.wdCharacter, Count:=3)
        End With

        AppendAppendixHead2Fields4Header(False)

        myFld.Update()

        With wdObj.Selection
            .EndKey()
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Inserts hidden SEQ fields that reset each caption label to 0, so the next caption of that
    ''' label starts at 1. Labels already reset in the range are skipped through IsFieldExist, and
    ''' labels are visited from last to first.
    ''' </summary>
    Private Sub AppendSeqFields4CaptionLabels(ByRef rng As Word.Range, ByVal lbls() As String)
        Dim fldCode As String

        Dim tCount As Integer = lbls.Length

        ' Because rng is ByRef, the caller's range is replaced by the collapsed point just before
        ' the paragraph mark of its first paragraph.
        rng = rng.Paragraphs(1).Range
        rng.MoveEnd(Unit:=Word.WdUnits.wdCharacter, Count:=-1)
        rng.Collapse(Direction:=Word.WdCollapseDirection.wdCollapseEnd)
        Dim i As Integer
        For i = tCount - 1 To 0 Step -1
            ' \r 0 sets the counter to zero and \h hides the result. With lbls {"图","表"}, the code
            ' "SEQ 表 \r 0 \h" is built first.
            fldCode = "SEQ " & lbls(i) & " \r 0 \h"
            If Not IsFieldExist(rng, fldCode) Then
                rng.Fields.Add(rng, Type:=Word.WdFieldType.wdFieldEmpty, _
                    Text:=fldCode, PreserveFormatting:=False)
            End If
        Next

        ' Updates every field in the paragraph so the new resets take effect immediately.
        rng.Paragraphs(1).Range.Fields.Update()
    End Sub

#End Region

End Class
