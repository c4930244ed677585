' Paragraph-formatting helpers on the main form drive the Word automation object wdObj, and it
' also builds dash-separated registration codes. Border, first-line-indent and hidden-paragraph
' helpers act on the first paragraph of the current Word selection and read widths and indents
' from ThesisTemplateSetups(CurTemplateSetupID). The Is... queries read back the same properties
' those setters write, so a caller can test a state and then call the matching Add or Remove.
' Spacing and indent setters take a numeric value plus an integer unit code and convert it to
' points through wdObj's conversion methods. The unit codes differ by family: indents use 0 pt, 1
' in, 2 cm, 3 mm and otherwise characters, while spacing uses 0 pt, 1 lines, 2 in, 3 cm, 4 mm and
' otherwise auto or exact.
Option Explicit On
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word


Imports ModTypeDef
Imports DrawerFuncs
Imports DrawerFuncsODoc
Imports DrawerFuncs2

Imports System.IO

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Folder that RegenRC writes its text file into; it must hold a usable directory path before
    ''' RegenRC runs, because Path.Combine throws on Nothing.
    ''' </summary>
    Friend mruDir As String

#Region "定位生成注册码"

    ''' <summary>
    ''' Builds five sections joined by "-". The first section comes from GetFirstSection4SnV2 and
    ''' encodes the day count, and the other four come from GetRemainingSection4SnV2 fed with random
    ''' whole numbers. The result is typed Object, but the &amp; operator turns every part into
    ''' text, so callers get a string.
    ''' </summary>
    Private Function GenerateSerialNumV2(dayDiff As Integer) As Object
        ''生成随机序列种子
        Randomize()

        ' The first section is the only one tied to the date; the remaining four depend on the
        ' random stream seeded just above.
        Dim ret1 As Object = GetFirstSection4SnV2(dayDiff)
        ' Rnd yields a Single from 0 up to just under 1, so scaling it and truncating with Fix
        ' gives a non-negative whole number. For example, 0.5 gives about 1073741823.
        Dim ret2 As Object = GetRemainingSection4SnV2(Fix(2147483647 * Rnd()))
        Dim ret3 As Object = GetRemainingSection4SnV2(Fix(2147483647 * Rnd()))
        Dim ret4 As Object = GetRemainingSection4SnV2(Fix(2147483647 * Rnd()))
        Dim ret5 As Object = GetRemainingSection4SnV2(Fix(2147483647 * Rnd()))

        ' With five sections there are always exactly four separators, whatever text each helper
        ' returns.
        Return ret1 & "-" & ret2 & "-" & ret3 & "-" & ret4 & "-" & ret5

    End Function

    ''' <summary>
    ''' Same code as GenerateRC, but written to disk instead of returned, and skipped entirely when
    ''' enVersion is set.
    ''' </summary>
    Private Sub RegenRC()
        If enVersion Then Return

        Dim savePath As String = System.IO.Path.Combine(mruDir, "注册码.txt")
        Dim tmCurrent As DateTime = DateTime.Now
        '获取注册码对应的日期——演示开始时间，开源之日
        Dim tmFirstDT As New DateTime(2019, 6, 13)
        ' DateDiff with "d" counts day boundaries crossed between the fixed reference date and
        ' now. A moment ten calendar days later gives 10, and a clock set earlier than the
        ' reference gives a negative count.
        Dim dayDiff As Integer = DateDiff("d", tmFirstDT, tmCurrent)
        Dim registerCode As String = GenerateSerialNumV2(dayDiff)

        ' Append is False, so any existing file of that name is overwritten with just the new
        ' code, written in the system default ANSI encoding.
        Using sw As StreamWriter = New StreamWriter(savePath, False, System.Text.Encoding.Default)
            sw.Write(registerCode)
        End Using
    End Sub

    '生成注册码
    Friend Function GenerateRC() As String
        ' Repeats RegenRC's day-count computation without the enVersion check and returns the
        ' code, so callers decide where it goes.
        Dim tmCurrent As DateTime = DateTime.Now
        '获取注册码对应的日期——演示开始时间，开源之日
        Dim tmFirstDT As New DateTime(2019, 6, 13)
        Dim dayDiff As Integer = DateDiff("d", tmFirstDT, tmCurrent)
        Dim registerCode As String = GenerateSerialNumV2(dayDiff)

        Return registerCode
    End Function

