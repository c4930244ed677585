' Word stand-in: the plain-text document format that Documents.Open reads and Save/SaveAs2 write.
'
' One paragraph a line (UTF-8). A line may start with:
'   [样式名]          the paragraph's style (none: 正文), e.g. [标题 1]绪论
'   | a | b |         a table row, cells between bars; following rows belong to the same table
'   ---page---        a page break; ---section--- a section break (next page)
'   @header text      the current section's header; @footer text its footer
'   @list 标题 1=第%1章;标题 2=%1.%2   a multilevel list linked to styles (level = position; "!n" after a
'                     format sets the WdListNumberStyle, e.g. %1!38)
' Inside a line:
'   {pic 120x80}      an inline picture of 120 x 80 points; {textbox 100x50 text} a floating text box anchored here
'   {SEQ 图 \* ARABIC|1}   a field: code | result (fields nest: {IF {PAGE|2} ...|...})
'   {bm name}..{/bm name}   a bookmark ({bm name/} when empty);  {math}..{/math} an equation
'   {fn text} {en text}     a footnote / endnote with its text;  {br} a line break
'   {p} or {p 样式名}  a paragraph mark inside a field or note (a TOC's lines)
'   {{ and }}         literal braces
Imports System.Text

Partial Public Class WdDocument
    Private Class Builder
        Public Frag As New Fragment
        Public Marks As New List(Of Tuple(Of String, Integer, Integer, Integer))
        Public Boxes As New List(Of Tuple(Of Integer, Single, Single, Fragment))
        Private ReadOnly open As New Dictionary(Of String, Integer)

        Public ReadOnly Property Pos As Integer
            Get
                Return Frag.Text.Length
            End Get
        End Property

        Public Sub Add(c As Char, Optional tag As Object = Nothing, Optional par As FmtBag = Nothing)
            Frag.Text &= c
            Frag.Fmt.Add(FmtBag.Empty)
            Frag.Par.Add(If(par, FmtBag.Empty))
            Frag.Tag.Add(tag)
        End Sub

        Public Sub Open0(key As String)
            open(key) = Pos
        End Sub

        Public Sub Close0(key As String, kind As Integer)
            Dim s As Integer
            If open.TryGetValue(key, s) Then
                Marks.Add(Tuple.Create(key.Substring(2), s, Pos, kind))
                open.Remove(key)
            End If
        End Sub

        ''' <summary>Reads inline text up to one of the stop characters at this level.</summary>
        Public Function Inline(s As String, ByRef i As Integer, stops As String) As Char
            While i < s.Length
                Dim c = s(i)
                If (c = "{"c OrElse c = "}"c) AndAlso i + 1 < s.Length AndAlso s(i + 1) = c Then
                    Add(c) : i += 2
                    Continue While
                End If
                If stops.IndexOf(c) >= 0 Then Return c
                If c <> "{"c Then
                    Add(c) : i += 1
                    Continue While
                End If
                Dim j = s.IndexOf("}"c, i)
                Dim head = If(j < 0, "", s.Substring(i + 1, j - i - 1))
                Dim m = RegularExpressions.Regex.Match(head, "^pic (\d+(?:\.\d+)?)x(\d+(?:\.\d+)?)$")
                Dim tb = RegularExpressions.Regex.Match(s.Substring(i + 1), "^textbox (\d+(?:\.\d+)?)x(\d+(?:\.\d+)?) ?")
                If tb.Success Then
                    Dim sub0 As New Builder
                    i += 1 + tb.Length
                    sub0.Inline(s, i, "}")
                    i += 1
                    Boxes.Add(Tuple.Create(Pos, Single.Parse(tb.Groups(1).Value, Globalization.CultureInfo.InvariantCulture),
                                           Single.Parse(tb.Groups(2).Value, Globalization.CultureInfo.InvariantCulture), sub0.Frag))
                ElseIf m.Success Then
                    Dim w = Single.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
                    Dim h = Single.Parse(m.Groups(2).Value, Globalization.CultureInfo.InvariantCulture)
                    ' A loaded picture has no image, and its original size is set to its shown
                    ' size. In real Word, a picture's original size is that of its image.
                    Add(ChrW(1), New InlineShapeData With {.Width = w, .Height = h, .OrigWidth = w, .OrigHeight = h})
                    i = j + 1
                ElseIf head = "p" OrElse head.StartsWith("p ") Then
                    Add(WdStory.CR, Nothing, If(head = "p", FmtBag.Empty, FmtBag.Empty.With("Style", head.Substring(2))))
                    i = j + 1
                ElseIf head = "br" Then
                    Add(ChrW(11)) : i = j + 1
                ElseIf head = "page" OrElse head = "section" Then
                    Add(ChrW(12), New BreakTag With {.Kind = If(head = "page", CInt(Word.WdBreakType.wdPageBreak), CInt(Word.WdBreakType.wdSectionBreakNextPage))}) : i = j + 1
                ElseIf head.StartsWith("bm ") AndAlso head.EndsWith("/") Then
                    Marks.Add(Tuple.Create(head.Substring(3, head.Length - 4).Trim, Pos, Pos, 0)) : i = j + 1
                ElseIf head.StartsWith("bm ") Then
                    Open0("b:" & head.Substring(3).Trim) : i = j + 1
                ElseIf head.StartsWith("/bm ") Then
                    Close0("b:" & head.Substring(4).Trim, 0) : i = j + 1
                ElseIf head = "math" Then
                    Open0("m:") : i = j + 1
                ElseIf head = "/math" Then
                    Close0("m:", 1) : i = j + 1
                ElseIf head.StartsWith("fn ") OrElse head.StartsWith("en ") Then
                    Dim sub0 As New Builder
                    i += 4
                    sub0.Inline(s, i, "}")
                    i += 1
                    Add(ChrW(2), New NoteTag With {.IsEndnote = head.StartsWith("en"), .PendingText = sub0.Frag})
                Else
                    Add(ChrW(19), New FieldInfo)
                    i += 1
                    Dim stopC = Inline(s, i, "|}")
                    Add(ChrW(20))
                    If stopC = "|"c Then
                        i += 1
                        Inline(s, i, "}")
                    End If
                    Add(ChrW(21))
                    i += 1
                End If
            End While
            Return ChrW(0)
        End Function
    End Class

    ''' <summary>Reads a file of the text format; a binary file (a real .docx) gives an empty document of that name.</summary>
    Public Shared Function LoadFromText(app As WdApplication, path As String) As WdDocument
        Dim d As New WdDocument(app)
        d.FilePath = IO.Path.GetFullPath(path)
        Dim head = New Byte(4095) {}
        Dim n As Integer
        Using fs = IO.File.OpenRead(path)
            n = fs.Read(head, 0, head.Length)
        End Using
        ' Real Word opens a text file as plain text and keeps a .docx's content. This stub parses
        ' the markup described above. It loads nothing for any file with a zero byte in its first
        ' 4096 bytes.
        If Not head.Take(n).Contains(CByte(0)) Then d.LoadText(IO.File.ReadAllLines(path, Encoding.UTF8))
        d.Window.Selection.SetRange(d.Main, 0, 0)
        Return d
    End Function

    Public Sub LoadText(lines As IEnumerable(Of String))
        Dim b As New Builder
        Dim table As TableData = Nothing
        Dim hf As New List(Of Tuple(Of Integer, Boolean, String))
        Dim secIdx = 0
        For Each line0 In lines
            Dim line = line0.TrimEnd(vbCr(0))
            If line.StartsWith("@list ") Then
                DefineList(line.Substring(6))
                Continue For
            End If
            If line.StartsWith("@header ") OrElse line.StartsWith("@footer ") Then
                hf.Add(Tuple.Create(secIdx, line.StartsWith("@header"), line.Substring(8)))
                Continue For
            End If
            Dim isRow = line.StartsWith("|") AndAlso line.TrimEnd.EndsWith("|") AndAlso line.Trim.Length > 1
            If Not isRow Then table = Nothing
            If isRow Then
                If table Is Nothing Then table = New TableData
                Dim cells = line.Trim.Substring(1, line.Trim.Length - 2).Split("|"c)
                For Each c In cells
                    Dim i = 0
                    b.Inline(c.Trim, i, "")
                    b.Add(WdStory.CellMark, New CellTag With {.Table = table})
                Next
                b.Add(WdStory.CellMark, New CellTag With {.Table = table, .RowEnd = True})
                Continue For
            End If
            If line = "---page---" OrElse line = "---section---" Then
                b.Add(ChrW(12), New BreakTag With {.Kind = If(line = "---page---", CInt(Word.WdBreakType.wdPageBreak), CInt(Word.WdBreakType.wdSectionBreakNextPage))})
                If line = "---section---" Then secIdx += 1
                b.Add(WdStory.CR)
                Continue For
            End If
            Dim par = FmtBag.Empty
            Dim m = RegularExpressions.Regex.Match(line, "^\[([^\]]+)\]")
            If m.Success AndAlso StyleByName(m.Groups(1).Value) IsNot Nothing Then
                par = par.With("Style", StyleByName(m.Groups(1).Value).Name)
                line = line.Substring(m.Length)
            End If
            Dim k = 0
            b.Inline(line, k, "")
            b.Add(WdStory.CR, Nothing, par)
        Next
        Dim frag = b.Frag
        If frag.Text.EndsWith(WdStory.CR) Then
            Main.Par(Main.Length - 1) = frag.Par.Last
            frag.Text = frag.Text.Substring(0, frag.Text.Length - 1)
            frag.Fmt.RemoveAt(frag.Fmt.Count - 1) : frag.Par.RemoveAt(frag.Par.Count - 1) : frag.Tag.RemoveAt(frag.Tag.Count - 1)
        End If
        Main.InsertFragment(0, frag)
        For Each t In b.Marks
            If t.Item4 = 0 Then
                AddBookmark(t.Item1, Main, t.Item2, t.Item3)
            Else
                Dim ns As New NamedSpan With {.Kind = 1}
                ns.Attach(Main, t.Item2, t.Item3)
                Maths.Add(ns)
            End If
        Next
        For Each bx In b.Boxes
            Dim sh As New WdShape(Me, Main, bx.Item1, True) With {.W = bx.Item2, .H = bx.Item3, .OrigW = bx.Item2, .OrigH = bx.Item3}
            sh.Story.InsertFragment(0, bx.Item4)
            ShapeList.Add(sh)
        Next
        Dim secs = SectionSpans()
        For Each h In hf
            Dim sec = secs(Math.Min(h.Item1, secs.Count - 1)).Item1
            ' Only the primary header or footer (index 1) is read and written. Real Word also
            ' keeps first-page and even-page headers and footers for each section.
            Dim data = HeaderFooterOf(sec, h.Item2, 1)
            data.LinkToPrevious = False
            Dim st = HeaderFooterStory(sec, h.Item2, 1)
            Dim hb As New Builder
            Dim i = 0
            hb.Inline(h.Item3, i, "")
            st.InsertFragment(0, hb.Frag)
            st.Par(st.Length - 1) = FmtBag.Empty.With("Style", If(h.Item2, "页眉", "页脚"))
        Next
    End Sub

    Private Sub DefineList(spec As String)
        Dim t As New ListTemplateData
        Dim lvl = 0
        For Each part In spec.Split(";"c)
            Dim kv = part.Split("="c)
            If kv.Length <> 2 Then Continue For
            lvl += 1
            If lvl > 9 Then Exit For
            Dim fmt = kv(1)
            Dim ns = 0
            Dim bang = fmt.LastIndexOf("!"c)
            If bang > 0 AndAlso Integer.TryParse(fmt.Substring(bang + 1), ns) Then fmt = fmt.Substring(0, bang)
            t.Levels(lvl).NumberFormat = fmt
            t.Levels(lvl).NumberStyle = ns
            Dim sd = EnsureStyle(kv(0).Trim)
            t.Levels(lvl).LinkedStyle = sd.Name
            sd.ListTemplate = t
            sd.ListLevel = lvl
        Next
    End Sub

    Private Function Inline(st As WdStory, a As Integer, b As Integer) As String
        Dim sb As New StringBuilder
        Dim fields = st.Fields()
        Dim bms = If(st Is Main, BookmarkList.Where(Function(x) x.St Is st).ToList, New List(Of NamedSpan))
        Dim mths = If(st Is Main, Maths.Where(Function(x) x.St Is st).ToList, New List(Of NamedSpan))
        Dim i = a
        While i < b
            For Each x In mths.Where(Function(y) y.E = i AndAlso y.S < i)
                sb.Append("{/math}")
            Next
            For Each x In bms.Where(Function(y) y.E = i AndAlso y.S < i)
                sb.Append("{/bm " & x.Name & "}")
            Next
            For Each x In bms.Where(Function(y) y.S = i)
                sb.Append(If(IsEmptySpan(x), "{bm " & x.Name & "/}", "{bm " & x.Name & "}"))
            Next
            For Each x In mths.Where(Function(y) y.S = i AndAlso y.E > i)
                sb.Append("{math}")
            Next
            If st Is Main Then
                For Each sh In ShapeList.Where(Function(y) y.Anchor.St Is st AndAlso y.Anchor.S = i AndAlso y.Story IsNot Nothing)
                    sb.Append(String.Format(Globalization.CultureInfo.InvariantCulture, "{{textbox {0:0.##}x{1:0.##} ", sh.W, sh.H) & Inline(sh.Story, 0, sh.Story.Length - 1) & "}")
                Next
            End If
            Dim c = st.Txt(i)
            Select Case c
                Case ChrW(19)
                    Dim f = fields.FirstOrDefault(Function(x) x.S = i)
                    If f Is Nothing OrElse f.E >= b Then
                        i += 1
                        Continue While
                    End If
                    sb.Append("{" & Inline(st, f.CodeStart, f.CodeEnd) & "|" & Inline(st, f.ResultStart, f.E) & "}")
                    i = f.E + 1
                    Continue While
                Case ChrW(20), ChrW(21)
                Case ChrW(1)
                    Dim d = TryCast(st.Tag(i), InlineShapeData)
                    If d IsNot Nothing Then sb.Append(String.Format(Globalization.CultureInfo.InvariantCulture, "{{pic {0:0.##}x{1:0.##}}}", d.Width, d.Height))
                Case ChrW(2)
                    Dim n = TryCast(st.Tag(i), NoteTag)
                    If n IsNot Nothing AndAlso n.Body IsNot Nothing AndAlso n.Body.St IsNot Nothing Then
                        Dim r = New WdNote(Me, n).Range
                        sb.Append(If(n.IsEndnote, "{en ", "{fn ") & Inline(n.Body.St, r.Start, r.End).Replace(vbCr, " ") & "}")
                    End If
                Case ChrW(11) : sb.Append("{br}")
                Case WdStory.CR
                    Dim sn = st.ParStyleName(i)
                    sb.Append(If(sn = NormalStyleName, "{p}", "{p " & sn & "}"))
                Case ChrW(12)
                    Dim bt = TryCast(st.Tag(i), BreakTag)
                    ' Any break other than a page break is written as {section}, which reads back
                    ' as a next-page break. Continuous, even and odd section breaks therefore come
                    ' back as next-page after a save and reload, which real Word keeps apart.
                    sb.Append(If(bt Is Nothing OrElse bt.Kind = Word.WdBreakType.wdPageBreak, "{page}", "{section}"))
                Case "{"c : sb.Append("{{")
                Case "}"c : sb.Append("}}")
                Case Else : sb.Append(c)
            End Select
            i += 1
        End While
        For Each x In mths.Where(Function(y) y.E = b AndAlso y.S < b)
            sb.Append("{/math}")
        Next
        For Each x In bms.Where(Function(y) y.E = b AndAlso y.S < b)
            sb.Append("{/bm " & x.Name & "}")
        Next
        Return sb.ToString
    End Function

    Private Shared Function IsEmptySpan(x As NamedSpan) As Boolean
        Return x.S = x.E
    End Function

    ''' <summary>The document in the text format; starts gets, per line, where its paragraph starts in the main story (-1: none).</summary>
    Public Function ToText(Optional starts As List(Of Integer) = Nothing) As String
        Dim sb As New StringBuilder
        Dim line = Sub(t As String, pos As Integer)
                       sb.AppendLine(t)
                       If starts IsNot Nothing Then starts.Add(pos)
                   End Sub
        Dim lists = StyleList.Where(Function(s) s.ListTemplate IsNot Nothing).GroupBy(Function(s) s.ListTemplate)
        For Each g In lists
            Dim parts = g.OrderBy(Function(s) s.ListLevel).Select(Function(s) s.Name & "=" & g.Key.Levels(s.ListLevel).NumberFormat &
                                                                 If(g.Key.Levels(s.ListLevel).NumberStyle <> 0, "!" & g.Key.Levels(s.ListLevel).NumberStyle, ""))
            line("@list " & String.Join(";", parts), -1)
        Next
        Dim secs = SectionSpans()
        Dim secNo = 0
        Dim writeHf = Sub()
                          Dim sec = secs(secNo).Item1
                          For Each isH In {True, False}
                              Dim hfd = HeaderFooterOf(sec, isH, 1)
                              If hfd.LinkToPrevious OrElse hfd.Story Is Nothing Then Continue For
                              Dim t = Inline(hfd.Story, 0, hfd.Story.Length - 1).Replace(vbCr, " ")
                              line(If(isH, "@header ", "@footer ") & t, -1)
                          Next
                      End Sub
        writeHf()
        Dim p = 0
        While p < Main.Length
            Dim m = Main.ParEndAt(p)
            Dim cell = TryCast(Main.Tag(m), CellTag)
            If cell IsNot Nothing AndAlso Main.Txt(m) = WdStory.CellMark Then
                Dim row As New StringBuilder("|")
                Dim q = p
                While q < Main.Length
                    Dim mm = Main.ParEndAt(q)
                    Dim ct = TryCast(Main.Tag(mm), CellTag)
                    If ct Is Nothing OrElse Main.Txt(mm) <> WdStory.CellMark Then
                        q = mm + 1
                        Continue While
                    End If
                    If ct.RowEnd Then
                        q = mm + 1
                        Exit While
                    End If
                    ' A cell's paragraph marks become spaces and its bars become slashes, so a
                    ' reloaded table has one paragraph per cell. Real Word keeps a cell's
                    ' paragraphs.
                    row.Append(" " & Inline(Main, q, mm).Replace(vbCr, " ").Replace("|", "/") & " |")
                    q = mm + 1
                End While
                line(row.ToString, p)
                p = q
                Continue While
            End If
            For Each f In Main.Fields()
                If f.S >= p AndAlso f.S < m AndAlso f.E > m Then m = Main.ParEndAt(f.E)
            Next
            Dim text = Inline(Main, p, m)
            ' Only the break itself is written. A section's page setup (margins, orientation, page
            ' size) is never saved, while real Word stores it with the section.
            If text = "{section}" Then
                line("---section---", p)
                secNo = Math.Min(secNo + 1, secs.Count - 1)
                writeHf()
            ElseIf text = "{page}" Then
                line("---page---", p)
            Else
                Dim sn = Main.ParStyleName(m)
                line(If(sn = NormalStyleName, If(text.StartsWith("["), "[" & NormalStyleName & "]", ""), "[" & sn & "]") & text, p)
            End If
            p = m + 1
        End While
        Return sb.ToString
    End Function

    Public Sub SaveAsText(path As String)
        ' The text format is written as UTF-8 without a byte order mark, whatever the file's
        ' extension. Real Word writes the format asked for.
        IO.File.WriteAllText(path, ToText(), New UTF8Encoding(False))
        FilePath = path
    End Sub
End Class
