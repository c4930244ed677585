' Helpers on the main form that clean up text in the current Word selection and prepare Word Find
' objects. Each Commit routine turns the selection into a range and returns at once when nothing
' is selected (Start = End). It then hands the range to an InRange routine that sets up rng.Find
' and runs one replace-all limited to that range by wdFindStop. Exceptions are shown through
' TadShowMsg, with a caption chosen by wpsVersion. ClearParaInRange runs these routines in a fixed
' order driven by the ParaClear settings, and PreBatSelHeadingLvlN and PostBatSelHeadingLvlN are
' meant to run as a pair around batch work.
Option Explicit On
Option Strict Off

Imports System.Runtime
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.CompilerServices

Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "成员变量定义*****************************************************************************************"

#End Region ' 成员变量定义*****************************************************************************************"


#Region "类属性或方法属性定义*********************************************************************************"

#Region "判断全局是否选中多个段落*************************************************************************"

    ''' <summary>
    ''' True only when the selection covers more than one paragraph; a bare caret or a selection
    ''' inside one paragraph gives False.
    ''' </summary>
    Friend Function IsMultiParasSelected() As Boolean
        If wdObj.Selection.Paragraphs.Count > 1 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region ' 判断全局是否选中多个段落"

#Region "获取当前集中自动编号的章一级的级别数"

    ''' <summary>
    ''' Starts from capPars.ChapterLevel. When AutoCapLvl is off, or the first outline level found
    ''' is 0, the level goes up by one and wraps from 9 back to 1, so 2 gives 3 and 9 gives 1. When
    ''' AutoCapLvl is on and a non-zero outline level is found, that level is used as is and
    ''' ChapterLevel is ignored.
    ''' </summary>
    Private Function GetCapChapterLvl(ByVal capPars As ModTypeDef.CaptionParams) As Integer
        Dim capChapterLvl As Integer

        capChapterLvl = capPars.ChapterLevel

        If AutoCapLvl = True Then
            ' 获取当前文档中第一个段落的大纲级别
            Dim docFstOutlineParaLvl As Integer
            docFstOutlineParaLvl = GetFirstOutlineParaLvl(wdObj.Selection)

            If docFstOutlineParaLvl = 0 Then
                capChapterLvl = IIf(capChapterLvl < 9, capChapterLvl + 1, 1)
            Else
                capChapterLvl = docFstOutlineParaLvl
            End If

        Else
            capChapterLvl = IIf(capChapterLvl < 9, capChapterLvl + 1, 1)

        End If

        Return capChapterLvl

    End Function

#End Region


#End Region ' 类属性或方法属性定义****************************************************************************"