#End Region

#Region "删除段落标记"
    ''删除段落标记
    Private Sub RemoveParaSign(rng As Word.Range)
        ' "^13" is Word's find code for a paragraph mark. With wdFindStop and wdReplaceOne, only
        ' the first mark at or after the range start is removed, and the search never wraps past
        ' the range end. On no match, the document is left unchanged.
        With rng.Find
            .ClearFormatting()
            .Text = "^13"
            .Replacement.Text = ""
            .MatchByte = True
            .MatchWildcards = False
            .Forward = True
            .Wrap = WdFindWrap.wdFindStop
            .Execute(Replace:=WdReplace.wdReplaceOne)
        End With
    End Sub
#End Region

#Region "段落边框"
    ''清除段落下边框
    Private Sub RemoveParaBottomLine()
        ' Only the first paragraph of the selection is touched, even when the selection spans
        ' several paragraphs.
        With wdObj.Selection.Paragraphs(1).Format.Borders(WdBorderType.wdBorderBottom)
            .LineStyle = WdLineStyle.wdLineStyleNone
        End With
    End Sub
    ''添加段落下边框
    Private Sub AddParaBottomLine()
        ' The bottom rule width comes from the active template's page layout; GetWordLineWidth
        ' maps that stored integer onto a Word line width value.
        Dim ts As TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim tpl As ThesisPageLayout = ts.pageLayout
        Dim lineWidth As Integer = tpl.bottomHoriLineWidth
        ' Clearing tpl only drops this local reference; the template setup itself is not modified.
        tpl = Nothing

        With wdObj.Selection.Paragraphs(1).Format.Borders(WdBorderType.wdBorderBottom)
            .LineStyle = WdLineStyle.wdLineStyleSingle
            .LineWidth = GetWordLineWidth(lineWidth)
        End With
    End Sub

    ''清除段落上边框
    Private Sub RemoveParaTopLine()
        With wdObj.Selection.Paragraphs(1).Format.Borders(WdBorderType.wdBorderTop)
            .LineStyle = WdLineStyle.wdLineStyleNone
        End With
    End Sub
    ''添加段落上边框
    Private Sub AddParaTopLine()
        ' Mirrors AddParaBottomLine but reads topHoriLineWidth and edits the top border.
        Dim ts As TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim tpl As ThesisPageLayout = ts.pageLayout
        Dim lineWidth As Integer = tpl.topHoriLineWidth
        tpl = Nothing
        With wdObj.Selection.Paragraphs(1).Format.Borders(WdBorderType.wdBorderTop)
            .LineStyle = WdLineStyle.wdLineStyleSingle
            .LineWidth = GetWordLineWidth(lineWidth)
        End With
    End Sub

#End Region

#Region "段落缩进与隐藏"
    ''清除段落首行缩进
    Private Sub RemoveParaFirstLineIndent()
        ' Both forms are cleared because a non-zero character-unit indent would still indent the
        ' line even after the point value is zeroed.
        With wdObj.Selection.ParagraphFormat
            .CharacterUnitFirstLineIndent = 0
            .FirstLineIndent = 0
        End With
    End Sub
    ''添加段落首行缩进
    Private Sub AddParaFirstLineIndent()
        ' Only the two first-line-indent fields are copied from the template's normal style into a
        ' fresh ThesisParaStyle2. That is enough for SetFirstLineIndent, which reads nothing else,
        ' so the other fields can stay at their defaults.
        Dim tns As ThesisNormalStyle = ThesisTemplateSetups(CurTemplateSetupID).normalStyle
        Dim tps As New ThesisParaStyle2
        tps.firstLineIndentValue = tns.firstLineIndentValue
        tps.firstLineIndentUnit = tns.firstLineIndentUnit
        SetFirstLineIndent(wdObj.Selection.ParagraphFormat, tps)
    End Sub

    ''隐藏段落
    Private Sub MakeParaHidden()
        ' Text is not actually hidden. Instead the paragraph is squeezed to an exact 0.7 pt line
        ' with no space around it, which is the same 0.7 floor the spacing setters use.
        ' IsCurParaHidden recognises this state by checking for exact spacing of at most 1 pt.
        With wdObj.Selection.ParagraphFormat
            .LineSpacingRule = WdLineSpacing.wdLineSpaceExactly
            .LineSpacing = 0.7
            .SpaceBefore = 0
            .SpaceAfter = 0
            .BaseLineAlignment = WdBaselineAlignment.wdBaselineAlignTop
        End With
    End Sub
