Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports ThesesAssistDrawer.My.Resources

Partial Public Class MainForm
    Inherits Form

#Region "样式"
    ''' <summary>
    ''' Walks every style in doc and compares the localized name (NameLocal), so a name must be
    ''' given as the document's own language shows it; the first match wins and Nothing means no
    ''' such style, which callers use to decide whether to add one.
    ''' </summary>
    Private Function GetStyleByName(doc As Word.Document, styleName As String) As Word.Style
        For Each sty As Word.Style In doc.Styles
            If sty.NameLocal = styleName Then Return sty
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Always looks in the active document, not in a document passed around elsewhere, so it is
    ''' only meaningful when that document is the one being edited.
    ''' </summary>
    Private Function CheckStyleExist(styleName As String) As Boolean
        Return Not IsNothing(GetStyleByName(wdObj.ActiveDocument, styleName))
    End Function

    ''' <summary>
    ''' idx is zero-based: idx 0 gives "TOC 1" in the English version and "目录 1" otherwise, so
    ''' levels 0 to 8 cover the nine contents styles.
    ''' </summary>
    Friend Function GetTocStyleName(idx As Integer) As String
        Return If(enVersion, "TOC ", "目录 ") & (idx + 1).ToString
    End Function

    ''' <summary>
    ''' An empty name or a style the active document lacks leaves find unchanged, so the search then
    ''' runs with no style filter; Format must be True for the style criterion to count.
    ''' </summary>
    Private Sub SetStyleName4Find(stlName As String, find As Word.Find)
        If stlName <> "" AndAlso CheckStyleExist(stlName) Then
            find.Style = stlName
            find.Format = True
        End If
    End Sub

    ''' <summary>
    ''' Copies a settings style into the form ModifyStyle4Caption takes; the font size text (such
    ''' as "小四(12)") becomes points.
    ''' </summary>
    Private Sub UpdateStyle4TpsCaption(pS2 As ModTypeDef.ThesisParaStyle2, tps As ModTypeDef.ThesisParaStyle)
        With pS2
            .styleName = tps.styleName
            .fontName = tps.fontName
            ' Every field is copied as it is except the font size, which the settings keep as text
            ' and the caption style needs as a number.
            .fontSize = GetFontSizeAsSingle(tps.fontSize)
            .fontBold = tps.fontBold
            .fontItalic = tps.fontItalic
            .fontUnderline = tps.fontUnderline
            .alignment = tps.alignment
            .spaceBeforeValue = tps.spaceBeforeValue
            .spaceAfterValue = tps.spaceAfterValue
            .lineSpacingValue = tps.lineSpacingValue
            .leftIndentValue = tps.leftIndentValue
            .firstLineIndentValue = tps.firstLineIndentValue
            .spaceBeforeUnit = tps.spaceBeforeUnit
            .spaceAfterUnit = tps.spaceAfterUnit
            .lineSpacingUnit = tps.lineSpacingUnit
            .leftIndentUnit = tps.leftIndentUnit
            .firstLineIndentUnit = tps.firstLineIndentUnit
        End With
    End Sub

    ''' <summary>
    ''' Creates the paragraph style when the document lacks it, then sets its fonts (wfn Latin, afn
    ''' East Asian), alignment, spacing and indents from pS2.
    ''' </summary>
    Private Sub ModifyStyle4Caption(doc As Word.Document, styleName As String, wfn As String, afn As String, pS2 As ModTypeDef.ThesisParaStyle2)
        ' The style is looked up before being added, so calling this twice for one name changes
        ' the existing style rather than failing on a duplicate.
        Dim sty As Word.Style = GetStyleByName(doc, styleName)
        If IsNothing(sty) Then sty = doc.Styles.Add(styleName)
        ' Fonts are set on the style first; the paragraph format below is then taken from the same
        ' style object.
        SetFont4Caption(sty.Font, wfn, afn, pS2)
        Dim pf As Word.ParagraphFormat = sty.ParagraphFormat
        pf.Alignment = pS2.alignment
        ' Spacing, left indent and first-line indent are each set from pS2 with its own value and
        ' unit pair.
        SetSpacing(pf, pS2)
        SetLeftIndent(pf, pS2)
        SetFirstLineIndent(pf, pS2)
    End Sub

    ''' <summary>
    ''' A setting without a font size (such as the appendix heading of some templates) only makes
    ''' sure the style exists. outlineLvl 0 leaves the outline level alone.
    ''' </summary>
    Private Sub ApplyThesisStyle(doc As Word.Document, tps As ModTypeDef.ThesisParaStyle, outlineLvl As Integer)
        ' No settings or no style name means nothing is created and no outline level is set
        ' either.
        If IsNothing(tps) OrElse String.IsNullOrEmpty(tps.styleName) Then Exit Sub
        If String.IsNullOrEmpty(tps.fontSize) Then
            ' Without a font size the style is only added when missing; an existing style keeps
            ' its formatting.
            If IsNothing(GetStyleByName(doc, tps.styleName)) Then doc.Styles.Add(tps.styleName)
        Else
            Dim pS2 As New ModTypeDef.ThesisParaStyle2
            UpdateStyle4TpsCaption(pS2, tps)
            ModifyStyle4Caption(doc, tps.styleName, WesternFontName, tps.fontName, pS2)
        End If
        ' Both branches above leave the style in the document, so this lookup does not return
        ' Nothing here; levels 1 to 9 become the style's outline levels.
        If outlineLvl > 0 Then GetStyleByName(doc, tps.styleName).ParagraphFormat.OutlineLevel = outlineLvl
    End Sub

    Private Sub ModifyStyles4Captions(doc As Word.Document)
        ' Figure, table and equation captions always get a style; the second-language figure and
        ' table settings are added only when bilingual captions are on.
        Dim cps As New List(Of ModTypeDef.CaptionParams) From {CapParsForFig(0), CapParsForTab(0), CapParsForEqu}
        If BilinForFig.isBilin Then cps.Add(CapParsForFig(1))
        If BilinForTab.isBilin Then cps.Add(CapParsForTab(1))
        ' HashSet.Add returns False for a name already seen, so when several caption kinds share
        ' one style name only the first of them in list order shapes that style.
        Dim done As New HashSet(Of String)
        For Each cp As ModTypeDef.CaptionParams In cps
            ' The caption's own font is passed before the Western font name here, the reverse of
            ' the argument order ModifyStyle4Caption uses.
            If done.Add(cp.styleName) Then CreateStyle4Caption(doc, cp.styleName, cp, cp.fontName, WesternFontName)
        Next
    End Sub

    Private Sub ModifyStyles4Tocs(doc As Word.Document)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        ' A template without contents styles leaves the contents formatting as the document has
        ' it.
        If IsNothing(ts.tocStyles) Then Exit Sub
        For Each toc As ModTypeDef.ThesisTocStyle In ts.tocStyles
            ' Outline level 0 keeps contents styles out of the outline, so they never show up as
            ' headings themselves.
            ApplyThesisStyle(doc, toc, 0)
        Next
    End Sub

    ''' <summary>
    ''' Index 0 is heading 1 and index 8 is heading 9; the loops over 0 To 8 elsewhere rely on this
    ''' fixed length of nine.
    ''' </summary>
    Private Function GetHeadingStyles(ts As ModTypeDef.TemplateSetup) As ModTypeDef.ThesisHeadingStyle()
        Return {ts.heading1Style, ts.heading2Style, ts.heading3Style, ts.heading4Style, ts.heading5Style,
                ts.heading6Style, ts.heading7Style, ts.heading8Style, ts.heading9Style}
    End Function
#End Region

#Region "文档格式"
    ''' <summary>
    ''' Applies the current template to doc: page setup, the body, heading, header, footer,
    ''' reference, appendix, contents and caption styles, and the heading numbering.
    ''' </summary>
    Friend Sub UpdateDocLayouts(doc As Word.Document)
        ' The template is chosen by CurTemplateSetupID, so that ID must be set before the layout
        ' is applied.
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        With doc.PageSetup
            ' Margins and header and footer distances are stored in centimetres and converted to
            ' points, for example 2.5 cm becomes about 70.9 points.
            .TopMargin = wdObj.CentimetersToPoints(CSng(ts.thesisMargins.marginTop))
            .BottomMargin = wdObj.CentimetersToPoints(CSng(ts.thesisMargins.marginBottom))
            .LeftMargin = wdObj.CentimetersToPoints(CSng(ts.thesisMargins.marginLeft))
            .RightMargin = wdObj.CentimetersToPoints(CSng(ts.thesisMargins.marginRight))
            .HeaderDistance = wdObj.CentimetersToPoints(CSng(ts.headerStyle.headerDistValue))
            .FooterDistance = wdObj.CentimetersToPoints(CSng(ts.footerStyle.footerDistValue))
            .MirrorMargins = ts.pageLayout.mirrorPage
        End With
        ' The body style is applied with outline level 0, so it stays body text.
        ApplyThesisStyle(doc, ts.normalStyle, 0)
        Dim hs() As ModTypeDef.ThesisHeadingStyle = GetHeadingStyles(ts)
        ' Heading i+1 gets outline level i+1, so heading 1 is level 1 and heading 9 is level 9.
        For i As Integer = 0 To 8
            ApplyThesisStyle(doc, hs(i), i + 1)
        Next
        ApplyThesisStyle(doc, ts.headerStyle, 0)
        ApplyThesisStyle(doc, ts.footerStyle, 0)
        ' When the references list shares the body style's name, applying it would overwrite the
        ' body settings with the reference settings, so it is skipped.
        If ts.refsListStyle.styleName <> ts.normalStyle.styleName Then ApplyThesisStyle(doc, ts.refsListStyle, 0)
        ' The appendix heading gets outline level 1, which puts appendix titles at chapter level
        ' in the contents.
        ApplyThesisStyle(doc, ts.appendixHeadStyle, 1)
        ModifyStyles4Tocs(doc)
        ModifyStyles4Captions(doc)
        ' Numbering comes last, after every heading style it links to has been created or updated.
        If ts.chapSec.headingNumIncluded Then SetHeadingNumbering(doc, ts, hs)
    End Sub

    ''' <summary>
    ''' Links heading styles 1 to 9 to the levels of one outline list, with the number format,
    ''' style and restart rule the template gives each level.
    ''' </summary>
    Private Sub SetHeadingNumbering(doc As Word.Document, ts As ModTypeDef.TemplateSetup, hs() As ModTypeDef.ThesisHeadingStyle)
        ' The list is taken from heading 1; if the document has no heading 1 style nothing is
        ' numbered.
        Dim sty1 As Word.Style = GetStyleByName(doc, hs(0).styleName)
        If IsNothing(sty1) Then Exit Sub
        Dim lt As Word.ListTemplate = sty1.ListTemplate
        ' A style without a list gets a new outline-numbered list template (the True argument).
        If IsNothing(lt) Then lt = doc.ListTemplates.Add(True)
        For i As Integer = 0 To 8
            ' ListLevels is 1-based, hence i+1 for the zero-based heading index.
            With lt.ListLevels(i + 1)
                .NumberFormat = GetHeadingNumFormatForLvlN(ts, i)
                ' The second argument is True only below the chapter level when ChapNumLegal is
                ' set, the level shows the numbers of its parents and its numStyle is 0.
                .NumberStyle = GetHeadingNumStyle(hs(i).numStyle, i > 0 AndAlso ChapNumLegal AndAlso Not hs(i).dispOnlySelf AndAlso hs(i).numStyle = 0)
                ' With chapStartAtZero the first chapter is numbered 0; every other level starts
                ' at 1.
                .StartAt = If(i = 0 AndAlso ts.chapSec.chapStartAtZero, 0, 1)
                ' Level i+1 restarts after level i, so heading 3 (i=2) restarts after each heading
                ' 2; for the chapter level the value 0 means it never restarts.
                .ResetOnHigher = i
                ' Linking the style makes every paragraph in that heading style take the number of
                ' this level.
                .LinkedStyle = hs(i).styleName
            End With
        Next
    End Sub

    ''' <summary>
    ''' The user style names follow the current template before its layout is applied, and any of
    ''' those styles the document lacks is added.
    ''' </summary>
    Private Sub UpdateDocLayoutsPre()
        ' The names are updated first, so the two calls after it work with the names of the
        ' current template.
        UpdateUserStyleNames()
        ModifyUserStyleNames()
        AddStylesIfNotExist()
    End Sub

    ''' <summary>
    ''' Header, footer and contents fields are refreshed so they show the new styles and numbers.
    ''' </summary>
    Private Sub UpdateDocLayoutsPost()
        ' Runs on the active document rather than on a passed document.
        UpdateHeaderFooterFields(wdObj.ActiveDocument)
        UpdateToc()
    End Sub

    Private Sub UpdateHeaderFooterFields(doc As Word.Document)
        ' Each section's Headers and Footers collections hold the primary, first-page and
        ' even-page versions, and the fields in all of them are updated.
        For Each sctn As Word.Section In doc.Sections
            For Each hf As Word.HeaderFooter In sctn.Headers
                hf.Range.Fields.Update()
            Next
            For Each hf As Word.HeaderFooter In sctn.Footers
                hf.Range.Fields.Update()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Science and engineering templates number sub-headings together with their chapter
    ''' ("1.2"); humanities templates number each level on its own ("一、", "（一）").
    ''' </summary>
    Private Function IsDocScientific() As Boolean
        ' A heading 2 that shows its parents' numbers as well ("1.2") marks a science template.
        Return Not ThesisTemplateSetups(CurTemplateSetupID).heading2Style.dispOnlySelf
    End Function

    ''' <summary>
    ''' The science pattern list is used, with dotted numbers deciding the heading level.
    ''' </summary>
    Private Sub UpdateDocParasScience(doc As Word.Document, paras As Word.Paragraphs, sPrgS As String, lCount As Integer, ByRef lIndex As Integer)
        UpdateDocParas(doc, paras, sPrgS, lCount, lIndex, True)
    End Sub

    ''' <summary>
    ''' The literature pattern list is used, where the pattern group decides the heading level.
    ''' </summary>
    Private Sub UpdateDocParasLiterature(doc As Word.Document, paras As Word.Paragraphs, sPrgS As String, lCount As Integer, ByRef lIndex As Integer)
        UpdateDocParas(doc, paras, sPrgS, lCount, lIndex, False)
    End Sub

    ''' <summary>
    ''' Each short text paragraph that starts with a manual heading number gets the heading style
    ''' of its level (the number is erased when the template numbers headings itself); other text
    ''' paragraphs get the body style, except centred ones, which are left as they are. Tables,
    ''' pictures, equations, captions, headings, contents entries and empty paragraphs are skipped.
    ''' </summary>
    Private Sub UpdateDocParas(doc As Word.Document, paras As Word.Paragraphs, sPrgS As String, lCount As Integer, ByRef lIndex As Integer, science As Boolean)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim hs() As ModTypeDef.ThesisHeadingStyle = GetHeadingStyles(ts)
        ' Manual numbers are erased only when the template numbers headings, otherwise a heading
        ' would show two numbers.
        Dim eraseNum As Boolean = ts.chapSec.headingNumIncluded
        ' Each entry of regs is a group of patterns; the group index k decides the style below.
        Dim regs As List(Of String()) = If(science, GetRegStrsListScience(), GetRegStrsListLiterature())
        ' Contents ranges are collected once before the loop, not for each paragraph.
        Dim tocs As List(Of Word.Range) = (From toc As Word.TableOfContents In doc.TablesOfContents Select toc.Range).ToList
        For Each para As Word.Paragraph In paras
            ' Progress advances for every paragraph, including the skipped ones, so it matches
            ' lCount.
            UpdateStatusBar(sPrgS, lCount, lIndex)
            prgsForm.IncrePrgs()
            Dim rng As Word.Range = para.Range
            ' Paragraphs holding tables, pictures or equations, and empty ones, are never
            ' restyled.
            If rng.Tables.Count <> 0 OrElse CheckEmptyPara(para) OrElse rng.InlineShapes.Count <> 0 OrElse rng.OMaths.Count <> 0 Then Continue For
            Dim sn As String = CType(para.Style, Word.Style).NameLocal
            ' Captions, all nine heading styles and all nine contents levels keep their styles.
            If IsStyleCaption(sn) OrElse hs.Any(Function(h) h.styleName = sn) OrElse Enumerable.Range(0, 9).Any(Function(i) GetTocStyleName(i) = sn) Then Continue For
            ' Overlap test: a paragraph from 100 to 120 overlaps contents from 110 to 400 because
            ' 120 > 110 and 100 < 400.
            If tocs.Any(Function(r) rng.End > r.Start AndAlso rng.Start < r.End) Then Continue For
            Dim styleName As String = ""
            Dim txt As String = Trim(rng.Text)
            ' Only a heading candidate of at most 40 characters is tested, and one ending in a
            ' Chinese or Western full stop, semicolon or comma is taken as a sentence.
            If txt.Length <= 40 AndAlso Not Regex.IsMatch(txt, "[。；;，,]\s*$") Then
                ' Groups are tried in order and the first pattern that matches decides, so an
                ' earlier group wins over a later one.
                For k As Integer = 0 To regs.Count - 1
                    For Each rs As String In regs(k)
                        If Not IsRegMatch(rng, rs) Then Continue For
                        ' In science mode group 3 also needs a number of one to three digits or
                        ' Chinese numerals followed by a space, "、" or a dot, for example "3、".
                        If science AndAlso k = 3 AndAlso Not Regex.IsMatch(txt, "^[0-9一二三四五六七八九十零〇]{1,3}[\s、.．]") Then Continue For
                        If Not science Then
                            ' In literature mode group k gives heading level k+1.
                            styleName = hs(k).styleName
                        ElseIf k = 0 Then
                            ' The number of dotted parts gives the level: "2.3.1 方法" matches
                            ' "2.3.1", which splits into 3 parts, so heading 3; no dotted match
                            ' gives an empty string, one part, so heading 1.
                            styleName = hs(Regex.Match(txt, "(\d{1,3}\.){1,8}\d{1,3}").Value.Split("."c).Length - 1).styleName
                        ElseIf k < 4 Then
                            ' Groups 1 to 3 in science mode are chapter forms and give heading 1.
                            styleName = hs(0).styleName
                        Else
                            ' Any later group marks an appendix heading.
                            styleName = ts.appendixHeadStyle.styleName
                        End If
                        ' The number is erased with the same pattern that matched, after the style
                        ' has been chosen.
                        If eraseNum Then EraseManualNum2(rng, rs)
                        ' Leaves the pattern loop; the check below then leaves the group loop, so
                        ' one paragraph takes one match only.
                        Exit For
                    Next
                    If styleName <> "" Then Exit For
                Next
            End If
            If styleName = "" Then
                ' A centred paragraph with no heading number, such as a title, keeps its style.
                If IsParaCenterAligned(para) Then Continue For
                styleName = ts.normalStyle.styleName
            End If
            ' The style is applied only if it exists in the active document, so a missing style
            ' leaves the paragraph unchanged.
            If CheckStyleExist(styleName) Then para.Style = styleName
        Next
    End Sub
