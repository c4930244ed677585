' Word stand-in: the document's data (stories, styles, lists, notes, bookmarks, sections) and plain page layout.
Partial Public Class WdDocument
    Public Const NormalStyleName As String = "正文"
    Public ReadOnly Main As WdStory
    Public ReadOnly FootStory As WdStory
    Public ReadOnly EndStory As WdStory
    Public ReadOnly Separators As New Dictionary(Of Integer, WdStory)
    Public ReadOnly StyleList As New List(Of StyleData)
    Public ReadOnly BookmarkList As New List(Of NamedSpan)
    Public ReadOnly Editables As New List(Of NamedSpan)
    Public ReadOnly Maths As New List(Of NamedSpan)
    Public ReadOnly Controls As New List(Of NamedSpan)
    Public ReadOnly ShapeList As New List(Of WdShape)
    Public ReadOnly ListTemplateList As New List(Of ListTemplateData)
    Public LastSection As New SectionData
    Public FootOpts As New Dictionary(Of String, Object) From {{"NumberStyle", 0}, {"NumberingRule", 0}, {"StartingNumber", 1}}
    Public EndOpts As New Dictionary(Of String, Object) From {{"NumberStyle", 2}, {"NumberingRule", 0}, {"StartingNumber", 1}}
    Public FilePath As String = ""
    Public DocName As String
    Public FieldCodesShown As Boolean
    Public Protection As Integer = -1
    Private Shared docCount As Integer

    Private Shared ReadOnly DefaultFont As New Dictionary(Of String, Object) From {
        {"Name", "Times New Roman"}, {"NameAscii", "Times New Roman"}, {"NameOther", "Times New Roman"},
        {"NameFarEast", "宋体"}, {"Size", 10.5F}, {"Bold", 0}, {"Italic", 0}, {"Underline", 0}, {"Superscript", 0},
        {"Subscript", 0}, {"Hidden", 0}, {"Color", -16777216}, {"ColorIndex", 0}, {"CharacterWidth", 0}}
    Private Shared ReadOnly DefaultPara As New Dictionary(Of String, Object) From {
        {"Alignment", 3}, {"LeftIndent", 0.0F}, {"RightIndent", 0.0F}, {"FirstLineIndent", 0.0F},
        {"CharacterUnitFirstLineIndent", 0.0F}, {"CharacterUnitLeftIndent", 0.0F}, {"SpaceBefore", 0.0F},
        {"SpaceAfter", 0.0F}, {"LineUnitBefore", 0.0F}, {"LineUnitAfter", 0.0F}, {"SpaceBeforeAuto", 0},
        {"SpaceAfterAuto", 0}, {"LineSpacing", 12.0F}, {"LineSpacingRule", 0}, {"OutlineLevel", 10},
        {"BaseLineAlignment", 4}, {"DisableLineHeightGrid", 0}}

    Public Sub New(app As WdApplication)
        Me.App = app
        docCount += 1
        DocName = "文档" & docCount
        Main = New WdStory(Me, 1)
        FootStory = New WdStory(Me, 2)
        EndStory = New WdStory(Me, 3)
        For Each k In {12, 13, 15, 16}
            Separators(k) = New WdStory(Me, k)
            ResetSeparatorStory(k)
        Next
        AddBuiltInStyles()
        Window = New WdWindow(Me)
    End Sub

    Friend Sub ResetSeparatorStory(k As Integer)
        Dim st = Separators(k)
        st.Delete(0, st.Length)
        st.Insert(0, If(k = 12 OrElse k = 15, ChrW(3), ChrW(4)))
    End Sub

