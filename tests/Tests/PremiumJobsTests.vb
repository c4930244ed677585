Imports ThesesAssistDrawer
Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

' The premium jobs, each through the routine its handler calls once the registration check is passed.
Public Class PremiumJobsTests

    ''' <summary>
    ''' The heading paragraph carries _RefsStartLoc and always comes second, after the citing
    ''' paragraph.
    ''' </summary>
    Private Const RefLines As String = "[标题 1]{bm _RefsStartLoc/}参考文献"

    Private Shared Function Refs(doc As Word.Document) As List(Of String)
        ' Skip(2) drops the citing paragraph and this heading. The non-empty filter drops the
        ' paragraph that holds only _RefsEndLoc.
        Return Paras(doc).Skip(2).Where(Function(p) p <> "").ToList
    End Function

    <Fact>
    Public Sub GateRefusesSortRefsWhenUnregistered()
        Dim w = Open("甲{REF _TadItm2 \r \h|[2]}。", RefLines, "[参考文献]{bm _TadItm1}李四. 专著乙.{/bm _TadItm1}",
                     "[参考文献]{bm _TadItm2}张三. 论文甲.{/bm _TadItm2}", "{bm _RefsEndLoc/}")
        ' The text is captured so the assertion can prove the refused job changed nothing.
        Dim before = w.doc.Content.Text
        Assert.False(w.mf.Registered OrElse w.mf.RegWhileTryIt)
        ' Without registration, the sort job must produce one message and leave the text
        ' unchanged.
        Assert.Equal(1, RunJob(AddressOf w.mf.AddinSortRefs).Count)
        Assert.Equal(before, w.doc.Content.Text)
    End Sub

    <Fact>
    Public Sub SortRefsByFirstCitation()
        Dim w = Open("@list 参考文献=[%1]", "甲文{REF _TadItm2 \r \h|[2]}，乙文{REF _TadItm1 \r \h|[1]}。", RefLines,
                     "[参考文献]{bm _TadItm1}李四. 专著乙.{/bm _TadItm1}", "[参考文献]{bm _TadItm2}张三. 论文甲.{/bm _TadItm2}", "{bm _RefsEndLoc/}")
        ' Regular sort orders by first citation. _TadItm2 is cited first, so 张三's entry moves to
        ' the top and the citations are renumbered to [1] and [2].
        SetMember(w.mf, "bRegularSort", True)
        Run(w.mf, "Prepare4SortRefsForm")
        Assert.Equal({"张三. 论文甲.", "李四. 专著乙."}, Refs(w.doc).ToArray)
        Assert.Equal("甲文[1]，乙文[2]。", Paras(w.doc)(0))
    End Sub

    <Fact>
    Public Sub SameRefsMerged()
        Dim w = Open("@list 参考文献=[%1]", "甲{REF _TadItm1 \r \h|[1]}乙{REF _TadItm2 \r \h|[2]}丙{REF _TadItm3 \r \h|[3]}。", RefLines,
                     "[参考文献]{bm _TadItm1}张三. 论文甲.{/bm _TadItm1}", "[参考文献]{bm _TadItm2}李四. 专著乙.{/bm _TadItm2}",
                     "[参考文献]{bm _TadItm3}张三. 论文甲.{/bm _TadItm3}", "{bm _RefsEndLoc/}")
        ' Entries 1 and 3 are identical. Merging must keep two entries and repoint the third REF
        ' in the citing paragraph to _TadItm1.
        w.mf.RefListPara = True
        Run(w.mf, "CommitSameRefsMerge")
        Assert.Equal({"张三. 论文甲.", "李四. 专著乙."}, Refs(w.doc).ToArray)
        Assert.Contains("_TadItm1", w.doc.Fields(3).Code.Text)
    End Sub

    <Fact>
    Public Sub ContinuedTableCaption()
        Dim w = Open("| 甲 | 乙 |", "")
        ' The caret goes to the start of the last paragraph, after the table. A continued caption
        ' must add a SEQ field and a bookmark whose name starts with _TadTxt.
        Dim last = w.doc.Content.Paragraphs(w.doc.Content.Paragraphs.Count).Range
        SelectText(w.doc, last.Start, last.Start)
        Run(w.mf, "CreateTabCapConti")
        Dim bm = CStr(Member(w.mf, "curBmName"))
        Assert.StartsWith("_TadTxt", bm)
        Assert.Contains(w.doc.Fields.Cast(Of Word.Field), Function(f) f.Code.Text.Contains("SEQ"))
        Assert.True(w.doc.Bookmarks.Exists(bm))
    End Sub

    <Fact>
    Public Sub WildcardSearchBookmarksMatches()
        Dim w = Open("见图1与图23。", "又见图4。")
        SelectText(w.doc, 0, 0)
        ' A new WildcardSearchForm is assigned before the call.
        w.mf.wsForm = New WildcardSearchForm
        ' In Word wildcards, @ means one or more of the preceding item, so "图[0-9]@" matches 图1,
        ' 图23 and 图4 across both paragraphs. The job must report 3 and leave Fig bookmarks in
        ' document order.
        Dim n = w.mf.BatSelByWildcardWord("图[0-9]@", 0, 0, "", False, False, False, False, 0, 0, False, False, "", False, False, bmPrefix:="Fig")
        Assert.Equal(3, n(0))
        Dim marks = From b As Word.Bookmark In w.doc.Bookmarks Where b.Name.StartsWith("Fig") Order By b.Range.Start Select b.Range.Text
        Assert.Equal({"图1", "图23", "图4"}, marks.ToArray)
    End Sub

    <Fact>
    Public Sub RegulateLayoutsAppliesStyles()
        Dim w = Open("@list 标题 1=第%1章;标题 2=%1.%2", "[目录 1]第1章 绪论", "{TOC \o ""1-2"" \h|1.1 研究背景}",
                     "第1章 绪论", "[标题 2]研究背景", "研究背景很重要，本文讨论它。")
        w.doc.Content.Select()
        ' The whole document is selected. The TOC entry keeps 目录 1, the TOC field line and the
        ' body become 正文, "第1章 绪论" becomes 标题 1, and the level-2 heading stays.
        Run(w.mf, "AddinRegulateLayouts")
        Dim styles = From p As Word.Paragraph In w.doc.Content.Paragraphs Select CType(p.Style, Word.Style).NameLocal
        Assert.Equal({"目录 1", "正文", "标题 1", "标题 2", "正文"}, styles.ToArray)
    End Sub
End Class