#End Region

#Region "段落状态"
    ''当前段落是否首行缩进
    Private Function IsCurParaFirstLineIndented() As Boolean
        Dim pf As Word.ParagraphFormat = wdObj.Selection.Paragraphs(1).Format
        ' Either indent form counts. A negative (hanging) first-line indent returns False, and so
        ' does zero.
        If pf.FirstLineIndent > 0 OrElse pf.CharacterUnitFirstLineIndent > 0 Then
            Return True
        End If
        Return False
    End Function

    ''当前段落是否隐藏
    Private Function IsCurParaHidden() As Boolean
        Dim pf As Word.ParagraphFormat = wdObj.Selection.Paragraphs(1).Format
        ' Any exact line spacing of at most 1 pt counts as hidden, so 0.7 from MakeParaHidden
        ' returns True. Exact 12 pt returns False, and so does an at-least or multiple rule with
        ' any value.
        If pf.LineSpacingRule = WdLineSpacing.wdLineSpaceExactly AndAlso pf.LineSpacing <= 1 Then
            Return True
        End If
        Return False
    End Function

    ''当前段落是否有上边框
    Private Function IsCurParaTopLined() As Boolean
        Dim pf As Word.ParagraphFormat = wdObj.Selection.Paragraphs(1).Format
        ' Any line style other than none counts, including borders not created by AddParaTopLine.
        If pf.Borders(WdBorderType.wdBorderTop).LineStyle = WdLineStyle.wdLineStyleNone Then
            Return False
        End If
        Return True
    End Function

    ''当前段落是否有下边框
    Private Function IsCurParaBottomLined() As Boolean
        Dim pf As Word.ParagraphFormat = wdObj.Selection.Paragraphs(1).Format
        ' Same test as IsCurParaTopLined, applied to the bottom border.
        If pf.Borders(WdBorderType.wdBorderBottom).LineStyle = WdLineStyle.wdLineStyleNone Then
            Return False
        End If
        Return True
    End Function
#End Region