#End Region

#Region "章节编号"
    ''' <summary>
    ''' Word and WPS share one implementation, so the Chinese and Arabic variants for both differ
    ''' only in the flag passed.
    ''' </summary>
    Private Sub ChapNumStyleChineseWord()
        SetChapNumStyle(True)
    End Sub

    Private Sub ChapNumStyleArabicWord()
        SetChapNumStyle(False)
    End Sub

    Private Sub ChapNumStyleChineseWPS()
        SetChapNumStyle(True)
    End Sub

    Private Sub ChapNumStyleArabicWPS()
        SetChapNumStyle(False)
    End Sub

    ''' <summary>
    ''' The chapter level of the heading list (the one captions number from) switches between
    ''' Chinese and Arabic numbers. With Chinese chapters the other levels are made legal so that
    ''' "一.1" reads "1.1"; their own styles are saved first and restored on the way back.
    ''' </summary>
    Private Sub SetChapNumStyle(chinese As Boolean)
        Dim cl As Integer = CapParsForFig(CapParsForFigCur).chapterLevel
        ' Trace: chapterLevel 0 gives list level 1, 8 gives 9, and 9 or more wraps to 1.
        cl = CInt(IIf(cl < 9, cl + 1, 1))
        ' The heading style of that level holds the list template whose levels are changed.
        Dim sty As Word.Style = GetStyleByName(wdObj.ActiveDocument, snHeadingUser(cl - 1))
        ' A missing style or a style without a list leaves the numbering untouched.
        If IsNothing(sty) OrElse IsNothing(sty.ListTemplate) Then Exit Sub
        Dim ll As Word.ListLevels = sty.ListTemplate.ListLevels
        If chinese Then
            ' The original styles are saved only when the chapter level is not already Chinese, so
            ' a second call cannot overwrite them with the legal styles set below.
            If ll(cl).NumberStyle <> Word.WdListNumberStyle.wdListNumberStyleSimpChinNum3 Then
                ' Eight slots, one for each of the nine levels except the chapter level.
                ReDim oriNumStyles(7)
                Dim j As Integer = 0
                For lvl As Integer = 1 To 9
                    If lvl = cl Then Continue For
                    ' j counts only the saved levels, so it runs 0 to 7 while lvl skips cl.
                    oriNumStyles(j) = ll(lvl).NumberStyle
                    j += 1
                Next
            End If
            SetSectionNumStyles2(ll)
            ll(cl).NumberStyle = Word.WdListNumberStyle.wdListNumberStyleSimpChinNum3
        Else
            ' The saved styles are restored only when something was saved, for example after a
            ' Chinese switch earlier.
            If Not IsNothing(oriNumStyles) Then SetSectionNumStyles(ll)
            ll(cl).NumberStyle = Word.WdListNumberStyle.wdListNumberStyleArabic
        End If
    End Sub
#End Region

#Region "段落"
    Private Sub ParaConvert2Normal()
        ' Falls back to the built-in body style name when the user body style is missing.
        Dim styleName As String = If(CheckStyleExist(snNormalUser), snNormalUser, snNormal)
        ' Every paragraph the selection touches, even partly, is converted.
        For Each para As Word.Paragraph In wdObj.Selection.Paragraphs
            para.Style = styleName
        Next
    End Sub

    Private Sub CommitParaClear()
        Dim rng As Word.Range
        With wdObj.Selection
            ' An empty selection does nothing.
            If .Start = .End Then Exit Sub
            rng = .Range
        End With
        Try
            ClearParaInRange(rng)
        Catch exc As Exception
            TadShowMsg(exc.Message, If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End Try
    End Sub

    Private Sub CommitParaPasteAndClear()
        Try
            With wdObj.Selection
                ' The start is saved before pasting; afterwards the selection end is after the
                ' pasted text, so st to End covers exactly what was pasted.
                Dim st As Integer = .Start
                .Paste()
                ClearParaInRange(.Document.Range(st, .End))
            End With
        Catch exc As Exception
            TadShowMsg(exc.Message, If(wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes MakeParaHidden: spacing and line spacing come back from the body style of the
    ''' current template.
    ''' </summary>
    Private Sub MakeParaVisible()
        Dim pS2 As New ModTypeDef.ThesisParaStyle2
        UpdateStyle4TpsCaption(pS2, ThesisTemplateSetups(CurTemplateSetupID).normalStyle)
        ' Only spacing is restored from the body style, and the baseline alignment is set to
        ' centre.
        Dim pf As Word.ParagraphFormat = wdObj.Selection.ParagraphFormat
        SetSpacing(pf, pS2)
        pf.BaseLineAlignment = Word.WdBaselineAlignment.wdBaselineAlignCenter
    End Sub
#End Region

#Region "创建模板"
    Private Sub CT_GotoEnd()
        Dim doc As Word.Document = wdObj.ActiveDocument
        ' The content end minus 1 is just before the last paragraph mark, the last place text can
        ' go.
        doc.Range(doc.Content.End - 1, doc.Content.End - 1).Select()
        ' A non-empty last paragraph gets a new one, so new text never joins existing text.
        If Not CheckEmptyPara(wdObj.Selection.Paragraphs(1)) Then wdObj.Selection.TypeParagraph()
    End Sub

    Private Sub CT_TypePara(styleName As String, text As String)
        With wdObj.Selection
            ' The style is set before typing, so the new paragraph mark carries it to the next
            ' line.
            If CheckStyleExist(styleName) Then .Style = styleName
            .TypeText(text)
            .TypeParagraph()
        End With
    End Sub

    ''' <summary>
    ''' A centred bold title in the body style; outline level 1 puts it in the contents.
    ''' </summary>
    Private Sub CT_TypeTitle(text As String, inToc As Boolean)
        Dim normalName As String = ThesisTemplateSetups(CurTemplateSetupID).normalStyle.styleName
        With wdObj.Selection
            If CheckStyleExist(normalName) Then .Style = normalName
            With .ParagraphFormat
                .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                ' Both the character-unit and the point first-line indent are zeroed, since the
                ' body style may set either one.
                .CharacterUnitFirstLineIndent = 0
                .FirstLineIndent = 0
                .OutlineLevel = If(inToc, Word.WdOutlineLevel.wdOutlineLevel1, Word.WdOutlineLevel.wdOutlineLevelBodyText)
            End With
            .Font.Bold = True
            .TypeText(text)
            .TypeParagraph()
            ' After the title the next paragraph is reset to body, not bold, body-text level, so
            ' the following text does not inherit the title format.
            If CheckStyleExist(normalName) Then .Style = normalName
            .Font.Bold = False
            .ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevelBodyText
        End With
    End Sub

    ''' <summary>
    ''' Every front part is a section of its own, cut loose from the page number of the part
    ''' before; withPage then gives it the continuing Roman page number.
    ''' </summary>
    Private Sub CT_NewForeSection(pageNumStyle4Fore As Integer, pageNumLoc As Integer, withPage As Boolean)
        CT_GotoEnd()
        ' No break at the start of the document, so the first front part does not begin with an
        ' empty page.
        If wdObj.Selection.Start > 0 Then wdObj.Selection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
        ' The header or footer that carries page numbers is opened, unlinked from the part before
        ' and emptied.
        CT_ActivateFooterHeader4PageNum(pageNumLoc)
        With wdObj.Selection.HeaderFooter
            .LinkToPrevious = False
            .Range.Text = ""
        End With
        ' Editing must go back to the main text before more is typed.
        ActivateMainDocument(wdObj.ActiveWindow)
        If withPage Then CT_InsertPageNum4ForeEvenPage(pageNumStyle4Fore, pageNumLoc)
    End Sub

    Private Sub CT_AddCover()
        CT_GotoEnd()
        ' No section break: the cover goes where the document currently ends.
        CT_TypeTitle(If(enVersion, "XXX University", "XXXX大学"), False)
        CT_TypeTitle(If(enVersion, "Degree Thesis", "学位论文"), False)
        Dim normalName As String = ThesisTemplateSetups(CurTemplateSetupID).normalStyle.styleName
        For Each line As String In If(enVersion,
            {"Title: ", "Author: ", "Supervisor: ", "Major: ", "Date: "},
            {"论文题目：", "作　　者：", "指导教师：", "专　　业：", "完成日期："})
            CT_TypePara(normalName, line)
        Next
    End Sub

    Private Sub CT_AddPreface(pageNumStyle4Fore As Integer, pageNumLoc As Integer)
        CT_NewForeSection(pageNumStyle4Fore, pageNumLoc, True)
        CT_TypeTitle(If(enVersion, "Preface", "前　言"), True)
        CT_TypePara(ThesisTemplateSetups(CurTemplateSetupID).normalStyle.styleName, If(enVersion, "(Preface)", "（前言内容）"))
    End Sub

    Private Sub CT_AddAbstractChs(pageNumStyle4Fore As Integer, pageNumLoc As Integer)
        Dim normalName As String = ThesisTemplateSetups(CurTemplateSetupID).normalStyle.styleName
        CT_NewForeSection(pageNumStyle4Fore, pageNumLoc, True)
        ' The Chinese abstract title goes into the contents at level 1.
        CT_TypeTitle("摘　要", True)
        CT_TypePara(normalName, "（摘要内容）")
        CT_TypePara(normalName, "关键词：")
    End Sub

    ''' <summary>
    ''' contentsWithoutPage concerns the parts after this one: each of them sets its own numbers.
    ''' </summary>
    Private Sub CT_AddAbstractEng(contentsWithoutPage As Boolean, pageNumStyle4Fore As Integer)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        ' The page number position comes from the template, not from the caller.
        CT_NewForeSection(pageNumStyle4Fore, ts.pageNum.pageNumLoc, True)
        CT_TypeTitle("ABSTRACT", True)
        CT_TypePara(ts.normalStyle.styleName, "(Abstract)")
        CT_TypePara(ts.normalStyle.styleName, "Key words: ")
    End Sub

    Private Sub CT_AddContents(pageNumStyle4Fore As Integer, pageNumLoc As Integer, contentsWithoutPage As Boolean, tocLvl As Integer)
        ' Contents pages carry page numbers only when contentsWithoutPage is False.
        CT_NewForeSection(pageNumStyle4Fore, pageNumLoc, Not contentsWithoutPage)
        CT_TypeTitle(If(enVersion, "Contents", "目　录"), False)
        ' Built from heading styles (True) for levels 1 to tocLvl+1; tocLvl 2 gives levels 1 to 3.
        wdObj.ActiveDocument.TablesOfContents.Add(wdObj.Selection.Range, True, 1, tocLvl + 1)
        ' The cursor moves to the end again, past the inserted contents.
        CT_GotoEnd()
    End Sub

    Private Sub CT_AddListOfFigures(pageNumStyle4Fore As Integer, contentsWithoutPage As Boolean)
        ' The label of the current figure caption settings chooses which captions are listed.
        CT_AddListOfCaptions(pageNumStyle4Fore, contentsWithoutPage, If(enVersion, "List of Figures", "插图清单"), GetLblOfFigCapCur())
    End Sub

    Private Sub CT_AddListOfTables(pageNumStyle4Fore As Integer, contentsWithoutPage As Boolean)
        CT_AddListOfCaptions(pageNumStyle4Fore, contentsWithoutPage, If(enVersion, "List of Tables", "附表清单"), GetLblOfTabCapCur())
    End Sub

    Private Sub CT_AddListOfCaptions(pageNumStyle4Fore As Integer, contentsWithoutPage As Boolean, title As String, lbl As String)
        CT_NewForeSection(pageNumStyle4Fore, ThesisTemplateSetups(CurTemplateSetupID).pageNum.pageNumLoc, Not contentsWithoutPage)
        CT_TypeTitle(title, False)
        ' The list collects captions with label lbl and joins entries to page numbers with dots.
        Dim tof As Word.TableOfFigures = wdObj.ActiveDocument.TablesOfFigures.Add(wdObj.Selection.Range, lbl)
        tof.TabLeader = Word.WdTabLeader.wdTabLeaderDots
        CT_GotoEnd()
    End Sub

    Private Sub CT_AddAcademicPaperTitle()
        Dim normalName As String = ThesisTemplateSetups(CurTemplateSetupID).normalStyle.styleName
        ' No section break: the paper title goes where the document currently ends.
        CT_GotoEnd()
        CT_TypeTitle(If(enVersion, "Paper Title", "论文题目"), False)
        CT_TypeTitle(If(enVersion, "Author", "作者"), False)
        CT_TypePara(normalName, If(enVersion, "(Affiliation)", "（作者单位）"))
        CT_TypePara(normalName, If(enVersion, "Abstract: ", "摘要："))
        CT_TypePara(normalName, If(enVersion, "Key words: ", "关键词："))
    End Sub

    ''' <summary>
    ''' The body section: page numbers restart at 1 in the footer or header with the chosen text
    ''' around them, the chapter title goes on the other side, the rules are set, then each chapter
    ''' gets its headings down to headingLvl with sample text. With pageNumPerChapter each chapter is
    ''' a section that restarts the count.
    ''' </summary>
    Private Sub CT_AddChapSec(pageNumLoc As Integer, topHoriLine As Boolean, bottomHoriLine As Boolean,
                              topHoriLineWidth As Integer, bottomHoriLineWidth As Integer,
                              headingNumIncluded As Boolean, chapterCount As Integer, headingLvl As Integer,
                              pageNumPerChapter As Boolean, pageNumStyle4Remainder As Integer, typeText As String,
                              Optional actionOn As String = "", Optional maximum As Integer = 0, Optional ByRef prgs As Integer = 0)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim hs() As ModTypeDef.ThesisHeadingStyle = GetHeadingStyles(ts)
        Dim wdSlctn As Word.Selection = wdObj.Selection

        CT_GotoEnd()
        ' The footer or header chosen by pageNumLoc is cleared and unlinked, and its Arabic
        ' numbering restarts at 1 here.
        CT_ActivateFooterHeader4PageNum(pageNumLoc)
        With wdSlctn.HeaderFooter
            .LinkToPrevious = False
            .Range.Text = ""
            .PageNumbers.NumberStyle = Word.WdPageNumberStyle.wdPageNumberStyleArabic
            .PageNumbers.RestartNumberingAtSection = True
        End With
        With wdSlctn.ParagraphFormat
            .FirstLineIndent = 0
            ' pageNumLoc 0 and 3 centre the number, 1 and 4 put it left, any other value right; 2
            ' gives right.
            Select Case pageNumLoc
                Case 0, 3 : .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                Case 1, 4 : .Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                Case Else : .Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
            End Select
        End With
        ' A PAGE field shows the current page number.
        wdSlctn.Fields.Add(Range:=wdSlctn.Range, Type:=Word.WdFieldType.wdFieldPage)
        ActivateMainDocument(wdObj.ActiveWindow)
        CT_AddChapSecAddHeadingsModiPageNumStyle(pageNumStyle4Remainder, pageNumLoc)

        ' The title goes into the other of header and footer, likewise unlinked and emptied first.
        CT_ActivateFooterHeader4ThesisTitle(pageNumLoc)
        With wdSlctn.HeaderFooter
            .LinkToPrevious = False
            .Range.Text = ""
        End With
        If wpsVersion Then
            AppendHeading1Fields4HeaderWPS()
        Else
            AppendHeading1Fields4HeaderWord(False)
        End If
        ActivateCurrentPageHeader(wdObj.ActiveWindow)
        ' The rule under the header uses the top-line flag and width, the rule over the footer the
        ' bottom-line ones.
        CT_AddChapSecSetBottomHoriLine(topHoriLine, topHoriLineWidth)
        ActivateCurrentPageFooter(wdObj.ActiveWindow)
        CT_AddChapSecSetTopHoriLine(bottomHoriLine, bottomHoriLineWidth)
        ActivateMainDocument(wdObj.ActiveWindow)

        For i As Integer = 1 To chapterCount
            If i > 1 Then
                ' With pageNumPerChapter each chapter after the first starts a section whose page
                ' count restarts; otherwise a plain page break.
                If pageNumPerChapter Then
                    wdSlctn.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
                    CT_ActivateFooterHeader4PageNum(pageNumLoc)
                    wdSlctn.HeaderFooter.PageNumbers.RestartNumberingAtSection = True
                    ActivateMainDocument(wdObj.ActiveWindow)
                Else
                    wdSlctn.InsertBreak(Word.WdBreakType.wdPageBreak)
                End If
            End If
            ' At least heading 1 is typed even when headingLvl is 0.
            For lvl As Integer = 1 To Math.Max(headingLvl, 1)
                ' When the template numbers headings no number is typed; otherwise the modifiers
                ' go around the chapter number i on level 1 and around 1 on lower levels, followed
                ' by a space.
                Dim numText As String = If(headingNumIncluded, "",
                    RetrieveModi(hs(lvl - 1).leftModi) & If(lvl = 1, i.ToString, "1") & RetrieveModi(hs(lvl - 1).rightModi) & " ")
                CT_TypePara(hs(lvl - 1).styleName, numText & If(enVersion, If(lvl = 1, "Chapter Title", "Heading " & lvl), If(lvl = 1, "章标题", lvl & "级标题")))
                CT_TypePara(ts.normalStyle.styleName, typeText)
            Next
            ' Status text appears only when actionOn is given; prgs is shared with the caller by
            ' reference.
            If actionOn <> "" Then UpdateStatusBar(actionOn, maximum, prgs)
            prgsForm.IncrePrgs()
        Next
    End Sub

    ''' <summary>
    ''' References start on a new page between the _RefsStartLoc and _RefsEndLoc bookmarks the
    ''' reference tools look for; with pageNumPerChapter they are a section of their own restarting the count.
    ''' </summary>
    Private Sub CT_AddRefs(pageNumLoc As Integer, pageNumPerChapter As Boolean)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        ' Starts a new page, or a section restarting the count.
        CT_NewBackPart(pageNumLoc, pageNumPerChapter)
        CT_TypeTitle(If(enVersion, "References", "参考文献"), True)
        With wdObj.Selection
            ' st marks where the first entry begins.
            Dim st As Integer = .Start
            For i As Integer = 1 To 3
                CT_TypePara(ts.refsListStyle.styleName, "[" & i & "] " & If(enVersion, "Author. Title[J]. Journal, Year, Volume(Issue): Pages.", "作者. 题名[J]. 刊名, 年, 卷(期): 起止页码."))
            Next
            ' Collapsed bookmark at the first entry; GetRngRefs starts the list at its paragraph.
            .Document.Bookmarks.Add("_RefsStartLoc", .Document.Range(st, st))
            ' _RefsEndLoc stands in the body-style paragraph after the list (BookMarkForm moves it only there).
            If CheckStyleExist(ts.normalStyle.styleName) Then .Style = ts.normalStyle.styleName
            ' GetRngRefs ends the list at the start of the paragraph holding this bookmark, so the
            ' three entries fall between the two bookmarks.
            .Document.Bookmarks.Add("_RefsEndLoc", .Document.Range(.Start, .Start))
        End With
    End Sub

    Private Sub CT_AddAppendix(pageNumLoc As Integer, pageNumPerChapter As Boolean)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        CT_NewBackPart(pageNumLoc, pageNumPerChapter)
        With wdObj.Selection
            ' The bookmark covers the selection just before the first appendix heading.
            .Document.Bookmarks.Add("_AppendicesStart", .Range)
            CT_TypePara(ts.appendixHeadStyle.styleName, If(enVersion, "Appendix Title", "附录标题"))
            CT_TypePara(ts.normalStyle.styleName, If(enVersion, "(Appendix)", "（附录内容）"))
        End With
    End Sub

    Private Sub CT_NewBackPart(pageNumLoc As Integer, pageNumPerChapter As Boolean)
        CT_GotoEnd()
        ' A section break restarts the page count; a page break keeps it running.
        If pageNumPerChapter Then
            wdObj.Selection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            CT_ActivateFooterHeader4PageNum(pageNumLoc)
            wdObj.Selection.HeaderFooter.PageNumbers.RestartNumberingAtSection = True
            ActivateMainDocument(wdObj.ActiveWindow)
        Else
            wdObj.Selection.InsertBreak(Word.WdBreakType.wdPageBreak)
        End If
    End Sub
#End Region

End Class
