' Builds thesis and academic-paper templates in the active Word document by driving the shared
' wdObj selection. It also holds the menu handlers for caption numbers, fields and template files.
' The two Create methods read the current template setup and derive a chapter-numbering flag from
' the page-number style. They then call the section builders in a fixed order, add a _LastPage
' bookmark prompt when a total-pages style needs one, refresh the header, footer and TOC fields,
' and park the cursor at the start. The header/footer helpers move the selection between footer,
' header and body, and each inserting helper here ends back in the main document so the next step
' types into the body. A pageNumLoc below 3 puts page numbers in the footer and the thesis title
' in the header; 3 and above swap them.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' Word objects.

    Friend dicFontSize As Dictionary(Of String, Single)

    ''' <summary>
    ''' Adds the main-body page-number decoration in the footer or header that pageNumLoc selects,
    ''' typing around whatever that line already holds. Styles 0–2 add only a prefix and suffix.
    ''' Styles 3–4 add a total from a PAGEREF to the _LastPage bookmark. Any other style (5 and up)
    ''' puts a level-1 STYLEREF chapter field before the line's content. English or Chinese wording
    ''' is chosen by enVersion.
    ''' </summary>
    Private Sub CT_AddChapSecAddHeadingsModiPageNumStyle(ByVal pageNumStyle4Remainder As Integer, ByVal pageNumLoc As Integer)
        Dim wdSlctn As Word.Selection = wdObj.Selection
        ' Each variable is assigned only in the branches that use it; typeText4NumBy is never set
        ' or typed for styles 0–2.
        Dim typeText4NumBegin As String, typeText4NumEnd As String, typeText4NumBy As String

        ' Style <3 opens the footer, otherwise the header; the selection stays there until
        ' ActivateMainDocument at the end.
        CT_ActivateFooterHeader4PageNum(pageNumLoc)

        ' Create the field code for Chapter Number.
        Select Case pageNumStyle4Remainder

            ' The inner Select picks the wrapper strings; the typing sequence is shared by 0, 1
            ' and 2.
            Case 0, 1, 2
                Select Case pageNumStyle4Remainder
                    Case 0
                        typeText4NumBegin = ""
                        typeText4NumEnd = ""
                    Case 1
                        typeText4NumBegin = "~ "
                        typeText4NumEnd = " ~"
                    Case Else
                        ' Example: style 2 with a line holding 7 gives "Page 7" in English and "第
                        ' 7 页" in Chinese.
                        typeText4NumBegin = If(enVersion, "Page ", "第 ")
                        typeText4NumEnd = If(enVersion, "", " 页")
                End Select
                ' The prefix goes in at the cursor, then EndKey jumps past the line's existing
                ' content so the suffix lands after it; style 1 around 7 gives "~ 7 ~".
                wdSlctn.TypeText(typeText4NumBegin)
                wdSlctn.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSlctn.TypeText(typeText4NumEnd)

            Case 3, 4
                Select Case pageNumStyle4Remainder
                    Case 3
                        typeText4NumBegin = ""
                        typeText4NumBy = " / "
                        typeText4NumEnd = ""
                    Case Else
                        typeText4NumBegin = If(enVersion, "Page ", "第 ")
                        typeText4NumBy = If(enVersion, ", Total ", " 页，共 ")
                        typeText4NumEnd = If(enVersion, "", " 页")
                End Select
                ' Order here: prefix, jump to line end, separator, field, jump again, suffix.
                ' Style 3 yields "7 / N", where N is the page of _LastPage.
                wdSlctn.TypeText(typeText4NumBegin)
                wdSlctn.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSlctn.TypeText(typeText4NumBy)
                ' An empty-type field built from the text "PAGEREF _LastPage" shows the page of
                ' that bookmark; the Create methods add the bookmark at the end of the document
                ' only for styles 3 and 4.
                wdSlctn.Fields.Add(
                    Range:=wdSlctn.Range,
                    Type:=Word.WdFieldType.wdFieldEmpty,
                    Text:="PAGEREF _LastPage",
                    PreserveFormatting:=False)
                ' Moves past the just-inserted field so the suffix follows the total instead of
                ' landing inside or before it.
                wdSlctn.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSlctn.TypeText(typeText4NumEnd)

            Case Else
                ' Chapter style: English gives "Chapter 2, Page 7", Chinese "第 2 章，第 7 页", with 2
                ' from the STYLEREF field and 7 from the line's content.
                typeText4NumBegin = If(enVersion, "Chapter ", "第 ")
                typeText4NumBy = If(enVersion, ", Page ", " 章，第 ")
                typeText4NumEnd = If(enVersion, "", " 页")
                wdSlctn.TypeText(typeText4NumBegin)
                ' STYLEREF 1 reads from the nearest paragraph in the level-1 heading style, so
                ' each page shows its current chapter.
                wdSlctn.Fields.Add(
                    Range:=wdSlctn.Range,
                    Type:=Word.WdFieldType.wdFieldEmpty,
                    Text:="STYLEREF 1 \s",
                    PreserveFormatting:=False)
                ' The separator is typed before EndKey, so it sits between the chapter field and
                ' the existing line content.
                wdSlctn.TypeText(typeText4NumBy)
                wdSlctn.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSlctn.TypeText(typeText4NumEnd)
        End Select

        ' Returns to the body so the caller's next typing does not go into the header or footer.
        ActivateMainDocument(wdObj.ActiveWindow)

        wdSlctn = Nothing
    End Sub

    ''' <summary>
    ''' Sets or clears a single top border on the paragraphs of the current selection, controlled by
    ''' the first argument. When it is False the style is set to none, which removes any top border
    ''' already there. The width goes through GetWordLineWidth before Word receives it.
    ''' </summary>
    Private Sub CT_AddChapSecSetTopHoriLine(ByVal bottomBorderLine As Boolean, ByVal bottomBorderLineWidth As Integer)
        Dim wdPrgrphPrpty As Word.ParagraphFormat = wdObj.Selection.Range.ParagraphFormat

        If bottomBorderLine Then
            With wdPrgrphPrpty.Borders(Word.WdBorderType.wdBorderTop)
                .LineStyle = Word.WdLineStyle.wdLineStyleSingle
                .LineWidth = GetWordLineWidth(bottomBorderLineWidth)
            End With
        Else
            With wdPrgrphPrpty.Borders(Word.WdBorderType.wdBorderTop)
                .LineStyle = Word.WdLineStyle.wdLineStyleNone
            End With
        End If

        wdPrgrphPrpty = Nothing
    End Sub

    ''' <summary>
    ''' Mirror of the top-line method for the bottom border of the selected paragraphs: a single
    ''' line of the converted width when the first argument is True, none otherwise.
    ''' </summary>
    Private Sub CT_AddChapSecSetBottomHoriLine(ByVal topBorderLine As Boolean, ByVal topBorderLineWidth As Integer)
        Dim wdPrgrphPrpty As Word.ParagraphFormat = wdObj.Selection.Range.ParagraphFormat

        If topBorderLine Then
            With wdPrgrphPrpty.Borders(Word.WdBorderType.wdBorderBottom)
                .LineStyle = Word.WdLineStyle.wdLineStyleSingle
                .LineWidth = GetWordLineWidth(topBorderLineWidth)
            End With
        Else
            With wdPrgrphPrpty.Borders(Word.WdBorderType.wdBorderBottom)
                .LineStyle = Word.WdLineStyle.wdLineStyleNone
            End With
        End If

        wdPrgrphPrpty = Nothing
    End Sub

    ''' <summary>
    ''' Puts a Roman-numeral page number into the front-matter section's footer or header, unlinked
    ''' from the previous section. It then unlinks the opposite region, which holds the thesis
    ''' title. The style decides upper or lower case and tilde wrapping; pageNumLoc decides both the
    ''' region and the alignment. The method finishes in the main document.
    ''' </summary>
    Private Sub CT_InsertPageNum4ForeEvenPage(ByVal pageNumStyle4Fore As Integer, ByVal pageNumLoc As Integer)
        Dim wdSlctn As Word.Selection = wdObj.Selection

        CT_ActivateFooterHeader4PageNum(pageNumLoc)

        ActivateMainDocument(wdObj.ActiveWindow)

        ' Activate footer or header according to the position of page number.
        CT_ActivateFooterHeader4PageNum(pageNumLoc)

        ' Unlink with the header.
        wdSlctn.HeaderFooter.LinkToPrevious = False

        ' Set the page number format to Roman numerals.
        With wdSlctn.HeaderFooter.PageNumbers
            ' IIf returns Object, hence CInt. Styles 0 and 1 give I, II, III; 2 and above give i,
            ' ii, iii.
            .NumberStyle = CInt(IIf(pageNumStyle4Fore < 2,
                                       Word.WdPageNumberStyle.wdPageNumberStyleUppercaseRoman,
                                       Word.WdPageNumberStyle.wdPageNumberStyleLowercaseRoman))
            ' Numbering continues from the previous section instead of restarting at this section
            ' break.
            .RestartNumberingAtSection = False
        End With

        ' Set paragraph format.
        With wdSlctn.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0.0)
            ' 0/3 center, 1/4 left, anything else right. With the footer/header split at 3,
            ' locations 0–2 mean footer center/left/right and 3–5 mean header center/left/right.
            Select Case pageNumLoc
                Case 0, 3
                    .Alignment = WdParagraphAlignment.wdAlignParagraphCenter
                Case 1, 4
                    .Alignment = WdParagraphAlignment.wdAlignParagraphLeft
                Case Else
                    .Alignment = WdParagraphAlignment.wdAlignParagraphRight
            End Select
        End With

        ' Choose Times New Roman font.
        wdSlctn.Font.Name = "Times New Roman"

        ' Create the field code for page number.
        If pageNumStyle4Fore = 1 Or pageNumStyle4Fore = 3 Then
            wdSlctn.TypeText("~ ")
        End If
        ' A PAGE field rather than typed text, so every page of the section shows its own number
        ' in the Roman style set above.
        wdSlctn.Fields.Add(
            Range:=wdSlctn.Range,
            Type:=Word.WdFieldType.wdFieldPage)
        If pageNumStyle4Fore = 1 Or pageNumStyle4Fore = 3 Then
            wdSlctn.TypeText(" ~")
        End If

        ' Must return to the body before activating the other region; the title helper opens the
        ' header when numbers are in the footer and vice versa.
        ActivateMainDocument(wdObj.ActiveWindow)

        ' Activate footer or header for the thesis title.
        CT_ActivateFooterHeader4ThesisTitle(pageNumLoc)

        ' Unlink with the header.
        wdSlctn.HeaderFooter.LinkToPrevious = False

        ActivateMainDocument(wdObj.ActiveWindow)

        wdSlctn = Nothing
    End Sub

    ''' <summary>
    ''' Opposite of CT_ActivateFooterHeader4PageNum: header for pageNumLoc below 3, footer
    ''' otherwise, so the title and the page number never share a region.
    ''' </summary>
    Private Sub CT_ActivateFooterHeader4ThesisTitle(ByVal pageNumLoc As Integer)
        If pageNumLoc < 3 Then
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
        Else
            ActivateCurrentPageFooter(wdObj.ActiveWindow)
        End If
    End Sub

    ''' <summary>
    ''' Footer for pageNumLoc 0–2 and header for 3 and up; any value of 3 or more, including
    ''' out-of-range ones, lands in the header.
    ''' </summary>
    Private Sub CT_ActivateFooterHeader4PageNum(ByVal pageNumLoc As Integer)
        If pageNumLoc < 3 Then
            ActivateCurrentPageFooter(wdObj.ActiveWindow)
        Else
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
        End If
    End Sub

    ''' <summary>
    ''' Gives the current page's footer and header a zero first-line indent and centered alignment,
    ''' then clears the first-line indent at the body cursor. The Create methods call it before any
    ''' content is added.
    ''' </summary>
    Private Sub CT_InitFooterHeader()
        Dim wdSlctn As Word.Selection = wdObj.Selection

        ActivateCurrentPageFooter(wdObj.ActiveWindow)
        With wdSlctn.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0.0)
            .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        End With

        ActivateCurrentPageHeader(wdObj.ActiveWindow)
        With wdSlctn.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0.0)
            .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        End With

        ActivateMainDocument(wdObj.ActiveWindow)
        wdSlctn.ParagraphFormat.FirstLineIndent = wdObj.CentimetersToPoints(0.0)

        wdSlctn = Nothing
    End Sub

    ''' <summary>
    ''' Builds a full thesis template in a fixed order: cover, preface, Chinese and English
    ''' abstracts, contents, and the figure and table lists. A next-page section break follows, then
    ''' chapters, references and appendix. When created4mRibbon is set, the status bar gets progress
    ''' through the ByRef prgs counter, and the counter is also passed into CT_AddChapSec. Otherwise
    ''' only prgsForm advances.
    ''' </summary>
    Private Sub CreateTemplate4Thesis(Optional ByVal actionOn As String = "",
                                      Optional ByVal maximum As Integer = 0,
                                      Optional ByRef prgs As Integer = 0)
        Dim typeText As String = My.Resources.TadStrings.typeTextParaContent4Thesis

        ' The setup record is indexed by CurTemplateSetupID; its sub-records are copied into
        ' locals and the references dropped, so the later calls take plain values.
        Dim tplSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim tplPageLayoutSetup = tplSetup.pageLayout
        Dim topHoriLine As Boolean
        Dim bottomHoriLine As Boolean
        Dim topHoriLineWidth As Integer
        Dim bottomHoriLineWidth As Integer
        With tplPageLayoutSetup
            topHoriLine = .topHoriLine
            bottomHoriLine = .bottomHoriLine
            topHoriLineWidth = .topHoriLineWidth
            bottomHoriLineWidth = .bottomHoriLineWidth
        End With
        tplPageLayoutSetup = Nothing

        Dim tplChapSecSetup = tplSetup.chapSec
        Dim headingNumIncluded As Boolean
        Dim chapterCount As Integer
        Dim headingLvl As Integer
        With tplChapSecSetup
            headingNumIncluded = .headingNumIncluded
            chapterCount = .chapterCount
            headingLvl = .headingLvl
        End With
        tplChapSecSetup = Nothing

        Dim tocLvl = tplSetup.tocLvl

        Dim tplPageNumSetup = tplSetup.pageNum
        Dim pageNumStyle4Fore As Integer
        Dim pageNumStyle4Remainder As Integer
        Dim pageNumLoc As Integer
        Dim contentsWithoutPage As Boolean
        With tplPageNumSetup
            pageNumStyle4Fore = .pageNumStyle4Fore
            pageNumStyle4Remainder = .pageNumStyle4Remainder
            pageNumLoc = .pageNumLoc
            contentsWithoutPage = .contentsWithoutPage
        End With
        tplPageNumSetup = Nothing

        Dim tplComponents = tplSetup.templateComponents
        Dim coverAdded As Boolean
        Dim prefaceAdded As Boolean
        Dim abstractChsAdded As Boolean
        Dim abstractEngAdded As Boolean
        Dim contentsAdded As Boolean
        Dim chapSecAdded As Boolean
        Dim refsAdded As Boolean
        Dim appendixAdded As Boolean
        With tplComponents
            coverAdded = .coverAdded
            prefaceAdded = .prefaceAdded
            abstractChsAdded = .abstractChsAdded
            abstractEngAdded = .abstractEngAdded
            contentsAdded = .contentsAdded
            chapSecAdded = .chapSecAdded
            refsAdded = .refsAdded
            appendixAdded = .appendixAdded
        End With
        tplComponents = Nothing

        Dim bl As Boolean

        ' bl is True only for the chapter-page style (5 and up), which is the STYLEREF branch of
        ' the page-number method; for example, style 4 gives False and 6 gives True.
        If pageNumStyle4Remainder < 5 Then
            bl = False
        Else
            bl = True
        End If

        ' Header/footer alignment is set once, before the cover, so later sections that link to
        ' previous ones inherit it.
        CT_InitFooterHeader()

        If created4mRibbon Then
            If coverAdded Then
                CT_AddCover()
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
            If prefaceAdded Then
                CT_AddPreface(pageNumStyle4Fore, pageNumLoc)
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
            ' The Chinese abstract is skipped in the English version even when the setup asks for
            ' it.
            If abstractChsAdded And Not enVersion Then
                CT_AddAbstractChs(pageNumStyle4Fore, pageNumLoc)
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
            If abstractEngAdded Then
                CT_AddAbstractEng(contentsWithoutPage, pageNumStyle4Fore)
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
            If contentsAdded Then
                CT_AddContents(pageNumStyle4Fore, pageNumLoc, contentsWithoutPage, tocLvl)
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
            ' Non-English: figures then tables, with no progress step. English: tables then
            ' figures, added only when abstractChsAdded is set, and counted as one step.
            If Not enVersion Then
                CT_AddListOfFigures(pageNumStyle4Fore, contentsWithoutPage)
                CT_AddListOfTables(pageNumStyle4Fore, contentsWithoutPage)
            ElseIf abstractChsAdded Then
                CT_AddListOfTables(pageNumStyle4Fore, contentsWithoutPage)
                CT_AddListOfFigures(pageNumStyle4Fore, contentsWithoutPage)
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
            ' The next-page section break starts a new section for the chapters, so their
            ' header/footer and numbering can differ from the Roman-numbered front matter.
            wdObj.Selection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)

            If chapSecAdded Then
                CT_AddChapSec(pageNumLoc, topHoriLine, bottomHoriLine, topHoriLineWidth, bottomHoriLineWidth,
                              headingNumIncluded, chapterCount, headingLvl,
                              bl, pageNumStyle4Remainder, typeText, actionOn, maximum, prgs)
            End If
            If refsAdded Then
                CT_AddRefs(pageNumLoc, bl)
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
            If appendixAdded Then
                CT_AddAppendix(pageNumLoc, bl)
                UpdateStatusBar(actionOn, maximum, prgs)
                prgsForm.IncrePrgs()
            End If
        Else
            ' Same sequence as the ribbon branch without status-bar updates; CT_AddChapSec is
            ' called without the progress arguments.
            If coverAdded Then
                CT_AddCover()
                prgsForm.IncrePrgs()
            End If
            If prefaceAdded Then
                CT_AddPreface(pageNumStyle4Fore, pageNumLoc)
                prgsForm.IncrePrgs()
            End If
            If abstractChsAdded And Not enVersion Then
                CT_AddAbstractChs(pageNumStyle4Fore, pageNumLoc)
                prgsForm.IncrePrgs()
            End If
            If abstractEngAdded Then
                CT_AddAbstractEng(contentsWithoutPage, pageNumStyle4Fore)
                prgsForm.IncrePrgs()
            End If
            If contentsAdded Then
                CT_AddContents(pageNumStyle4Fore, pageNumLoc, contentsWithoutPage, tocLvl)
                prgsForm.IncrePrgs()
            End If
            If Not enVersion Then
                CT_AddListOfFigures(pageNumStyle4Fore, contentsWithoutPage)
                CT_AddListOfTables(pageNumStyle4Fore, contentsWithoutPage)
            ElseIf abstractChsAdded Then
                CT_AddListOfTables(pageNumStyle4Fore, contentsWithoutPage)
                CT_AddListOfFigures(pageNumStyle4Fore, contentsWithoutPage)
                prgsForm.IncrePrgs()
            End If
            wdObj.Selection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)

            If chapSecAdded Then
                CT_AddChapSec(pageNumLoc, topHoriLine, bottomHoriLine, topHoriLineWidth, bottomHoriLineWidth,
                              headingNumIncluded, chapterCount, headingLvl,
                              bl, pageNumStyle4Remainder, typeText)
            End If
            If refsAdded Then
                CT_AddRefs(pageNumLoc, bl)
                prgsForm.IncrePrgs()
            End If
            If appendixAdded Then
                CT_AddAppendix(pageNumLoc, bl)
                prgsForm.IncrePrgs()
            End If
        End If

        ' Add instructions for the paper's last page(page number should be set manually) with red font and bookmarks if the template was the page number style with first page number displayed.
        With wdObj.Selection
            ' The prompt and bookmark exist only for styles 3 and 4, whose PAGEREF _LastPage total
            ' needs the bookmark on the final page.
            If Not bl Then
                If pageNumStyle4Remainder = 3 OrElse pageNumStyle4Remainder = 4 Then
                    .TypeParagraph()
                    .TypeParagraph()
                    .Font.ColorIndex = WdColorIndex.wdRed
                    .TypeText(My.Resources.TadStrings.typeTextLastPageBMprompt)
                    ' Inserts one character from the Symbol font between the two resource strings,
                    ' in the red typing color set above.
                    .InsertSymbol(-3905, "Symbol", True)
                    .TypeText(My.Resources.TadStrings.typeTextLastPageBMprompt2)
                    ' The name must match the PAGEREF text exactly, or the total-pages field
                    ' cannot resolve its bookmark.
                    .Bookmarks.Add("_LastPage", .Range)
                End If
            End If
        End With

        ' Update the content in table of contents.
        If wdObj.ActiveDocument.TablesOfContents.Count > 0 Then
            ' Only the first TOC is formatted; it gets a dotted tab leader and is updated, with a
            ' second Update run only when wpsVersion is False.
            With wdObj.ActiveDocument.TablesOfContents(1)
                .TabLeader = WdTabLeader.wdTabLeaderDots
                .Update()
                If Not wpsVersion Then
                    .Update()
                End If
            End With
        End If

        ' After all content exists, refreshes fields in every section's footers (pageNumLoc <3) or
        ' headers, so the PAGE, PAGEREF and STYLEREF values match the final layout.
        For Each sctn As Word.Section In wdObj.ActiveDocument.Sections
            For Each hdFtr As Word.HeaderFooter In IIf(pageNumLoc < 3,
                                                       sctn.Footers,
                                                       sctn.Headers)
                hdFtr.Range.Fields.Update()
            Next hdFtr
        Next sctn

        ' Redefine the cursor.
        wdObj.ActiveDocument.Range(0, 0).Select()
        ' With the cursor collapsed at the document start, black becomes the typing color there.
        With wdObj.Selection
            .Font.Color = WdColor.wdColorBlack
        End With

    End Sub

    ''' <summary>
    ''' Builds an academic-paper template: a title, chapters and references only, with no front
    ''' matter, section break or TOC refresh. One progress step runs before the chapters and one
    ''' after the references. The rest follows the thesis method: the bl flag, the _LastPage prompt
    ''' for styles 3 and 4, the header/footer field refresh and the cursor reset.
    ''' </summary>
    Private Sub CreateTemplate4AcademicPaper(Optional ByVal actionOn As String = "",
                                             Optional ByVal maximum As Integer = 0,
                                             Optional ByRef prgs As Integer = 0)
        Dim typeText As String = My.Resources.TadStrings.typeTextParaContent4Paper

        Dim tplSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim tplPageLayoutSetup = tplSetup.pageLayout
        Dim topHoriLine As Boolean
        Dim bottomHoriLine As Boolean
        Dim topHoriLineWidth As Integer
        Dim bottomHoriLineWidth As Integer
        With tplPageLayoutSetup
            topHoriLine = .topHoriLine
            bottomHoriLine = .bottomHoriLine
            topHoriLineWidth = .topHoriLineWidth
            bottomHoriLineWidth = .bottomHoriLineWidth
        End With
        tplPageLayoutSetup = Nothing

        Dim tplChapSecSetup = tplSetup.chapSec
        Dim headingNumIncluded As Boolean
        Dim chapterCount As Integer
        Dim headingLvl As Integer
        With tplChapSecSetup
            headingNumIncluded = .headingNumIncluded
            chapterCount = .chapterCount
            headingLvl = .headingLvl
        End With
        tplChapSecSetup = Nothing

        Dim tplPageNumSetup = tplSetup.pageNum
        Dim pageNumStyle4Remainder As Integer, pageNumLoc As Integer
        With tplPageNumSetup
            pageNumStyle4Remainder = .pageNumStyle4Remainder
            pageNumLoc = .pageNumLoc
        End With
        tplPageNumSetup = Nothing

        Dim bl As Boolean

        If pageNumStyle4Remainder < 5 Then
            bl = False
        Else
            bl = True
        End If

        CT_InitFooterHeader()
        ' The title comes right after the header/footer init and before any progress step, so it
        ' starts the document.
        CT_AddAcademicPaperTitle()

        If created4mRibbon Then
            UpdateStatusBar(actionOn, maximum, prgs)
            prgsForm.IncrePrgs()
            CT_AddChapSec(pageNumLoc, topHoriLine, bottomHoriLine, topHoriLineWidth, bottomHoriLineWidth,
                          headingNumIncluded, chapterCount, headingLvl,
                          bl, pageNumStyle4Remainder, typeText, actionOn, maximum, prgs)
            CT_AddRefs(pageNumLoc, bl)
            UpdateStatusBar(actionOn, maximum, prgs)
            prgsForm.IncrePrgs()
        Else
            prgsForm.IncrePrgs()
            CT_AddChapSec(pageNumLoc, topHoriLine, bottomHoriLine, topHoriLineWidth, bottomHoriLineWidth,
                          headingNumIncluded, chapterCount, headingLvl,
                          bl, pageNumStyle4Remainder, typeText)
            CT_AddRefs(pageNumLoc, bl)
            prgsForm.IncrePrgs()
        End If

        ' Add instructions for the paper's last page(page number should be set manually) with red font and bookmarks if the template was the page number style with first page number displayed.
        With wdObj.Selection
            If Not bl Then
                If pageNumStyle4Remainder = 3 OrElse pageNumStyle4Remainder = 4 Then
                    .TypeParagraph()
                    .TypeParagraph()
                    .Font.ColorIndex = WdColorIndex.wdRed
                    .TypeText(My.Resources.TadStrings.typeTextLastPageBMprompt)
                    .InsertSymbol(-3905, "Symbol", True)
                    .TypeText(My.Resources.TadStrings.typeTextLastPageBMprompt2)
                    .Bookmarks.Add("_LastPage", .Range)
                End If
            End If
        End With

        For Each sctn As Word.Section In wdObj.ActiveDocument.Sections
            For Each hdFtr As Word.HeaderFooter In IIf(pageNumLoc < 3,
                                                           sctn.Footers,
                                                           sctn.Headers)
                hdFtr.Range.Fields.Update()
            Next hdFtr
        Next sctn

        ' Redefine the cursor.
        wdObj.ActiveDocument.Range(0, 0).Select()
        With wdObj.Selection
            .Font.Color = WdColor.wdColorBlack
        End With

    End Sub

    ''' <summary>
    ''' Turns a font-size string into points: the trimmed text is looked up in dicFontSize first,
    ''' and only when absent is it converted with CSng. " 10.5 " becomes 10.5. Text that is neither
    ''' a key nor numeric makes CSng throw. dicFontSize must hold a dictionary, since its Keys are
    ''' read directly.
    ''' </summary>
    Private Function GetFontSizeAsSingle(ByVal fontSize As String) As Single
        If dicFontSize.Keys.Contains(Trim(fontSize)) Then
            Return dicFontSize(Trim(fontSize))
        Else
            Return CSng(Trim(fontSize))
        End If
    End Function

    ''' <summary>
    ''' Each menu handler here first checks the clicked item and records it in the recent and
    ''' frequent drop-downs. It then runs its Commit routine between preTad, which takes an
    ''' operation name, and postTad(True).
    ''' </summary>
    Private Sub tsmiCapNumUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCapNumUpdate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_CapNumUpdate")
        CommitCapNumUpdate()
        postTad(True)

    End Sub

    Private Sub tsmiCapNumLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCapNumLock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_CapNumLock")
        CommitCapNumLock()
        postTad(True)

    End Sub

    ''' <summary>
    ''' Same pattern as the lock handler, with the unlock operation name passed to preTad.
    ''' </summary>
    Private Sub tsmiCapNumUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCapNumUnlock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_CapNumUnlock")
        CommitCapNumUnlock()
        postTad(True)

    End Sub

    Private Sub tsmiFieldsUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles tsmiFieldsUpdate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' The only handler using the NoScreenUpdate pair of pre and post calls; the start and end
        ' calls must match.
        preTadNoScreenUpdate("TAD_FieldsUpdate")
        CommitFieldsUpdate()
        postTadNoScreenUpdate(True)

    End Sub

    Private Sub tsmiFieldsLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles tsmiFieldsLock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_FieldsLock")
        CommitFieldsLock()
        postTad(True)

    End Sub

    Private Sub tsmiFieldsUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles tsmiFieldsUnlock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_FieldsUnlock")
        CommitFieldsUnlock()
        postTad(True)

    End Sub

    Private Sub tsmiFieldsConvert2Text_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles tsmiFieldsConvert2Text.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' The name given to preTad is "TAD_FieldsUnlink" although the routine converts fields to
        ' text.
        preTad("TAD_FieldsUnlink")
        CommitFieldsConvert2Text()
        postTad(True)

    End Sub

    Private Sub tsmiFieldsHeading_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles tsmiFieldsHeading.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_AppendFields")
        ' Caption labels for normal text are appended as SEQ fields at the current selection
        ' range; the appendix handler differs only in the label source.
        Dim captionLabels = GetCaptionLbls4NormalText()
        AppendSeqFields4CaptionLabels(wdObj.Selection.Range, captionLabels)
        postTad(True)

    End Sub

    Private Sub tsmiFieldsAppendixHead_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles tsmiFieldsAppendixHead.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_AppendFields")
        ' Uses the appendix label set with the same appending routine and the same operation name
        ' as the normal-heading handler.
        Dim captionLabels = GetCaptionLbls4Appendix()
        AppendSeqFields4CaptionLabels(wdObj.Selection.Range, captionLabels)
        postTad(True)

    End Sub

    Private Sub tsmiSaveTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSaveTemplate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' When the drawer is in pop-up mode, its show/hide switch runs before the save, passed the
        ' current visibility flag.
        If isDrawerPopUp Then DrawerShowHideSwitch(isDrawerGuiVisible)
        SaveTemplate()
    End Sub

    Private Sub tsmiOpenTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiOpenTemplate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' Same drawer handling as the save handler, run before the template is opened.
        If isDrawerPopUp Then DrawerShowHideSwitch(isDrawerGuiVisible)
        OpenTemplate()
    End Sub

End Class