#Region "Styles"
    Private Sub AddBuiltInStyles()
        Dim add = Sub(n As String, en As String, t As Integer, base As String)
                      StyleList.Add(New StyleData With {.Name = n, .EnglishName = en, .BuiltIn = True, .Type = t, .BaseStyle = base})
                  End Sub
        add(NormalStyleName, "Normal", 1, "")
        For i = 1 To 9
            add("标题 " & i, "Heading " & i, 1, NormalStyleName)
            Dim st = StyleList.Last
            st.Para = st.Para.With("OutlineLevel", i).With("SpaceBefore", If(i = 1, 17.0F, 13.0F)).With("SpaceAfter", If(i = 1, 16.5F, 13.0F))
            st.Font = st.Font.With("Bold", -1).With("Size", CSng(Math.Max(10.5, 22 - 2 * i)))
        Next
        add("标题", "Title", 1, NormalStyleName)
        add("题注", "Caption", 1, NormalStyleName)
        For i = 1 To 9
            add("目录 " & i, "TOC " & i, 1, NormalStyleName)
            StyleList.Last.Para = StyleList.Last.Para.With("LeftIndent", 10.5F * (i - 1))
        Next
        add("图表目录", "Table of Figures", 1, NormalStyleName)
        add("脚注文本", "Footnote Text", 1, NormalStyleName)
        add("尾注文本", "Endnote Text", 1, NormalStyleName)
        add("页眉", "Header", 1, NormalStyleName)
        add("页脚", "Footer", 1, NormalStyleName)
        add("列出段落", "List Paragraph", 1, NormalStyleName)
        add("正文文本", "Body Text", 1, NormalStyleName)
        add("默认段落字体", "Default Paragraph Font", 2, "")
        add("脚注引用", "Footnote Reference", 2, "")
        add("尾注引用", "Endnote Reference", 2, "")
        add("超链接", "Hyperlink", 2, "")
        add("普通表格", "Normal Table", 3, "")
        add("网格型", "Table Grid", 3, "普通表格")
        For Each s In {"脚注引用", "尾注引用"}
            Dim st = StyleByName(s)
            st.Font = st.Font.With("Superscript", -1)
        Next
        For Each s In {"页眉", "页脚"}
            Dim st = StyleByName(s)
            st.Para = st.Para.With("Alignment", 1)
            st.Font = st.Font.With("Size", 9.0F)
        Next
    End Sub

    Public Function StyleByName(name As String) As StyleData
        If name Is Nothing Then Return Nothing
        For Each s In StyleList
            If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
        Next
        For Each s In StyleList
            If s.EnglishName IsNot Nothing AndAlso String.Equals(s.EnglishName, name, StringComparison.OrdinalIgnoreCase) Then Return s
        Next
        Return Nothing
    End Function

    ''' <summary>Finds or (for a built-in-like name) adds a paragraph style.</summary>
    Public Function EnsureStyle(name As String) As StyleData
        Dim s = StyleByName(name)
        If s Is Nothing Then
            s = New StyleData With {.Name = name, .BaseStyle = NormalStyleName}
            StyleList.Add(s)
        End If
        Return s
    End Function

    Public Function StyleParProp(styleName As String, k As String) As Object
        Dim seen = 0
        Dim s = StyleByName(styleName)
        While s IsNot Nothing AndAlso seen < 20
            Dim v = s.Para.Get(k)
            If v IsNot Nothing Then Return v
            s = StyleByName(s.BaseStyle)
            seen += 1
        End While
        Dim d As Object = Nothing
        DefaultPara.TryGetValue(k, d)
        Return d
    End Function

    Public Function StyleFontProp(styleName As String, k As String, withDefault As Boolean) As Object
        Dim seen = 0
        Dim s = StyleByName(styleName)
        While s IsNot Nothing AndAlso seen < 20
            Dim v = s.Font.Get(k)
            If v IsNot Nothing Then Return v
            s = StyleByName(s.BaseStyle)
            seen += 1
        End While
        If Not withDefault Then Return Nothing
        Dim d As Object = Nothing
        DefaultFont.TryGetValue(k, d)
        Return d
    End Function
#End Region

#Region "Tags"
    Private cloneMap As Dictionary(Of TableData, TableData)

    Friend Function CloneTag(t As Object) As Object
        If t Is Nothing Then Return Nothing
        If TypeOf t Is FieldInfo Then Return DirectCast(t, FieldInfo).Clone
        If TypeOf t Is InlineShapeData Then Return DirectCast(t, InlineShapeData).Clone
        If TypeOf t Is NoteTag Then
            Dim n = DirectCast(t, NoteTag)
            Dim body = n.PendingText
            If n.Body IsNot Nothing AndAlso n.Body.St IsNot Nothing Then body = n.Body.St.Copy(n.Body.S + 1, n.Body.E - 1)
            Return New NoteTag With {.IsEndnote = n.IsEndnote, .CustomMark = n.CustomMark, .PendingText = If(body, New Fragment)}
        End If
        If TypeOf t Is NoteBackTag Then Return New NoteBackTag With {.Note = DirectCast(t, NoteBackTag).Note}
        If TypeOf t Is BreakTag Then
            Dim b = DirectCast(t, BreakTag)
            Return New BreakTag With {.Kind = b.Kind, .Section = If(b.Section Is Nothing, Nothing, b.Section.Clone)}
        End If
        If TypeOf t Is CellTag Then
            Dim c = DirectCast(t, CellTag)
            If cloneMap Is Nothing Then cloneMap = New Dictionary(Of TableData, TableData)
            Dim nt As TableData = Nothing
            If Not cloneMap.TryGetValue(c.Table, nt) Then
                nt = New TableData With {.Props = c.Table.Props}
                For Each kv In c.Table.Borders
                    nt.Borders(kv.Key) = DirectCast(kv.Value.Clone, Integer())
                Next
                cloneMap(c.Table) = nt
            End If
            Return New CellTag With {.Table = nt, .RowEnd = c.RowEnd}
        End If
        Return t
    End Function

    Friend Sub TagInserted(st As WdStory, i As Integer, t As Object)
        If TypeOf t Is NoteTag Then
            Dim n = DirectCast(t, NoteTag)
            If n.PendingText IsNot Nothing AndAlso st Is Main Then
                Dim frag = n.PendingText
                n.PendingText = Nothing
                CreateNoteBody(n, i)
                Dim ns = n.Body.St
                ns.InsertFragment(n.Body.S + 1, frag)
            End If
        ElseIf TypeOf t Is CellTag Then
            Dim td = DirectCast(t, CellTag).Table
            If td.Anchor.St Is Nothing Then
                td.Anchor.Attach(st, st.ParStartAt(i), i + 1)
            ElseIf td.Anchor.St Is st Then
                td.Anchor.SetPos(Math.Min(td.Anchor.S, st.ParStartAt(i)), Math.Max(td.Anchor.E, i + 1))
            End If
            cloneMap = Nothing
        End If
    End Sub

    Friend Sub TagRemoved(st As WdStory, t As Object)
        If TypeOf t Is NoteTag AndAlso st Is Main Then
            Dim n = DirectCast(t, NoteTag)
            If n.Body IsNot Nothing AndAlso n.Body.St IsNot Nothing Then
                Dim ns = n.Body.St
                Dim a = n.Body.S, b = n.Body.E
                n.Body.St = Nothing
                Dim prev As Span = Nothing
                If b >= ns.Length AndAlso a > 0 Then
                    ' The last note goes with the mark before it: the note before ends in the story's last mark, its text whole.
                    prev = NoteRefs(n.IsEndnote).Select(Function(kv) kv.Value.Body).FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.St Is ns AndAlso x.E = a)
                    a -= 1 : b -= 1
                End If
                ns.Delete(a, b)
                If prev IsNot Nothing Then prev.E = a + 1
            End If
        End If
    End Sub

    Friend Function TablesIn(st As WdStory, a As Integer, b As Integer, wholeOnly As Boolean) As HashSet(Of TableData)
        Dim r As New HashSet(Of TableData)
        For Each t In TableList(st)
            If wholeOnly Then
                If t.Anchor.S >= a AndAlso t.Anchor.E <= b Then r.Add(t)
            ElseIf t.Anchor.S < Math.Max(b, a + 1) AndAlso t.Anchor.E > a Then
                r.Add(t)
            End If
        Next
        Return r
    End Function

    ''' <summary>Tables of a story in text order.</summary>
    Friend Function TableList(st As WdStory) As List(Of TableData)
        Dim r As New List(Of TableData)
        For i = 0 To st.Length - 1
            If st.Txt(i) = WdStory.CellMark Then
                Dim c = TryCast(st.Tag(i), CellTag)
                If c IsNot Nothing AndAlso Not r.Contains(c.Table) Then r.Add(c.Table)
            End If
        Next
        Return r
    End Function
