' Inserts footnotes and note numbers into the active Word or WPS document. Numbers are either
' native Word footnote marks or circled numbers drawn by DrawCircledNumber. For circled numbers, a
' real footnote is created inside the code of an empty field. Its mark is copied as XML into a
' second field in the note text, and a number is drawn at both the reference point and the note.
' Because the fields show their results, the drawn numbers are what appear. The code shares the
' current template setup with the numbering and spacing settings (NumberRule, NumberStyle,
' FnIndent, FnSepIndent, FnSBU/FnSBV, RefStyleNormal) and the wpsVersion flag. Each insertion path
' ends by calling UpdateFootnoteIndent, so existing notes pick up the indent settings.
Imports Word = Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Linq
Imports System.Xml.XPath
Imports System.Xml
Imports Microsoft.Office.Core
Imports ThesesAssistDrawer.ModTypeDef
Imports ThesesAssistDrawer.ModPunctuation
Imports ThesesAssistDrawer.ModNumbering

Partial Public Class MainForm
  Inherits Form

#Region "Property"
#End Region

  ''' <summary>
  ''' Turns the digits in rng2, which end at the current selection, into a field whose result is a
  ''' drawn circled number. Inside endnote text it uses the note-side drawing parameters; elsewhere
  ''' it uses the normal ones.
  ''' </summary>
  Private Sub AddCR4EndNoteCircledNum(rng2 As Word.Range)
    Dim bBold, bItalic As Boolean
    Dim fontColor, lineColor As Integer
    Dim setup As TemplateSetup
    Dim bSuper, bFill, bShadow As Boolean
    Dim fld As Word.Field
    Dim fontName As String = ""
    setup = ThesisTemplateSetups(CurTemplateSetupID)
    Dim bOutline, bUnderline, bRaise As Boolean
    Dim offsetY, offsetX As Single
    Dim num As Integer
    Dim numText As String
    Dim rng As Word.Range
    Dim shapeW, shapeH, lineW As Single
    Dim autoSize As Boolean
    Dim shapeType As Integer
    Dim fontSize As Single
    With wdObj.Selection
      rng = .Range
      numText = rng2.Text
      ' Throws FormatException if rng2 holds anything other than an integer, for example a stray
      ' space.
      num = Integer.Parse(numText)
      ' Extends the range back over the digits. With "12" and a collapsed cursor just after it,
      ' the start moves back 2 characters so the range covers "12".
      rng.MoveStart(Word.WdUnits.wdCharacter, 0 - numText.Length)
      ' Under WPS the digits are cut and pasted into the new field's code, keeping their original
      ' formatting, before the result is selected.
      If wpsVersion Then
        rng.Select()
        .Cut()
        fld = .Document.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, , False)
        fld.ShowCodes = True
        rng = fld.Code
        rng.PasteAndFormat(Word.WdRecoveryType.wdFormatOriginalFormatting)
        rng = fld.Result
        fld.ShowCodes = False
        rng.Select()
      Else
        fld = .Document.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, , False)
        fld.ShowCodes = True
        ' Outside note text, one character is trimmed from each end of the field code. Inside
        ' footnote or endnote text the code is left as created.
        If Not IsSelInEndnoteText() AndAlso Not IsSelInFootnoteText() Then
          rng = fld.Code
          rng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
          rng.Delete(Word.WdUnits.wdCharacter, 1)
          rng = fld.Code
          rng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
          rng.Delete(Word.WdUnits.wdCharacter, -1)
        End If
        fld.ShowCodes = False
        rng = fld.Result
        rng.Select()
      End If
      If IsSelInEndnoteText() Then
        FillParams4CircledNumFootnote(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
        DrawCircledNumber(CStr(num), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      Else
        FillParams4CircledNumNormal(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
        DrawCircledNumber(CStr(num), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      End If
      ' Steps the cursor past the field so typing continues after the number.
      .MoveRight(Word.WdUnits.wdCharacter, 1)
    End With
  End Sub

  ''' <summary>
  ''' Footnote counterpart of AddCR4EndNoteCircledNum. It does nothing when the configured style is
  ''' a regular footnote, and it chooses the note-side parameters when the selection is in footnote
  ''' text.
  ''' </summary>
  Private Sub AddCR4FootNoteCircledNum(rng2 As Word.Range)
    Dim bBold, bItalic As Boolean
    Dim isRegular As Boolean = IsRegularFootNote()
    If isRegular Then
      Exit Sub
    End If
    Dim fontColor, lineColor As Integer
    Dim setup As TemplateSetup
    Dim bSuper, bFill, bShadow As Boolean
    Dim fld As Word.Field
    Dim fontName As String = ""
    setup = ThesisTemplateSetups(CurTemplateSetupID)
    Dim bOutline, bUnderline, bRaise As Boolean
    Dim offsetY, offsetX As Single
    Dim num As Integer
    Dim numText As String
    Dim rng As Word.Range
    Dim shapeW, shapeH, lineW As Single
    Dim autoSize As Boolean
    Dim shapeType As Integer
    Dim fontSize As Single
    With wdObj.Selection
      rng = .Range
      numText = rng2.Text
      num = Integer.Parse(numText)
      rng.MoveStart(Word.WdUnits.wdCharacter, 0 - numText.Length)
      If wpsVersion Then
        rng.Select()
        .Cut()
        fld = .Document.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, , False)
        fld.ShowCodes = True
        rng = fld.Code
        rng.PasteAndFormat(Word.WdRecoveryType.wdFormatOriginalFormatting)
        rng = fld.Result
        fld.ShowCodes = False
        rng.Select()
      Else
        fld = .Document.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, , False)
        fld.ShowCodes = True
        If Not IsSelInEndnoteText() AndAlso Not IsSelInFootnoteText() Then
          rng = fld.Code
          rng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
          rng.Delete(Word.WdUnits.wdCharacter, 1)
          rng = fld.Code
          rng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
          rng.Delete(Word.WdUnits.wdCharacter, -1)
        End If
        fld.ShowCodes = False
        rng = fld.Result
        rng.Select()
      End If
      If IsSelInFootnoteText() Then
        FillParams4CircledNumFootnote(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
        DrawCircledNumber(CStr(num), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      Else
        FillParams4CircledNumNormal(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
        DrawCircledNumber(CStr(num), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      End If
      .MoveRight(Word.WdUnits.wdCharacter, 1)
    End With
  End Sub

  ''' <summary>
  ''' Inserts a footnote whose reference and note mark both show the given circled number. The
  ''' number is supplied by the caller rather than counted.
  ''' </summary>
  Private Sub InsertFootNoteCircledNum(num As Integer)
    If IsSelNot4FootNote() Then
      ShowMsgAddFootNoteInWrongPlace()
      Exit Sub
    End If
    Dim bBold, bItalic As Boolean
    Dim fontColor, lineColor, refEnd As Integer
    Dim setup As TemplateSetup
    Dim bSuper, bFill, bShadow As Boolean
    Dim fld, fld2 As Word.Field
    Dim fn As Word.Footnote
    Dim fontName As String = ""
    setup = ThesisTemplateSetups(CurTemplateSetupID)
    ' Validation of the number comes after the wrong-place check and before any field is touched,
    ' so a rejected call leaves the document unchanged.
    If Not CheckValid4FntCircledNumInsertion(num) Then
      Exit Sub
    End If
    ToggleFields2Results()
    Dim bOutline, bUnderline, bRaise As Boolean
    Dim offsetY, offsetX As Single
    Dim rng As Word.Range
    Dim shapeW, shapeH, lineW As Single
    Dim autoSize As Boolean
    Dim shapeType As Integer
    Dim fontSize As Single
    Dim xml As String
    With wdObj.Selection
      ' When the cursor is inside a footnote, insertion moves to the main text. For a reference
      ' ending at position 100, the new note is placed at position 102.
      If IsSelInFootnoteText() Then
        fn = .Footnotes(1)
        refEnd = fn.Reference.End
        .Document.Range(refEnd + 2, refEnd + 2).Select()
      End If
      ' Draws the visible circled number at the reference point first. The footnote is then
      ' created right after it.
      FillParams4CircledNumNormal(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
      DrawCircledNumber(CStr(num), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      ' An empty field is inserted and its code is cleared, so the real footnote mark lives in the
      ' code and stays out of the displayed text.
      fld = .Document.Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, "", False)
      fld.ShowCodes = True
      rng = fld.Code
      rng.Text = ""
      fn = .Document.Footnotes.Add(rng)
      fld.ShowCodes = False
      ' Selects the first character of the footnote's first paragraph, which is the note's own
      ' reference mark.
      rng = fn.Range.Paragraphs(1).Range
      rng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
      rng.MoveEnd(Word.WdUnits.wdCharacter, 1)
      ' The mark is captured as WordOpenXML while custom recording is paused, then resumed
      ' immediately.
      CustomRecordPause()
      xml = rng.WordOpenXML
      CustomRecordResume()
      ' The native mark is deleted and replaced by a field whose code holds the copied mark. This
      ' keeps the link to the footnote while displaying the drawn number.
      rng.Delete()
      fld2 = .Document.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, , False)
      fld2.ShowCodes = True
      fld2.Code.InsertXML(xml)
      If Not wpsVersion Then
        ' Under Word, a paragraph mark is removed from the field code after the XML insertion.
        ' This step is skipped under WPS.
        RemoveParaSign(fld2.Code)
      End If
      fld2.ShowCodes = False
      rng = fld2.Result
      rng.Select()
      FillParams4CircledNumFootnote(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
      DrawCircledNumber(CStr(num), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      ' Moves past the field and the following character, then centres the baseline and removes
      ' any bottom border on the note paragraph.
      .MoveRight(Word.WdUnits.wdCharacter, 2)
      .ParagraphFormat.BaseLineAlignment = Word.WdBaselineAlignment.wdBaselineAlignCenter
      .ParagraphFormat.Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
      UpdateFootnoteIndent()
    End With
  End Sub

  ''' <summary>
  ''' Same flow as InsertFootNoteCircledNum, but the number is derived from the existing footnote
  ''' count.
  ''' </summary>
  Private Sub InsertFootNoteCircledNum2()
    If IsSelNot4FootNote() Then
      ShowMsgAddFootNoteInWrongPlace()
      Exit Sub
    End If
    Dim bBold, bItalic As Boolean
    Dim fontColor, lineColor, refEnd As Integer
    Dim setup As TemplateSetup
    Dim bSuper, bFill, bShadow As Boolean
    Dim fld, fld2 As Word.Field
    Dim fn As Word.Footnote
    Dim fontName As String = ""
    setup = ThesisTemplateSetups(CurTemplateSetupID)
    Dim bOutline, bUnderline, bRaise As Boolean
    Dim offsetY, offsetX As Single
    Dim fnNum As Integer
    ' With NumberRule 0 the whole document is counted; any other rule counts only the current
    ' section. A document with 4 footnotes yields 5 under rule 0.
    If NumberRule = 0 Then
      fnNum = wdObj.ActiveDocument.Footnotes.Count + 1
    Else
      fnNum = wdObj.Selection.Sections(1).Range.Footnotes.Count + 1
    End If
    If Not CheckValid4FntCircledNumInsertion(fnNum) Then
      Exit Sub
    End If
    ToggleFields2Results()
    Dim rng As Word.Range
    Dim shapeW, shapeH, lineW As Single
    Dim autoSize As Boolean
    Dim shapeType As Integer
    Dim fontSize As Single
    Dim xml As String
    With wdObj.Selection
      If IsSelInFootnoteText() Then
        fn = .Footnotes(1)
        refEnd = fn.Reference.End
        .Document.Range(refEnd + 2, refEnd + 2).Select()
      End If
      FillParams4CircledNumNormal(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
      DrawCircledNumber(CStr(fnNum), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      fld = .Document.Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, "", False)
      fld.ShowCodes = True
      rng = fld.Code
      rng.Text = ""
      fn = .Document.Footnotes.Add(rng)
      fld.ShowCodes = False
      rng = fn.Range.Paragraphs(1).Range
      rng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
      rng.MoveEnd(Word.WdUnits.wdCharacter, 1)
      CustomRecordPause()
      xml = rng.WordOpenXML
      CustomRecordResume()
      rng.Delete()
      fld2 = .Document.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, , False)
      fld2.ShowCodes = True
      fld2.Code.InsertXML(xml)
      If Not wpsVersion Then
        RemoveParaSign(fld2.Code)
      End If
      fld2.ShowCodes = False
      rng = fld2.Result
      rng.Select()
      FillParams4CircledNumFootnote(setup, fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, bBold, bItalic, shapeType)
      DrawCircledNumber(CStr(fnNum), fontName, fontSize, autoSize, offsetX, offsetY, shapeW, shapeH, lineW, fontColor, lineColor, bOutline, bUnderline, bRaise, bSuper, bShadow, bFill, .Range, False, bBold, bItalic, shapeType)
      .MoveRight(Word.WdUnits.wdCharacter, 2)
      .ParagraphFormat.BaseLineAlignment = Word.WdBaselineAlignment.wdBaselineAlignCenter
      .ParagraphFormat.Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
      UpdateFootnoteIndent()
    End With
  End Sub

  ''' <summary>
  ''' Inserts a native footnote after applying the configured numbering rule and style to the
  ''' selection's footnote options.
  ''' </summary>
  Private Sub InsertFootNoteRegular()
    If IsSelNot4FootNote() Then
      ShowMsgAddFootNoteInWrongPlace()
      Exit Sub
    End If
    Dim refEnd As Integer
    Dim fn As Word.Footnote
    Dim styleNum As Integer = GetFnNumberStyle()
    With wdObj.Selection
      With .FootnoteOptions
        .NumberingRule = GetFnNumberRule()
        ' A style of -1 means NumberStyle is not a known pattern. In that case the style is left
        ' alone and NumberStyle's text is passed as a custom mark. Otherwise an empty mark lets
        ' Word auto-number.
        If styleNum <> -1 Then
          .NumberStyle = CType(GetFnNumberStyle(), Word.WdNoteNumberStyle)
        End If
      End With
      If IsSelInFootnoteText() Then
        fn = .Footnotes(1)
        refEnd = fn.Reference.End
        ' From inside footnote text, insertion jumps to just after that note's reference in the
        ' main text.
        .Document.Range(refEnd, refEnd).Select()
      End If
      ' Under WPS any exception aborts with a message; under Word only COMException is caught.
      If wpsVersion Then
        Try
          fn = .Footnotes.Add(.Range, IIf(styleNum = -1, NumberStyle, ""))
        Catch ex As Exception
          ShowMsgAddFootNoteInWrongPlace()
          Exit Sub
        End Try
      Else
        Try
          fn = .Footnotes.Add(.Range, IIf(styleNum = -1, NumberStyle, ""))
        Catch comEx As COMException
          ShowMsgAddFootNoteInWrongPlace()
          Exit Sub
        End Try
      End If
      ' Selects the character two to the left of the cursor after Add, which is the note-side
      ' mark, and clears its superscript before moving on.
      .MoveLeft(Word.WdUnits.wdCharacter, 2)
      .MoveRight(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdExtend)
      .Font.Superscript = 0
      .Collapse(Word.WdCollapseDirection.wdCollapseEnd)
      .MoveRight(Word.WdUnits.wdCharacter, 1)
      .ParagraphFormat.Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
      UpdateFootnoteIndent()
    End With
  End Sub

  ''' <summary>
  ''' Returns False only when the rule is 0 or 1 and the style is the circled pattern. A per-page
  ''' rule (2) with circled numbers still counts as regular and falls back to native numbering.
  ''' </summary>
  Private Function IsRegularFootNote() As Boolean
    If NumberRule = 0 OrElse NumberRule = 1 Then
      If NumberStyle = "①, ②, ③, ..." Then
        Return False
      End If
    End If
    Return True
  End Function

  Private Sub InsertFootNote()
    Dim isRegular As Boolean = IsRegularFootNote()
    If isRegular Then
      InsertFootNoteRegular()
    Else
      InsertFootNoteCircledNum2()
    End If
  End Sub

  ''' <summary>
  ''' Runs UpdateFootnoteIndent on a new thread with the culture set. The caller does not wait for
  ''' it to finish.
  ''' </summary>
  Friend Sub ThreadUpdateFootnoteIndent()
    Dim th As New Thread(AddressOf UpdateFootnoteIndent)
    SetCulture(th)
    th.Start()
  End Sub

  ''' <summary>
  ''' Applies indent and spacing settings to the footnote separator and to every footnote. It
  ''' returns early when the document has no footnotes.
  ''' </summary>
  Friend Sub UpdateFootnoteIndent()
    Dim fn As Word.Footnote
    With wdObj.ActiveDocument
      If .Footnotes.Count = 0 Then
        Exit Sub
      End If
      Try
        With .Footnotes.Separator.ParagraphFormat
          ' A first-line indent of 0.85 cm is about 24.1 points; otherwise the indent is reset to
          ' zero.
          If FnSepIndent Then
            .FirstLineIndent = wdObj.CentimetersToPoints(0.85F)
          Else
            .FirstLineIndent = wdObj.CentimetersToPoints(0F)
          End If
          ' FnSBU selects the unit of FnSBV: 0 points, 1 lines, 2 inches, 3 centimetres, 4
          ' millimetres. For example, FnSBU 3 with FnSBV 0.5 gives about 14.17 points. Any other
          ' value sets 5 points with automatic spacing.
          If FnSBU = 0 Then
            .SpaceBefore = CSng(FnSBV)
          ElseIf FnSBU = 1 Then
            .SpaceBefore = wdObj.LinesToPoints(CSng(FnSBV))
            ' For line units, LineUnitBefore is also set so the spacing is kept in lines rather
            ' than only as fixed points.
            .LineUnitBefore = CSng(FnSBV)
          ElseIf FnSBU = 2 Then
            .SpaceBefore = wdObj.InchesToPoints(CSng(FnSBV))
          ElseIf FnSBU = 3 Then
            .SpaceBefore = wdObj.CentimetersToPoints(CSng(FnSBV))
          ElseIf FnSBU = 4 Then
            .SpaceBefore = wdObj.MillimetersToPoints(CSng(FnSBV))
          Else
            .SpaceBefore = 5.0F
            .SpaceBeforeAuto = -1
          End If
        End With
      Catch ex As NotImplementedException
      End Try
      For Each fn In .Footnotes
        With fn.Range.ParagraphFormat
          If FnIndent Then
            .FirstLineIndent = wdObj.CentimetersToPoints(0.85F)
          Else
            .FirstLineIndent = wdObj.CentimetersToPoints(0F)
          End If
        End With
      Next
    End With
  End Sub

  ''' <summary>
  ''' Maps NumberRule 1 to restart per section and 2 to restart per page. Any other value, including
  ''' 0, means continuous numbering.
  ''' </summary>
  Private Function GetFnNumberRule() As Word.WdNumberingRule
    Select Case NumberRule
      Case 1
        Return Word.WdNumberingRule.wdRestartSection
      Case 2
        Return Word.WdNumberingRule.wdRestartPage
      Case Else
        Return Word.WdNumberingRule.wdRestartContinuous
    End Select
  End Function

  ''' <summary>
  ''' The returned integers are cast to WdNoteNumberStyle by the caller. -1 signals an unrecognised
  ''' style string.
  ''' </summary>
  Private Function GetFnNumberStyle() As Integer
    Select Case NumberStyle
      Case "①, ②, ③, ..."
        Return 18
      Case "1, 2, 3, ..."
        Return 0
      Case "a, b, c, ..."
        Return 4
      Case "A, B, C, ..."
        Return 3
      Case "i, ii, iii, ..."
        Return 2
      Case "I, II, III, ..."
        Return 1
    End Select
    Return -1
  End Function

  ''' <summary>
  ''' A true RefStyleNormal gives plain text; otherwise superscript is turned on, where -1 is the
  ''' COM value for True.
  ''' </summary>
  Private Sub SetOrUnsetFontSuperscript(ByRef rng As Word.Range)
    With rng
      If RefStyleNormal Then
        .Font.Superscript = 0
      Else
        .Font.Superscript = -1
      End If
    End With
  End Sub

  ''' <summary>
  ''' Selection overload with the same rule as the Range version.
  ''' </summary>
  Private Sub SetOrUnsetFontSuperscript(ByRef sel As Word.Selection)
    With sel
      If RefStyleNormal Then
        .Font.Superscript = 0
      Else
        .Font.Superscript = -1
      End If
    End With
  End Sub

End Class