#Region "******************* 设置查找对象格式 *****************"

    ''' <summary>
    ''' Maps a 1-based option index to a Find outline level: 1 is body text and n from 2 to 10 is
    ''' outline level n-1, so 4 gives level 3. Any other value leaves the Find's outline level
    ''' unchanged. In Word, this formatting affects a search only when the Find's Format flag is
    ''' also on.
    ''' </summary>
    Friend Sub SetOutlineLvl4Find(ByVal outlineLvl As Integer, ByVal find As Word.Find)
        With find
            Select Case outlineLvl
                Case 1
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevelBodyText
                Case 2
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel1
                Case 3
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel2
                Case 4
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel3
                Case 5
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel4
                Case 6
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel5
                Case 7
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel6
                Case 8
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel7
                Case 9
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel8
                Case 10
                    .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel9
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Option index 1 to 5 means center, left, right, justify, distribute. This order is not the
    ''' order of Word's own enumeration, so keep the index and not the enum value. Other values
    ''' leave the alignment unchanged.
    ''' </summary>
    Friend Sub SetParaAlign4Find(ByVal paraAlign As Integer, ByVal find As Word.Find)
        With find
            Select Case paraAlign
                Case 1
                    .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                Case 2
                    .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                Case 3
                    .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                Case 4
                    .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphJustify
                Case 5
                    .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphDistribute
            End Select
        End With
    End Sub

#End Region ' 设置查找对象格式****************************************************************************"

#Region "清洗段落 ClearPara"

    ''' <summary>
    ''' Space handling comes first: space 0 removes every configured space and 1 collapses runs of
    ''' them. Paragraph marks come next: emptyPara 0 removes all marks, 1 removes empty paragraphs
    ''' and 2 collapses runs of them. The marker text is turned into paragraph marks only after
    ''' that, so the breaks it creates survive the deletion steps. The whole-range punctuation width
    ''' is set before the alphanumeric width, because the later call overrides the width on letters
    ''' and digits only.
    ''' </summary>
    Private Sub ClearParaInRange(ByVal rng As Word.Range)
        With ParaClear

            ' 处理空格
            If .space = 0 Then
                DelSpacesInRange(rng)
            ElseIf .space = 1 Then
                DelConsecSpacesInRange(rng)
            End If

            ' 处理空段落符
            If .emptyPara = 0 Then
                DelParaSignInRange(rng)
            ElseIf .emptyPara = 1 Then
                DelEmptyParasInRange(rng)
            ElseIf .emptyPara = 2 Then
                DelConsecEmptyParasInRange(rng)
            End If

            ' 段落符替换
            If .paraSign4Replace <> "" Then
                ReplaceParaSignInRange(rng, .paraSign4Replace)
            End If

            ' 标点全角半角
            If .punc = 0 Then
                rng.CharacterWidth = Word.WdCharacterWidth.wdWidthHalfWidth
            Else
                rng.CharacterWidth = Word.WdCharacterWidth.wdWidthFullWidth
            End If

            ' 数字字母全角半角
            If .alphaNumeric = 0 Then
                ' A copy is passed because a successful Find.Execute moves the range it was called
                ' on onto each match, which would change rng for the caller.
                SetAlphaNumericWidthInRange(rng.Duplicate, True)
            Else
                SetAlphaNumericWidthInRange(rng.Duplicate, False)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Replaces every literal occurrence of the marker with a paragraph mark. Wildcards are off so
    ''' any special characters in the marker match as typed, and MatchByte keeps full-width and
    ''' half-width forms apart.
    ''' </summary>
    Private Sub ReplaceParaSignInRange(ByVal rng As Word.Range, ByVal ps4Replace As String)
        With rng.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            .Text = ps4Replace
            .Replacement.Text = "^p"
            .MatchByte = True
            .MatchWildcards = False
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            .Execute(Replace:=Word.WdReplace.wdReplaceAll)
        End With
    End Sub

    ''' <summary>
    ''' The pattern matches runs of ASCII or full-width digits and letters. Each successful Execute
    ''' redefines rng to the match and the next search continues from there, so rngOrigin keeps the
    ''' original bounds. The loop stops at the first match that starts at or past the original end.
    ''' A match that crosses the end is trimmed: if the range ends inside "abcdef" after "abc", only
    ''' "abc" changes width.
    ''' </summary>
    Private Sub SetAlphaNumericWidthInRange(ByVal rng As Word.Range, ByVal halfWidth As Boolean)
        Dim rngOrigin As Word.Range = rng.Duplicate
        With rng.Find
            .ClearFormatting()
            .Text = "[0-9a-zA-Z０-９ａ-ｚＡ-Ｚ]{1,}"
            .MatchWildcards = True
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            Do While .Execute
                Dim foundRng As Word.Range = rng.Duplicate
                If foundRng.Start >= rngOrigin.End Then
                    Exit Do
                End If
                If foundRng.End > rngOrigin.End Then foundRng.End = rngOrigin.End

                If halfWidth Then
                    foundRng.CharacterWidth = Word.WdCharacterWidth.wdWidthHalfWidth
                Else
                    foundRng.CharacterWidth = Word.WdCharacterWidth.wdWidthFullWidth
                End If

            Loop
        End With
    End Sub

    ''' <summary>
    ''' ^13 is used because ^p is not accepted when wildcards are on. Runs of three or more marks
    ''' become two, so at most one empty paragraph remains between texts: A, four marks, B becomes
    ''' A, two marks, B.
    ''' </summary>
    Private Sub DelConsecEmptyParasInRange(ByVal rng As Word.Range)
        Dim origStr As String = "^13{3,}"
        Dim replaceStr As String = "^13^13"
        With rng.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            .Text = origStr
            .Replacement.Text = replaceStr
            .MatchWildcards = True
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            .Execute(Replace:=Word.WdReplace.wdReplaceAll)
        End With
    End Sub
    ''' <summary>
    ''' Any run of two or more marks becomes one, so every empty paragraph between texts goes away,
    ''' for example A, three marks, B becomes A, one mark, B.
    ''' </summary>
    Private Sub DelEmptyParasInRange(ByVal rng As Word.Range)
        Dim origStr As String = "^13{2,}"
        Dim replaceStr As String = "^13"
        With rng.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            .Text = origStr
            .Replacement.Text = replaceStr
            .MatchWildcards = True
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            .Execute(Replace:=Word.WdReplace.wdReplaceAll)
        End With
    End Sub
    ''' <summary>
    ''' The class holds the paragraph mark and the vertical tab used for manual line breaks, and
    ''' both are deleted, so every line in the range joins into one paragraph.
    ''' </summary>
    Private Sub DelParaSignInRange(ByVal rng As Word.Range)
        Dim origStr As String = "[" + ControlChars.Cr + ControlChars.VerticalTab + "]"
        Dim replaceStr As String = ""
        With rng.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            .Text = origStr
            .Replacement.Text = replaceStr
            .MatchWildcards = True
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            .Execute(Replace:=Word.WdReplace.wdReplaceAll)
        End With
    End Sub

    ''' <summary>
    ''' Builds a wildcard character class from the ParaDelSpaces flags: code 32 for the ordinary
    ''' space and 12288 for the ideographic space. The non-breaking space is added as code 160 when
    ''' wpsVersion is set and as Word's ^s code otherwise.
    ''' </summary>
    Private Sub DelConsecSpacesInRange(ByVal rng As Word.Range)
        Dim origStr As String = ""
        With ParaDelSpaces
            origStr &= IIf(.halfWidthSpace, ChrW(32), "")
            origStr &= IIf(.fullWidthSpace, ChrW(12288), "")
            If wpsVersion Then
                origStr &= IIf(.nonBreakSpace, ChrW(160), "")  ' NOTE:修改：不间断空格的Unicode码值这里是16进制，且Chrw(10进制值）=16进制
            Else
                origStr &= IIf(.nonBreakSpace, "^s", "")
            End If

        End With
        ' These three characters are always added whatever the flags are, so the class is never
        ' empty even with every flag off.
        origStr &= ChrW(&HE5D2)
        origStr &= ChrW(&HE5CF)
        origStr &= ChrW(&HE5E5)

        With rng.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            ' Runs of two or more characters from the class, in any mix, become one ordinary
            ' space, so a run of a full-width space and a half-width space becomes a single
            ' half-width space. A lone space stays as it is, whatever its width.
            .Text = "[" & origStr & "]{2,}"
            .Replacement.Text = " "
            .MatchWildcards = True
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            .Execute(Replace:=Word.WdReplace.wdReplaceAll)
        End With
    End Sub
    ''' <summary>
    ''' Uses the same character class as DelConsecSpacesInRange, so keep the two lists in step. Here
    ''' every occurrence, even a single one, is deleted.
    ''' </summary>
    Private Sub DelSpacesInRange(ByVal rng As Word.Range)
        Dim origStr As String = ""
        With ParaDelSpaces
            origStr &= IIf(.halfWidthSpace, ChrW(32), "")
            origStr &= IIf(.fullWidthSpace, ChrW(12288), "")
            If wpsVersion Then
                origStr &= IIf(.nonBreakSpace, ChrW(160), "")  ' NOTE:修改：不间断空格的Unicode码值这里是16进制，且Chrw(10进制值）=16进制
            Else
                origStr &= IIf(.nonBreakSpace, "^s", "")
            End If
        End With

        origStr &= ChrW(&HE5D2)
        origStr &= ChrW(&HE5CF)
        origStr &= ChrW(&HE5E5)
        With rng.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            .Text = "[" & origStr & "]{1,}"
            .Replacement.Text = ""
            .MatchWildcards = True
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            .Execute(Replace:=Word.WdReplace.wdReplaceAll)
        End With
    End Sub
    ''' <summary>
    ''' Types the configured marker at the selection. An empty marker gives a message and inserts
    ''' nothing, which matches ReplaceParaSignInRange later turning only non-empty markers into
    ''' paragraph marks.
    ''' </summary>
    Private Sub CommitInsertParaSign4Replace()
        Dim ps4Replace As String = ParaClear.paraSign4Replace
        If ps4Replace = "" Then
            Dim msgPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            TadShowMsg(My.Resources.TadStrings.msgNoParaSign4Replace, CType(msgPrompt, String), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        Else
            wdObj.Selection.TypeText(ps4Replace)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing for an empty selection. Errors raised by Word during the replace are shown in a
    ''' message box and not passed on.
    ''' </summary>
    Private Sub CommitDelSpaces()
        Dim rng As Word.Range

        With wdObj.Selection
            If .Start = .End Then
                Exit Sub
            Else
                rng = .Range()
            End If
        End With

        Try
            DelSpacesInRange(rng)
        Catch exc As Exception
            Dim msgPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exc.Message, CType(msgPrompt, String), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Collapses runs of spaces inside the selection. As with the other Commit routines, an empty
    ''' selection is ignored and Word errors are shown to the user.
    ''' </summary>
    Private Sub CommitDelConsecSpaces()
        Dim rng As Word.Range, rngOrigin As Word.Range
        With wdObj.Selection
            If .Start = .End Then
                Exit Sub
            Else
                rng = .Range
                rngOrigin = rng.Duplicate
            End If
        End With

        Try
            DelConsecSpacesInRange(rng)
        Catch exc As Exception
            Dim msgPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exc.Message, CType(msgPrompt, String), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses between deleting the whole range and collapsing empty paragraphs, based on whether
    ''' the selected text is made up only of paragraph marks.
    ''' </summary>
    Private Sub CommitDelEmptyParas()
        Dim rng As Word.Range
        With wdObj.Selection
            If .Start = .End Then
                Exit Sub
            Else
                rng = .Range()

            End If
        End With

        Try
            If CheckOnlyParaSignsSelected(rng) Then
                ' 如果选中了全部的段落符，则全部删除。
                ' 需要特殊处理，否则函数DelEmptyParasInRange处理不了从开始到结束全部为段落符的情况。
                rng.Delete()

            Else
                DelEmptyParasInRange(rng)
            End If
        Catch exc As Exception
            Dim msgPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exc.Message, CType(msgPrompt, String), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End Try
    End Sub
    ''' <summary>
    ''' A selection of two or more marks only has its end pulled back by one character before the
    ''' delete, so four selected marks lose three and one stays. A single selected mark is left
    ''' alone.
    ''' </summary>
    Private Sub CommitDelConsecEmptyParas()
        Dim rng As Word.Range
        With wdObj.Selection
            If .Start = .End Then
                Exit Sub
            Else
                rng = .Range()
            End If
        End With

        If CheckOnlyTwoOrMoreParaSignsSelected(rng) Then
            ' 如果选中的全部是段落符，则删到只剩一个段落符。
            ' 需要特殊处理，否则函数DelConsecEmptyParasInRange处理不了从开始到结束全部为段落符的情况。
            rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
            rng.Delete()

            Exit Sub

        End If

        If CheckOnlyOneParaSignSelected(rng) Then
            ' 只选中一个段落标记，不处理。
            Exit Sub

        End If

        Try
            DelConsecEmptyParasInRange(rng)
        Catch exc As Exception
            Dim msgPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exc.Message, CType(msgPrompt, String), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Word reports paragraph marks as carriage returns in Range.Text, so the pattern is true when
    ''' the selection is one or more paragraph marks and nothing else.
    ''' </summary>
    Private Function CheckOnlyParaSignsSelected(ByVal rng As Word.Range) As Boolean
        Dim rgex As New  _
                   System.Text.RegularExpressions.Regex("^\r+$")
        If rgex.IsMatch(rng.Text) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same test as CheckOnlyParaSignsSelected, but it needs at least two marks, so a single mark
    ''' gives False.
    ''' </summary>
    Private Function CheckOnlyTwoOrMoreParaSignsSelected(ByVal rng As Word.Range) As Boolean
        Dim rgex As New  _
                   System.Text.RegularExpressions.Regex("^\r{2,}$")
        If rgex.IsMatch(rng.Text) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True only when the selected text is exactly one paragraph mark.
    ''' </summary>
    Private Function CheckOnlyOneParaSignSelected(ByVal rng As Word.Range) As Boolean
        Dim rgex As New  _
                   System.Text.RegularExpressions.Regex("^\r$")
        If rgex.IsMatch(rng.Text) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region ' 清洗段落  ClearPara"

#Region "Batch Set HeadingLevelN and OutlineLevelN"

    ''' <summary>
    ''' Covers every table in the document when no range is given, otherwise only the tables in
    ''' rngSel. It inserts a paragraph mark at the start of the paragraph that follows each table,
    ''' which gives each table an extra empty paragraph after it.
    ''' </summary>
    Private Sub PreBatSelHeadingLvlN(Optional ByVal rngSel As Word.Range = Nothing)
        Dim rngTable As Word.Range
        Dim Tbl As Word.Table

        If IsNothing(rngSel) Then
            For Each Tbl In wdObj.ActiveDocument.Tables
                rngTable = Tbl.Range
                rngTable.Next(Word.WdUnits.wdParagraph).InsertBefore(ControlChars.Cr)
            Next
        Else
            For Each Tbl In rngSel.Tables
                rngTable = Tbl.Range
                rngTable.Next(Word.WdUnits.wdParagraph).InsertBefore(ControlChars.Cr)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes the paragraph that directly follows each table, the one PreBatSelHeadingLvlN added.
    ''' It must be called after PreBatSelHeadingLvlN with the same range argument, or it removes a
    ''' real paragraph of content.
    ''' </summary>
    Private Sub PostBatSelHeadingLvlN(Optional ByVal rngSel As Word.Range = Nothing)
        Dim rngTable As Word.Range
        Dim Tbl As Word.Table
        If IsNothing(rngSel) Then
            For Each Tbl In wdObj.ActiveDocument.Tables
                rngTable = Tbl.Range
                rngTable.Next(Word.WdUnits.wdParagraph).Delete()
            Next
        Else
            For Each Tbl In rngSel.Tables
                rngTable = Tbl.Range
                rngTable.Next(Word.WdUnits.wdParagraph).Delete()
            Next
        End If
    End Sub

#End Region ' Batch Set HeadingLevelN and OutlineLevelN

End Class
