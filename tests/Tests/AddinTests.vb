Imports System.Reflection
Imports Microsoft.Office.Tools.Ribbon
Imports WordAddIn_TAD
Imports WordStandIn
Imports Xunit

' The tests share one Word stand-in (its running application) and the engine's global TAD.mf.

''' <summary>
''' The two add-ins loaded the way Word loads them, in the Word stand-in, on a fresh machine: the
''' settings store is made in a temporary folder.
''' </summary>
Friend Module AddinHost
    Public ReadOnly Custom As Array = New Object() {}

    Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", IO.Path.Combine(IO.Path.GetTempPath(), "tad-addin-tests-" & Guid.NewGuid.ToString("N")))
    End Sub

    Function OpenDoc(ParamArray lines As String()) As WdDocument
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        IO.File.WriteAllLines(path, lines)
        Return CType(WdApplication.Current.Documents.Open(CObj(path)), WdDocument)
    End Function

    Public ReadOnly Thesis As String() = {
        "@list 标题 1=第%1章;标题 2=%1.%2",
        "[标题 1]绪论",
        "[标题 2]研究背景",
        "论文抽屉用于排版学位论文，本段  是正文{en 张三. 论文排版[M]. 北京: 某出版社, 2020.}。",
        "{pic 200x120}",
        "[题注]图 {SEQ 图 \* ARABIC|1} 系统结构",
        "[标题 2]研究内容",
        "表 {SEQ 表 \* ARABIC|1} 列出了{bm 对比}三种方法的对比{/bm 对比}。",
        "| 方法 | 精度 |",
        "| A | 0.91 |",
        "[标题 1]结论",
        "本文的结论见 {REF 对比 \h|三种方法的对比}。"}

    Function LoadCom(Optional invalidated As List(Of String) = Nothing) As Connect
        If WdApplication.Current.DocumentList.Count = 0 Then OpenDoc(Thesis)
        Dim c As New Connect
        c.OnConnection(WdApplication.Current, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, Custom)
        c.GetCustomUI("Microsoft.Word.Document")
        c.Ribbon_Load(New HostRibbonUI(Sub(id) invalidated?.Add(id)))
        c.OnStartupComplete(Custom)
        Return c
    End Function

    ''' <summary>
    ''' Behind the licence gate: what Start add-in runs once the gate allows use.
    ''' </summary>
    Function StartedCom() As Connect
        Dim c = LoadCom()
        Member(c, "mf").PrepareAddin()
        Return c
    End Function

    Sub ClickCom(c As Connect, id As String)
        c.RibbonButton_OnAction(New HostRibbonControl(id))
    End Sub

    ''' <summary>
    ''' Runs a ribbon action as a user answers its dialogs: each modal window that opens gets the
    ''' answer (OK, or Yes for a question); the windows' titles are returned.
    ''' </summary>
    Function RunJob(job As Action, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim answerOpen As Threading.TimerCallback = Sub(o As Object)
                             Try
                                 For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.IsHandleCreated).ToList()
                                     If answered.Add(f) Then
                                         seen.Add(f.Text & ": " & MessageOf(f))
                                         f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = answer))
                                     End If
                                 Next
                             Catch ex As InvalidOperationException
                             End Try
                         End Sub
        Using t As New Threading.Timer(answerOpen, Nothing, 300, 300)
            job()
        End Using
        Return seen
    End Function

    ''' <summary>
    ''' The text of a message box (a private field of Mono's message box window).
    ''' </summary>
    Private Function MessageOf(f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(fld Is Nothing, "", CStr(fld.GetValue(f)))
    End Function

    ''' <summary>
    ''' Selects the first occurrence of text, as a user does before a ribbon command.
    ''' </summary>
    Sub SelectFound(doc As WdDocument, text As String)
        Dim r = doc.Content
        Assert.True(r.Find.Execute(FindText:=CObj(text)), text)
        r.Select()
    End Sub

    Sub PlaceCursor(doc As WdDocument, text As String)
        SelectFound(doc, text)
        WdApplication.Current.Selection.Collapse()
    End Sub

    Function LoadVsto(ByRef addin As ThisAddIn) As Dictionary(Of String, RibbonControl)
        If WdApplication.Current.DocumentList.Count = 0 Then OpenDoc(Thesis)
        addin = New ThisAddIn(New Microsoft.Office.Tools.Word.ApplicationFactory, WdApplication.Current)
        addin.OnStartup()
        Dim r = addin.CreateRibbonObjects()(0)
        r.PerformLoad()
        Dim all As New Dictionary(Of String, RibbonControl)
        For Each t In r.Tabs
            For Each g In t.Groups
                all(g.Name) = g
                AddItems(g.Items, all)
            Next
        Next
        Return all
    End Function

    Private Sub AddItems(items As IEnumerable(Of RibbonControl), all As Dictionary(Of String, RibbonControl))
        For Each c In items
            all(c.Name) = c
            If TypeOf c Is RibbonMenu Then AddItems(CType(c, RibbonMenu).Items, all)
            If TypeOf c Is RibbonSplitButton Then AddItems(CType(c, RibbonSplitButton).Items, all)
        Next
    End Sub
End Module

Public Class AddinTests

    <Fact>
    Public Sub ComAddinLoadsItsRibbonAndEveryCallbackExists()
        Dim c = LoadCom()
        Assert.NotNull(Member(c, "mf"))
        Dim xml = XDocument.Parse(c.GetCustomUI("Microsoft.Word.Document"))
        Assert.False(c.RibbonControl_GetEnabled(New HostRibbonControl("sbCreateTemplate__btn")))
        Assert.True(c.RibbonControl_GetVisible(New HostRibbonControl("rbStartAddin")))
        Dim els = xml.Descendants().ToList()
        Member(c, "mf").PrepareAddin()
        For Each dm In xml.Descendants().Where(Function(x) x.Name.LocalName = "dynamicMenu").ToList()
            els.AddRange(XDocument.Parse(c.DynamicMenu_GetContent(New HostRibbonControl(dm.@id))).Descendants())
        Next
        Dim callbacks = els.SelectMany(Function(x) x.Attributes()).Where(Function(a) a.Name.LocalName.StartsWith("on") OrElse a.Name.LocalName.StartsWith("get"))
        For Each cb In callbacks.Select(Function(a) a.Value).Distinct()
            Assert.True(GetType(Connect).GetMethod(cb) IsNot Nothing, cb)
        Next
        For Each el In els.Where(Function(x) x.@getLabel IsNot Nothing)
            Assert.False(String.IsNullOrEmpty(c.RibbonControl_GetLabel(New HostRibbonControl(el.@id))), el.@id)
        Next
        Assert.NotNull(c.RibbonControl_GetImage(New HostRibbonControl("sbTAD__btn")))
        c.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, Custom)
    End Sub

    <Fact>
    Public Sub ComStartAddinRunsTheLicenceGate()
        Dim invalidated As New List(Of String)
        Dim c = LoadCom(invalidated)
        ClickCom(c, "rbStartAddin")
        Dim mf = Member(c, "mf")
        Assert.True(mf.ribbonUseAllowed)
        Assert.True(mf.bUnreged)
        Assert.True(c.RibbonControl_GetEnabled(New HostRibbonControl("sbCreateTemplate__btn")))
        Assert.False(c.RibbonControl_GetVisible(New HostRibbonControl("rbStartAddin")))
        Assert.Contains(Nothing, invalidated)
    End Sub

    <Fact>
    Public Sub VstoAddinLoadsThenStartAddinRunsTheLicenceGate()
        Dim addin As ThisAddIn = Nothing
        Dim ctl = LoadVsto(addin)
        Assert.All(ctl.Values.Where(Function(x) Not TypeOf x Is RibbonSeparator), Sub(x) Assert.False(String.IsNullOrEmpty(x.Label), x.Name))
        Assert.False(ctl("sbCreateTemplate").Enabled)
        Assert.True(ctl("rbStartAddin").Enabled)
        CType(ctl("rbStartAddin"), RibbonButton).PerformClick()
        Assert.True(addin.mf.ribbonUseAllowed)
        Assert.True(ctl("sbCreateTemplate").Enabled)
        Assert.False(ctl("rbStartAddin").Visible)
        CType(ctl("mnuFormat"), RibbonMenu).PerformItemsLoading()
        Assert.False(ctl("rbRegulateLayouts").Enabled)
        addin.OnShutdown()
    End Sub

    <Fact>
    Public Sub ComRegulateLayoutsRefusedWhenUnregistered()
        Dim c = LoadCom()
        ClickCom(c, "rbStartAddin")
        Dim menu = XDocument.Parse(c.DynamicMenu_GetContent(New HostRibbonControl("mnuFormat")))
        Assert.Equal("RibbonControl_GetEnabled", menu.Descendants().Single(Function(x) x.@id = "rbRegulateLayouts").@getEnabled)
        Assert.False(c.RibbonControl_GetEnabled(New HostRibbonControl("rbRegulateLayouts")))
    End Sub

    ' One job a group through the COM ribbon's callbacks, behind the licence gate (PrepareAddin).

    <Fact>
    Public Sub ShellDrawerSkinGallery()
        Dim invalidated As New List(Of String)
        Dim c = LoadCom(invalidated)
        c.Gallery_OnAction(New HostRibbonControl("gryDrawerMat"), "matWood", 2)
        Assert.Equal(2, Member(c, "mf").DrawerMat)
        Assert.Contains("sbTAD__btn", invalidated)
    End Sub

    <Fact>
    Public Sub ContentsInsertTableOfContents()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        RunJob(Sub() ClickCom(c, "sbInsertTOC__btn"))
        Assert.Contains("{ TOC \o ""1-3""", doc.ToText())
    End Sub

    <Fact>
    Public Sub ChapterCopyDownward()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        SelectFound(doc, "本段")
        RunJob(Sub() ClickCom(c, "rbCopyChapSecDownward"))
        Assert.Equal(2, Split(doc.ToText(), "研究背景").Length - 1)
    End Sub

    <Fact>
    Public Sub HeadingLevelSelectsParagraphs()
        Dim doc = OpenDoc("[标题 1]第1章 绪论", "[标题 2]1.1 研究背景", "正文。", "[标题 2]1.2 研究内容", "正文。")
        Dim c = StartedCom()
        Dim dialogs = RunJob(Sub() ClickCom(c, "rbHeadingNumLvl2"))
        Assert.Empty(dialogs)
        Assert.Contains("研究", WdApplication.Current.Selection.Text)
    End Sub

    <Fact>
    Public Sub HeadingTypedNumberCleared()
        Dim doc = OpenDoc("@list 标题 1=第%1章;标题 2=%1.%2", "[标题 1]绪论", "[标题 2]1.2 研究背景")
        Dim c = StartedCom()
        SelectFound(doc, "1.2 研究背景")
        RunJob(Sub() ClickCom(c, "rbClearTextNum"))
        Assert.Contains("[标题 2]研究背景", doc.ToText())
    End Sub

    <Fact>
    Public Sub ChapterNumberingChinese()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        SelectFound(doc, "绪论")
        RunJob(Sub() ClickCom(c, "rbChapNumStyleChinese"))
        Assert.Contains("标题 1=第%1章!39", doc.ToText())
    End Sub

    <Fact>
    Public Sub ParagraphDeleteSpaces()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        SelectFound(doc, "本段  是正文")
        RunJob(Sub() ClickCom(c, "rbDelSpaces"))
        Assert.Contains("本段是正文", doc.ToText())
    End Sub

    <Fact>
    Public Sub FigureAdjustWidth()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        doc.Content.InlineShapes(1).Select()
        RunJob(Sub() ClickCom(c, "rbAdjustWidth"))
        Assert.Equal(WdApplication.Current.CentimetersToPoints(Member(c, "mf").PicSize.width), doc.Content.InlineShapes(1).Width, 1)
    End Sub

    <Fact>
    Public Sub TableThreeLineTable()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        SelectFound(doc, "本文的结论")
        RunJob(Sub() ClickCom(c, "sbThreeLineTab__btn"))
        Assert.Equal(2, doc.Tables.Count)
    End Sub

    <Fact>
    Public Sub ReferencesSelectAll()
        Dim doc = OpenDoc("[标题 1]绪论", "排版工作繁琐[1]。", "[标题 1]参考文献{bm _RefsStartLoc/}",
                          "张三. 论文排版[M]. 北京: 某出版社, 2020.", "李四. 排版研究[J]. 某学报, 2021.", "{bm _RefsEndLoc/}")
        Dim c = StartedCom()
        Dim dialogs = RunJob(Sub() ClickCom(c, "rbSelectAllRefs"))
        Assert.Empty(dialogs)
        Assert.Equal("张三. 论文排版[M]. 北京: 某出版社, 2020." & vbCr & "李四. 排版研究[J]. 某学报, 2021." & vbCr, WdApplication.Current.Selection.Text)
    End Sub

    <Fact>
    Public Sub ReferenceTypeLabel()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "结论见")
        RunJob(Sub() ClickCom(c, "rbMonographTL"))
        Assert.Contains("本文的M结论见", doc.ToText())
    End Sub

    <Fact>
    Public Sub ConsecutiveCitationsMerged()
        Dim doc = OpenDoc("见[{en 甲. 论文[J]. 2020.}][{en 乙. 专著[M]. 2019.}][{en 丙. 报告[R]. 2018.}]。")
        Dim c = StartedCom()
        Member(c, "mf").RefListPara = False
        doc.Range(1, 1).Select()
        c.DynamicMenu_GetContent(New HostRibbonControl("mnuConsec"))
        Assert.Equal("连续引用 合并 (&D)", c.RibbonControl_GetLabel(New HostRibbonControl("rbConsecToggleMerge")))
        Assert.Empty(RunJob(Sub() ClickCom(c, "rbConsecToggleMerge")))
        Assert.StartsWith("见[" & ChrW(2) & "-" & ChrW(2) & "]", doc.Content.Text)
    End Sub

    <Fact>
    Public Sub FieldsConvertToText()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        doc.Content.Select()
        RunJob(Sub() ClickCom(c, "rbFieldsUnlink"), DialogResult.Yes)
        Assert.DoesNotContain("{SEQ", doc.ToText())
    End Sub

    <Fact>
    Public Sub FieldInsertPageNumber()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "结论见")
        RunJob(Sub() ClickCom(c, "rbFooterPageNum"))
        Assert.Contains("{ PAGE ", doc.ToText())
    End Sub

    <Fact>
    Public Sub PageLandscapeSection()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        SelectFound(doc, "本文的结论")
        RunJob(Sub() ClickCom(c, "rbPageLandscape"))
        Assert.Contains("---section---", doc.ToText())
        PlaceCursor(doc, "本文的结论")
        Assert.Equal(1, CInt(WdApplication.Current.Selection.PageSetup.Orientation))
    End Sub

    <Fact>
    Public Sub CaptionForFigure()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "本文的结论见")
        RunJob(Sub() ClickCom(c, "rbFigCap"))
        Assert.Contains("SEQ 图 \* ARABIC \s 1", doc.ToText())
    End Sub

    <Fact>
    Public Sub CrossReferenceRecordAndInsert()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        SelectFound(doc, "研究内容")
        RunJob(Sub() ClickCom(c, "rbRecordRef"))
        PlaceCursor(doc, "本文的结论")
        RunJob(Sub() ClickCom(c, "rbInsertRef"))
        Assert.Contains("{ REF _TadHea", doc.ToText())
    End Sub

    <Fact>
    Public Sub HeaderHeadingSwitchNestsItsFields()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        Dim view = doc.ActiveWindow.ActivePane.View
        view.SeekView = Microsoft.Office.Interop.Word.WdSeekView.wdSeekCurrentPageHeader
        SelectFound(doc, "研究内容")
        RunJob(Sub() ClickCom(c, "rbRecordRef"))
        view.SeekView = Microsoft.Office.Interop.Word.WdSeekView.wdSeekCurrentPageHeader
        RunJob(Sub() ClickCom(c, "rbHeadingSwitch"))
        Dim header = doc.ToText().Split(vbLf(0)).Single(Function(l) l.StartsWith("@header "))
        Assert.StartsWith("@header { IF { =MOD({ PageRef _TadHea", header)
        Assert.EndsWith("{ StyleRef ""标题 2"" |研究背景}"" |第1章 绪论}", header)
    End Sub

    <Fact>
    Public Sub EditReferencesEndnoteStyle()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "结论见")
        RunJob(Sub() ClickCom(c, "rbEditRefsEndNote"))
        Assert.Equal(2, doc.Endnotes.Count)
    End Sub

    <Fact>
    Public Sub MinorInsertCheckBox()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "结论见")
        RunJob(Sub() ClickCom(c, "rbInsertCheckBox"))
        Assert.Contains("本文的☐结论见", doc.ToText())
    End Sub

    <Fact>
    Public Sub TemplateCreate()
        OpenDoc(Thesis)
        Dim c = StartedCom()
        Dim docs = WdApplication.Current.DocumentList
        Dim n = docs.Count
        RunJob(Sub() ClickCom(c, "sbCreateTemplate__btn"))
        Assert.Equal(n + 1, docs.Count)
        Assert.Contains("{ TOC \o ""1-3""", docs.Last.ToText())
        Assert.Contains("[标题 1]章标题", docs.Last.ToText())
        ' A thesis template with its table of contents turned off.
        Member(Member(c, "mf"), "ThesisTemplateSetups")(0).templateComponents.contentsAdded = False
        Assert.Contains(RunJob(Sub() ClickCom(c, "sbCreateTemplate__btn")), Function(d) d.EndsWith("论文模板创建完成。"))
        Assert.DoesNotContain("{ TOC \o", docs.Last.ToText())
    End Sub

    <Fact>
    Public Sub BookmarkListShowsTheWholeDocument()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "论文抽屉")
        RunJob(Sub() ClickCom(c, "rbBmShowList"))
        Dim form = Member(Member(c, "mf"), "bmForm")
        Assert.Contains("对比", CType(Member(form, "lboBmNames"), ListBox).Items.Cast(Of String))
        form.Close()
    End Sub

    <Fact>
    Public Sub BookmarkInsertFromCopiedList()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        Clipboard.SetText("_Tad对比 三种方法" & vbNewLine)
        PlaceCursor(doc, "本文的结论")
        c.DynamicMenu_GetContent(New HostRibbonControl("mnuBmManagement"))
        Assert.True(Member(c, "mf").bBmList)
        RunJob(Sub() ClickCom(c, "rbBmInsert"))
        Assert.Contains("{bm _Tad对比}三种方法{/bm _Tad对比}本文的结论见", doc.ToText())
    End Sub

    <Fact>
    Public Sub LayoutUpdate()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        Dim dialogs = RunJob(Sub() ClickCom(c, "rbUpdateLayouts"))
        Assert.Equal(WdApplication.Current.CentimetersToPoints(2.5F), doc.PageSetup.TopMargin, 2)
        Assert.Equal(WdApplication.Current.CentimetersToPoints(0.85F), StyleOf(doc, "正文").ParagraphFormat.FirstLineIndent, 2)
        Assert.Contains("更新格式完成", String.Join("", dialogs))
    End Sub

    <Fact>
    Public Sub StyleAddToQuickStyles()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "系统结构")
        StyleOf(doc, "题注").QuickStyle = False
        Dim dialogs = RunJob(Sub() ClickCom(c, "rbAddStyle"))
        Assert.Contains("题注", String.Join("", dialogs))
        Assert.True(StyleOf(doc, "题注").QuickStyle)
    End Sub

    <Fact>
    Public Sub NoteDeleteTheLast()
        Dim doc = OpenDoc("甲{fn 注一}乙{fn 注二}。")
        Dim c = StartedCom()
        doc.Range(3, 4).Select()
        RunJob(Sub() ClickCom(c, "rbDelNote"))
        Assert.Contains("甲{fn 注一}乙。", doc.ToText())
    End Sub

    <Fact>
    Public Sub NoteJumpToEndnote()
        Dim doc = OpenDoc(Thesis)
        Dim c = StartedCom()
        PlaceCursor(doc, "。")
        WdApplication.Current.Selection.MoveLeft()
        RunJob(Sub() ClickCom(c, "sbNoteJump__btn"))
        Assert.StartsWith("张", WdApplication.Current.Selection.Text)
    End Sub

    ' The VSTO ribbon where its path differs from the COM one: toggles kept in the controls, the
    ' table-switch tags, a dynamic menu's ItemsLoading.

    Private Function StartedVsto(ByRef addin As ThisAddIn) As Dictionary(Of String, RibbonControl)
        Dim ctl = LoadVsto(addin)
        addin.mf.PrepareAddin()
        Return ctl
    End Function

    <Fact>
    Public Sub VstoHeadingNumbersToggle()
        OpenDoc("[标题 1]第1章 绪论", "[标题 2]1.1 研究背景", "正文。", "[标题 2]1.2 研究内容", "正文。")
        Dim addin As ThisAddIn = Nothing
        Dim ctl = StartedVsto(addin)
        CType(ctl("sbHeadingLvlN"), RibbonSplitButton).PerformClick()
        Assert.Equal("标题编号", ctl("sbHeadingLvlN").Label)
        Assert.Equal("二级标题编号 (&2)", ctl("rbHeadingNumLvl2").Label)
        Assert.Empty(RunJob(Sub() CType(ctl("rbHeadingNumLvl2"), RibbonButton).PerformClick()))
        Assert.StartsWith("1.1", WdApplication.Current.Selection.Text)
    End Sub

    <Fact>
    Public Sub VstoTableSwitchToColumns()
        Dim doc = OpenDoc(Thesis)
        Dim addin As ThisAddIn = Nothing
        Dim ctl = StartedVsto(addin)
        PlaceCursor(doc, "0.91")
        Assert.Empty(RunJob(Sub() CType(ctl("rbTblSwitch2"), RibbonButton).PerformClick()))
        Assert.True(addin.mf.autoRngSwitching)
        Assert.True(CType(ctl("sbTblSwitch1"), RibbonSplitButton).Checked)
        Assert.Equal("列互换", ctl("sbTblSwitch1").Label)
        Assert.Equal("行互换 (&A)", ctl("rbTblSwitch2").Label)
        CType(ctl("sbTblSwitch1"), RibbonSplitButton).PerformClick()
        Assert.False(addin.mf.autoRngSwitching)
    End Sub

    <Fact>
    Public Sub VstoMultiFigureSameHeight()
        Dim doc = OpenDoc("[标题 1]绪论", "{pic 100x80}{pic 120x60}", "正文。")
        Dim addin As ThisAddIn = Nothing
        Dim ctl = StartedVsto(addin)
        doc.Content.Paragraphs(2).Range.Select()
        CType(ctl("mnuMultiFigLayout"), RibbonMenu).PerformItemsLoading()
        Assert.True(ctl("rbSameHeight").Enabled)
        RunJob(Sub() CType(ctl("rbSameHeight"), RibbonButton).PerformClick())
        Dim shapes = doc.Content.InlineShapes
        Assert.Equal(shapes(1).Height, shapes(2).Height)
    End Sub

End Class
