' Helpers for the form's Word automation: they find a chapter or section as a document range by
' paragraph outline level, switch note separators on or off, move editing between the header,
' footer and main text, build the three-cell tables used in headers and footers, and give
' progress-bar maximums. All of them work on the shared wdObj application and its current
' Selection, and wpsVersion switches several steps to a WPS-specific form. GetCurChapSecRng
' depends on two helpers in order: GetFirstOutlinePara finds the heading that owns the selection,
' and its level then drives GetLastOutlinePara to find where that section ends.
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits Form

#Region "Properties"
#End Region

#Region "Common functions"
    ''' <summary>
    ''' Get the chapter range where the current selection
    ''' will go to the next chapter/section whose level is 1.
    ''' </summary>
    Private Function GetCurChapRngAfterSel() As Word.Range
        ' The walk starts at the paragraph after the selection's first paragraph, so that
        ' paragraph is never the stop point. The returned range still begins at its start.
        Dim SelStart As Integer
        Dim SelEnd As Integer
        Dim curParaRng As Word.Range
        Dim curLvl As Word.WdOutlineLevel
        Dim outLvl As Word.WdOutlineLevel
        Dim objPara As Word.Paragraph

        With wdObj.Selection
            outLvl = Word.WdOutlineLevel.wdOutlineLevel1

            SelStart = .Paragraphs(1).Range.Start
            objPara = .Paragraphs(1).Next
            While Not objPara Is Nothing
                curLvl = objPara.Format.OutlineLevel
                ' Level 1 has the smallest numeric value, so this test stops only on a level-1
                ' paragraph. Body text and levels 2 to 9 are passed over.
                If curLvl <= outLvl Then
                    Exit While
                Else
                    objPara = objPara.Next
                    If Not IsNothing(objPara) Then
                        curParaRng = objPara.Range
                        ' When the newly reached paragraph holds a table or an inline picture, the
                        ' walk jumps to the first paragraph after that object, so paragraphs
                        ' inside it are never tested.
                        If curParaRng.Tables.Count <> 0 Then
                            objPara = curParaRng.Tables(1).Range.Next.Paragraphs(1)
                        End If
                        If curParaRng.InlineShapes.Count <> 0 Then
                            objPara = curParaRng.InlineShapes(1).Range.Next.Paragraphs(1)
                        End If
                    End If
                End If
            End While

            ' When no level-1 paragraph follows, the range starts at SelStart and its end is left
            ' to Word's default for an omitted End. Otherwise the range ends just before the
            ' level-1 paragraph, which is excluded.
            If IsNothing(objPara) Then

                Return wdObj.ActiveDocument.Range(SelStart)
            Else
                SelEnd = objPara.Range.Start
                Return wdObj.ActiveDocument.Range(SelStart, SelEnd)
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the selection's section, running from its owning heading up to, but not including,
    ''' the next heading of the same or a higher level. Returns Nothing when no heading starts at or
    ''' before the selection.
    ''' </summary>
    Private Function GetCurChapSecRng() As Word.Range
        Dim objFirstPara As Word.Paragraph
        Dim objLastPara As Word.Paragraph
        Dim rngStart As Integer
        Dim rngEnd As Integer
        Dim LvlNo As Word.WdOutlineLevel

        objFirstPara = GetFirstOutlinePara(wdObj.Selection)
        If IsNothing(objFirstPara) Then
            Return Nothing
        End If

        LvlNo = objFirstPara.OutlineLevel
        objLastPara = GetLastOutlinePara(wdObj.Selection, CInt(LvlNo))
        rngStart = objFirstPara.Range.Start
        ' When no closing heading is found, the section runs on from rngStart with Word's default
        ' end.
        If IsNothing(objLastPara) Then
            Return wdObj.ActiveDocument.Range(rngStart)
        Else
            rngEnd = objLastPara.Range.Start

            Return wdObj.ActiveDocument.Range(rngStart, rngEnd)
        End If

    End Function

    ''' <summary>
    ''' Finds the nearest heading after the selection whose level is oll or higher (numerically oll
    ''' down to 1). It runs one forward Find per level and keeps the hit that ends first. Returns
    ''' Nothing if no such heading follows.
    ''' </summary>
    Private Function GetLastOutlinePara(sel As Word.Selection, oll As Integer) As Word.Paragraph
        Dim TempRng As Word.Range
        Dim SrchRng As Word.Range
        Dim TgtFoundRng As Word.Range
        Dim TgtFndCount As Integer
        Dim curOL As Integer
        Dim TgtRngEnd As Integer
        Dim TgtFndEnd As Integer
        Dim FirstFound As Boolean

        TempRng = sel.Range
        TempRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        ' If the selection starts in a heading of level oll, the search starts at the next
        ' paragraph so that the heading does not find itself.
        If CInt(TempRng.ParagraphFormat.OutlineLevel) = oll Then
            TempRng = TempRng.Paragraphs(1).Next.Range
            TempRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        End If

        SrchRng = Nothing
        TgtFoundRng = Nothing

        ' curOL starts one above oll because the loop decrements it before every search, so the
        ' first pass searches level oll.
        curOL = oll + 1
        TgtFndCount = 0

        ' TgtFndEnd holds the end of the kept hit and TgtRngEnd the end of the newest one.
        ' Starting TgtFndEnd at MaxValue keeps the loop running until hits can be compared.
        TgtFndEnd = Integer.MaxValue

        TgtRngEnd = TempRng.End

        FirstFound = False

        Do While TgtRngEnd < TgtFndEnd
            ' Each pass first copies the previous pass's hit into TgtFoundRng. When the loop
            ' stops, because a newer hit lies further on or a level finds nothing, TgtFoundRng
            ' still holds the closest hit.
            If FirstFound Then
                TgtFoundRng = SrchRng.Duplicate
            End If

            curOL = curOL - 1
            If curOL < 1 Then
                Exit Do
            End If

            ' Under WPS the search range is taken from the document starting at TempRng.Start, not
            ' duplicated from the collapsed range. Either way the Find runs forward and stops at
            ' the document end without wrapping.
            If wpsVersion Then
                SrchRng = TempRng.Document.Range(TempRng.Start)
            Else
                SrchRng = TempRng.Duplicate
            End If
            With SrchRng.Find
                .ParagraphFormat.OutlineLevel = curOL
                .Forward = True
                .Wrap = Word.WdFindWrap.wdFindStop
                .Format = True
                ' A successful Execute moves SrchRng onto the matched text, which is why its End
                ' is read below.
                If .Execute() Then
                    If Not FirstFound Then FirstFound = True

                    TgtFndCount = TgtFndCount + 1
                    ' Example: oll=2 and the search starts at 130. A level-2 hit ending at 520
                    ' sets TgtFndEnd=520. A level-1 hit ending at 320 sets TgtRngEnd=320, and
                    ' since 320<520 the loop goes on, keeps the level-1 hit, then exits at
                    ' curOL=0. Had the level-1 hit ended at 900, the level-2 hit would be kept.
                    If TgtFndCount = 1 Then
                        TgtFndEnd = SrchRng.End
                    ElseIf TgtFndCount = 2 Then
                        TgtRngEnd = SrchRng.End
                    Else
                        TgtFndEnd = TgtRngEnd
                        TgtRngEnd = SrchRng.End
                    End If
                Else
                    ' A miss before any hit just moves on to the next higher level. A miss after a
                    ' hit ends the search with the hit already kept.
                    If FirstFound Then
                        Exit Do
                    End If
                End If
            End With
        Loop

        If IsNothing(TgtFoundRng) Then Return Nothing

        Return TgtFoundRng.Paragraphs(1)
    End Function

    ''' <summary>
    ''' Returns the level (1 to 9) of the heading that owns the selection, or 0 when there is none,
    ''' so callers can test a number instead of Nothing.
    ''' </summary>
    Private Function GetFirstOutlineParaLvl(sel As Word.Selection) As Integer
        Dim IsWanted As Word.Paragraph

        IsWanted = GetFirstOutlinePara(sel)
        If IsNothing(IsWanted) Then
            Return 0
        Else
            Return CInt(IsWanted.OutlineLevel)
        End If
    End Function

    ''' <summary>
    ''' Mirrors GetLastOutlinePara in the other direction: it searches backward once per level from
    ''' 1 to 9 and keeps the hit that starts latest, giving the nearest heading before the
    ''' selection.
    ''' </summary>
    Private Function GetFirstOutlinePara(sel As Word.Selection) As Word.Paragraph
        Dim TempRng As Word.Range
        Dim TgtFoundRng As Word.Range
        Dim TgtFndCount As Integer
        Dim curOL As Integer
        Dim TgtRngStart As Integer
        Dim TgtFndStart As Integer
        Dim FirstFound As Boolean

        TempRng = sel.Range
        TempRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        ' Values below 10 are heading levels 1 to 9, and 10 is body text. A selection that starts
        ' in a heading therefore returns that heading with no search.
        If CInt(TempRng.ParagraphFormat.OutlineLevel) < 10 Then
            Return TempRng.Paragraphs(1)
        End If

        TgtFoundRng = Nothing

        curOL = 0           ' this is the default value and now the first loop will begin with the value 1
        TgtFndCount = 0

        ' TgtFndStart starts at -1, below every position, so the first pass always runs. After
        ' that it holds the kept hit's start, and TgtRngStart holds the newest hit's start.
        TgtFndStart = -1

        TgtRngStart = TempRng.Start

        FirstFound = False

        Do While TgtFndStart < TgtRngStart
            If FirstFound Then
                TgtFoundRng = TempRng.Duplicate
            End If

            curOL = curOL + 1
            If curOL > 9 Then
                Exit Do
            End If

            ' TempRng is rebuilt from the selection on every pass because the previous Find moved
            ' it onto its match. Under WPS it becomes the explicit span from the document start to
            ' the selection start.
            TempRng = sel.Range
            TempRng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
            If wpsVersion Then
                TempRng = sel.Document.Range(0, TempRng.Start)
            End If
            With TempRng.Find
                .ParagraphFormat.OutlineLevel = curOL
                .Forward = False
                .Wrap = Word.WdFindWrap.wdFindStop
                .Format = True
                If .Execute() Then
                    'this is necessary to avoid the premature termination of the loop if the first found occurence of the current outline level is also the very first occurence of all the outline levels in the document
                    If Not FirstFound Then FirstFound = True

                    ' Example: the selection is at 800. A level-1 hit at 100 sets TgtFndStart=100.
                    ' A level-2 hit at 600 sets TgtRngStart=600, and since 100<600 the loop keeps
                    ' the level-2 hit. A level-3 hit at 400 then gives 600 and 400, the loop
                    ' stops, and the heading at 600 is returned.
                    TgtFndCount = TgtFndCount + 1
                    If TgtFndCount = 1 Then
                        TgtFndStart = TempRng.Start
                    ElseIf TgtFndCount = 2 Then
                        TgtRngStart = TempRng.Start
                    Else
                        TgtFndStart = TgtRngStart
                        TgtRngStart = TempRng.Start
                    End If
                Else
                    If FirstFound Then          'FirstFound is necessary here too
                        Exit Do
                    End If
                End If
            End With
        Loop

        If IsNothing(TgtFoundRng) Then Return Nothing

        Return TgtFoundRng.Paragraphs(1)
    End Function

    ''' <summary>
    ''' Flips the footnote separator. An empty separator pane (a lone paragraph mark) gets Word's
    ''' default separator back; otherwise two characters are deleted and the paragraph is
    ''' left-aligned. The continuation separator gets the same treatment, then the view returns to
    ''' print layout. Each step acts on wdObj.Selection, which must sit in the pane just opened.
    ''' </summary>
    Private Sub ToggleFootNoteSeparator(ByRef activeWindow As Word.Window)
        activeWindow.ActivePane.View.Type = Word.WdViewType.wdOutlineView
        ' Page-style views reach the footnotes through SeekView; any other view opens the footnote
        ' split pane instead.
        If activeWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView Or activeWindow.ActivePane.View.Type = Word.WdViewType.wdWebView Or activeWindow.ActivePane.View.Type = Word.WdViewType.wdPrintPreview Then
            activeWindow.View.SeekView = Word.WdSeekView.wdSeekFootnotes
        Else
            activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneFootnotes
        End If

        activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneFootnoteSeparator
        With wdObj.Selection
            ' A selection whose text is only vbCr means the separator pane has no separator left
            ' to remove.
            If .Text.Equals(vbCr) Then
                wdObj.ActiveDocument.Footnotes.ResetSeparator()
            Else
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            End If
        End With

        activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneFootnoteContinuationSeparator
        With wdObj.Selection
            If .Text.Equals(vbCr) Then
                wdObj.ActiveDocument.Footnotes.ResetContinuationSeparator()
            Else
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
            End If
        End With

        ' With no special pane open, only the active pane's view is changed. With a split pane
        ' still open, the whole window is set to print layout.
        If activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneNone Then
            activeWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
        Else
            activeWindow.View.Type = Word.WdViewType.wdPrintView
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as ToggleFootNoteSeparator, applied to the endnote panes and separators.
    ''' </summary>
    Private Sub ToggleEndNoteSeparator(ByRef activeWindow As Word.Window)
        activeWindow.ActivePane.View.Type = Word.WdViewType.wdOutlineView
        If activeWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView Or activeWindow.ActivePane.View.Type = Word.WdViewType.wdWebView Or activeWindow.ActivePane.View.Type = Word.WdViewType.wdPrintPreview Then
            activeWindow.View.SeekView = Word.WdSeekView.wdSeekEndnotes
        Else
            activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneEndnotes
        End If

        activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneEndnoteSeparator
        With wdObj.Selection
            If .Text.Equals(vbCr) Then
                wdObj.ActiveDocument.Endnotes.ResetSeparator()
            Else
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            End If
        End With

        activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneEndnoteContinuationSeparator
        With wdObj.Selection
            If .Text.Equals(vbCr) Then
                wdObj.ActiveDocument.Endnotes.ResetContinuationSeparator()
            Else
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
                .Delete(Unit:=Word.WdUnits.wdCharacter, Count:=1)
            End If
        End With

        If activeWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneNone Then
            activeWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
        Else
            activeWindow.View.Type = Word.WdViewType.wdPrintView
        End If
    End Sub

    ''' <summary>
    ''' Closes pane 2 when a special split pane is open, and moves normal or outline view to print
    ''' layout, before seeking the current page's header.
    ''' </summary>
    Friend Shared Sub ActivateCurrentPageHeader(ByRef activeWindow As Word.Window)
        With activeWindow
            If .View.SplitSpecial <> Word.WdSpecialPane.wdPaneNone Then
                .Panes(2).Close()
            End If
            If .ActivePane.View.Type = Word.WdViewType.wdNormalView Or .ActivePane.View.Type = Word.WdViewType.wdOutlineView Then
                .ActivePane.View.Type = Word.WdViewType.wdPrintView
            End If
            .ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader
        End With
    End Sub

    ''' <summary>
    ''' Same preparation as ActivateCurrentPageHeader, then seeks the current page's footer.
    ''' </summary>
    Friend Shared Sub ActivateCurrentPageFooter(ByRef activeWindow As Word.Window)
        With activeWindow
            If .View.SplitSpecial <> Word.WdSpecialPane.wdPaneNone Then
                .Panes(2).Close()
            End If
            If .ActivePane.View.Type = Word.WdViewType.wdNormalView Or .ActivePane.View.Type = Word.WdViewType.wdOutlineView Then
                .ActivePane.View.Type = Word.WdViewType.wdPrintView
            End If
            .ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter
        End With
    End Sub

    ''' <summary>
    ''' Returns editing from a header or footer to the main text.
    ''' </summary>
    Friend Shared Sub ActivateMainDocument(ByRef activeWindow As Word.Window)
        activeWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument
    End Sub

    ''' <summary>
    ''' The Decimal inputs are converted to Single point values. LineSpacing is read under the
    ''' paragraph's existing LineSpacingRule, which this method leaves as it is.
    ''' </summary>
    Private Sub ChangeLineSpacing(ByRef paragraphFormat As Word.ParagraphFormat, ByVal spaceBeforeValue As Decimal, ByVal spaceAfterValue As Decimal, ByVal lineSpacingValue As Decimal)
        With paragraphFormat
            .SpaceBefore = Convert.ToSingle(spaceBeforeValue)
            .SpaceAfter = Convert.ToSingle(spaceAfterValue)
            .LineSpacing = Convert.ToSingle(lineSpacingValue)
        End With
    End Sub

    ''' <summary>
    ''' Maps indexes 0 to 7 to widths in ascending order. Any other index, negative ones included,
    ''' gives 6 pt.
    ''' </summary>
    Private Function GetWordLineWidth(idx As Integer) As Word.WdLineWidth
        Select Case idx
            Case 0 : Return Word.WdLineWidth.wdLineWidth025pt
            Case 1 : Return Word.WdLineWidth.wdLineWidth050pt
            Case 2 : Return Word.WdLineWidth.wdLineWidth075pt
            Case 3 : Return Word.WdLineWidth.wdLineWidth100pt
            Case 4 : Return Word.WdLineWidth.wdLineWidth150pt
            Case 5 : Return Word.WdLineWidth.wdLineWidth225pt
            Case 6 : Return Word.WdLineWidth.wdLineWidth300pt
            Case 7 : Return Word.WdLineWidth.wdLineWidth450pt
            Case Else : Return Word.WdLineWidth.wdLineWidth600pt
        End Select
    End Function

    ''' <summary>
    ''' Acts only on the first table in the selection: it fits the table to the window and clears
    ''' all six border types. Does nothing when the selection holds no table.
    ''' </summary>
    Private Sub AdjustTab4HeaderFooter()
        If wdObj.Selection.Tables.Count <> 0 Then
            With wdObj.Selection.Tables(1)
                .AutoFitBehavior(Word.WdAutoFitBehavior.wdAutoFitWindow)
                ' set all tables borders to no border 
                .Borders(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleNone
                .Borders(Word.WdBorderType.wdBorderLeft).LineStyle = Word.WdLineStyle.wdLineStyleNone
                .Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
                .Borders(Word.WdBorderType.wdBorderRight).LineStyle = Word.WdLineStyle.wdLineStyleNone
                .Borders(Word.WdBorderType.wdBorderVertical).LineStyle = Word.WdLineStyle.wdLineStyleNone
                .Borders(Word.WdBorderType.wdBorderHorizontal).LineStyle = Word.WdLineStyle.wdLineStyleNone
            End With
        End If
    End Sub

    ''' <summary>
    ''' Adds a paragraph break, then inserts a 1x3 table aligned left, centre and right. The
    ''' paragraphs just before and after the table get exact spacing of 0.7 pt under WPS or 2 pt
    ''' otherwise, and the following one also loses its top border. Ends with the cursor in the
    ''' middle cell.
    ''' </summary>
    Private Sub AddTab4PageFooter()
        Dim pgHdrTab As Word.Table
        With wdObj.Selection
            .TypeParagraph()
            pgHdrTab = wdObj.ActiveDocument.Tables.Add(.Range, 1, 3, , Word.WdAutoFitBehavior.wdAutoFitWindow)
            ' with WPS Office 2016, I cannot find a way to change the alignment for the first cell that contains multi-line text,
            ' causing that text always alligned to be left to the table
            pgHdrTab.Cell(1, 1).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            pgHdrTab.Cell(1, 2).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            pgHdrTab.Cell(1, 3).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
            If wpsVersion Then
                pgHdrTab.Cell(1, 1).Range.ParagraphFormat.FirstLineIndent = wdObj.CentimetersToPoints(0)
                pgHdrTab.Cell(1, 2).Range.ParagraphFormat.FirstLineIndent = wdObj.CentimetersToPoints(0)
                pgHdrTab.Cell(1, 3).Range.ParagraphFormat.FirstLineIndent = wdObj.CentimetersToPoints(0)
            End If
            With pgHdrTab.Range.Previous.ParagraphFormat
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                ' IIf returns Object, so CSng turns the chosen 0.7 or 2 into the Single that
                ' LineSpacing takes.
                .LineSpacing = CSng(IIf(wpsVersion, 0.7, 2))
            End With
            With pgHdrTab.Range.Next.ParagraphFormat
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                .LineSpacing = CSng(IIf(wpsVersion, 0.7, 2))
                With .Borders(Word.WdBorderType.wdBorderTop)
                    .LineStyle = Word.WdLineStyle.wdLineStyleNone
                End With
            End With
            pgHdrTab.Cell(1, 2).Select()
        End With
    End Sub

    ''' <summary>
    ''' Header counterpart of AddTab4PageFooter: it adds no paragraph break first and compacts only
    ''' the paragraph after the table.
    ''' </summary>
    Private Sub AddTab4PageHeader()
        Dim pgHtdrTab As Word.Table
        With wdObj.Selection
            pgHtdrTab = wdObj.ActiveDocument.Tables.Add(.Range, 1, 3, , Word.WdAutoFitBehavior.wdAutoFitWindow)
            ' with WPS Office 2016, I cannot find a way to change the alignment for the first cell that contains multi-line text,
            ' causing that text always alligned to be left to the table
            pgHtdrTab.Cell(1, 1).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            pgHtdrTab.Cell(1, 2).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            pgHtdrTab.Cell(1, 3).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
            If wpsVersion Then
                pgHtdrTab.Cell(1, 1).Range.ParagraphFormat.FirstLineIndent = wdObj.CentimetersToPoints(0)
                pgHtdrTab.Cell(1, 2).Range.ParagraphFormat.FirstLineIndent = wdObj.CentimetersToPoints(0)
                pgHtdrTab.Cell(1, 3).Range.ParagraphFormat.FirstLineIndent = wdObj.CentimetersToPoints(0)
            End If
            With pgHtdrTab.Range.Next.ParagraphFormat
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                .LineSpacing = CSng(IIf(wpsVersion, 0.7, 2))
            End With
            pgHtdrTab.Cell(1, 2).Select()
        End With
    End Sub
#End Region

#Region "User controls"
#Region "UserLib functions"
    ''' <summary>
    ''' The progress maximum for a paragraph-by-paragraph task is simply the paragraph count.
    ''' </summary>
    Private Function UL_GetPrgsMax(paras As Word.Paragraphs) As Integer
        Return paras.Count
    End Function

    ''' <summary>
    ''' Adds 1, the template's chapter count, a fixed 5, and 1 for each abstract or appendix that is
    ''' added. Example: 4 chapters, both abstracts and no appendix give 1+4+5+1+1 = 12.
    ''' </summary>
    Private Function CT_GetPrgsMax() As Integer
        Dim totalPara As Integer = 1

        With ThesisTemplateSetups(CurTemplateSetupID)
            totalPara = CInt(totalPara + .chapSec.chapterCount)
            With .templateComponents
                totalPara += 5

                If .abstractChsAdded Then totalPara += 1
                If .abstractEngAdded Then totalPara += 1
                If .appendixAdded Then totalPara += 1
            End With
        End With

        Return totalPara
    End Function
#End Region
#End Region

End Class
