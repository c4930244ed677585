Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports ThesesAssistDrawer.My.Resources

Partial Public Class MainForm
    Inherits Form

    Private Const WesternFontName As String = "Times New Roman"

#Region "题注"
    ''' <summary>
    ''' A selected inline picture or a table gets its caption in a paragraph of its own, above it
    ''' for pos 0 and below it otherwise. Below, the caption goes at the start of the next
    ''' paragraph and splits it off, so the cursor ends at the start of that paragraph; above, the
    ''' cursor ends after the caption. The bilingual callers rely on both.
    ''' </summary>
    Private Sub CreateCaptionForFigAndTab(capPars() As ModTypeDef.CaptionParamsForFigAndTab, capParsCur As Integer)
        Dim cp As ModTypeDef.CaptionParamsForFigAndTab = capPars(capParsCur)
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim splitNext As Boolean = False
        PrepareCaptionStyle(doc, cp)
        With wdObj.Selection
            If tabCapContiInserting OrElse (.InlineShapes.Count = 0 AndAlso .Tables.Count = 0) Then
                If Not tabCapContiInserting AndAlso Not CheckEmptyPara(.Paragraphs(1)) Then
                    doc.Range(.Paragraphs(1).Range.End - 1, .Paragraphs(1).Range.End - 1).Select()
                    .TypeParagraph()
                End If
            ElseIf .InlineShapes.Count <> 0 AndAlso Not (.Tables.Count <> 0 AndAlso .End >= .Tables(1).Range.End) Then
                Dim figRng As Word.Range = .InlineShapes(1).Range
                Dim paraRng As Word.Range = figRng.Paragraphs(1).Range
                If cp.pos = 0 Then
                    Dim s As Integer = paraRng.Start
                    doc.Range(s, s).InsertBefore(vbCr)
                    doc.Range(s, s).Select()
                Else
                    Dim containerEnd As Integer = If(figRng.Tables.Count <> 0, figRng.Cells(1).Range.End, doc.Content.End)
                    If paraRng.End >= containerEnd Then
                        doc.Range(paraRng.End - 1, paraRng.End - 1).InsertAfter(vbCr)
                    End If
                    splitNext = SelectParaAfter(doc, figRng.Paragraphs(1).Range.End)
                End If
            Else
                Dim tblRng As Word.Range = .Tables(1).Range
                If cp.pos = 0 Then
                    SelectNewParaBeforeTable(doc, tblRng)
                Else
                    splitNext = SelectParaAfter(doc, tblRng.End)
                End If
            End If
            TypeCaption(cp, "", "", GetTrailing(cp.numTrailing))
            Dim capStart As Integer = .Paragraphs(1).Range.Start
            If splitNext Then .TypeParagraph()
            FormatCaptionPara(doc.Range(capStart, capStart).Paragraphs(1), cp.styleName)
        End With
    End Sub

    Private Sub SelectNewParaBeforeTable(doc As Word.Document, tblRng As Word.Range)
        Dim prev As Word.Range = tblRng.Previous(Word.WdUnits.wdParagraph, 1)
        If IsNothing(prev) Then
            Dim s As Integer = tblRng.Start
            doc.Range(s, s).InsertBefore(vbCr)
            doc.Range(s, s).Select()
        ElseIf CheckEmptyPara(prev.Paragraphs(1)) Then
            doc.Range(prev.Start, prev.Start).Select()
        Else
            Dim p As Integer = prev.End - 1
            doc.Range(p, p).InsertAfter(vbCr)
            doc.Range(p + 1, p + 1).Select()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the paragraph at pos holds text that the caption must split off.
    ''' </summary>
    Private Function SelectParaAfter(doc As Word.Document, pos As Integer) As Boolean
        Dim rng As Word.Range = doc.Range(pos, pos)
        rng.Select()
        Return Not CheckEmptyPara(rng.Paragraphs(1))
    End Function

    Private Sub PrepareCaptionStyle(doc As Word.Document, cp As ModTypeDef.CaptionParams)
        If Not CheckStyleExist(cp.styleName) Then
            CreateStyle4Caption(doc, cp.styleName, cp, cp.fontName, WesternFontName)
        End If
    End Sub

    Private Sub FormatCaptionPara(capPara As Word.Paragraph, styleName As String)
        If CheckStyleExist(styleName) Then capPara.Style = styleName
        capPara.Range.Fields.Update()
    End Sub

    ''' <summary>
    ''' Types label, chapter number, separator and sequence number at the cursor. A chapter level
    ''' of 9 means no chapter number; notInclLbl leaves the label text out but the SEQ field still
    ''' counts under the label.
    ''' </summary>
    Private Sub TypeCaption(cp As ModTypeDef.CaptionParams, leftModi As String, rightModi As String, numTrailing As String)
        With wdObj.Selection
            .TypeText(leftModi)
            If Not cp.notInclLbl Then .TypeText(cp.lbl & GetTrailing(cp.lblTrailing))
            Dim seqCode As String = "SEQ " & cp.lbl & " \* ARABIC"
            If cp.chapterLevel < 9 Then
                Dim lvl As Integer = GetCapChapterLvl(cp)
                .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, Text:="STYLEREF " & lvl & " \s", PreserveFormatting:=False)
                .TypeText(GetSepSymbol(cp.sepSymbol))
                seqCode &= " \s " & lvl
            End If
            .Fields.Add(.Range, Type:=Word.WdFieldType.wdFieldEmpty, Text:=seqCode, PreserveFormatting:=False)
            .TypeText(rightModi & numTrailing)
        End With
    End Sub

    Private Function GetSepSymbol(sepSymbol As Integer) As String
        Select Case sepSymbol
            Case 0 : Return "-"
            Case 1 : Return "."
            Case 2 : Return ":"
            Case 3 : Return "—"
            Case Else : Return "–"
        End Select
    End Function

    ''' <summary>
    ''' Turns a stored trailing setting into the characters typed after a label or a number.
    ''' </summary>
    Private Function GetTrailing(trailing As String) As String
        If String.IsNullOrEmpty(trailing) Then Return ""
        Dim t As String = ConvertTrailing(trailing)
        If t = TadStrings.cboTextSpace Then Return " "
        If t = TadStrings.cboTextTab Then Return vbTab
        Return t
    End Function

    ''' <summary>
    ''' The equation paragraph becomes a borderless 1x3 table: equation in the middle cell, number
    ''' right-aligned in the last. The cursor ends after the table, which InsertEquCaption relies on.
    ''' </summary>
    Private Sub CreateCaptionForEqu(capPars As ModTypeDef.CaptionParamsForEqu)
        CreateEquCapTable(capPars, wdObj.Selection.Paragraphs(1))
    End Sub

    ''' <summary>
    ''' The cursor sits in a table that already holds the equation: the number goes at the end of
    ''' the last cell of the cursor's row.
    ''' </summary>
    Private Sub CreateCaptionForEqu2(capPars As ModTypeDef.CaptionParamsForEqu)
        Dim doc As Word.Document = wdObj.ActiveDocument
        PrepareCaptionStyle(doc, capPars)
        Dim rowCells As Word.Cells = wdObj.Selection.Cells(1).Row.Cells
        Dim cel As Word.Cell = rowCells(rowCells.Count)
        Dim pos As Integer = cel.Range.End - 1
        doc.Range(pos, pos).Select()
        If rowCells.Count = 1 Then wdObj.Selection.TypeText(vbTab)
        TypeCaption(capPars, capPars.leftModifier, capPars.rightModifier, "")
        If rowCells.Count > 1 Then
            FormatCaptionPara(cel.Range.Paragraphs(1), capPars.styleName)
            cel.Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
        Else
            cel.Range.Fields.Update()
        End If
    End Sub

    ''' <summary>
    ''' For a non-empty paragraph holding no Office Math (an equation object or typed text).
    ''' </summary>
    Private Sub CreateCaptionForEqu3(capPars As ModTypeDef.CaptionParamsForEqu)
        Dim para As Word.Paragraph = wdObj.Selection.Paragraphs(1)
        para.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        CreateEquCapTable(capPars, para)
    End Sub

    Private Sub CreateEquCapTable(capPars As ModTypeDef.CaptionParamsForEqu, para As Word.Paragraph)
        Dim doc As Word.Document = wdObj.ActiveDocument
        PrepareCaptionStyle(doc, capPars)
        Dim st As Integer = para.Range.Start
        Dim e As Integer = para.Range.End
        Dim eqRng As Word.Range = doc.Range(st, e - 1)
        doc.Range(e - 1, e - 1).InsertAfter(vbCr)
        Dim tbl As Word.Table = doc.Tables.Add(doc.Range(e, e), 1, 3, , Word.WdAutoFitBehavior.wdAutoFitWindow)
        tbl.Cell(1, 2).Range.FormattedText = eqRng.FormattedText
        doc.Range(st, e).Delete()
        For Each bt As Word.WdBorderType In {Word.WdBorderType.wdBorderTop, Word.WdBorderType.wdBorderLeft, Word.WdBorderType.wdBorderBottom,
                                            Word.WdBorderType.wdBorderRight, Word.WdBorderType.wdBorderVertical, Word.WdBorderType.wdBorderHorizontal}
            tbl.Borders(bt).LineStyle = Word.WdLineStyle.wdLineStyleNone
        Next
        Dim w As Single = tbl.Cell(1, 1).Width + tbl.Cell(1, 2).Width + tbl.Cell(1, 3).Width
        tbl.Cell(1, 1).Width = w * 0.15
        tbl.Cell(1, 2).Width = w * 0.7
        tbl.Cell(1, 3).Width = w * 0.15
        tbl.Range.Cells.VerticalAlignment = Word.WdCellVerticalAlignment.wdCellAlignVerticalCenter
        With tbl.Cell(1, 2).Range.ParagraphFormat
            .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            .FirstLineIndent = 0
            .CharacterUnitFirstLineIndent = 0
        End With
        Dim pos As Integer = tbl.Cell(1, 3).Range.Start
        doc.Range(pos, pos).Select()
        TypeCaption(capPars, capPars.leftModifier, capPars.rightModifier, "")
        FormatCaptionPara(tbl.Cell(1, 3).Range.Paragraphs(1), capPars.styleName)
        tbl.Cell(1, 3).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
        doc.Range(tbl.Range.End, tbl.Range.End).Select()
        ' An empty paragraph kept between this table and a following one is the separator
        ' InsertEquCaption added and deletes afterwards; a second one keeps the tables apart.
        If CheckEmptyPara(wdObj.Selection.Paragraphs(1)) AndAlso CheckNextParaInTbl() Then wdObj.Selection.TypeParagraph()
    End Sub

    ''' <summary>
    ''' Floating shapes (Word only): the caption goes into a text box under or over the selected
    ''' shape, and the box is added to captionShapes so that the caller can group the pair.
    ''' </summary>
    Private Sub CreateCaptionsForShaWord(capPars() As ModTypeDef.CaptionParamsForFigAndTab, capParsCur As Integer,
                                         captionShapes As List(Of Word.Shape))
        Dim cp As ModTypeDef.CaptionParamsForFigAndTab = capPars(capParsCur)
        PrepareCaptionStyle(wdObj.ActiveDocument, cp)
        Dim tb As Word.Shape = AddCaptionTextBox(cp.pos, 1)
        TypeCaption(cp, "", "", GetTrailing(cp.numTrailing))
        FormatCaptionPara(tb.TextFrame.TextRange.Paragraphs(1), cp.styleName)
        SetShapeFormat4TabCapConti(tb)
        captionShapes.Add(tb)
    End Sub

    Private Sub CreateDoubleCaptionsForShaWord(capPars() As ModTypeDef.CaptionParamsForFigAndTab, bilin As ModTypeDef.BilinForFigAndTab,
                                               captionShapes As List(Of Word.Shape))
        Dim idx1 As Integer = bilin.idxLbl1
        Dim idx2 As Integer = (idx1 + 1) Mod 2
        PrepareCaptionStyle(wdObj.ActiveDocument, capPars(idx1))
        PrepareCaptionStyle(wdObj.ActiveDocument, capPars(idx2))
        Dim tb As Word.Shape = AddCaptionTextBox(capPars(idx1).pos, 2)
        TypeCaption(capPars(idx1), "", "", GetTrailing(capPars(idx1).numTrailing))
        wdObj.Selection.TypeParagraph()
        TypeCaption(capPars(idx2), "", "", GetTrailing(capPars(idx2).numTrailing))
        With tb.TextFrame.TextRange.Paragraphs
            FormatCaptionPara(.First, capPars(idx1).styleName)
            FormatCaptionPara(.Last, capPars(idx2).styleName)
            If bilin.delSpace Then
                .First.SpaceAfter = 0
                .Last.SpaceBefore = 0
            End If
        End With
        SetShapeFormat4TabCapConti(tb)
        captionShapes.Add(tb)
    End Sub

    ''' <summary>
    ''' Adds a text box as wide as the selected shape, lineCnt lines high, over it for pos 0 and
    ''' under it otherwise, and leaves the cursor inside it.
    ''' </summary>
    Private Function AddCaptionTextBox(pos As Integer, lineCnt As Integer) As Word.Shape
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim sha As Word.Shape = Nothing
        For Each s As Word.Shape In wdObj.Selection.ShapeRange
            sha = s
            Exit For
        Next
        Dim h As Single = wdObj.CentimetersToPoints(0.9 * lineCnt)
        Dim top As Single = If(pos = 0, sha.Top - h, sha.Top + sha.Height)
        Dim tb As Word.Shape = doc.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, sha.Left, top, sha.Width, h, sha.Anchor)
        Dim rng As Word.Range = tb.TextFrame.TextRange
        rng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        rng.Select()
        Return tb
    End Function

    ''' <summary>
    ''' 原位插入题注: table caption(s) typed where the cursor is, each followed by a space for the
    ''' title, then bookmarked so they can be cross-referenced as text.
    ''' </summary>
    Private Sub CreateTabCapConti()
        tabCapContiInserting = True
        Try
            If BilinForTab.isBilin Then
                CreateDoubleCaptionsAtCursor(CapParsForTab, BilinForTab)
            Else
                CreateCaptionForFigAndTab(CapParsForTab, CapParsForTabCur)
                wdObj.Selection.TypeText(" ")
            End If
        Finally
            tabCapContiInserting = False
        End Try
        Dim capRng As Word.Range = wdObj.Selection.Paragraphs(1).Range
        If BilinForTab.isBilin Then capRng.MoveEnd(Word.WdUnits.wdParagraph, 1)
        RecordTadTxt4TabCapConti(capRng)
        refType = CrossRefType.Text
        For Each sha As Word.Shape In wdObj.Selection.ShapeRange
            SetShapeFormat4TabCapConti(sha)
        Next
    End Sub

    Private Sub CommitCapNumUpdate()
        Try
            wdObj.Run("SelectSimilarFormatting")
        Catch ex As Exception
            TadShowMsg(TadStrings.msgRunMacroSelectSimilarFormattingFailed, TadStrings.msgExceptionWord, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
            Exit Sub
        End Try
        With wdObj.Selection
            If .Fields.Count <> 0 Then .Fields.Update()
        End With
    End Sub

    Private Function GetLblOfFigCapCur() As String
        Return CapParsForFig(CapParsForFigCur).lbl
    End Function

    Private Function GetLblOfTabCapCur() As String
        Return CapParsForTab(CapParsForTabCur).lbl
    End Function

    ''' <summary>
    ''' Chapter headings reset only the labels whose captions carry a chapter number; the second
    ''' label of a pair counts only in bilingual mode.
    ''' </summary>
    Private Function GetCaptionLbls4NormalText() As String()
        Return GetCaptionLbls(True)
    End Function

    ''' <summary>
    ''' Appendix headings restart every caption label.
    ''' </summary>
    Private Function GetCaptionLbls4Appendix() As String()
        Return GetCaptionLbls(False)
    End Function

    Private Function GetCaptionLbls(withChapNumOnly As Boolean) As String()
        Dim cps As New List(Of ModTypeDef.CaptionParams) From {CapParsForFig(0), CapParsForTab(0), CapParsForEqu}
        If BilinForFig.isBilin Then cps.Add(CapParsForFig(1))
        If BilinForTab.isBilin Then cps.Add(CapParsForTab(1))
        Dim lbls As New List(Of String)
        For Each cp As ModTypeDef.CaptionParams In cps
            If withChapNumOnly AndAlso cp.chapterLevel >= 9 Then Continue For
            If cp.lbl <> "" AndAlso Not lbls.Contains(cp.lbl) Then lbls.Add(cp.lbl)
        Next
        Return lbls.ToArray()
    End Function

    ''' <summary>
    ''' Looks through the fields of rng's paragraph for one whose code equals fldCode, ignoring
    ''' case and surrounding spaces.
    ''' </summary>
    Private Function IsFieldExist(rng As Word.Range, fldCode As String) As Boolean
        For Each fld As Word.Field In rng.Paragraphs(1).Range.Fields
            If String.Equals(Trim(fld.Code.Text), Trim(fldCode), StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The level the equation caption takes its chapter number from (1 to 9).
    ''' </summary>
    Private Function GetChapLvl4Cap() As Integer
        Return GetCapChapterLvl(CapParsForEqu)
    End Function
#End Region

#Region "图片尺寸"
    ''' <summary>
    ''' Sizes every picture and floating shape in rng to PicSize, on the sides ChangePicHeight and
    ''' ChangePicWidth allow; with one side only, the aspect ratio is kept.
    ''' </summary>
    Private Sub AdjustFigSize(rng As Word.Range)
        Dim h As Single = wdObj.CentimetersToPoints(CSng(PicSize.height))
        Dim w As Single = wdObj.CentimetersToPoints(CSng(PicSize.width))
        For Each fig As Word.InlineShape In rng.InlineShapes
            If ChangePicHeight AndAlso ChangePicWidth Then
                fig.LockAspectRatio = MsoTriState.msoFalse
                fig.Height = h
                fig.Width = w
            ElseIf ChangePicHeight Then
                fig.LockAspectRatio = MsoTriState.msoTrue
                fig.Height = h
            ElseIf ChangePicWidth Then
                fig.LockAspectRatio = MsoTriState.msoTrue
                fig.Width = w
            End If
        Next
        For Each sha As Word.Shape In rng.ShapeRange
            If ChangePicHeight AndAlso ChangePicWidth Then
                sha.LockAspectRatio = MsoTriState.msoFalse
                sha.Height = h
                sha.Width = w
            ElseIf ChangePicHeight Then
                sha.LockAspectRatio = MsoTriState.msoTrue
                sha.Height = h
            ElseIf ChangePicWidth Then
                sha.LockAspectRatio = MsoTriState.msoTrue
                sha.Width = w
            End If
        Next
    End Sub

    Private Sub AdjustFigHeight(rng As Word.Range)
        Dim h As Single = wdObj.CentimetersToPoints(CSng(PicSize.height))
        Dim lockAsp As MsoTriState = IIf(LockAspectOn, MsoTriState.msoTrue, MsoTriState.msoFalse)
        For Each fig As Word.InlineShape In rng.InlineShapes
            fig.LockAspectRatio = lockAsp
            fig.Height = h
        Next
        For Each sha As Word.Shape In rng.ShapeRange
            sha.LockAspectRatio = lockAsp
            sha.Height = h
        Next
    End Sub

    Private Sub AdjustFigWidth(rng As Word.Range)
        Dim w As Single = wdObj.CentimetersToPoints(CSng(PicSize.width))
        Dim lockAsp As MsoTriState = IIf(LockAspectOn, MsoTriState.msoTrue, MsoTriState.msoFalse)
        For Each fig As Word.InlineShape In rng.InlineShapes
            fig.LockAspectRatio = lockAsp
            fig.Width = w
        Next
        For Each sha As Word.Shape In rng.ShapeRange
            sha.LockAspectRatio = lockAsp
            sha.Width = w
        Next
    End Sub

    Private Sub AutoChangeFigSize(rng As Word.Range)
        If AutoChangePicSize Then AdjustFigSize(rng)
    End Sub

    ''' <summary>
    ''' The size of the first selected picture (or shape) becomes PicSize, in centimetres to two
    ''' decimals, and is saved.
    ''' </summary>
    Private Sub ImportFigSize()
        Dim h, w As Single
        With wdObj.Selection
            If .InlineShapes.Count <> 0 Then
                h = .InlineShapes(1).Height
                w = .InlineShapes(1).Width
            ElseIf .ShapeRange.Count <> 0 Then
                For Each sha As Word.Shape In .ShapeRange
                    h = sha.Height
                    w = sha.Width
                    Exit For
                Next
            Else
                TadShowMsg(IIf(wpsVersion, TadStrings.tttImportPicSizeWPS, TadStrings.tttImportPicSizeWord), If(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                Exit Sub
            End If
        End With
        PicSize.height = Math.Round(CDec(wdObj.PointsToCentimeters(h)), 2)
        PicSize.width = Math.Round(CDec(wdObj.PointsToCentimeters(w)), 2)
        UpdateMruXmlFileFigureSize(PicSize, ChangePicHeight, ChangePicWidth, AutoChangePicSize)
    End Sub

    Private Sub PasteAndAdjustFigSize()
        With wdObj.Selection
            Dim st As Integer = .Start
            .Paste()
            AdjustFigSize(.Document.Range(st, .End))
        End With
    End Sub

    ''' <summary>
    ''' The first selected shape is the model for the others. Scale has no meaning for floating
    ''' shapes, so only height, width and size are matched.
    ''' </summary>
    Private Sub MakeSameDimension4ShapeRangeItems(ByVal makeSameDimensionType As TAD.MakeSameDimension)
        Dim sha1 As Word.Shape = Nothing
        For Each sha As Word.Shape In wdObj.Selection.ShapeRange
            If IsNothing(sha1) Then
                sha1 = sha
                Continue For
            End If
            Select Case makeSameDimensionType
                Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameHeight
                    sha.LockAspectRatio = IIf(LockAspectOn, MsoTriState.msoTrue, MsoTriState.msoFalse)
                    sha.Height = sha1.Height
                Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameWidth
                    sha.LockAspectRatio = IIf(LockAspectOn, MsoTriState.msoTrue, MsoTriState.msoFalse)
                    sha.Width = sha1.Width
                Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameSize
                    sha.LockAspectRatio = MsoTriState.msoFalse
                    sha.Height = sha1.Height
                    sha.Width = sha1.Width
            End Select
        Next
    End Sub
#End Region

#Region "三线表"
    Private Sub CreateThreeLineTable()
        With wdObj.Selection
            Dim tbl As Word.Table = .Document.Tables.Add(.Range, CInt(ThreeLineTab.rowCnt), CInt(ThreeLineTab.colCnt), Word.WdDefaultTableBehavior.wdWord9TableBehavior, Word.WdAutoFitBehavior.wdAutoFitWindow)
            tbl.Rows.Alignment = Word.WdRowAlignment.wdAlignRowCenter
            SetThreeLines(tbl)
        End With
    End Sub

    Private Sub Convert2ThreeLineTable()
        If wdObj.Selection.Tables.Count = 0 Then
            TadShowMsg(TadStrings.msgSelNotInTabCells, If(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            Exit Sub
        End If
        For Each tbl As Word.Table In wdObj.Selection.Tables
            SetThreeLines(tbl)
        Next
    End Sub

    ''' <summary>
    ''' Thick top and bottom rules, a thin rule under row thinRowNum, no other borders.
    ''' </summary>
    Private Sub SetThreeLines(tbl As Word.Table)
        With tbl
            For Each bt As Word.WdBorderType In {Word.WdBorderType.wdBorderLeft, Word.WdBorderType.wdBorderRight, Word.WdBorderType.wdBorderVertical,
                                                Word.WdBorderType.wdBorderHorizontal, Word.WdBorderType.wdBorderDiagonalDown, Word.WdBorderType.wdBorderDiagonalUp}
                .Borders(bt).LineStyle = Word.WdLineStyle.wdLineStyleNone
            Next
            For Each bt As Word.WdBorderType In {Word.WdBorderType.wdBorderTop, Word.WdBorderType.wdBorderBottom}
                .Borders(bt).LineStyle = Word.WdLineStyle.wdLineStyleSingle
                .Borders(bt).LineWidth = GetWordLineWidth(ThreeLineTab.thickWidth)
            Next
            Dim r As Integer = CInt(ThreeLineTab.thinRowNum)
            If r >= 1 AndAlso r < .Rows.Count Then
                For c As Integer = 1 To .Columns.Count
                    With .Cell(r, c).Borders(Word.WdBorderType.wdBorderBottom)
                        .LineStyle = Word.WdLineStyle.wdLineStyleSingle
                        .LineWidth = GetWordLineWidth(ThreeLineTab.thinWidth)
                    End With
                Next
            End If
        End With
    End Sub
#End Region

#Region "域"
    ''' <summary>
    ''' A selection updates its own fields. A bare cursor asks where: the whole document (with
    ''' headers, footers and tables of contents), after the cursor, or before it.
    ''' </summary>
    Private Sub CommitFieldsUpdate()
        With wdObj.Selection
            If .Start <> .End Then
                .Fields.Update()
                Exit Sub
            End If
            fldsUpdateLoc = FieldsUpdateLoc.None
            fldsUpdateForm = New FieldsUpdateForm
            TadShowDialog(fldsUpdateForm, Nothing, True)
            DisposeFormAndEmptySpace(fldsUpdateForm)
            Dim doc As Word.Document = .Document
            Select Case fldsUpdateLoc
                Case FieldsUpdateLoc.All
                    doc.Fields.Update()
                    UpdateHeaderFooterFields(doc)
                    UpdateToc()
                Case FieldsUpdateLoc.CursorAfter
                    doc.Range(.Start, doc.Content.End).Fields.Update()
                Case FieldsUpdateLoc.CursorBefore
                    doc.Range(0, .End).Fields.Update()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Selects the locked range that tables of contents and figures are limited to.
    ''' </summary>
    Private Sub ShowRange()
        If curBmLockRange <> "" AndAlso CheckBmExist(curBmLockRange) Then
            wdObj.ActiveDocument.Bookmarks(curBmLockRange).Select()
        Else
            TadShowMsg(TadStrings.ttt4LockRange & IIf(enVersion, "none", "无"), If(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
        End If
    End Sub
#End Region

End Class