#End Region

#Region "Notes"
    Friend Function NoteStory(isEndnote As Boolean) As WdStory
        Return If(isEndnote, EndStory, FootStory)
    End Function

    ''' <summary>Note marks in the main text in order, with their positions.</summary>
    Friend Function NoteRefs(isEndnote As Boolean) As List(Of KeyValuePair(Of Integer, NoteTag))
        Dim r As New List(Of KeyValuePair(Of Integer, NoteTag))
        For i = 0 To Main.Length - 1
            If Main.Txt(i) = ChrW(2) Then
                Dim n = TryCast(Main.Tag(i), NoteTag)
                If n IsNot Nothing AndAlso n.IsEndnote = isEndnote Then r.Add(New KeyValuePair(Of Integer, NoteTag)(i, n))
            End If
        Next
        Return r
    End Function

    Friend Function NoteRefPos(n As NoteTag) As Integer
        For i = 0 To Main.Length - 1
            If Main.Tag(i) Is n Then Return i
        Next
        Return -1
    End Function

    Friend Function NoteNumber(n As NoteTag) As Integer
        Dim refs = NoteRefs(n.IsEndnote)
        Dim opts = If(n.IsEndnote, EndOpts, FootOpts)
        Dim idx = refs.FindIndex(Function(kv) kv.Value Is n)
        Dim start = CInt(opts("StartingNumber"))
        ' Only rule 1 restarts numbering, and only for footnotes, counting from the start of the
        ' mark's section; every other rule, 2 included, counts on through the whole document,
        ' whereas Word with wdRestartPage (2) starts footnote numbers again on each page.
        If CInt(opts("NumberingRule")) = 1 AndAlso Not n.IsEndnote Then
            Dim secStart = SectionStartOf(refs(idx).Key)
            Return start + refs.Take(idx).Count(Function(kv) kv.Key >= secStart)
        End If
        Return start + idx
    End Function

    Friend Function NoteMarkText(n As NoteTag) As String
        If Not String.IsNullOrEmpty(n.CustomMark) Then Return n.CustomMark
        Dim opts = If(n.IsEndnote, EndOpts, FootOpts)
        Return NumFmt.ByListStyle(NoteNumber(n), CInt(opts("NumberStyle")))
    End Function

    ''' <summary>Puts the note's paragraph (own mark + CR) into its note story at the place given by the mark's order.</summary>
    Friend Sub CreateNoteBody(n As NoteTag, refPos As Integer)
        Dim ns = NoteStory(n.IsEndnote)
        Dim refs = NoteRefs(n.IsEndnote)
        Dim insertAt = -1
        Dim follower As NoteTag = Nothing
        For Each kv In refs
            If kv.Key > refPos AndAlso kv.Value.Body IsNot Nothing AndAlso kv.Value.Body.St Is ns Then
                insertAt = kv.Value.Body.S
                follower = kv.Value
                Exit For
            End If
        Next
        Dim isFirst = refs.All(Function(kv) kv.Value Is n OrElse kv.Value.Body Is Nothing OrElse kv.Value.Body.St Is Nothing)
        Dim styleName = If(n.IsEndnote, "尾注文本", "脚注文本")
        Dim refStyle = If(n.IsEndnote, "尾注引用", "脚注引用")
        n.Body = New Span With {.Sticky = True}
        If isFirst Then
            ns.Delete(0, ns.Length)
            ns.Insert(0, ChrW(2), FmtBag.Empty.With("CharStyle", refStyle))
            ns.Tag(0) = New NoteBackTag With {.Note = n}
            ns.Par(1) = FmtBag.Empty.With("Style", styleName)
            n.Body.Attach(ns, 0, 2)
            Return
        End If
        If insertAt < 0 Then insertAt = ns.Length
        Dim frag As New Fragment With {.Text = ChrW(2) & WdStory.CR}
        frag.Fmt.Add(FmtBag.Empty.With("CharStyle", refStyle)) : frag.Fmt.Add(FmtBag.Empty)
        frag.Par.Add(FmtBag.Empty) : frag.Par.Add(FmtBag.Empty.With("Style", styleName))
        frag.Tag.Add(New NoteBackTag With {.Note = n}) : frag.Tag.Add(Nothing)
        ns.InsertFragment(insertAt, frag)
        If follower IsNot Nothing Then follower.Body.SetPos(insertAt + 2, follower.Body.E)
        n.Body.Attach(ns, insertAt, insertAt + 2)
    End Sub

    Friend Function AddNote(st As WdStory, pos As Integer, isEndnote As Boolean, mark As String) As NoteTag
        Dim n As New NoteTag With {.IsEndnote = isEndnote, .CustomMark = mark}
        Dim refStyle = If(isEndnote, "尾注引用", "脚注引用")
        st.Insert(pos, ChrW(2), st.FormatAt(pos).With("CharStyle", refStyle))
        st.Tag(pos) = n
        CreateNoteBody(n, pos)
        Return n
    End Function

    Friend Function NoteAt(st As WdStory, pos As Integer) As NoteTag
        If st Is Main Then Return TryCast(Main.Tag(pos), NoteTag)
        For i = pos To 0 Step -1
            Dim b = TryCast(st.Tag(i), NoteBackTag)
            If b IsNot Nothing Then Return b.Note
        Next
        Return Nothing
    End Function
