' Word stand-in: one story (main text, notes, a header ...) held as characters with formatting, tags and live spans.
Imports System.Text

''' <summary>A live position pair in a story; it shifts when text before it changes.</summary>
Public Class Span
    Friend St As WdStory
    Friend S As Integer
    Friend E As Integer
    ''' <summary>Text inserted exactly at Start goes inside (a table's start is inside its first cell).</summary>
    Friend Sticky As Boolean

    Friend Sub Attach(story As WdStory, s0 As Integer, e0 As Integer)
        If story IsNot St Then
            story.Register(Me, St IsNot Nothing)
            St = story
        End If
        SetPos(s0, e0)
    End Sub

    Friend Sub SetPos(s0 As Integer, e0 As Integer)
        Dim n = St.Length
        S = Math.Max(0, Math.Min(s0, n))
        E = Math.Max(0, Math.Min(e0, n))
        If E < S Then
            Dim t = S : S = E : E = t
        End If
    End Sub
End Class

Public Class FieldInfo
    Public ShowCodes As Boolean
    Public Locked As Boolean
    Public TabLeader As Integer = 1
    Public Function Clone() As FieldInfo
        Return New FieldInfo With {.ShowCodes = ShowCodes, .Locked = Locked, .TabLeader = TabLeader}
    End Function
End Class

Public Class FieldSpan
    Public S As Integer
    Public Sep As Integer = -1
    Public E As Integer
    Public Info As FieldInfo
    Public Parent As FieldSpan
    Public ReadOnly Property CodeStart As Integer
        Get
            Return S + 1
        End Get
    End Property
    Public ReadOnly Property CodeEnd As Integer
        Get
            Return If(Sep >= 0, Sep, E)
        End Get
    End Property
    Public ReadOnly Property ResultStart As Integer
        Get
            Return If(Sep >= 0, Sep + 1, E)
        End Get
    End Property
    ''' <summary>[a, b) overlaps the field and does not lie inside it.</summary>
    Friend Function CutBy(a As Integer, b As Integer) As Boolean
        Return S < b AndAlso E >= a AndAlso Not (S < a AndAlso b <= E)
    End Function
End Class

''' <summary>Text taken out of a story with its formatting and tags, for copy and paste.</summary>
Public Class Fragment
    Public Text As String = ""
    Public Fmt As New List(Of FmtBag)
    Public Par As New List(Of FmtBag)
    Public Tag As New List(Of Object)
    ''' <summary>How many whole columns of a table it holds, copied from a selection of them (0: none).</summary>
    Public Columns As Integer

    Public Function Part(a As Integer, b As Integer) As Fragment
        Return New Fragment With {.Text = Text.Substring(a, b - a), .Fmt = Fmt.GetRange(a, b - a), .Par = Par.GetRange(a, b - a), .Tag = Tag.GetRange(a, b - a)}
    End Function
End Class

Public Class WdStory
    Public Const CR As Char = ChrW(13)
    Public Const CellMark As Char = ChrW(7)
    Public ReadOnly Doc As WdDocument
    Public ReadOnly Kind As Integer
    Friend Txt As New StringBuilder
    Friend Fmt As New List(Of FmtBag)
    Friend Par As New List(Of FmtBag)
    Friend Tag As New List(Of Object)
    Friend Version As Integer
    Private ReadOnly spans As New List(Of WeakReference)
    Private fieldCache As List(Of FieldSpan)
    Private fieldCacheVersion As Integer = -1

    Public Sub New(doc As WdDocument, kind As Integer)
        Me.Doc = doc
        Me.Kind = kind
        Txt.Append(CR)
        Fmt.Add(FmtBag.Empty)
        Par.Add(FmtBag.Empty)
        Tag.Add(Nothing)
    End Sub

    Public ReadOnly Property Length As Integer
        Get
            Return Txt.Length
        End Get
    End Property

    Public Function Ch(i As Integer) As Char
        If i < 0 OrElse i >= Txt.Length Then Return ChrW(0)
        Return Txt(i)
    End Function

    ''' <summary>Keeps sp moving with edits; a span that comes back to this story is kept once.</summary>
    Friend Sub Register(sp As Span, Optional again As Boolean = False)
        If again AndAlso spans.Exists(Function(w) w.Target Is sp) Then Return
        If spans.Count > 256 AndAlso spans.Count Mod 256 = 0 Then spans.RemoveAll(Function(w) Not w.IsAlive)
        spans.Add(New WeakReference(sp))
    End Sub

    Private Iterator Function LiveSpans() As IEnumerable(Of Span)
        For Each w In spans.ToArray
            Dim sp = TryCast(w.Target, Span)
            If sp IsNot Nothing AndAlso sp.St Is Me Then Yield sp
        Next
    End Function

#Region "Editing"
    Public Shared Function IsParEnd(c As Char) As Boolean
        Return c = CR OrElse c = CellMark
    End Function

    ''' <summary>Inserts text at p. Formatting is taken from the text around p unless given.</summary>
    Friend Sub Insert(p As Integer, text As String, Optional fmt0 As FmtBag = Nothing)
        If String.IsNullOrEmpty(text) Then Return
        Dim frag As New Fragment With {.Text = text}
        Dim f = If(fmt0, FormatAt(p))
        Dim pf = Par(ParEndAt(p))
        For Each c In text
            frag.Fmt.Add(f)
            frag.Par.Add(If(IsParEnd(c), pf, FmtBag.Empty))
            frag.Tag.Add(Nothing)
        Next
        InsertFragment(p, frag)
    End Sub

    Friend Function FormatAt(p As Integer) As FmtBag
        If p > 0 AndAlso p <= Txt.Length AndAlso Not IsParEnd(Txt(p - 1)) Then Return Fmt(p - 1)
        If p < Txt.Length AndAlso Not IsParEnd(Txt(p)) Then Return Fmt(p)
        If p > 0 AndAlso p <= Txt.Length Then Return Fmt(p - 1)
        If p < Txt.Length Then Return Fmt(p)
        Return FmtBag.Empty
    End Function

    Friend Sub InsertFragment(p As Integer, frag As Fragment)
        Dim n = frag.Text.Length
        If n = 0 Then Return
        p = Math.Max(0, Math.Min(p, Txt.Length))
        Dim tags As New List(Of Object)
        For Each t In frag.Tag
            tags.Add(Doc.CloneTag(t))
        Next
        Txt.Insert(p, frag.Text)
        Fmt.InsertRange(p, frag.Fmt)
        Par.InsertRange(p, frag.Par)
        Tag.InsertRange(p, tags)
        Version += 1
        For Each sp In LiveSpans()
            Dim wasCollapsed = sp.S = sp.E
            If sp.S > p OrElse (sp.S = p AndAlso Not (sp.Sticky AndAlso Not wasCollapsed)) Then sp.S += n
            If sp.E > p OrElse (sp.E = p AndAlso wasCollapsed) Then sp.E += n
            If sp.E < sp.S Then sp.E = sp.S
        Next
        For i = p To p + n - 1
            If Tag(i) IsNot Nothing Then Doc.TagInserted(Me, i, Tag(i))
        Next
    End Sub

    ''' <summary>Deletes [a, b). The story's last paragraph mark and table cell marks stay.</summary>
    Friend Sub Delete(a As Integer, b As Integer)
        a = Math.Max(0, a)
        b = Math.Min(b, Txt.Length - 1)
        If b <= a Then Return
        Dim tables = Doc.TablesIn(Me, a, b, True)
        Dim runEnd = b
        For i = b - 1 To a - 1 Step -1
            Dim keep = i < a OrElse (Txt(i) = CellMark AndAlso Not tables.Contains(TryCast(Tag(i), CellTag)?.Table))
            If keep Then
                If runEnd > i + 1 Then RemoveRun(i + 1, runEnd)
                runEnd = i
            End If
        Next
    End Sub

    Private Sub RemoveRun(a As Integer, b As Integer)
        Dim n = b - a
        Dim removed = Tag.GetRange(a, n).Where(Function(t) t IsNot Nothing).ToList
        Txt.Remove(a, n)
        Fmt.RemoveRange(a, n)
        Par.RemoveRange(a, n)
        Tag.RemoveRange(a, n)
        Version += 1
        For Each sp In LiveSpans()
            If sp.S > a Then sp.S = If(sp.S >= b, sp.S - n, a)
            If sp.E > a Then sp.E = If(sp.E >= b, sp.E - n, a)
        Next
        For Each t In removed
            Doc.TagRemoved(Me, t)
        Next
    End Sub

    Friend Function Copy(a As Integer, b As Integer) As Fragment
        a = Math.Max(0, a) : b = Math.Min(b, Txt.Length)
        Dim f As New Fragment
        If b <= a Then Return f
        f.Text = Txt.ToString(a, b - a)
        f.Fmt.AddRange(Fmt.GetRange(a, b - a))
        f.Par.AddRange(Par.GetRange(a, b - a))
        For Each t In Tag.GetRange(a, b - a)
            ' A note reference takes its note's text along when copied, so a cut note keeps it.
            f.Tag.Add(If(TypeOf t Is NoteTag, Doc.CloneTag(t), t))
        Next
        Return f
    End Function

    ''' <summary>Replaces [a, b) with text; the new text takes the formatting of the first replaced character.</summary>
    Friend Sub Replace(a As Integer, b As Integer, text As String)
        Dim f = If(b > a AndAlso a < Txt.Length AndAlso Not IsParEnd(Txt(a)), Fmt(a), FormatAt(a))
        Delete(a, b)
        Insert(a, text, f)
    End Sub

    Friend Sub SetCharProp(a As Integer, b As Integer, k As String, v As Object)
        Dim cache As New Dictionary(Of FmtBag, FmtBag)
        For i = a To Math.Min(b, Txt.Length) - 1
            Dim nb As FmtBag = Nothing
            If Not cache.TryGetValue(Fmt(i), nb) Then
                nb = Fmt(i).With(k, v)
                cache(Fmt(i)) = nb
            End If
            Fmt(i) = nb
        Next
        Version += 1
    End Sub

    Friend Sub SetParProp(a As Integer, b As Integer, k As String, v As Object)
        For Each m In ParMarks(a, b)
            Par(m) = Par(m).With(k, v)
        Next
        Version += 1
    End Sub
#End Region

#Region "Paragraphs"
    Public Function ParEndAt(i As Integer) As Integer
        i = Math.Max(0, i)
        For j = i To Txt.Length - 1
            If IsParEnd(Txt(j)) Then Return j
        Next
        Return Txt.Length - 1
    End Function

    Public Function ParStartAt(i As Integer) As Integer
        i = Math.Min(i, Txt.Length)
        For j = i - 1 To 0 Step -1
            If IsParEnd(Txt(j)) Then Return j + 1
        Next
        Return 0
    End Function

    ''' <summary>Paragraph mark positions of the paragraphs touched by [a, b).</summary>
    Public Function ParMarks(a As Integer, b As Integer) As List(Of Integer)
        Dim r As New List(Of Integer)
        Dim m = ParEndAt(a)
        r.Add(m)
        While m + 1 < b AndAlso m + 1 < Txt.Length
            m = ParEndAt(m + 1)
            r.Add(m)
        End While
        Return r
    End Function

    Public Function AllParMarks() As List(Of Integer)
        Dim r As New List(Of Integer)
        For j = 0 To Txt.Length - 1
            If IsParEnd(Txt(j)) Then r.Add(j)
        Next
        Return r
    End Function

    Public Function ParStyleName(i As Integer) As String
        Dim s = Par(ParEndAt(i)).Get("Style")
        Return If(s Is Nothing, Doc.NormalStyleName, CStr(s))
    End Function

    Public Function ParProp(i As Integer, k As String) As Object
        Dim v = Par(ParEndAt(i)).Get(k)
        If v IsNot Nothing Then Return v
        Return Doc.StyleParProp(ParStyleName(i), k)
    End Function

    Public Function OutlineLevel(i As Integer) As Integer
        Return CInt(ParProp(i, "OutlineLevel"))
    End Function

    Public Function CharProp(i As Integer, k As String) As Object
        If i >= Txt.Length Then i = Txt.Length - 1
        Dim v = Fmt(i).Get(k)
        If v IsNot Nothing Then Return v
        Dim cs = Fmt(i).Get("CharStyle")
        If cs IsNot Nothing Then
            v = Doc.StyleFontProp(CStr(cs), k, False)
            If v IsNot Nothing Then Return v
        End If
        Return Doc.StyleFontProp(ParStyleName(i), k, True)
    End Function
#End Region

#Region "Fields and visible text"
    Public Function Fields() As List(Of FieldSpan)
        If fieldCacheVersion = Version AndAlso fieldCache IsNot Nothing Then Return fieldCache
        Dim r As New List(Of FieldSpan)
        Dim stack As New Stack(Of FieldSpan)
        For i = 0 To Txt.Length - 1
            Select Case Txt(i)
                Case ChrW(19)
                    Dim info = TryCast(Tag(i), FieldInfo)
                    If info Is Nothing Then
                        info = New FieldInfo
                        Tag(i) = info
                    End If
                    stack.Push(New FieldSpan With {.S = i, .Info = info, .Parent = If(stack.Count > 0, stack.Peek, Nothing)})
                Case ChrW(20)
                    If stack.Count > 0 AndAlso stack.Peek.Sep < 0 Then stack.Peek.Sep = i
                Case ChrW(21)
                    If stack.Count > 0 Then
                        Dim f = stack.Pop
                        f.E = i
                        r.Add(f)
                    End If
            End Select
        Next
        r.Sort(Function(x, y) x.S.CompareTo(y.S))
        fieldCache = r
        fieldCacheVersion = Version
        Return r
    End Function

    Private Sub HideField(f As FieldSpan, hid() As Boolean, offset As Integer)
        Dim a As Integer, b As Integer
        If f.Info.ShowCodes Then
            If f.Sep < 0 Then Return
            a = f.Sep : b = f.E - 1
        Else
            a = f.S : b = If(f.Sep >= 0, f.Sep, f.E)
            Mark(hid, f.E, f.E, offset)
        End If
        Mark(hid, a, b, offset)
    End Sub

    Private Shared Sub Mark(hid() As Boolean, a As Integer, b As Integer, offset As Integer)
        For i = Math.Max(a - offset, 0) To Math.Min(b - offset, hid.Length - 1)
            hid(i) = True
        Next
    End Sub

    ''' <summary>What is shown on screen: hidden positions of the whole story.</summary>
    Public Function HiddenMap() As Boolean()
        Dim hid(Txt.Length - 1) As Boolean
        For Each f In Fields()
            HideField(f, hid, 0)
        Next
        Return hid
    End Function

    ''' <summary>Range.Text: fields the range does not lie inside show their result (or code when shown), also where the range cuts them; cell marks read as CR + BEL.</summary>
    Public Function TextOf(a As Integer, b As Integer) As String
        a = Math.Max(0, a) : b = Math.Min(b, Txt.Length)
        If b <= a Then Return ""
        Dim hid(b - a - 1) As Boolean
        For Each f In Fields()
            If f.CutBy(a, b) Then HideField(f, hid, a)
        Next
        Dim sb As New StringBuilder
        For i = a To b - 1
            If hid(i - a) Then Continue For
            If Txt(i) = CellMark Then sb.Append(CR)
            sb.Append(Txt(i))
        Next
        Return sb.ToString
    End Function

    ''' <summary>Widens [a, b) to take in whole every field it cuts (not a field it lies inside).</summary>
    Friend Sub TakeInCutFields(ByRef a As Integer, ByRef b As Integer)
        For Each f In Fields()
            If f.CutBy(a, b) Then a = Math.Min(a, f.S) : b = Math.Max(b, f.E + 1)
        Next
    End Sub

    Public Function RawText(a As Integer, b As Integer) As String
        a = Math.Max(0, a) : b = Math.Min(b, Txt.Length)
        If b <= a Then Return ""
        Return Txt.ToString(a, b - a)
    End Function

    ''' <summary>Moves a caret position by n visible characters; returns the count actually moved.</summary>
    Public Function StepVisible(ByRef p As Integer, n As Integer) As Integer
        Dim hid = HiddenMap()
        Dim moved = 0
        While moved < Math.Abs(n)
            If n > 0 Then
                Dim q = p
                While q < Txt.Length AndAlso hid(q)
                    q += 1
                End While
                If q >= Txt.Length Then Exit While
                p = q + 1
            Else
                Dim q = p - 1
                While q >= 0 AndAlso hid(q)
                    q -= 1
                End While
                If q < 0 Then Exit While
                p = q
            End If
            moved += 1
        End While
        Return If(n < 0, -moved, moved)
    End Function
#End Region

#Region "Words"
    Public Shared Function WordClass(c As Char) As Integer
        If c = " "c OrElse c = ChrW(&H3000) OrElse c = ChrW(&HA0) OrElse c = vbTab Then Return 0
        If Char.IsLetterOrDigit(c) AndAlso AscW(c) < &H2E80 Then Return 1
        If IsParEnd(c) Then Return 3
        Return 2
    End Function

    ''' <summary>Word boundaries: a run of letters/digits (or one other character) plus trailing spaces.</summary>
    Public Function WordEnd(i As Integer) As Integer
        If i >= Txt.Length Then Return Txt.Length
        Dim c = WordClass(Txt(i))
        Dim j = i + 1
        If c = 1 Then
            While j < Txt.Length AndAlso WordClass(Txt(j)) = 1
                j += 1
            End While
        End If
        If c <> 3 Then
            While j < Txt.Length AndAlso WordClass(Txt(j)) = 0
                j += 1
            End While
        End If
        Return j
    End Function

#End Region
End Class