#Region "行距与缩进"
    ''设置行距
    Private Sub SetLineSpacing(paraFormat As Word.ParagraphFormat, lineSpacingValue As Decimal, lineSpacingUnit As Integer)
        ' Unit codes 0, 2, 3 and 4 (points, inches, cm, mm) set an at-least rule, and 1 sets a
        ' multiple rule. Every other code sets an exact rule using the raw value as points, with
        ' no minimum. Converted values below 0.7 pt are raised to 0.7. For example, unit 3 with
        ' 0.01 converts to about 0.28 pt, which becomes 0.7.
        Dim ls As Single
        With paraFormat
            If lineSpacingUnit = 0 Then
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
                ls = CSng(lineSpacingValue)
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
            ElseIf lineSpacingUnit = 1 Then
                .LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple
                ' With the multiple rule, Word reads LineSpacing as points over a 12 pt single
                ' line, so 1.5 lines becomes 18 pt and means 1.5x spacing.
                ls = wdObj.LinesToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
            ElseIf lineSpacingUnit = 2 Then
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
                ls = wdObj.InchesToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
            ElseIf lineSpacingUnit = 3 Then
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
                ls = wdObj.CentimetersToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
            ElseIf lineSpacingUnit = 4 Then
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
                ls = wdObj.MillimetersToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
            Else
                .LineSpacingRule = WdLineSpacing.wdLineSpaceExactly
                .LineSpacing = CSng(lineSpacingValue)
            End If
        End With
    End Sub

    ''设置左缩进
    Private Sub SetLeftIndent(para As Word.Paragraph, tps As ThesisParaStyle2)
        ' Codes 0 to 3 clear the character-unit indent first so the point value takes effect. Any
        ' other code is treated as characters: LeftIndent gets the value as centimetres, then
        ' CharacterUnitLeftIndent gets the raw value, which Word then uses. For example, 2 with
        ' code 4 sets about 56.7 pt, then 2 characters.
        Dim indentValue As Decimal = tps.leftIndentValue
        Dim indentUnit As Integer = tps.leftIndentUnit
        With para.Format
            If indentUnit = 0 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = CSng(indentValue)
            ElseIf indentUnit = 1 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = wdObj.InchesToPoints(CSng(indentValue))
            ElseIf indentUnit = 2 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = wdObj.CentimetersToPoints(CSng(indentValue))
            ElseIf indentUnit = 3 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = wdObj.MillimetersToPoints(CSng(indentValue))
            Else
                .LeftIndent = wdObj.CentimetersToPoints(CSng(indentValue))
                .CharacterUnitLeftIndent = CSng(indentValue)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same conversion as the Paragraph overload but applied to a ParagraphFormat, such as
    ''' Selection.ParagraphFormat; the two bodies must be changed together.
    ''' </summary>
    Private Sub SetLeftIndent(paraFormat As Word.ParagraphFormat, tps As ThesisParaStyle2)
        Dim indentValue As Decimal = tps.leftIndentValue
        Dim indentUnit As Integer = tps.leftIndentUnit
        With paraFormat
            If indentUnit = 0 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = CSng(indentValue)
            ElseIf indentUnit = 1 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = wdObj.InchesToPoints(CSng(indentValue))
            ElseIf indentUnit = 2 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = wdObj.CentimetersToPoints(CSng(indentValue))
            ElseIf indentUnit = 3 Then
                .CharacterUnitLeftIndent = 0
                .LeftIndent = wdObj.MillimetersToPoints(CSng(indentValue))
            Else
                .LeftIndent = wdObj.CentimetersToPoints(CSng(indentValue))
                .CharacterUnitLeftIndent = CSng(indentValue)
            End If
        End With
    End Sub

    ''设置首行缩进
    Private Sub SetFirstLineIndent(para As Word.Paragraph, tps As ThesisParaStyle2)
        ' First-line version of SetLeftIndent with the same unit codes. Codes 0 to 3 zero the
        ' character unit before setting points, and any other code sets centimetres and then the
        ' character count.
        Dim indentValue As Decimal = tps.firstLineIndentValue
        Dim indentUnit As Integer = tps.firstLineIndentUnit
        With para.Format
            If indentUnit = 0 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = CSng(indentValue)
            ElseIf indentUnit = 1 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = wdObj.InchesToPoints(CSng(indentValue))
            ElseIf indentUnit = 2 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = wdObj.CentimetersToPoints(CSng(indentValue))
            ElseIf indentUnit = 3 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = wdObj.MillimetersToPoints(CSng(indentValue))
            Else
                .FirstLineIndent = wdObj.CentimetersToPoints(CSng(indentValue))
                .CharacterUnitFirstLineIndent = CSng(indentValue)
            End If
        End With
    End Sub

    ''' <summary>
    ''' ParagraphFormat overload used by AddParaFirstLineIndent; its logic matches the Paragraph
    ''' overload above.
    ''' </summary>
    Private Sub SetFirstLineIndent(paraFormat As Word.ParagraphFormat, tps As ThesisParaStyle2)
        Dim indentValue As Decimal = tps.firstLineIndentValue
        Dim indentUnit As Integer = tps.firstLineIndentUnit
        With paraFormat
            If indentUnit = 0 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = CSng(indentValue)
            ElseIf indentUnit = 1 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = wdObj.InchesToPoints(CSng(indentValue))
            ElseIf indentUnit = 2 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = wdObj.CentimetersToPoints(CSng(indentValue))
            ElseIf indentUnit = 3 Then
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = wdObj.MillimetersToPoints(CSng(indentValue))
            Else
                .FirstLineIndent = wdObj.CentimetersToPoints(CSng(indentValue))
                .CharacterUnitFirstLineIndent = CSng(indentValue)
            End If
        End With
    End Sub