#End Region

#Region "Bookmarks"
    Public Function FindBookmark(name As String) As NamedSpan
        For Each b In BookmarkList
            If String.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso b.St IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    Public Function AddBookmark(name As String, st As WdStory, s As Integer, e As Integer) As NamedSpan
        If String.IsNullOrEmpty(name) OrElse name.Length > 40 OrElse Not (Char.IsLetter(name(0)) OrElse name(0) = "_"c) _
            OrElse name.Any(Function(c) Not (Char.IsLetterOrDigit(c) OrElse c = "_"c)) Then
            Throw New Runtime.InteropServices.COMException("书签名无效。", &H800A1686)
        End If
        Dim b = FindBookmark(name)
        If b Is Nothing Then
            b = New NamedSpan With {.Name = name}
            BookmarkList.Add(b)
        End If
        b.Attach(st, s, e)
        Return b
    End Function
#End Region

#Region "Lists"
    Friend Function ListOf(st As WdStory, mark As Integer, ByRef level As Integer) As ListTemplateData
        Dim pf = st.Par(mark)
        If pf.Get("NoList") IsNot Nothing Then Return Nothing
        Dim t = TryCast(pf.Get("ListTemplate"), ListTemplateData)
        If t IsNot Nothing Then
            level = CInt(If(pf.Get("ListLevel"), 1))
            Return t
        End If
        Dim sd = StyleByName(st.ParStyleName(mark))
        If sd IsNot Nothing AndAlso sd.ListTemplate IsNot Nothing Then
            level = sd.ListLevel
            Return sd.ListTemplate
        End If
        Return Nothing
    End Function

    ''' <summary>The number Word shows before the paragraph ending at mark ("" when it has none).</summary>
    Friend Function ListString(st As WdStory, mark As Integer) As String
        Dim counters As New Dictionary(Of ListTemplateData, Integer?())
        For Each m In st.AllParMarks()
            If m > mark Then Exit For
            Dim lvl = 1
            Dim t = ListOf(st, m, lvl)
            If t Is Nothing Then Continue For
            lvl = Math.Max(1, Math.Min(9, lvl))
            Dim arr As Integer?() = Nothing
            If Not counters.TryGetValue(t, arr) OrElse st.Par(m).Get("ListRestart") IsNot Nothing Then
                arr = New Integer?(9) {}
                counters(t) = arr
            End If
            arr(lvl) = If(arr(lvl).HasValue, arr(lvl) + 1, t.Levels(lvl).StartAt)
            For k = lvl + 1 To 9
                If t.Levels(k).ResetOnHigher > 0 AndAlso lvl <= t.Levels(k).ResetOnHigher Then arr(k) = Nothing
            Next
            If m = mark Then
                Dim legal = t.Levels(lvl).NumberStyle = 253 OrElse t.Levels(lvl).NumberStyle = 254
                Dim s = t.Levels(lvl).NumberFormat
                For k = 9 To 1 Step -1
                    If s.Contains("%" & k) Then
                        Dim v = If(arr(k), Math.Max(0, t.Levels(k).StartAt - 1))
                        Dim ns = If(legal OrElse t.Levels(k).NumberStyle >= 253, 0, t.Levels(k).NumberStyle)
                        s = s.Replace("%" & k, NumFmt.ByListStyle(v, ns))
                    End If
                Next
                Return s
            End If
        Next
        Return ""
    End Function
#End Region

#Region "Sections and layout"
    ''' <summary>Sections of the main text: data and [start, end) including the closing break.</summary>
    Friend Function SectionSpans() As List(Of Tuple(Of SectionData, Integer, Integer))
        Dim r As New List(Of Tuple(Of SectionData, Integer, Integer))
        Dim s = 0
        For i = 0 To Main.Length - 1
            If Main.Txt(i) = ChrW(12) Then
                Dim b = TryCast(Main.Tag(i), BreakTag)
                If b IsNot Nothing AndAlso b.Kind <> Word.WdBreakType.wdPageBreak Then
                    If b.Section Is Nothing Then b.Section = New SectionData
                    r.Add(Tuple.Create(b.Section, s, i + 1))
                    s = i + 1
                End If
            End If
        Next
        r.Add(Tuple.Create(LastSection, s, Main.Length))
        Return r
    End Function

    Friend Function SectionIndexOf(pos As Integer) As Integer
        Dim secs = SectionSpans()
        For i = 0 To secs.Count - 1
            If pos < secs(i).Item3 Then Return i + 1
        Next
        Return secs.Count
    End Function

    Friend Function SectionStartOf(pos As Integer) As Integer
        Return SectionSpans()(SectionIndexOf(pos) - 1).Item2
    End Function

    Friend Class LayoutInfo
        Public LineStarts As New List(Of Integer)
        Public LinePage As New List(Of Integer)
        Public Pages As Integer = 1
    End Class

    Private layoutCache As LayoutInfo
    Private layoutVersion As Integer = -1

    ''' <summary>
    ''' Plain layout of the main text: a line holds (page width - margins) / 10.5 wide characters (two narrow ones
    ''' count as one), a page holds (page height - margins) / 15.6 lines; a picture is as many lines as its height
    ''' needs; page breaks and section breaks (except continuous ones) start a new page.
    ''' </summary>
    Friend Function Layout() As LayoutInfo
        If layoutCache IsNot Nothing AndAlso layoutVersion = Main.Version Then Return layoutCache
        Dim li As New LayoutInfo
        Dim hid = Main.HiddenMap()
        Dim secs = SectionSpans()
        Dim secIdx = 0
        Dim page = 1, used = 0.0, units = 0.0
        ' Every character is taken as 10.5 points wide and every line as 15.6 points high,
        ' whatever the font, size, indents, table cells or line and paragraph spacing, which
        ' Word's own pagination all takes into account, so page and line counts here can differ
        ' from Word's.
        Dim cpl = 39.0, lpp = 44.0
        Dim setLimits = Sub()
                            Dim su = secs(secIdx).Item1.Setup
                            Dim landscape = CInt(su("Orientation")) = Word.WdOrientation.wdOrientLandscape
                            Dim w = CSng(If(landscape, su("PageHeight"), su("PageWidth"))) - CSng(su("LeftMargin")) - CSng(su("RightMargin"))
                            Dim h = CSng(If(landscape, su("PageWidth"), su("PageHeight"))) - CSng(su("TopMargin")) - CSng(su("BottomMargin"))
                            cpl = Math.Max(10, w / 10.5)
                            lpp = Math.Max(5, Math.Floor(h / 15.6))
                        End Sub
        setLimits()
        Dim lineH = 1.0
        Dim newLine = Sub(p As Integer)
                          used += lineH
                          If used > lpp Then
                              page += 1 : used = lineH
                          End If
                          li.LineStarts.Add(p) : li.LinePage.Add(page)
                          units = 0 : lineH = 1
                      End Sub
        li.LineStarts.Add(0) : li.LinePage.Add(1) : used = 0
        Dim pendingBreak = False
        For i = 0 To Main.Length - 1
            If secIdx < secs.Count - 1 AndAlso i >= secs(secIdx).Item3 Then
                secIdx += 1 : setLimits()
            End If
            If pendingBreak Then
                pendingBreak = False
                page += 1 : used = 0
                li.LineStarts.Add(i) : li.LinePage.Add(page)
                units = 0 : lineH = 1
            End If
            If hid(i) Then Continue For
            Dim c = Main.Txt(i)
            If c = ChrW(1) Then
                Dim d = TryCast(Main.Tag(i), InlineShapeData)
                If d IsNot Nothing Then lineH = Math.Max(lineH, Math.Ceiling(d.Height / 15.6))
                Continue For
            End If
            If c = ChrW(12) Then
                Dim b = TryCast(Main.Tag(i), BreakTag)
                ' Odd-page and even-page section breaks are handled like a plain page break here,
                ' while Word may leave a blank page so that the next section starts on an odd or
                ' even page.
                If b Is Nothing OrElse b.Kind <> 3 Then
                    If i + 1 < Main.Length Then pendingBreak = True
                ElseIf i + 1 < Main.Length Then
                    newLine(i + 1)
                End If
                Continue For
            End If
            If WdStory.IsParEnd(c) OrElse c = ChrW(11) Then
                If i + 1 < Main.Length Then newLine(i + 1)
                Continue For
            End If
            Dim w = If(AscW(c) >= &H2E80, 1.0, 0.5)
            If units + w > cpl Then newLine(i)
            units += w
        Next
        li.Pages = page
        layoutCache = li
        layoutVersion = Main.Version
        Return li
    End Function

    Friend Function LineIndex(pos As Integer) As Integer
        Dim ls = Layout().LineStarts
        Dim idx = ls.BinarySearch(pos)
        If idx < 0 Then idx = (Not idx) - 1
        Return Math.Max(0, idx)
    End Function

    ''' <summary>Physical page (1-based) of a position in any story.</summary>
    Friend Function PageOf(st As WdStory, pos As Integer) As Integer
        If st IsNot Main Then
            ' Both footnote and endnote text take the page of their mark in the main text; in Word
            ' endnotes print by default at the end of the document, so an endnote's real page is
            ' usually later than its mark's.
            If st Is FootStory OrElse st Is EndStory Then
                Dim n = NoteAt(st, Math.Min(pos, st.Length - 1))
                If n IsNot Nothing Then
                    Dim rp = NoteRefPos(n)
                    If rp >= 0 Then Return PageOf(Main, rp)
                End If
                Return Layout().Pages
            End If
            For Each sec In SectionSpans()
                For Each hf In sec.Item1.Headers.Values.Concat(sec.Item1.Footers.Values)
                    If hf.Story Is st Then Return PageOf(Main, sec.Item2)
                Next
            Next
            Return 1
        End If
        Dim li = Layout()
        Return li.LinePage(LineIndex(pos))
    End Function

    ''' <summary>The page number shown on a page: counts restart where a section's page numbers restart.</summary>
    Friend Function PageNumberText(st As WdStory, pos As Integer, Optional physical As Integer = 0) As String
        Dim page = If(physical > 0, physical, PageOf(st, pos))
        Dim secs = SectionSpans()
        Dim numStyle = 0
        Dim base = 1, baseNum = 1
        For Each sec In secs
            Dim firstPage = PageOf(Main, sec.Item2)
            If firstPage > page Then Exit For
            Dim hf = PageNumberSource(sec.Item1)
            numStyle = hf.NumberStyle
            If hf.RestartNumbering Then
                base = firstPage : baseNum = hf.StartingNumber
            End If
        Next
        Return NumFmt.ByListStyle(baseNum + page - base, numStyle)
    End Function

    Friend Function PageNumberSource(sec As SectionData) As HeaderFooterData
        Return HeaderFooterOf(sec, False, 1)
    End Function

    Friend Function HeaderFooterOf(sec As SectionData, isHeader As Boolean, index As Integer) As HeaderFooterData
        Dim d = If(isHeader, sec.Headers, sec.Footers)
        Dim hf As HeaderFooterData = Nothing
        If Not d.TryGetValue(index, hf) Then
            hf = New HeaderFooterData With {.IsHeader = isHeader, .Index = index}
            Dim secs = SectionSpans()
            hf.LinkToPrevious = secs.Count > 0 AndAlso secs(0).Item1 IsNot sec
            d(index) = hf
        End If
        Return hf
    End Function

    ''' <summary>The story a header/footer shows: its own, or the previous section's while linked.</summary>
    Friend Function HeaderFooterStory(sec As SectionData, isHeader As Boolean, index As Integer) As WdStory
        Dim secs = SectionSpans()
        Dim i = secs.FindIndex(Function(t) t.Item1 Is sec)
        While i > 0 AndAlso HeaderFooterOf(secs(i).Item1, isHeader, index).LinkToPrevious
            i -= 1
        End While
        Dim hf = HeaderFooterOf(If(i >= 0, secs(i).Item1, sec), isHeader, index)
        If hf.Story Is Nothing Then hf.Story = New WdStory(Me, If(isHeader, If(index = 2, 10, If(index = 3, 6, 7)), If(index = 2, 11, If(index = 3, 8, 9))))
        Return hf.Story
    End Function

    Friend Function SectionOfStory(st As WdStory) As SectionData
        For Each sec In SectionSpans()
            For Each hf In sec.Item1.Headers.Values.Concat(sec.Item1.Footers.Values)
                If hf.Story Is st Then Return sec.Item1
            Next
        Next
        Return Nothing
    End Function

    Friend Function HeaderFooterDataOf(st As WdStory) As HeaderFooterData
        For Each sec In SectionSpans()
            For Each hf In sec.Item1.Headers.Values.Concat(sec.Item1.Footers.Values)
                If hf.Story Is st Then Return hf
            Next
        Next
        Return Nothing
    End Function

    Friend Function AllStories() As List(Of WdStory)
        Dim r As New List(Of WdStory) From {Main, FootStory, EndStory}
        For Each sec In SectionSpans()
            For Each hf In sec.Item1.Headers.Values.Concat(sec.Item1.Footers.Values)
                If hf.Story IsNot Nothing Then r.Add(hf.Story)
            Next
        Next
        For Each sh In ShapeList
            If sh.Story IsNot Nothing Then r.Add(sh.Story)
        Next
        Return r
    End Function
#End Region
End Class
