' Inserts circled numbers into the active Word or WPS document, either one at the selection, one
' per selected table cell or paragraph, around cut text inside an "eq \o\ac(,)" field, or as a
' matching pair for an endnote reference and the endnote text. Every path reads its drawing
' settings from the current template setup's thesisFootNotes through a FillParams routine and
' hands them to DrawCircledNumber along with a target range. The footnote variants and the normal
' variants differ only in which font size they read. The batch routines share the prgsForm
' progress dialog. After the loop they always turn screen updating back on, close and dispose the
' dialog, show a result message and reactivate wdObj.
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Strings
Imports ThesesAssistDrawer.ModTypeDef
Imports System.Management
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports Microsoft.Office.Core


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Progress dialog used by the batch routines: they open it through ShowPrgsForm, advance it
    ''' once per cell or paragraph, and close and dispose it after the loop.
    ''' </summary>
    Friend prgsForm As ProgressForm

    ' circled numbers manipulating functions

    Private Sub FillParams4CircledNumFootnote2(ByRef curTS As TemplateSetup, ByRef fontName As String,
                                              ByRef mr As Single, ByRef md As Single,
                                              ByRef s2d As Single, ByRef s3d As Single, ByRef sc As Single,
                                              ByRef color As Integer, ByRef color2 As Integer, ByRef inverse As Boolean,
                                              ByRef fs As Single, ByRef largeCicle As Boolean,
                                              ByRef longCircle As Boolean, ByRef doubleCircle As Boolean,
                                              ByRef fillTens As Boolean, ByRef fillHundreds As Boolean,
                                              ByRef boldCircle As Boolean, ByRef boldNormal As Boolean,
                                              ByRef superScriptLoc As Integer)
        ' Copies the circle settings of the current template into the ByRef outputs, taking the
        ' size from fontSizeFootnote; callers use it when the circle lands in a note, so keep it
        ' field-for-field in step with FillParams4CircledNumNormal2.
        With curTS.thesisFootNotes
            'Start to fill cicle specific data
            fontName = .fontName
            ' fs feeds the scale factor t that callers derive, so the footnote size directly sets
            ' how large the circle is drawn.
            fs = GetFontSizeAsSingle(.fontSizeFootnote)
            ' Offsets and shrink ratios are converted to Single to match the ByRef Single outputs
            ' that DrawCircledNumber receives.
            mr = Convert.ToSingle(.moveRight)
            md = Convert.ToSingle(.moveDown)
            s2d = Convert.ToSingle(.shrink2Digits)
            s3d = Convert.ToSingle(.shrink3Digits)
            sc = Convert.ToSingle(.shrinkCircle)
            color = .circleColor
            color2 = .numberColor
            inverse = .inverse
            largeCicle = .largeCircle
            longCircle = .longCircle
            doubleCircle = .doubleCircle
            fillTens = .fillTens
            fillHundreds = .fillHundreds
            boldCircle = .boldCircle
            boldNormal = .boldNormal
            superScriptLoc = .superScriptLoc
        End With
    End Sub

    ''' <summary>
    ''' Same copy as the footnote variant, except the size comes from fontSizeNormal; used for body
    ''' text, table cells and batch paragraphs.
    ''' </summary>
    Private Sub FillParams4CircledNumNormal2(ByRef curTS As TemplateSetup, ByRef fontName As String,
                                              ByRef mr As Single, ByRef md As Single,
                                              ByRef s2d As Single, ByRef s3d As Single, ByRef sc As Single,
                                              ByRef color As Integer, ByRef color2 As Integer, ByRef inverse As Boolean,
                                              ByRef fs As Single, ByRef largeCicle As Boolean,
                                              ByRef longCircle As Boolean, ByRef doubleCircle As Boolean,
                                              ByRef fillTens As Boolean, ByRef fillHundreds As Boolean,
                                              ByRef boldCircle As Boolean, ByRef boldNormal As Boolean,
                                              ByRef superScriptLoc As Integer)
        With curTS.thesisFootNotes
            'Start to fill cicle specific data
            fontName = .fontName
            fs = GetFontSizeAsSingle(.fontSizeNormal)
            mr = Convert.ToSingle(.moveRight)
            md = Convert.ToSingle(.moveDown)
            s2d = Convert.ToSingle(.shrink2Digits)
            s3d = Convert.ToSingle(.shrink3Digits)
            sc = Convert.ToSingle(.shrinkCircle)
            color = .circleColor
            color2 = .numberColor
            inverse = .inverse
            largeCicle = .largeCircle
            longCircle = .longCircle
            doubleCircle = .doubleCircle
            fillTens = .fillTens
            fillHundreds = .fillHundreds
            boldCircle = .boldCircle
            boldNormal = .boldNormal
            superScriptLoc = .superScriptLoc
        End With
    End Sub

    ''' <summary>
    ''' This overload lets the caller choose note or body settings and the target range; it uses the
    ''' FillParams overloads that also return fontFact and fd, and it always draws the number (noNum
    ''' passed as False).
    ''' </summary>
    Friend Sub InsertCircledNum(ByVal num As Int32, ByVal bNote As Boolean, ByVal rng As Range)
        Dim fd As Boolean, fontFact As Single, color As Integer, color2 As Integer
        Dim superScriptLoc As Integer, inverse As Boolean
        Dim bLargeCircle As Boolean, bLongCircle As Boolean, bDoubleCircle As Boolean
        Dim bFillTens As Boolean, bFillHundreds As Boolean, bBoldCircle As Boolean, bBoldNormal As Boolean
        Dim fn As String = ""
        ' Relies on CurTemplateSetupID being a valid key of ThesisTemplateSetups; every insertion
        ' routine here does the same lookup.
        Dim curTS As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)

        Dim moveRight As Single, moveDown As Single, sDigit2 As Single, sDigit3 As Single, shrinkCircle As Single
        If bNote Then
            FillParams4CircledNumFootnote(curTS, fn, fontFact, fd, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                                          color, color2, inverse, bLargeCircle, bLongCircle,
                                          bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        Else
            FillParams4CircledNumNormal(curTS, fn, fontFact, fd, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                                          color, color2, inverse, bLargeCircle, bLongCircle,
                                          bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        End If

        DrawCircledNumber(num, fn, fontFact, fd, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
            color, color2, inverse, bLargeCircle, bLongCircle, bDoubleCircle,
            bFillTens, bFillHundreds, rng, False, bBoldCircle, bBoldNormal, superScriptLoc)
    End Sub

    ''' <summary>
    ''' Any exception raised while reading Selection.Cells counts as "no table cells", so a
    ''' selection outside a table falls through to the paragraph routine.
    ''' </summary>
    Private Function IsTableCellSelected() As Boolean
        Dim cellCount As Int32
        Try
            cellCount = wdObj.Selection.Cells.Count
        Catch ex As Exception
            Return False
        End Try

        If cellCount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Routes batch insertion by selection type: table cells get one circle per cell, anything else
    ''' gets one circle per paragraph.
    ''' </summary>
    Friend Sub BatchInsertCircledNum(ByVal num As Int32, ByVal ss As Boolean, ByVal noNum As Boolean)
        If IsTableCellSelected() Then
            BatchInsertCircledNum4Cells(num, ss, noNum)
        Else
            BatchInsertCircledNum4Paras(num, ss, noNum)
        End If
    End Sub

    ''' <summary>
    ''' Numbers each selected cell in order, starting at num. It replaces an existing leading inline
    ''' shape and applies centered baseline alignment to each cell. It always uses body-text
    ''' settings.
    ''' </summary>
    Friend Sub BatchInsertCircledNum4Cells(ByVal num As Int32, ByVal ss As Boolean, ByVal noNum As Boolean)
        Dim color As Integer, color2 As Integer
        Dim superScriptLoc As Integer, inverse As Boolean, fs As Single
        Dim bLargeCircle As Boolean, bLongCircle As Boolean, bDoubleCircle As Boolean
        Dim bFillTens As Boolean, bFillHundreds As Boolean, bBoldCircle As Boolean, bBoldNormal As Boolean

        Dim fn As String = ""
        Dim curTS As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)

        Dim moveRight As Single, moveDown As Single, sDigit2 As Single, sDigit3 As Single, shrinkCircle As Single
        FillParams4CircledNumNormal2(curTS, fn, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                              color, color2, inverse, fs, bLargeCircle, bLongCircle,
                              bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        Dim t As Single
        If ss Then
            ' t scales the circle from the body font size, with half the factor for superscript;
            ' e.g. fs = 9 gives 0.2*9/12 = 0.15 when ss, else 0.4*9/12 = 0.3.
            t = Math.Round(0.2F * fs / 12, 2)
        Else
            t = Math.Round(0.4F * fs / 12, 2)
        End If

        Dim cellHere As Cell, celli As Cells

        celli = wdObj.Selection.Cells
        Dim cellCount = celli.Count
        ShowPrgsForm(My.Resources.TadStrings.msgBatInsCircledNumbersOn, cellCount, False, False)
        ' Toggling TopMost on then off raises the progress dialog above the document once without
        ' pinning it above other windows.
        prgsForm.TopMost = True
        prgsForm.TopMost = False
        Dim msg As String, msgTitle As String
        Dim rng As Range
        Try
            For Each cellHere In celli
                rng = cellHere.Range
                ' Baseline alignment is set on the whole cell range before it is collapsed, so the
                ' circle and the cell text share a vertical center.
                rng.ParagraphFormat.BaseLineAlignment = WdBaselineAlignment.wdBaselineAlignCenter
                ' Narrows the range to the cell's first character; if that character is an inline
                ' shape it is deleted so a rerun replaces the old circle, otherwise the range
                ' collapses to an empty insertion point.
                rng.Collapse(WdCollapseDirection.wdCollapseStart)
                rng.MoveEnd(WdUnits.wdCharacter, 1)
                If rng.InlineShapes.Count Then rng.Delete() Else rng.Collapse(WdCollapseDirection.wdCollapseStart)
                DrawCircledNumber(num, fn, t, ss, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                    color, color2, inverse, bLargeCircle, bLongCircle, bDoubleCircle,
                    bFillTens, bFillHundreds, rng, noNum, bBoldCircle, bBoldNormal, superScriptLoc)
                rng.MoveStart(WdUnits.wdCharacter, 1)
                prgsForm.IncrePrgs()
                ' Numbers stop growing at 999; e.g. starting at 998 over three cells gives 998,
                ' 999, 999.
                If num < 999 Then num = num + 1
            Next
            msg = My.Resources.TadStrings.msgBatInsCircledNumbersComplete
            msgTitle = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch ex As Exception
            msg = ex.Message
            msgTitle = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        End Try

        ' Runs on both the success and the failure path, so screen updating, the dialog and focus
        ' are always restored before the message.
        wdObj.ScreenUpdating = True
        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        TadShowMsg(msg, msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>
    ''' Numbers each paragraph of the selection like the cell variant. It also gives the whole
    ''' selection a 0.74 cm hanging indent and makes sure a tab separates each circle from its
    ''' paragraph text.
    ''' </summary>
    Friend Sub BatchInsertCircledNum4Paras(ByVal num As Int32, ByVal ss As Boolean, ByVal noNum As Boolean)
        Dim color As Integer, color2 As Integer
        Dim superScriptLoc As Integer, inverse As Boolean, fs As Single
        Dim bLargeCircle As Boolean, bLongCircle As Boolean, bDoubleCircle As Boolean
        Dim bFillTens As Boolean, bFillHundreds As Boolean, bBoldCircle As Boolean, bBoldNormal As Boolean

        Dim fn As String = ""
        Dim curTS As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)

        Dim moveRight As Single, moveDown As Single, sDigit2 As Single, sDigit3 As Single, shrinkCircle As Single
        FillParams4CircledNumNormal2(curTS, fn, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                              color, color2, inverse, fs, bLargeCircle, bLongCircle,
                              bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        Dim t As Single
        If ss Then
            t = Math.Round(0.2F * fs / 12, 2)
        Else
            t = Math.Round(0.4F * fs / 12, 2)
        End If

        Dim parahere As Paragraph, parai As Paragraphs

        Dim rng As Range = wdObj.Selection.Range
        parai = rng.Paragraphs
        Dim paraCount = parai.Count
        ShowPrgsForm(My.Resources.TadStrings.msgBatInsCircledNumbersOn, paraCount, False, False)
        prgsForm.TopMost = True
        prgsForm.TopMost = False
        Dim msg As String, msgTitle As String

        Try
            With rng.ParagraphFormat
                ' Left indent 0.74 cm with first-line indent -0.74 cm puts the circle at the
                ' margin and lines the text up at 0.74 cm; applied once to the whole selection
                ' before the loop.
                .LeftIndent = wdObj.CentimetersToPoints(0.74)
                .FirstLineIndent = wdObj.CentimetersToPoints(-0.74)
                .BaseLineAlignment = WdBaselineAlignment.wdBaselineAlignCenter
            End With

            For Each parahere In parai
                rng = parahere.Range
                rng.Collapse(WdCollapseDirection.wdCollapseStart)
                rng.MoveEnd(WdUnits.wdCharacter, 1)
                ' A leading inline shape is treated as an earlier circle and deleted, so rerunning
                ' renumbers instead of stacking circles.
                If rng.InlineShapes.Count Then
                    rng.Delete()
                Else
                    rng.Collapse(WdCollapseDirection.wdCollapseStart)
                End If
                DrawCircledNumber(num, fn, t, ss, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                    color, color2, inverse, bLargeCircle, bLongCircle, bDoubleCircle,
                    bFillTens, bFillHundreds, rng, noNum, bBoldCircle, bBoldNormal, superScriptLoc)
                rng.MoveStart(WdUnits.wdCharacter, 1)
                ' The tab is added only when the next character is not already a tab, so repeated
                ' runs do not pile up tabs.
                If rng.Characters.First.Text <> vbTab Then rng.InsertAfter(vbTab)
                prgsForm.IncrePrgs()
                If num < 999 Then num = num + 1
            Next parahere
            ' Selecting the last processed range leaves the caret at the final numbered paragraph.
            rng.Select()
            msg = My.Resources.TadStrings.msgBatInsCircledNumbersComplete
            msgTitle = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch ex As Exception
            msg = ex.Message
            msgTitle = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        End Try

        wdObj.ScreenUpdating = True
        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        TadShowMsg(msg, msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        ActivateWdObj2(wdObj)
    End Sub

#Region "full superscript handling"
    ''' <summary>
    ''' Cuts the selected text and adds an "eq \o\ac(,)" overlay field with codes shown. It draws
    ''' the circle and pastes the text back inside the field arguments, then superscripts the field
    ''' code. The fixed MoveLeft, Delete and MoveRight counts depend on the exact code string and
    ''' its field markers, so changing the string means recounting them.
    ''' </summary>
    Friend Sub InsertCircleSuperscriptWithSel(ByVal num As Int32, ByVal ss As Boolean, ByVal noNum As Boolean)
        Dim field As Field
        With wdObj.Selection
            ' Cut replaces the clipboard contents; PasteAndFormat later puts the text back with
            ' its original formatting.
            .Cut()
            'insert and cut underline to eq
            field = .Document.Fields.Add(.Range, WdFieldType.wdFieldEmpty, "eq \o\ac(,)", False)
            field.ShowCodes = True
            .MoveLeft(WdUnits.wdCharacter, 2)
            .Delete(WdUnits.wdCharacter, 1)
            .MoveLeft(WdUnits.wdCharacter, 2)
            ' Called with two Booleans, so this resolves to the overload that picks note or body
            ' settings from where the selection is.
            InsertCircledNum(num, ss, noNum)
            .MoveRight(WdUnits.wdCharacter)
            .PasteAndFormat(WdRecoveryType.wdFormatOriginalFormatting)
            .MoveRight(WdUnits.wdCharacter, 2)

            With field.Code
                ' The whole field code, including circle and text, is made superscript before the
                ' codes are hidden again.
                .Font.Superscript = True
            End With
            field.ShowCodes = False
        End With
    End Sub

    ''' <summary>
    ''' Same overlay as the superscript variant but without superscripting the field code. The caret
    ''' moves differ per host: WPS takes one three-character move with no deletion, Word takes two
    ''' moves around a one-character delete.
    ''' </summary>
    Friend Sub InsertCircledWithSel(ByVal num As Int32, ByVal ss As Boolean, ByVal noNum As Boolean)
        Dim field As Field
        With wdObj.Selection
            .Cut()
            'insert and cut underline to eq
            field = .Document.Fields.Add(.Range, WdFieldType.wdFieldEmpty, "eq \o\ac(,)", False)
            field.ShowCodes = True
            If wpsVersion Then
                .MoveLeft(WdUnits.wdCharacter, 3)
                'Underline and first place in circle
                InsertCircledNum(num, ss, noNum)
                .MoveRight(WdUnits.wdCharacter)
                'Recovery superscript order
                .PasteAndFormat(WdRecoveryType.wdFormatOriginalFormatting)
                .MoveRight(WdUnits.wdCharacter, 2)
            Else
                .MoveLeft(WdUnits.wdCharacter, 2)
                'Underline and first place in circle
                .Delete(WdUnits.wdCharacter, 1)
                .MoveLeft(WdUnits.wdCharacter, 2)
                InsertCircledNum(num, ss, noNum)
                .MoveRight(WdUnits.wdCharacter)
                'Recovery superscript order
                .PasteAndFormat(WdRecoveryType.wdFormatOriginalFormatting)
                .MoveRight(WdUnits.wdCharacter, 2)
            End If

            field.ShowCodes = False
        End With
    End Sub

    ''' <summary>
    ''' Adds an empty outer field, clears its code and nests a "SEQ seqName" field inside it. The
    ''' selection is then collapsed past the outer field so the following drawing lands after it.
    ''' </summary>
    Private Sub AddSeqField(ByVal seqName As String)
        Dim mySelection As Selection
        mySelection = wdObj.Selection

        Dim fd1 As Field = mySelection.Document.Fields.Add(mySelection.Range, WdFieldType.wdFieldEmpty, "", False)
        With fd1.Code
            .Text = ""
        End With
        ' The inner SEQ field is added with PreserveFormatting True, while the outer field uses
        ' False.
        Dim fd2 As Field = mySelection.Document.Fields.Add(fd1.Code, WdFieldType.wdFieldEmpty, "SEQ " & seqName, True)

        fd1.Select()
        mySelection.Collapse(WdCollapseDirection.wdCollapseEnd)

        fd1.ShowCodes = False
    End Sub

    ''' <summary>
    ''' Chooses note or body settings from the selection's location and derives t from the chosen
    ''' font size. It can add a SEQ field first, then draws at the selection and steps past the
    ''' drawn circle.
    ''' </summary>
    Friend Sub InsertCircledNum(ByVal num As Int32, ByVal ss As Boolean, ByVal noNum As Boolean,
                                Optional ByVal seqField As Boolean = False, Optional ByVal seqName As String = "")
        Dim color As Integer, color2 As Integer
        Dim superScriptLoc As Integer, inverse As Boolean, fs As Single
        Dim bLargeCircle As Boolean, bLongCircle As Boolean, bDoubleCircle As Boolean
        Dim bFillTens As Boolean, bFillHundreds As Boolean, bBoldCircle As Boolean, bBoldNormal As Boolean
        Dim fn As String = ""
        Dim curTS As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)

        ' IsSelNotInNormal decides whether the footnote size or the body size drives the circle.
        Dim inFootnote = IsSelNotInNormal()
        Dim moveRight As Single, moveDown As Single, sDigit2 As Single, sDigit3 As Single, shrinkCircle As Single
        If inFootnote Then
            FillParams4CircledNumFootnote2(curTS, fn, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                                          color, color2, inverse, fs, bLargeCircle, bLongCircle,
                                          bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        Else
            FillParams4CircledNumNormal2(curTS, fn, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                                          color, color2, inverse, fs, bLargeCircle, bLongCircle,
                                          bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        End If
        Dim t As Single
        If ss Then
            t = Math.Round(0.2F * fs / 12, 2)
        Else
            t = Math.Round(0.4F * fs / 12, 2)
        End If

        With wdObj.Selection
            If seqField Then AddSeqField(seqName)
            Dim rng As Range = .Range

            DrawCircledNumber(num, fn, t, ss, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                              color, color2, inverse, bLargeCircle, bLongCircle, bDoubleCircle,
                              bFillTens, bFillHundreds, rng, noNum, bBoldCircle, bBoldNormal, superScriptLoc)

            .MoveRight(WdUnits.wdCharacter)

            ' Only the non-superscript case changes alignment, and it does so for the whole
            ' paragraph holding the selection.
            If ss <> True Then .ParagraphFormat.BaseLineAlignment = WdBaselineAlignment.wdBaselineAlignCenter
        End With
    End Sub

    ''' <summary>
    ''' Draws a body-sized circle and hides an endnote reference inside an empty field's code behind
    ''' it. It then moves the endnote text's own reference mark into a second field's code and draws
    ''' a footnote-sized circle over that field's result. The two circles share the number num.
    ''' </summary>
    Private Sub InsertEndNoteCircledNum(ByVal num As Integer)
        If IsSelNot4EndNote Then
            ShowMsgAddEndNoteInWrongPlace()
            Exit Sub
        End If

        Dim fd As Boolean, color As Integer, color2 As Integer, tmpStart As Integer
        Dim superScriptLoc As Integer, inverse As Boolean, enHere As Endnote
        Dim bLargeCircle As Boolean, bLongCircle As Boolean, bDoubleCircle As Boolean
        Dim bFillTens As Boolean, bFillHundreds As Boolean, bBoldCircle As Boolean, bBoldNormal As Boolean
        Dim fn As String = ""
        Dim curTS As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)
        'Make enpote number arabic first, or the first para insertion may fail
        If Not (CheckValid4EntCircledNumInsertion(num)) Then Exit Sub
        ToggleFields2Results()
        Dim moveRight As Single, moveDown As Single, sDigit2 As Single, sDigit3 As Single, shrinkCircle As Single, fontFact As Single
        Dim rng As Range, ct As String
        Dim mySelection As Selection = wdObj.Selection
        ' Arabic numbering is set before any endnote is added, following the source's note that
        ' the first paragraph insertion may fail otherwise.
        mySelection.EndnoteOptions.NumberStyle = WdNoteNumberStyle.wdNoteNumberStyleArabic
        ' If the caret is in endnote text, the new circle goes two characters after that endnote's
        ' reference in the main story.
        If IsSelInEndnoteText() Then
            enHere = mySelection.Endnotes.Item(1)
            tmpStart = enHere.Reference.End
            mySelection.Document.Range(tmpStart + 2, tmpStart + 2).Select()
        End If
        ' Body settings are used first, for the reference circle in the text.
        FillParams4CircledNumNormal(curTS, fn, fontFact, fd, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                                 color, color2, inverse, bLargeCircle, bLongCircle,
                                 bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        DrawCircledNumber(num, fn, fontFact, fd, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
            color, color2, inverse, bLargeCircle, bLongCircle, bDoubleCircle, bFillTens, bFillHundreds,
            mySelection.Range, False, bBoldCircle, bBoldNormal, superScriptLoc)

        'insert an endnote and delete the text
        Dim fnField = mySelection.Document.Fields.Add(mySelection.Range, WdFieldType.wdFieldEmpty, "", False)
        fnField.ShowCodes = True
        rng = fnField.Code
        ' The code is emptied so the endnote's reference mark is the only code content; hiding
        ' codes then leaves just the drawn circle visible.
        rng.Text = ""
        enHere = mySelection.Document.Endnotes.Add(rng)
        fnField.ShowCodes = False

        ' The first character of the endnote's first paragraph is taken as the note text's
        ' reference mark, copied as WordOpenXML and then deleted.
        rng = enHere.Range.Paragraphs.Item(1).Range
        rng.Collapse(WdCollapseDirection.wdCollapseStart)
        rng.MoveEnd(WdUnits.wdCharacter, 1)
        CustomRecordPause()
        ct = rng.WordOpenXML
        CustomRecordResume()
        rng.Delete()

        'insert that copy to the front of the endnote
        Dim fldHere = mySelection.Document.Fields.Add(rng, WdFieldType.wdFieldEmpty, , False)
        fldHere.ShowCodes = True
        With fldHere.Code
            ' The copied mark is reinserted as the code of a new field; on Word, but not WPS, the
            ' code range then goes through RemoveParaSign.
            .InsertXML(ct)
            If wpsVersion = False Then
                RemoveParaSign(fldHere.Code)
            End If
        End With
        fldHere.ShowCodes = False
        ' Selecting the field result makes the second DrawCircledNumber place the footnote-sized
        ' circle there.
        rng = fldHere.Result
        rng.Select()

        FillParams4CircledNumFootnote(curTS, fn, fontFact, fd, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
                                 color, color2, inverse, bLargeCircle, bLongCircle,
                                 bDoubleCircle, bFillTens, bFillHundreds, bBoldCircle, bBoldNormal, superScriptLoc)
        DrawCircledNumber(num, fn, fontFact, fd, moveRight, moveDown, sDigit2, sDigit3, shrinkCircle,
            color, color2, inverse, bLargeCircle, bLongCircle, bDoubleCircle, bFillTens, bFillHundreds,
            mySelection.Range, False, bBoldCircle, bBoldNormal, superScriptLoc)

        ' Moves two characters right to leave the caret after the circle in the endnote, then
        ' centers that paragraph's baseline.
        mySelection.MoveRight(WdUnits.wdCharacter, 2)
        mySelection.ParagraphFormat.BaseLineAlignment = WdBaselineAlignment.wdBaselineAlignCenter
    End Sub
#End Region
End Class
