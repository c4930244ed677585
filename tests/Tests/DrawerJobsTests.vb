Imports System.Reflection
Imports ThesesAssistDrawer
Imports ThesesAssistDrawer.My.Resources
Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

' One job group (shared/JOBS.md) a test, each through a click in the drawer's menus or buttons.
Public Class DrawerJobsTests

    ''' <summary>
    ''' The lock runs before the TOC insert. The selection runs from 0 to the end of the third
    ''' paragraph, so it covers both headings and the body line, and the click leaves the new
    ''' bookmark's name in curBmLockRange. The TOC is then inserted with a collapsed caret in the
    ''' empty fourth paragraph. The check only needs some field whose code starts with TOC once
    ''' leading spaces are trimmed.
    ''' </summary>
    <Fact>
    Public Sub ContentsLockRangeThenInsertToc()
        Dim w = Open("[标题 1]绪论", "研究背景。", "[标题 1]结论", "")
        ' Word numbers paragraphs from 1, and a paragraph's Range.End includes its mark, so the
        ' selection reaches through "结论" and its paragraph mark.
        SelectText(w.doc, 0, w.doc.Content.Paragraphs(3).Range.End)
        Click(w.mf, "tsmiLockRange")
        Dim bm = CStr(Member(w.mf, "curBmLockRange"))
        Assert.StartsWith("_TadCon", bm)
        Assert.True(w.doc.Bookmarks.Exists(bm))
        Dim last = w.doc.Content.Paragraphs(4).Range
        SelectText(w.doc, last.Start, last.Start)
        Click(w.mf, "tsmiInsertTOC")
        Assert.Contains(w.doc.Fields.Cast(Of Word.Field), Function(f) f.Code.Text.TrimStart.StartsWith("TOC"))
    End Sub

    ''' <summary>
    ''' Offsets: "绪论" takes 0 and 1 and its mark takes 2, so 4 lies inside "正文。". With the mode on,
    ''' that caret stays where it is. A caret at 1, inside the heading, grows to the heading and its
    ''' body and stops before the next heading.
    ''' </summary>
    <Fact>
    Public Sub NavigationSelectToggle()
        Dim w = Open("[标题 1]绪论", "正文。", "[标题 1]结论")
        Click(w.mf, "tsmiNavSelect")
        Assert.True(CBool(Member(w.mf, "NavSelectOn")))
        ' The item's caption switches to the resource text for the on state, so the text shows the
        ' mode as well as the flag.
        Assert.Equal(TadStrings.tsmiTextNavSelectOn, DirectCast(Member(w.mf, "tsmiNavSelect"), ToolStripMenuItem).Text)
        SelectText(w.doc, 4, 4)
        Assert.Equal(4, w.doc.Application.Selection.End)
        SelectText(w.doc, 1, 1)
        Assert.Equal("绪论" & vbCr & "正文。" & vbCr, w.doc.Application.Selection.Text)
        ' Off again: the engine stays on the shared Word's selection changes.
        Click(w.mf, "tsmiNavSelect")
    End Sub

    ''' <summary>
    ''' The caret at 0 sits in the unstyled "摘要". A level-1 click then selects only the first
    ''' level-1 heading paragraph with its mark, not the level-2 heading or "第2章 结论". After
    ''' tsmiHeadingLvlN is clicked, the same level-1 click yields just the number part "第1章 " with
    ''' its space.
    ''' </summary>
    <Fact>
    Public Sub HeadingLevelSelectsItsParagraphs()
        Dim w = Open("摘要", "[标题 1]第1章 绪论", "正文。", "[标题 2]1.1 背景", "[标题 1]第2章 结论")
        SelectText(w.doc, 0, 0)
        Click(w.mf, "tsmiHeadingNumLvl1")
        Assert.Equal("第1章 绪论" & vbCr, w.doc.Application.Selection.Text)
        Click(w.mf, "tsmiHeadingLvlN")
        Click(w.mf, "tsmiHeadingNumLvl1")
        Assert.Equal("第1章 ", w.doc.Application.Selection.Text)
    End Sub

    <Fact>
    Public Sub ChapterNumberingChinese()
        ' The assertion reads ListLevels(1) from 标题 1's ListTemplate, so the first line given to
        ' Open must leave the heading styles linked to a list template.
        Dim w = Open("@list 标题 1=第%1章;标题 2=%1.%2", "[标题 1]绪论", "[标题 2]背景")
        SelectText(w.doc, 0, 0)
        Click(w.mf, "tsmiChapNumStyleChinese")
        Dim lvl = StyleOf(w.doc, "标题 1").ListTemplate.ListLevels(1)
        Assert.Equal(Word.WdListNumberStyle.wdListNumberStyleSimpChinNum3, lvl.NumberStyle)
    End Sub

    ''' <summary>
    ''' NumberStyle is set through reflection before the insert. Offset 4 lies between "句" and "。",
    ''' and exactly one footnote must result.
    ''' </summary>
    <Fact>
    Public Sub FootnoteFromTheMainFunctions()
        Dim w = Open("正文一句。", "")
        SetMember(w.mf, "NumberStyle", "1, 2, 3, ...")
        SelectText(w.doc, 4, 4)
        Click(w.mf, "tsmiInsertFootNote")
        Assert.Equal(1, w.doc.Footnotes.Count)
    End Sub

    <Fact>
    Public Sub ParagraphsTopLineAndEmptyParas()
        ' The four arguments give four paragraphs, two of them empty.
        Dim w = Open("第一段。", "", "", "第二段。")
        SelectText(w.doc, 1, 1)
        Click(w.mf, "tsmiTopLine")
        ' Only the top border of the caret's paragraph is checked. Any line style other than none
        ' passes.
        Assert.NotEqual(Word.WdLineStyle.wdLineStyleNone, w.doc.Content.Paragraphs(1).Format.Borders(Word.WdBorderType.wdBorderTop).LineStyle)
        ' The whole content is selected so that both middle empty paragraphs are in range.
        ' Afterwards the count of 2 proves that no empty paragraph is left.
        w.doc.Content.Select()
        Click(w.mf, "tsmiDelEmptyParas")
        Assert.Equal({"第一段。", "第二段。"}, Paras(w.doc).Where(Function(p) p <> "").ToArray)
        Assert.Equal(2, w.doc.Content.Paragraphs.Count)
    End Sub

    ''' <summary>
    ''' With alphaNumeric set to 1, only the letters inside the selection change. Offsets 0 to 3
    ''' cover "甲ab", so a and b become full-width ａｂ, while "cd" after "乙" stays half-width.
    ''' </summary>
    <Fact>
    Public Sub ParaClearWidensOnlyTheSelectedLetters()
        Dim w = Open("甲ab乙cd。")
        w.mf.ParaClear.alphaNumeric = 1
        SelectText(w.doc, 0, 3)
        Click(w.mf, "tsmiParaClear")
        Assert.Equal("甲ａｂ乙cd。", Paras(w.doc)(0))
    End Sub

    ''' <summary>
    ''' Each menu item runs on a fresh document.
    ''' </summary>
    <Fact>
    Public Sub TwoPicturesShareOneCaptionOrGetOneEach()
        For Each item In {"tsmiShareFigCap", "tsmiSeparateFigCap"}
            Dim w = Open("正文。", "{pic 100x50}{pic 100x50}", "")
            ' "正文。" and its mark take offsets 0 to 3, so 4 to 6 spans the two pictures of the
            ' second paragraph.
            SelectText(w.doc, 4, 6)
            ' The pre-check runs before the enabled assertion, because the menu items are checked
            ' only after it.
            Run(w.mf, "PreCheck4tsmiMultiFigLayout")
            Assert.True(DirectCast(Member(w.mf, item), ToolStripMenuItem).Enabled)
            Click(w.mf, item)
            Dim tbl = w.doc.Tables(1).Range
            Assert.Equal(2, tbl.InlineShapes.Count)
            Dim seqs = w.doc.Fields.Cast(Of Word.Field).Where(Function(f) f.Code.Text.Contains("SEQ 图")).ToList
            Assert.Equal(If(item = "tsmiShareFigCap", 1, 2), seqs.Count)
            ' Both layouts put the two pictures into a table. A shared caption gives one SEQ 图
            ' field placed after the table's end, while separate captions give two fields whose
            ' results start inside the table.
            Assert.All(seqs, Sub(f) Assert.Equal(item = "tsmiSeparateFigCap", f.Result.Start < tbl.End))
        Next
    End Sub

    ''' <summary>
    ''' The size of the 400x300 picture is imported first. The second picture is then selected
    ''' through its first character, and one Click call presses Lock Aspect and then Adjust Width.
    ''' The lock state must flip, and the second picture's width must come within 0.5 of 400.
    ''' </summary>
    <Fact>
    Public Sub FigureSizeImportedThenApplied()
        Dim w = Open("{pic 400x300}", "{pic 100x50}")
        SelectText(w.doc, 0, 1)
        Click(w.mf, "tsmiImportFigSize")
        Dim second = w.doc.Content.Paragraphs(2).Range
        SelectText(w.doc, second.Start, second.Start + 1)
        Dim locked = CBool(Member(w.mf, "LockAspectOn"))
        Click(w.mf, "tsmiLockAspect", "tsmiAdjustWidth")
        Assert.NotEqual(locked, CBool(Member(w.mf, "LockAspectOn")))
        Assert.InRange(w.doc.Content.InlineShapes(2).Width, 399.5F, 400.5F)
    End Sub

    ''' <summary>
    ''' Auto-size is on with only the width enabled, so selecting the picture starts
    ''' timerAutoChangeFigSize. The loop pumps messages until the timer is disabled or 3 seconds
    ''' have passed. The range is centred on 141.7 points, which is 5 × 72 / 2.54, the width of 5
    ''' cm.
    ''' </summary>
    <Fact>
    Public Sub SelectedFigureTakesTheSetWidthWhenAutoSizeIsOn()
        Dim w = Open("{pic 400x300}")
        SetMember(w.mf, "AutoChangePicSize", True)
        SetMember(w.mf, "ChangePicHeight", False)
        SetMember(w.mf, "ChangePicWidth", True)
        w.mf.PicSize.width = 5
        SelectText(w.doc, 0, 1)
        Dim timer = DirectCast(Member(w.mf, "timerAutoChangeFigSize"), Timer)
        Dim until = Now.AddSeconds(3)
        While timer.Enabled AndAlso Now < until
            Application.DoEvents()
        End While
        ' Auto-size is switched off before the assertion, so the setting does not stay on for
        ' later selection changes.
        SetMember(w.mf, "AutoChangePicSize", False)
        Assert.InRange(w.doc.Content.InlineShapes(1).Width, 141.2F, 142.2F)
    End Sub

    <Fact>
    Public Sub ThreeLineTable()
        ' The caret goes to the start of the empty second paragraph, so the table is built there.
        ' One table with a top border other than none must result.
        Dim w = Open("表前。", "")
        Dim last = w.doc.Content.Paragraphs(2).Range
        SelectText(w.doc, last.Start, last.Start)
        Click(w.mf, "tsmiThreeLineTab")
        Assert.Equal(1, w.doc.Tables.Count)
        Assert.NotEqual(Word.WdLineStyle.wdLineStyleNone, w.doc.Tables(1).Borders(Word.WdBorderType.wdBorderTop).LineStyle)
    End Sub

    ''' <summary>
    ''' Both endnotes are converted. All endnotes are removed, the citations in the text become [1]
    ''' and [2] in order of appearance, and each list entry reads "[n] " followed by the endnote's
    ''' text. The list is fenced by the _RefsStartLoc and _RefsEndLoc bookmarks.
    ''' </summary>
    <Fact>
    Public Sub EndnotesBecomeTheReferenceList()
        Dim w = Open("甲文{en 张三. 论文甲[J]. 学报, 2020.}，乙文{en 李四. 专著乙[M]. 北京, 2019.}。")
        SelectText(w.doc, 0, 0)
        Click(w.mf, "tsmiConvertEN2LP")
        Assert.Equal(0, w.doc.Endnotes.Count)
        Dim ps = Paras(w.doc)
        Assert.Equal("甲文[1]，乙文[2]。", ps(0))
        Assert.Contains("[1] 张三. 论文甲[J]. 学报, 2020.", ps)
        Assert.Contains("[2] 李四. 专著乙[M]. 北京, 2019.", ps)
        Assert.True(w.doc.Bookmarks.Exists("_RefsStartLoc"))
        Assert.True(w.doc.Bookmarks.Exists("_RefsEndLoc"))
    End Sub

    <Fact>
    Public Sub ConsecutiveEndnoteCitationsMergedThenSplit()
        ' The brackets around each endnote make three adjacent citations.
        Dim w = Open("见[{en 甲. 论文[J]. 2020.}][{en 乙. 专著[M]. 2019.}][{en 丙. 报告[R]. 2018.}]。")
        ' RefListPara is False here, so the endnote form of the citations is used.
        w.mf.RefListPara = False
        Dim refs = DirectCast(Member(w.mf, "tsmiRefs"), ToolStripMenuItem)
        ' Before each click the Refs drop-down is opened and closed, as it would be in use. The
        ' toggle click must then return 0.
        Dim toggle = Sub()
                         refs.ShowDropDown()
                         refs.HideDropDown()
                         Assert.Equal(0, Click(w.mf, "tsmiConsecToggleMerge"))
                     End Sub
        SelectText(w.doc, 1, 1)
        toggle()
        ' Range.Text shows each endnote reference mark as ChrW(2). After merging, the text keeps
        ' only the first and last marks with a dash between them, yet the count of 3 shows that no
        ' endnote was deleted.
        Assert.Equal("见[" & ChrW(2) & "-" & ChrW(2) & "]。", Paras(w.doc)(0))
        Assert.Equal(3, w.doc.Endnotes.Count)
        toggle()
        Assert.Equal("见[" & ChrW(2) & "][" & ChrW(2) & "][" & ChrW(2) & "]。", Paras(w.doc)(0))
        ' After splitting, three marks show again, and the second endnote still holds 乙's text, so
        ' the order survived the round trip.
        Assert.StartsWith("乙. 专著", w.doc.Endnotes(2).Range.Text)
        ' Four citations at the very start of the document: the run's left end is the document's start.
        w = Open("[{en 甲.}][{en 乙.}][{en 丙.}][{en 丁.}]。")
        w.mf.RefListPara = False
        ' VB lambdas capture the variables themselves, so reassigning w and refs points the
        ' existing toggle at the new form and document. The run starts at offset 0, and after the
        ' split no helper fields may remain.
        refs = DirectCast(Member(w.mf, "tsmiRefs"), ToolStripMenuItem)
        SelectText(w.doc, 1, 1)
        toggle()
        Assert.Equal("[" & ChrW(2) & "-" & ChrW(2) & "]。", Paras(w.doc)(0))
        toggle()
        Assert.Equal("[" & ChrW(2) & "][" & ChrW(2) & "][" & ChrW(2) & "][" & ChrW(2) & "]。", Paras(w.doc)(0))
        Assert.Equal(0, w.doc.Fields.Count)
        Assert.StartsWith("丙.", w.doc.Endnotes(3).Range.Text)
    End Sub

    <Fact>
    Public Sub ListParagraphCitationsMergedThenSplit()
        Dim w = Open("@list 列表段落=[%1]", "见{REF _Ref1 \n \h|[1]}{REF _Ref2 \n \h|[2]}{REF _Ref3 \n \h|[3]}。",
                     "[列表段落]{bm _Ref1}甲{/bm _Ref1}", "[列表段落]{bm _Ref2}乙{/bm _Ref2}", "[列表段落]{bm _Ref3}丙{/bm _Ref3}")
        ' Updating the fields computes the REF results [1], [2] and [3] from the bookmarked list
        ' paragraphs.
        w.doc.Fields.Update()
        Dim refs = DirectCast(Member(w.mf, "tsmiRefs"), ToolStripMenuItem)
        Dim toggleAt = Sub(p As Integer)
                           SelectText(w.doc, p, p)
                           refs.ShowDropDown()
                           refs.HideDropDown()
                           Assert.Equal(0, Click(w.mf, "tsmiConsecToggleMerge"))
                       End Sub
        ' The caret goes one character into the first field's result. Merging must turn the three
        ' citations into "[1-3]".
        toggleAt(w.doc.Fields(1).Result.Start + 1)
        Assert.Equal("见[1-3]。", Paras(w.doc)(0))
        Dim dash = w.doc.Content
        ' Find.Execute moves the dash range onto the match, so its Start is where the caret goes
        ' for the split. The split must restore the three fields in the first paragraph.
        dash.Find.Execute(FindText:="-")
        toggleAt(dash.Start)
        Assert.Equal("见[1][2][3]。", Paras(w.doc)(0))
        Assert.Equal(3, w.doc.Content.Paragraphs(1).Range.Fields.Count)
    End Sub

    <Fact>
    Public Sub RightClickSwitchesTheReferenceFormat()
        Dim w = Open("参考文献：", "", "")
        Dim fmt = DirectCast(Member(w.mf, "tsmiRefFormat"), ToolStripMenuItem)
        ' OnMouseDown is protected on ToolStripItem, so it is invoked through reflection to
        ' deliver a right-button press to tsmiRefFormat.
        Dim rightDown = Sub() GetType(ToolStripItem).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).
                                  Invoke(fmt, {New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
        ' Each round right-clicks, moves the caret to the start of paragraph 2 and then 3, and
        ' inserts a monograph entry. The two entries must differ, so the right-click switches the
        ' format between rounds.
        For p = 2 To 3
            rightDown()
            SelectText(w.doc, w.doc.Content.Paragraphs(p).Range.Start, w.doc.Content.Paragraphs(p).Range.Start)
            Click(w.mf, "tsmiRefFormat")
            Click(w.mf, "tsmiMonograph")
        Next
        Dim ps = Paras(w.doc)
        Assert.NotEqual("", ps(1))
        Assert.NotEqual(ps(1), ps(2))
        ' The tooltip must match the simplified or the detailed resource text, whichever
        ' RefFormatSimplified now selects.
        Assert.Equal(If(CBool(Member(w.mf, "RefFormatSimplified")), TadStrings.tttMonograph, TadStrings.tttMonographDetail),
                     DirectCast(Member(w.mf, "tsmiMonograph"), ToolStripMenuItem).ToolTipText)
    End Sub

    <Fact>
    Public Sub FieldCodesShownAndHidden()
        Dim w = Open("图{SEQ 图 \* ARABIC|1}")
        ' Each click flips the active window's ShowFieldCodes, so two clicks return it to off.
        Click(w.mf, "tsmiFieldsShowCode")
        Assert.True(w.doc.ActiveWindow.View.ShowFieldCodes)
        Click(w.mf, "tsmiFieldsShowCode")
        Assert.False(w.doc.ActiveWindow.View.ShowFieldCodes)
    End Sub

    <Fact>
    Public Sub FooterTotalPages()
        ' The page marker makes two pages, and the _LastPage bookmark sits on the second. Caret 2
        ' lies before "页".
        Dim w = Open("第 页", "---page---", "{bm _LastPage/}第二页。")
        SelectText(w.doc, 2, 2)
        Click(w.mf, "tsmiFooterPageTotal")
        ' The total is read through a PAGEREF to _LastPage.
        Assert.Contains(w.doc.Fields.Cast(Of Word.Field), Function(f) f.Code.Text.Contains("PAGEREF _LastPage"))
    End Sub

    <Fact>
    Public Sub BookmarkInsertedFromTheList()
        Dim w = Open("见", "")
        ' Each bmList entry is a name and text pair added through late binding. The insert must
        ' create the named bookmark with exactly that text as its range.
        Member(w.mf, "bmList").Add(New String() {"书签甲", "文字甲"})
        SelectText(w.doc, 1, 1)
        Click(w.mf, "tsmiBmInsert")
        Assert.True(w.doc.Bookmarks.Exists("书签甲"))
        Assert.Equal("文字甲", w.doc.Bookmarks("书签甲").Range.Text)
    End Sub

    <Fact>
    Public Sub CaptionFormatUpdated()
        Dim w = Open("正文。")
        ' The first figure caption parameter set is read before the update. The click must return
        ' 1, and the far-east font of the caption style must then equal that set's font name.
        Dim fig = Member(w.mf, "CapParsForFig")(0)
        Assert.Equal(1, Click(w.mf, "tsmiUpdateCaptionFormat"))
        Assert.Equal(CStr(fig.fontName), StyleOf(w.doc, fig.styleName).Font.NameFarEast)
    End Sub

    <Fact>
    Public Sub StyleAddedToTheGallery()
        Dim w = Open("[正文]普通段落。")
        SelectText(w.doc, 1, 1)
        ' QuickStyle is cleared first, so the assertion proves the click sets it.
        StyleOf(w.doc, "正文").QuickStyle = False
        Click(w.mf, "tsmiAddStyle")
        Assert.True(StyleOf(w.doc, "正文").QuickStyle)
    End Sub

    <Fact>
    Public Sub QuickCaptionUnderAFigure()
        Dim w = Open("{pic 200x100}", "")
        ' Offsets 0 to 1 select the inline picture. The quick caption must add a SEQ field.
        SelectText(w.doc, 0, 1)
        Click(w.mf, "tsmiQuickCap")
        Assert.Contains(w.doc.Fields.Cast(Of Word.Field), Function(f) f.Code.Text.Contains("SEQ"))
    End Sub

    <Fact>
    Public Sub RecordThenReturnToTheLocation()
        Dim w = Open("第一段。", "第二段。", "第三段。")
        ' The recorded caret is 2. Content.End - 1 lies before the final paragraph mark, and the
        ' menu item must bring the caret back to exactly 2.
        SelectText(w.doc, 2, 2)
        Click(w.mf, "btnRecordLoc")
        SelectText(w.doc, w.doc.Content.End - 1, w.doc.Content.End - 1)
        Click(w.mf, "tsmiRecordLoc")
        Assert.Equal(2, w.doc.Application.Selection.Start)
    End Sub

    <Fact>
    Public Sub ReturnToTheLocationBeforeAJump()
        Dim w = Open("甲{REF _TadItm1 \r \h|[1]}。", "[标题 1]{bm _RefsStartLoc/}参考文献", "[参考文献]{bm _TadItm1}李四. 专著乙.{/bm _TadItm1}", "{bm _RefsEndLoc/}")
        ' The caret goes two characters into the reference entry. Jumping back must land in the
        ' first paragraph, where the REF to _TadItm1 is, and return 0.
        Dim item = w.doc.Content.Paragraphs(3).Range.Start + 2
        SelectText(w.doc, item, item)
        Assert.Equal(0, Run(w.mf, "AddinReturnRefCRLoc"))
        Assert.True(w.doc.Application.Selection.End < w.doc.Content.Paragraphs(1).Range.End)
        ' Return-before-jump must restore the exact caret from before the jump.
        Assert.Equal(0, Click(w.mf, "tsmiReturnLocB4Jump"))
        Assert.Equal(item, w.doc.Application.Selection.Start)
    End Sub

    <Fact>
    Public Sub CheckBoxInserted()
        Dim w = Open("同意")
        SelectText(w.doc, 2, 2)
        Click(w.mf, "tsmiInsertCheckBox")
        ' IndexOfAny returns -1 when neither box glyph is present, so one comparison checks both
        ' that a box exists and that it sits at offset 2, right after "同意".
        Assert.True(w.doc.Content.Text.IndexOfAny({"☐"c, "☑"c}) = 2)
    End Sub

    <Fact>
    Public Sub DrawerMaterialAndRecentCommand()
        Dim w = Open("a  b", "")
        ' The copper material is stored as 3, checks its menu item and paints the drawer
        ' background Chocolate, which is checked at pixel 1,1.
        Click(w.mf, "tsmiCopper")
        Assert.Equal(3, CInt(Member(w.mf, "DrawerMat")))
        Assert.True(DirectCast(Member(w.mf, "tsmiCopper"), ToolStripMenuItem).Checked)
        Assert.Equal(Color.Chocolate.ToArgb, DirectCast(w.mf.BackgroundImage, Bitmap).GetPixel(1, 1).ToArgb)
        SelectText(w.doc, 0, 4)
        ' Both spaces of "a  b" go, leaving "ab".
        Click(w.mf, "tsmiDelSpaces")
        Assert.Equal("ab", w.doc.Content.Paragraphs(1).Range.Text.TrimEnd(ChrW(13)))
        ' Inserting " c" at offset 2 gives "ab c". The recently used item then repeats the space
        ' removal and must yield "abc".
        w.doc.Range(2, 2).InsertAfter(" c")
        SelectText(w.doc, 0, 4)
        Click(w.mf, "tsmiRecentlyUsed")
        Assert.Equal("abc", w.doc.Content.Paragraphs(1).Range.Text.TrimEnd(ChrW(13)))
    End Sub

    <Fact>
    Public Sub AutoRefInsertedWhenSelectionMoves()
        ' created4mRibbon is forced on through reflection before the run.
        Dim w = Open("[标题 1]绪论", "正文见。")
        SetMember(w.mf, "created4mRibbon", True)
        ' In "绪论\r正文见。", "见" is at 5, so p is 6, just after it.
        Dim p = w.doc.Content.Text.IndexOf("见"c) + 1
        SelectText(w.doc, p, p)
        Run(w.mf, "AddinRecInsRef")
        Assert.True(CBool(Member(w.mf, "autoRefInserting")))
        ' Moving the selection to the heading at 0 finishes the insert and clears
        ' autoRefInserting.
        RunJob(Sub() SelectText(w.doc, 0, 0))
        Assert.False(CBool(Member(w.mf, "autoRefInserting")))
        Dim f = w.doc.Fields.Cast(Of Word.Field).Single(Function(x) x.Code.Text.Contains("REF _TadHea"))
        ' The field's code starts one past its begin character, so Code.Start - 1 = p puts the
        ' inserted REF to the heading exactly at the recorded caret.
        Assert.Equal(p, f.Code.Start - 1)
    End Sub

    <Fact>
    Public Sub TypeLabelsPopUpOnASelectedPlaceholder()
        Dim w = Open("张三. 论文排版[{MACROBUTTON NoMacro 文献类型标识|文献类型标识}].")
        SetMember(w.mf, "AutoPopRefTypeOptions", True)
        ' With AutoPopRefTypeOptions on, selecting the MACROBUTTON placeholder field starts
        ' timerShowCms.
        w.doc.Fields(1).Select()
        Dim timer = DirectCast(Member(w.mf, "timerShowCms"), Timer)
        Assert.True(timer.Enabled)
        ' The tick records the foreground window (user32, Windows only) before the menu: what follows it runs here.
        timer.Stop()
        SetMember(w.mf, "AutoPopRefTypeOptions", False)
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        ' The private check is invoked through reflection and must find the placeholder field
        ' still selected.
        Assert.True(CBool(GetType(MainForm).GetMethod("IsRTLfieldSelected", flags).Invoke(w.mf, Nothing)))
        ' The menu is shown directly, closed, and then its monograph label is clicked. The
        ' placeholder must be replaced by M inside the brackets.
        Run(w.mf, "ShowCmsRefTypeLabelsAtMousePos")
        Dim menu = DirectCast(Member(w.mf, "cmsRefTypeLabels"), ContextMenuStrip)
        Assert.True(menu.Visible)
        menu.Close()
        Click(w.mf, "tsmiMonographTL")
        Assert.Equal("张三. 论文排版[M].", Paras(w.doc)(0))
    End Sub

    <Fact>
    Public Sub CellsThenRowsSwitchedWhenSelectionMoves()
        Dim w = Open("| 甲 | 乙 |", "| 丙 | 丁 |")
        SetMember(w.mf, "created4mRibbon", True)
        Dim tbl = w.doc.Tables(1)
        ' Each switch selects the source cell, runs the commit routine, and moves the selection to
        ' the target inside RunJob. The switching flag must be cleared afterwards.
        Dim switch = Sub(commit As String, from As Word.Cell, [to] As Word.Cell)
                         from.Range.Select()
                         Run(w.mf, commit)
                         RunJob(Sub() [to].Range.Select())
                         Assert.False(CBool(Member(w.mf, "autoRngSwitching")))
                     End Sub
        switch("CommitSwitchRngTableCells", tbl.Cell(1, 1), tbl.Cell(2, 2))
        ' After the cell switch the table reads 丁, 乙 in row 1 and 丙, 甲 in row 2.
        Assert.StartsWith("丁", tbl.Cell(1, 1).Range.Text)
        Assert.StartsWith("甲", tbl.Cell(2, 2).Range.Text)
        switch("CommitSwitchRngTableRows", tbl.Cell(1, 2), tbl.Cell(2, 1))
        ' The row switch swaps the two rows, giving 丙, 甲, 丁, 乙 in reading order. TrimEnd drops the
        ' end-of-cell marker, CR followed by ChrW(7).
        Assert.Equal({"丙", "甲", "丁", "乙"}, tbl.Range.Cells.Cast(Of Word.Cell).Select(Function(c) c.Range.Text.TrimEnd(ChrW(13), ChrW(7))))
    End Sub

End Class
