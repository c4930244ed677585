' Word stand-in: Range, a live [Start, End) in one story that follows edits made before it.
Public Class WdRange
    Inherits Span
    Implements Word.Range
    Private findObj As WdFind

    Public Sub New(st As WdStory, s As Integer, e As Integer)
        Attach(st, s, e)
    End Sub

    Friend ReadOnly Property Doc As WdDocument
        Get
            Return St.Doc
        End Get
    End Property

    Public ReadOnly Property Duplicate As Word.Range Implements Word.Range.Duplicate
        Get
            Return New WdRange(St, S, E)
        End Get
    End Property

    Public Property Text As String Implements Word.Range.Text
        Get
            Return St.TextOf(S, E)
        End Get
        Set(value As String)
            SetText(value)
        End Set
    End Property

    Friend Sub SetText(value As String)
        value = If(value, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
        Dim a = S, b = E
        If b >= St.Length AndAlso a >= St.Length Then a = St.Length - 1
        While b > a AndAlso St.Ch(b - 1) = WdStory.CellMark
            b -= 1
        End While
        St.Replace(a, b, value)
        SetPos(a, a + value.Length)
    End Sub

    Public Property Start As Integer Implements Word.Range.Start
        Get
            Return S
        End Get
        Set(value As Integer)
            SetPos(value, Math.Max(value, E))
        End Set
    End Property

    Public Property [End] As Integer Implements Word.Range.End
        Get
            Return E
        End Get
        Set(value As Integer)
            SetPos(Math.Min(S, value), value)
        End Set
    End Property

    Public Function MoveEnd(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer Implements Word.Range.MoveEnd
        Dim p = E
        Dim n = Nav.MovePos(St, p, IntArg(Unit, 1), IntArg(Count, 1), True)
        E = p
        If E < S Then S = E
        Return n
    End Function

    ''' <summary>Moves the end forward up to the first of Cset's characters within Count; none found: no move, 0.</summary>
    Public Function MoveEndUntil(ByRef Cset As Object, Optional ByRef Count As Object = Nothing) As Integer Implements Word.Range.MoveEndUntil
        Dim last = Math.Min(St.Length, E + IntArg(Count, St.Length))
        For p = E To last - 1
            If CStr(Cset).IndexOf(St.Ch(p)) >= 0 Then
                Dim n = p - E + 1
                E = p
                Return n
            End If
        Next
        Return 0
    End Function

    Public Function MoveStart(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer Implements Word.Range.MoveStart
        Dim p = S
        Dim n = Nav.MovePos(St, p, IntArg(Unit, 1), IntArg(Count, 1), True)
        S = p
        If E < S Then E = S
        Return n
    End Function

    Public Function Move(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer Implements Word.Range.Move
        Dim a = S, b = E
        Dim n = Nav.MoveRange(St, a, b, IntArg(Unit, 1), IntArg(Count, 1), False)
        SetPos(a, b)
        Return n
    End Function

    Public Sub Collapse(Optional ByRef Direction As Object = Nothing) Implements Word.Range.Collapse
        If IntArg(Direction, Word.WdCollapseDirection.wdCollapseStart) = Word.WdCollapseDirection.wdCollapseEnd Then
            If E >= St.Length AndAlso E > S AndAlso St.Ch(E - 1) = WdStory.CR Then SetPos(E - 1, E - 1) Else SetPos(E, E)
        Else
            SetPos(S, S)
        End If
    End Sub

    Public ReadOnly Property Find As Word.Find Implements Word.Range.Find
        Get
            If findObj Is Nothing Then findObj = New WdFind(Me, Nothing)
            Return findObj
        End Get
    End Property

    Public Sub [Select]() Implements Word.Range.Select
        Doc.App.Sel.SetRange(St, S, E)
    End Sub

    Public ReadOnly Property Fields As Word.Fields Implements Word.Range.Fields
        Get
            Return New WdFields(St, Me)
        End Get
    End Property

    Public ReadOnly Property Paragraphs As Word.Paragraphs Implements Word.Range.Paragraphs
        Get
            Return New WdParagraphs(St, S, E)
        End Get
    End Property

    Public Function Delete(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer Implements Word.Range.Delete
        Return DeleteIn(IntArg(Unit, 1), IntArg(Count, 1), False)
    End Function

    Friend Function DeleteIn(unit As Integer, count As Integer, visible As Boolean) As Integer
        If E > S Then
            St.Delete(S, E)
            SetPos(S, S)
            Return 1
        End If
        Dim p = S
        Dim n = Nav.MovePos(St, p, unit, count, visible)
        If n = 0 Then Return 0
        St.Delete(Math.Min(p, S), Math.Max(p, S))
        SetPos(Math.Min(p, S), Math.Min(p, S))
        Return Math.Abs(n)
    End Function

    Public ReadOnly Property InlineShapes As Word.InlineShapes Implements Word.Range.InlineShapes
        Get
            Return New WdInlineShapes(Me)
        End Get
    End Property

    Public Property ParagraphFormat As Word.ParagraphFormat Implements Word.Range.ParagraphFormat
        Get
            Return New WdParagraphFormat(New ParTarget(Me))
        End Get
        Set(value As Word.ParagraphFormat)
            DirectCast(ParagraphFormat, WdParagraphFormat).CopyFrom(value)
        End Set
    End Property

    Public ReadOnly Property Tables As Word.Tables Implements Word.Range.Tables
        Get
            Return New WdTables(Me)
        End Get
    End Property

    Public ReadOnly Property Bookmarks As Word.Bookmarks Implements Word.Range.Bookmarks
        Get
            Return New WdBookmarks(Doc, Me)
        End Get
    End Property

    Public ReadOnly Property Editors As Word.Editors Implements Word.Range.Editors
        Get
            Return New WdEditors(Me)
        End Get
    End Property

    Public Sub InsertAfter(Text As String) Implements Word.Range.InsertAfter
        Text = If(Text, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
        Dim p = If(E >= St.Length, St.Length - 1, E)
        Dim a = S
        St.Insert(p, Text)
        SetPos(Math.Min(a, p), p + Text.Length)
    End Sub

    Public ReadOnly Property Document As Word.Document Implements Word.Range.Document
        Get
            Return Doc
        End Get
    End Property

    Public Function InRange(Range As Word.Range) As Boolean Implements Word.Range.InRange
        Dim o = TryCast(Range, Span)
        If o Is Nothing Then o = TryCast(Range, WdSelection)?.R
        Return o IsNot Nothing AndAlso o.St Is St AndAlso S >= o.S AndAlso E <= o.E
    End Function

    Public ReadOnly Property Endnotes As Word.Endnotes Implements Word.Range.Endnotes
        Get
            Return New WdEndnotes(Doc, Me)
        End Get
    End Property

    Public Function Expand(Optional ByRef Unit As Object = Nothing) As Integer Implements Word.Range.Expand
        Dim a = S, b = E
        Dim n = Nav.Expand(St, a, b, IntArg(Unit, Nav.UWord))
        SetPos(a, b)
        Return n
    End Function

    Public ReadOnly Property ListFormat As Word.ListFormat Implements Word.Range.ListFormat
        Get
            Return New WdListFormat(Me)
        End Get
    End Property

    Public ReadOnly Property Cells As Word.Cells Implements Word.Range.Cells
        Get
            Return New WdCells(WdTable.CellsIn(St, S, E))
        End Get
    End Property

    Public Sub Copy() Implements Word.Range.Copy
        Doc.App.SetClipboard(St.Copy(S, E), Text)
    End Sub

    Public Sub Cut() Implements Word.Range.Cut
        ' A field is cut whole, never in part.
        Dim a = S, b = E
        St.TakeInCutFields(a, b)
        SetPos(a, b)
        Copy()
        St.Delete(S, E)
        SetPos(S, S)
    End Sub

    Public Sub Paste() Implements Word.Range.Paste
        Dim frag = Doc.App.Clip
        If frag Is Nothing Then Return
        Dim c0 = WdTable.CellAt(St, S)
        If c0 IsNot Nothing AndAlso frag.Tag.Any(Function(t) TypeOf t Is CellTag) Then
            Dim r = WdTable.PasteCells(c0, frag)
            SetPos(r.Item1, r.Item2)
            Return
        End If
        Dim a = S
        St.Delete(S, E)
        St.InsertFragment(a, frag)
        SetPos(a, a + frag.Text.Length)
    End Sub

    Public Sub PasteAndFormat(Type As Word.WdRecoveryType) Implements Word.Range.PasteAndFormat
        ' Type is ignored here and the clipboard is pasted just as Paste does it; Word uses Type
        ' to choose how the pasted content is formatted.
        Paste()
    End Sub

    Public Function [Next](Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Word.Range Implements Word.Range.Next
        Return NextOf(St, S, E, IntArg(Unit, 1), IntArg(Count, 1))
    End Function

    Public Function Previous(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Word.Range Implements Word.Range.Previous
        Return NextOf(St, S, E, IntArg(Unit, 1), -IntArg(Count, 1))
    End Function

    ''' <summary>The count-th unit after (count &gt; 0) or before the range, or Nothing.</summary>
    Friend Shared Function NextOf(st As WdStory, s As Integer, e As Integer, unit As Integer, count As Integer) As WdRange
        If unit = Nav.UTable Then
            Dim ts = st.Doc.TableList(st).Select(Function(t) t.Anchor).ToList
            Dim cand = If(count > 0, ts.Where(Function(a) a.S >= e).ToList, ts.Where(Function(a) a.E <= s).Reverse.ToList)
            If cand.Count < Math.Abs(count) Then Return Nothing
            Dim a0 = cand(Math.Abs(count) - 1)
            Return New WdRange(st, a0.S, a0.E)
        End If
        Dim p As Integer
        If count > 0 Then
            p = If(unit = Nav.UCharacter, e, If(e = s, Nav.EndOfUnit(st, unit, s, True), Nav.EndOfUnit(st, unit, e, False)))
            For k = 2 To count
                p = Nav.NextBound(st, unit, p)
                If p < 0 Then Return Nothing
            Next
            If p >= st.Length Then Return Nothing
            Dim q = Nav.NextBound(st, unit, p)
            Return New WdRange(st, p, If(q < 0, st.Length, q))
        Else
            p = If(unit = Nav.UCharacter, s, Nav.StartOfUnit(st, unit, s))
            For k = 1 To -count
                p = Nav.PrevBound(st, unit, p)
                If p < 0 Then Return Nothing
            Next
            Dim q = Nav.NextBound(st, unit, p)
            Return New WdRange(st, p, If(q < 0, st.Length, q))
        End If
    End Function

    Public ReadOnly Property OMaths As Word.OMaths Implements Word.Range.OMaths
        Get
            Return New WdOMaths(Doc, Me)
        End Get
    End Property

    Public Property Font As Word.Font Implements Word.Range.Font
        Get
            Return New WdFont(New CharTarget(Me))
        End Get
        Set(value As Word.Font)
            Dim o = TryCast(value, WdFont)
            If o Is Nothing Then Return
            For Each k In {"Name", "NameAscii", "NameOther", "NameFarEast", "Size", "Bold", "Italic", "Underline", "Superscript", "Subscript", "Color", "ColorIndex", "Hidden"}
                Dim v = o.T.GetProp(k)
                If v IsNot Nothing Then St.SetCharProp(S, E, k, v)
            Next
        End Set
    End Property

    Public ReadOnly Property Footnotes As Word.Footnotes Implements Word.Range.Footnotes
        Get
            Return New WdFootnotes(Doc, Me)
        End Get
    End Property

    Public Sub InsertBefore(Text As String) Implements Word.Range.InsertBefore
        Text = If(Text, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
        Dim a = S, b = E
        St.Insert(a, Text)
        SetPos(a, b + Text.Length)
    End Sub

    Public Sub InsertXML(XML As String, Optional ByRef Transform As Object = Nothing) Implements Word.Range.InsertXML
        ' Transform is ignored here; Word applies it as an XSL transformation to the XML before
        ' inserting it.
        Dim frag = DocXml.Parse(XML, Doc)
        Dim a = S
        St.Delete(S, E)
        St.InsertFragment(a, frag)
        SetPos(a, a + frag.Text.Length)
    End Sub

    Public ReadOnly Property ShapeRange As Word.ShapeRange Implements Word.Range.ShapeRange
        Get
            Return New WdShapeRange(Doc.ShapeList.Where(Function(x) x.Anchor.St Is St AndAlso x.Anchor.S >= S AndAlso x.Anchor.S < E).ToList)
        End Get
    End Property

    Public ReadOnly Property WordOpenXML As String Implements Word.Range.WordOpenXML
        Get
            Return DocXml.Write(St.Copy(S, E))
        End Get
    End Property

    Public Property CharacterWidth As Word.WdCharacterWidth Implements Word.Range.CharacterWidth
        Get
            Dim t = St.RawText(S, E)
            If t.Any(Function(c) AscW(c) >= &HFF01 AndAlso AscW(c) <= &HFF5E) Then Return Word.WdCharacterWidth.wdWidthFullWidth
            Return Word.WdCharacterWidth.wdWidthHalfWidth
        End Get
        Set(value As Word.WdCharacterWidth)
            For i = S To E - 1
                Dim c = AscW(St.Txt(i))
                If CInt(value) = 6 AndAlso c >= &HFF01 AndAlso c <= &HFF5E Then St.Txt(i) = ChrW(c - &HFEE0)
                If CInt(value) = 7 AndAlso c >= &H21 AndAlso c <= &H7E Then St.Txt(i) = ChrW(c + &HFEE0)
            Next
            St.Version += 1
        End Set
    End Property

    Public ReadOnly Property Information(Type As Word.WdInformation) As Object Implements Word.Range.Information
        Get
            Return Info.Of(St, S, E, CInt(Type))
        End Get
    End Property

    Public ReadOnly Property Characters As Word.Characters Implements Word.Range.Characters
        Get
            Return New WdCharacters(Me)
        End Get
    End Property

    Public Property FormattedText As Word.Range Implements Word.Range.FormattedText
        Get
            Return Duplicate
        End Get
        Set(value As Word.Range)
            Dim o = TryCast(value, Span)
            If o Is Nothing Then Return
            Dim frag = o.St.Copy(o.S, o.E)
            Dim a = S
            St.Delete(S, E)
            St.InsertFragment(a, frag)
            SetPos(a, a + frag.Text.Length)
        End Set
    End Property

    Public Property Style As Object Implements Word.Range.Style
        Get
            Return StyleOf(St, S)
        End Get
        Set(value As Object)
            ApplyStyle(St, S, E, value)
        End Set
    End Property

    Friend Shared Function StyleOf(st As WdStory, s As Integer) As Word.Style
        Dim cs = st.Fmt(Math.Min(s, st.Length - 1)).Get("CharStyle")
        Dim sd = st.Doc.StyleByName(If(cs IsNot Nothing AndAlso Not WdStory.IsParEnd(st.Ch(s)), CStr(cs), st.ParStyleName(s)))
        If sd Is Nothing Then sd = st.Doc.StyleByName(WdDocument.NormalStyleName)
        Return New WdStyle(st.Doc, sd)
    End Function

    Friend Shared Sub ApplyStyle(st As WdStory, s As Integer, e As Integer, value As Object)
        Dim sd As StyleData
        If TypeOf value Is WdStyle Then
            sd = DirectCast(value, WdStyle).Data
        Else
            sd = st.Doc.StyleByName(CStr(value))
        End If
        If sd Is Nothing Then Throw New Runtime.InteropServices.COMException("指定的样式不存在。")
        If sd.Type = 2 Then
            st.SetCharProp(s, e, "CharStyle", sd.Name)
        Else
            For Each m In st.ParMarks(s, e)
                Dim pf = st.Par(m)
                Dim nb As New FmtBag
                For Each kv In pf.V
                    If kv.Key.StartsWith("List") OrElse kv.Key = "NoList" Then nb.V(kv.Key) = kv.Value
                Next
                st.Par(m) = nb.With("Style", sd.Name)
            Next
            st.Version += 1
        End If
    End Sub

    Public ReadOnly Property ContentControls As Word.ContentControls Implements Word.Range.ContentControls
        Get
            Return New WdContentControls(Me)
        End Get
    End Property

    Public Sub WholeStory() Implements Word.Range.WholeStory
        SetPos(0, St.Length)
    End Sub
End Class