#End Region

#Region "段前段后间距"
    ''设置段前段后间距及行距
    Private Sub SetSpacing(paraFormat As Word.ParagraphFormat, tps As ThesisParaStyle2)
        ' Space before and after use codes 0 pt, 1 lines, 2 in, 3 cm and 4 mm. Any other code sets
        ' 5 pt and then turns on Auto (-1 is COM True), so Word chooses the actual space. Line
        ' spacing follows the same mapping and 0.7 pt floor as SetLineSpacing, except the value is
        ' written before the rule here.
        Dim ls As Single
        Dim spaceBeforeValue As Decimal = tps.spaceBeforeValue
        Dim spaceAfterValue As Decimal = tps.spaceAfterValue
        Dim lineSpacingValue As Decimal = tps.lineSpacingValue
        Dim spaceBeforeUnit As Integer = tps.spaceBeforeUnit
        Dim spaceAfterUnit As Integer = tps.spaceAfterUnit
        Dim lineSpacingUnit As Integer = tps.lineSpacingUnit
        With paraFormat
            If spaceBeforeUnit = 0 Then
                .SpaceBefore = CSng(spaceBeforeValue)
            ElseIf spaceBeforeUnit = 1 Then
                ' The line-unit branch stores both the point equivalent and LineUnitBefore, so
                ' Word keeps the setting in lines. For example, 0.5 becomes 6 pt and 0.5 lines.
                .SpaceBefore = wdObj.LinesToPoints(CSng(spaceBeforeValue))
                .LineUnitBefore = CSng(spaceBeforeValue)
            ElseIf spaceBeforeUnit = 2 Then
                .SpaceBefore = wdObj.InchesToPoints(CSng(spaceBeforeValue))
            ElseIf spaceBeforeUnit = 3 Then
                .SpaceBefore = wdObj.CentimetersToPoints(CSng(spaceBeforeValue))
            ElseIf spaceBeforeUnit = 4 Then
                .SpaceBefore = wdObj.MillimetersToPoints(CSng(spaceBeforeValue))
            Else
                .SpaceBefore = 5
                .SpaceBeforeAuto = -1
            End If

            If spaceAfterUnit = 0 Then
                .SpaceAfter = CSng(spaceAfterValue)
            ElseIf spaceAfterUnit = 1 Then
                .SpaceAfter = wdObj.LinesToPoints(CSng(spaceAfterValue))
                .LineUnitAfter = CSng(spaceAfterValue)
            ElseIf spaceAfterUnit = 2 Then
                .SpaceAfter = wdObj.InchesToPoints(CSng(spaceAfterValue))
            ElseIf spaceAfterUnit = 3 Then
                .SpaceAfter = wdObj.CentimetersToPoints(CSng(spaceAfterValue))
            ElseIf spaceAfterUnit = 4 Then
                .SpaceAfter = wdObj.MillimetersToPoints(CSng(spaceAfterValue))
            Else
                .SpaceAfter = 5
                .SpaceAfterAuto = -1
            End If

            If lineSpacingUnit = 0 Then
                ls = CSng(lineSpacingValue)
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            ElseIf lineSpacingUnit = 1 Then
                ls = wdObj.LinesToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple
            ElseIf lineSpacingUnit = 2 Then
                ls = wdObj.InchesToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            ElseIf lineSpacingUnit = 3 Then
                ls = wdObj.CentimetersToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            ElseIf lineSpacingUnit = 4 Then
                ls = wdObj.MillimetersToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            Else
                .LineSpacing = CSng(lineSpacingValue)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceExactly
            End If
        End With
    End Sub

    ''设置段后间距
    Private Sub SetSpacingAfter(paraFormat As Word.ParagraphFormat, spaceAfterValue As Decimal, spaceAfterUnit As Integer)
        ' Space-after part of SetSpacing on its own, with the same unit codes and the same auto
        ' fallback.
        With paraFormat
            If spaceAfterUnit = 0 Then
                .SpaceAfter = CSng(spaceAfterValue)
            ElseIf spaceAfterUnit = 1 Then
                .SpaceAfter = wdObj.LinesToPoints(CSng(spaceAfterValue))
                .LineUnitAfter = CSng(spaceAfterValue)
            ElseIf spaceAfterUnit = 2 Then
                .SpaceAfter = wdObj.InchesToPoints(CSng(spaceAfterValue))
            ElseIf spaceAfterUnit = 3 Then
                .SpaceAfter = wdObj.CentimetersToPoints(CSng(spaceAfterValue))
            ElseIf spaceAfterUnit = 4 Then
                .SpaceAfter = wdObj.MillimetersToPoints(CSng(spaceAfterValue))
            Else
                .SpaceAfter = 5
                .SpaceAfterAuto = -1
            End If
        End With
    End Sub

    ''获取段前间距（磅）
    Private Function GetSpacingBeforeInPoints(spaceBeforeValue As Decimal, spaceBeforeUnit As Integer) As Single
        ' Computes points without touching the document, using the same unit codes as
        ' SetSpacingBefore. For the auto code it returns the 5 pt placeholder that the setters
        ' write, not the space Word actually applies. For example, 1 cm returns about 28.35.
        Dim points As Single
        If spaceBeforeUnit = 0 Then
            points = CSng(spaceBeforeValue)
        ElseIf spaceBeforeUnit = 1 Then
            points = wdObj.LinesToPoints(CSng(spaceBeforeValue))
        ElseIf spaceBeforeUnit = 2 Then
            points = wdObj.InchesToPoints(CSng(spaceBeforeValue))
        ElseIf spaceBeforeUnit = 3 Then
            points = wdObj.CentimetersToPoints(CSng(spaceBeforeValue))
        ElseIf spaceBeforeUnit = 4 Then
            points = wdObj.MillimetersToPoints(CSng(spaceBeforeValue))
        Else
            points = 5
        End If
        Return points
    End Function

    ''设置段前间距
    Private Sub SetSpacingBefore(paraFormat As Word.ParagraphFormat, spaceBeforeValue As Decimal, spaceBeforeUnit As Integer)
        ' Space-before part of SetSpacing on its own, with the same unit codes and the same auto
        ' fallback.
        With paraFormat
            If spaceBeforeUnit = 0 Then
                .SpaceBefore = CSng(spaceBeforeValue)
            ElseIf spaceBeforeUnit = 1 Then
                .SpaceBefore = wdObj.LinesToPoints(CSng(spaceBeforeValue))
                .LineUnitBefore = CSng(spaceBeforeValue)
            ElseIf spaceBeforeUnit = 2 Then
                .SpaceBefore = wdObj.InchesToPoints(CSng(spaceBeforeValue))
            ElseIf spaceBeforeUnit = 3 Then
                .SpaceBefore = wdObj.CentimetersToPoints(CSng(spaceBeforeValue))
            ElseIf spaceBeforeUnit = 4 Then
                .SpaceBefore = wdObj.MillimetersToPoints(CSng(spaceBeforeValue))
            Else
                .SpaceBefore = 5
                .SpaceBeforeAuto = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Paragraph overload that sets the spacing properties directly on the Paragraph object, with
    ''' logic identical to the ParagraphFormat overload; keep the two in step.
    ''' </summary>
    Private Sub SetSpacing(para As Word.Paragraph, tps As ThesisParaStyle2)
        Dim ls As Single
        Dim spaceBeforeValue As Decimal = tps.spaceBeforeValue
        Dim spaceAfterValue As Decimal = tps.spaceAfterValue
        Dim lineSpacingValue As Decimal = tps.lineSpacingValue
        Dim spaceBeforeUnit As Integer = tps.spaceBeforeUnit
        Dim spaceAfterUnit As Integer = tps.spaceAfterUnit
        Dim lineSpacingUnit As Integer = tps.lineSpacingUnit
        With para
            If spaceBeforeUnit = 0 Then
                .SpaceBefore = CSng(spaceBeforeValue)
            ElseIf spaceBeforeUnit = 1 Then
                .SpaceBefore = wdObj.LinesToPoints(CSng(spaceBeforeValue))
                .LineUnitBefore = CSng(spaceBeforeValue)
            ElseIf spaceBeforeUnit = 2 Then
                .SpaceBefore = wdObj.InchesToPoints(CSng(spaceBeforeValue))
            ElseIf spaceBeforeUnit = 3 Then
                .SpaceBefore = wdObj.CentimetersToPoints(CSng(spaceBeforeValue))
            ElseIf spaceBeforeUnit = 4 Then
                .SpaceBefore = wdObj.MillimetersToPoints(CSng(spaceBeforeValue))
            Else
                .SpaceBefore = 5
                .SpaceBeforeAuto = -1
            End If

            If spaceAfterUnit = 0 Then
                .SpaceAfter = CSng(spaceAfterValue)
            ElseIf spaceAfterUnit = 1 Then
                .SpaceAfter = wdObj.LinesToPoints(CSng(spaceAfterValue))
                .LineUnitAfter = CSng(spaceAfterValue)
            ElseIf spaceAfterUnit = 2 Then
                .SpaceAfter = wdObj.InchesToPoints(CSng(spaceAfterValue))
            ElseIf spaceAfterUnit = 3 Then
                .SpaceAfter = wdObj.CentimetersToPoints(CSng(spaceAfterValue))
            ElseIf spaceAfterUnit = 4 Then
                .SpaceAfter = wdObj.MillimetersToPoints(CSng(spaceAfterValue))
            Else
                .SpaceAfter = 5
                .SpaceAfterAuto = -1
            End If

            If lineSpacingUnit = 0 Then
                ls = CSng(lineSpacingValue)
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            ElseIf lineSpacingUnit = 1 Then
                ls = wdObj.LinesToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple
            ElseIf lineSpacingUnit = 2 Then
                ls = wdObj.InchesToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            ElseIf lineSpacingUnit = 3 Then
                ls = wdObj.CentimetersToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            ElseIf lineSpacingUnit = 4 Then
                ls = wdObj.MillimetersToPoints(CSng(lineSpacingValue))
                .LineSpacing = IIf(ls < 0.7, 0.7, ls)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
            Else
                .LineSpacing = CSng(lineSpacingValue)
                .LineSpacingRule = WdLineSpacing.wdLineSpaceExactly
            End If
        End With
    End Sub
#End Region

#Region "题注字体"
    ''设置题注字体
    Private Sub SetFont4Caption(ByRef font As Word.Font, wfn As String, afn As String, tps As ThesisParaStyle2)
        ' wfn goes to the Western font slots and afn to the East Asian slot. Each group is guarded
        ' separately, so a rejected Western name does not block the East Asian one. Size, bold and
        ' italic are then copied from tps unconditionally.
        With font
            Try
                ' If NameAscii succeeds but a later assignment throws, the Catch still writes an
                ' empty Name, which overrides the Western slots set so far.
                .NameAscii = wfn
                .NameOther = wfn
                .Name = wfn
            Catch ex As Exception
                ' An exception raised by this fallback assignment is not caught here and reaches
                ' the caller.
                .Name = ""
            End Try
            Try
                .NameFarEast = afn
            Catch ex As Exception
                .NameFarEast = ""
            End Try
            .Size = tps.fontSize
            .Bold = tps.fontBold
            .Italic = tps.fontItalic
        End With
    End Sub
#End Region

End Class
