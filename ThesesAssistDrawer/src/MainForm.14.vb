' Selects every heading number of a chosen level in the active Word document at once.
' BatSelHeadingLvlNwps turns the level's number style and left and right modifiers into a Word
' wildcard pattern. It uses GetMaxLvlNwithDOS to work out how many dotted outer numbers come
' before the level's own number. Each hit is marked as an editable range for everyone, searching
' the whole document when nothing is selected and only inside the selection otherwise.
' SelectAllEditableRanges then turns those marks into one multi-part selection, the marks are
' removed, and PreBatSelHeadingLvlN and PostBatSelHeadingLvlN bracket each search.
Imports System.Runtime.InteropServices


Imports stdole
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Win32


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '自定义消息Value
    Public Const WM_PAINT As Integer = &HF

    '键盘或鼠标钩子类型
    Private Const WH_KEYBOARD_LL As Integer = 13
    Private Const WH_MOUSE_LL As Integer = 14

    ''' <summary>
    ''' Selects the numbers of heading level N. With bSelPara true, each hit is widened to its whole
    ''' paragraph instead of just the number text, and a non-empty selection limits the search to
    ''' itself.
    ''' </summary>
    Private Sub BatSelHeadingLvlNwps(ByVal N As Integer, ByVal bSelPara As Boolean)
        Dim PatternToMatch As String = ""

        Dim aThesisHeadingStyle As ThesisHeadingStyle = GetThesisHeadingStyle(N)

        Dim leftModi As String
        Dim rightModi As String
        Dim numStyle As Integer
        Dim dispOnlySelf As Boolean
        With aThesisHeadingStyle
            leftModi = .leftModi.Trim
            rightModi = .rightModi.Trim
            numStyle = .numStyle
            dispOnlySelf = .dispOnlySelf
        End With

        ' Both modifier strings go through PreprocessModi before they are placed inside wildcard
        ' character sets below.
        leftModi = PreprocessModi(leftModi)
        rightModi = PreprocessModi(rightModi)

        Dim NumberMatchString As String = GetNumberMatchString(numStyle)
        ' The innermost number always accepts Arabic digits as well as the style's own set: a
        ' style set X gives "0-9X", while a plain "0-9" style stays "0-9" rather than repeating
        ' it.
        Dim memNumberMatchString As String = IIf(NumberMatchString <> "0-9", "0-9", "") & NumberMatchString

        ' When a right modifier exists, the innermost number must be followed by it and then by at
        ' least one space, ideographic space, ^s or ^t; with no right modifier this part is empty.
        Dim memNumberMatchStringWithTrailingSpace As String = IIf(rightModi <> "", rightModi & "[ " & ChrW(&H3000) & "^s^t]{1,}", "")
        ' ActLvl counts the number components in the heading. For example, if GetMaxLvlNwithDOS
        ' returns 0, N=3 gives ActLvl 3 ("1.2.3"); if it returns 3, N=4 gives 4-3+1 = 2
        ' components.
        Dim MaxLvlNwithDOS As Integer = GetMaxLvlNwithDOS()
        Dim ActLvl As Integer
        If MaxLvlNwithDOS = 0 Then
            ActLvl = N
        Else
            ActLvl = N - MaxLvlNwithDOS + 1
        End If

        ' Compound numbers are built only for levels above 1 that show the enclosing numbers;
        ' level 1 and display-only-self levels use the single-number patterns further down.
        If N > 1 AndAlso (Not dispOnlySelf) Then
            ' Entry k holds the character set for the k-th outer number, so each case below reads
            ' ActLvl-1 entries starting at 0.
            Dim NumberMatchStrings = GetNumberMatchStringsAboveN(N, MaxLvlNwithDOS)

            Select Case ActLvl
                Case 2
                    ' Shape: one break or paragraph-mark character, the outer number, a literal
                    ' dot, then the own number (digits, spaces, tabs, no-break or ideographic
                    ' spaces). After that come the optional right modifier with trailing space and
                    ' one character that is neither digit nor dot, so a deeper number such as
                    ' 1.2.3 is not taken for level 2.
                    PatternToMatch = "[" & vbVerticalTab & vbFormFeed & vbCr & ChrW(14) & ChrW(15) & "][" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
                Case 3
                    ' Same shape with one more dotted outer component.
                    PatternToMatch = "[" & vbVerticalTab & vbFormFeed & vbCr & ChrW(14) & ChrW(15) & "][" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & NumberMatchStrings(1) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
                Case 4
                    ' From four components on, the match must start right after a paragraph mark
                    ' only; the other break characters accepted at levels 2 and 3 are not allowed
                    ' here.
                    PatternToMatch = vbCr & "[" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & NumberMatchStrings(1) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(2) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
                Case 5
                    ' Each further case appends one more NumberMatchStrings entry and a literal
                    ' dot before the own number.
                    PatternToMatch = vbCr & "[" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & NumberMatchStrings(1) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(2) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(3) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
                Case 6
                    PatternToMatch = vbCr & "[" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & NumberMatchStrings(1) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(2) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(3) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(4) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
                Case 7
                    PatternToMatch = vbCr & "[" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & NumberMatchStrings(1) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(2) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(3) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(4) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(5) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
                Case 8
                    PatternToMatch = vbCr & "[" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & NumberMatchStrings(1) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(2) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(3) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(4) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(5) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(6) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
                Case 9
                    PatternToMatch = vbCr & "[" & NumberMatchStrings(0) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}.[" _
                                    & NumberMatchStrings(1) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(2) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(3) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(4) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(5) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(6) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & NumberMatchStrings(7) & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" & ".[" _
                                    & memNumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}" _
                                    & memNumberMatchStringWithTrailingSpace & "[!" & memNumberMatchString & ".]"
            End Select
        ElseIf leftModi = "" AndAlso rightModi = "" Then
            ' Single-number levels: the number must follow a break or paragraph mark, and the
            ' match ends at the number, with no closing non-digit character.
            PatternToMatch = "[" & vbVerticalTab & vbFormFeed & vbCr & ChrW(14) & ChrW(15) & "][" & NumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}"
        ElseIf leftModi <> "" AndAlso rightModi = "" Then
            ' The left modifier's characters share a set with the blanks, so any run of them
            ' before the number matches, in any order.
            PatternToMatch = "[" & vbVerticalTab & vbFormFeed & vbCr & ChrW(14) & ChrW(15) & "][ " & vbTab & ChrW(&HA0) & ChrW(&H3000) & leftModi & "]{1,}[" _
                                & NumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}"
        ElseIf leftModi = "" AndAlso rightModi <> "" Then
            ' The right modifier's characters share a set with the blanks, so any run of them
            ' after the number matches.
            PatternToMatch = "[" & vbVerticalTab & vbFormFeed & vbCr & ChrW(14) & ChrW(15) & "][" & NumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}[ " & vbTab & ChrW(&HA0) & ChrW(&H3000) _
                                & rightModi & "]{1,}"
        Else
            ' Both modifiers: a run of blanks or left-modifier characters, the number run, then a
            ' run of blanks or right-modifier characters.
            PatternToMatch = "[" & vbVerticalTab & vbFormFeed & vbCr & ChrW(14) & ChrW(15) & "][ " & vbTab & ChrW(&HA0) & ChrW(&H3000) & leftModi & "]{1,}[" _
                                & NumberMatchString & " " & vbTab & ChrW(&HA0) & ChrW(&H3000) & "]{1,}[ " & vbTab & ChrW(&HA0) & ChrW(&H3000) _
                                & rightModi & "]{1,}"
        End If

        Dim CurDoc As Word.Document = wdObj.ActiveDocument

        ' Clears editable ranges already in the document so the final SelectAllEditableRanges
        ' picks up only this search's hits.
        CurDoc.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)

        Dim aSel As Word.Selection = wdObj.Selection
        ' An empty selection means the whole document is searched.
        If aSel.Start = aSel.End Then
            Dim aRange As Word.Range = CurDoc.Content
            PreBatSelHeadingLvlN(Nothing)
            With aRange.Find
                .ClearFormatting()

                .Text = PatternToMatch
                .MatchWildcards = True
                .Forward = True
                .Wrap = Word.WdFindWrap.wdFindStop
                ' Each successful Execute moves aRange onto the match, and the next Execute
                ' continues after it; wdFindStop ends the loop at the end of the range instead of
                ' wrapping.
                Do While .Execute
                    Dim wholeTextRng As Word.Range = aRange.Duplicate
                    ' Hits inside a table are skipped.
                    If wholeTextRng.Tables.Count <> 0 Then Continue Do

                    If bSelPara Then
                        ' Drops the leading break or paragraph-mark character so the range starts
                        ' at the heading text; Expand then grows it to the whole heading
                        ' paragraph.
                        wholeTextRng.MoveStart(Word.WdUnits.wdCharacter, 1)
                        wholeTextRng.Expand(Word.WdUnits.wdParagraph)
                    Else
                        wholeTextRng.MoveStart(Word.WdUnits.wdCharacter, 1)
                        ' Compound patterns end with one non-digit, non-dot character, which is
                        ' trimmed here; single-number patterns have no such character.
                        If N > 1 AndAlso (Not dispOnlySelf) Then
                            wholeTextRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        End If
                    End If

                    ' Marking the hit as an editable range for everyone is what later lets all
                    ' hits be selected together.
                    wholeTextRng.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                Loop
            End With
            PostBatSelHeadingLvlN(Nothing)
        Else
            Dim aRange As Word.Range = aSel.Range
            Try
                ' If the selection starts right after a paragraph mark, the start moves back onto
                ' that mark so the pattern's leading character can match the first selected
                ' heading. At the start of the document there is no previous character, and the
                ' failure is swallowed.
                If aRange.Previous(Word.WdUnits.wdCharacter).Text = vbCr Then
                    aRange.MoveStart(Word.WdUnits.wdCharacter, -1)
                End If
            Catch ex As Exception
            End Try

            ' A copy keeps the search area, because Find.Execute rewrites aRange to each match.
            Dim aDupRange As Word.Range = aRange.Duplicate
            PreBatSelHeadingLvlN(aDupRange)
            With aRange.Find
                .ClearFormatting()

                .Text = PatternToMatch
                .MatchWildcards = True
                .Forward = True
                .Wrap = Word.WdFindWrap.wdFindStop
                Do While .Execute
                    Dim wholeTextRng As Word.Range = aRange.Duplicate
                    If wholeTextRng.Tables.Count <> 0 Then Continue Do

                    If bSelPara Then
                        wholeTextRng.MoveStart(Word.WdUnits.wdCharacter, 1)
                        wholeTextRng.Expand(Word.WdUnits.wdParagraph)
                    Else
                        wholeTextRng.MoveStart(Word.WdUnits.wdCharacter, 1)
                        If N > 1 AndAlso (Not dispOnlySelf) Then
                            wholeTextRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        End If
                    End If

                    ' A hit that reaches outside the original area after adjustment ends the
                    ' search, so nothing beyond the selection is marked.
                    If Not wholeTextRng.InRange(aDupRange) Then Exit Do

                    wholeTextRng.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                Loop
            End With
            PostBatSelHeadingLvlN(aDupRange)
        End If

        ' Turns every range marked above into one multi-part selection; the next call removes the
        ' marks again.
        CurDoc.SelectAllEditableRanges(Word.WdEditorType.wdEditorEveryone)

        CurDoc.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
    End Sub

    ''' <summary>
    ''' Returns the 0-based array index of the first style from heading 2 on whose dispOnlySelf is
    ''' off, reported as 0 when that is heading 2. Returns 9 when headings 2 through 9 all have it
    ''' on, and heading 1 is never examined.
    ''' </summary>
    Private Function GetMaxLvlNwithDOS() As Integer
        ' Reads the template setup currently chosen by CurTemplateSetupID.
        Dim aTemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)

        Dim ThesisHeadingStyles As ThesisHeadingStyle() = _
            {aTemplateSetup.heading1Style, aTemplateSetup.heading2Style, aTemplateSetup.heading3Style, _
             aTemplateSetup.heading4Style, aTemplateSetup.heading5Style, aTemplateSetup.heading6Style, _
             aTemplateSetup.heading7Style, aTemplateSetup.heading8Style, aTemplateSetup.heading9Style}

        ' Index i is heading level i+1, so the loop covers headings 2 to 9.
        For i = 1 To 8
            If Not ThesisHeadingStyles(i).dispOnlySelf Then
                ' Returning 0 instead of 1 gives the same ActLvl in the caller, since N - 1 + 1 =
                ' N.
                Return If(i = 1, 0, i)
            End If
        Next
        Return 9
    End Function

End Class
