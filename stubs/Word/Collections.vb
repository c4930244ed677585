' Word stand-in: paragraphs, characters, bookmarks, notes, inline pictures, editors, equations, content controls.
Friend Module Coll
    Public Function Missing() As Runtime.InteropServices.COMException
        Return New Runtime.InteropServices.COMException("集合中所需的成员不存在。")
    End Function

    Public Function AsSpan(o As Object) As Span
        If TypeOf o Is WdSelection Then Return DirectCast(o, WdSelection).R
        Return TryCast(o, Span)
    End Function
End Module

Public Class WdParagraph
    Implements Word.Paragraph
    Private ReadOnly mark As Span

    Public Sub New(st As WdStory, m As Integer)
        mark = New Span
        mark.Attach(st, m, m + 1)
    End Sub

    Private Function Rng() As WdRange
        Dim st = mark.St
        Dim m = st.ParEndAt(Math.Min(mark.S, st.Length - 1))
        Return New WdRange(st, st.ParStartAt(m), m + 1)
    End Function

    Private Function Fmt() As WdParagraphFormat
        Return New WdParagraphFormat(New ParTarget(Rng()))
    End Function

    Public ReadOnly Property Range As Word.Range Implements Word.Paragraph.Range
        Get
            Return Rng()
        End Get
    End Property

    Public Property Format As Word.ParagraphFormat Implements Word.Paragraph.Format
        Get
            Return Fmt()
        End Get
        Set(value As Word.ParagraphFormat)
            Fmt().CopyFrom(value)
        End Set
    End Property

    Public Property Alignment As Word.WdParagraphAlignment Implements Word.Paragraph.Alignment
        Get
            Return Fmt().Alignment
        End Get
        Set(value As Word.WdParagraphAlignment)
            Fmt().Alignment = value
        End Set
    End Property

    Public Property LineSpacing As Single Implements Word.Paragraph.LineSpacing
        Get
            Return Fmt().LineSpacing
        End Get
        Set(value As Single)
            Fmt().LineSpacing = value
        End Set
    End Property

    Public Property LineSpacingRule As Word.WdLineSpacing Implements Word.Paragraph.LineSpacingRule
        Get
            Return Fmt().LineSpacingRule
        End Get
        Set(value As Word.WdLineSpacing)
            Fmt().LineSpacingRule = value
        End Set
    End Property

    Public Property LineUnitAfter As Single Implements Word.Paragraph.LineUnitAfter
        Get
            Return Fmt().LineUnitAfter
        End Get
        Set(value As Single)
            Fmt().LineUnitAfter = value
        End Set
    End Property

    Public Property LineUnitBefore As Single Implements Word.Paragraph.LineUnitBefore
        Get
            Return Fmt().LineUnitBefore
        End Get
        Set(value As Single)
            Fmt().LineUnitBefore = value
        End Set
    End Property

    Public Property OutlineLevel As Word.WdOutlineLevel Implements Word.Paragraph.OutlineLevel
        Get
            Return Fmt().OutlineLevel
        End Get
        Set(value As Word.WdOutlineLevel)
            Fmt().OutlineLevel = value
        End Set
    End Property

    Public Property SpaceAfter As Single Implements Word.Paragraph.SpaceAfter
        Get
            Return Fmt().SpaceAfter
        End Get
        Set(value As Single)
            Fmt().SpaceAfter = value
        End Set
    End Property

    Public Property SpaceAfterAuto As Integer Implements Word.Paragraph.SpaceAfterAuto
        Get
            Return Fmt().SpaceAfterAuto
        End Get
        Set(value As Integer)
            Fmt().SpaceAfterAuto = value
        End Set
    End Property

    Public Property SpaceBefore As Single Implements Word.Paragraph.SpaceBefore
        Get
            Return Fmt().SpaceBefore
        End Get
        Set(value As Single)
            Fmt().SpaceBefore = value
        End Set
    End Property

    Public Property SpaceBeforeAuto As Integer Implements Word.Paragraph.SpaceBeforeAuto
        Get
            Return Fmt().SpaceBeforeAuto
        End Get
        Set(value As Integer)
            Fmt().SpaceBeforeAuto = value
        End Set
    End Property

    Public Property Style As Object Implements Word.Paragraph.Style
        Get
            Dim r = Rng()
            Return WdRange.StyleOf(r.St, r.E - 1)
        End Get
        Set(value As Object)
            Dim r = Rng()
            WdRange.ApplyStyle(r.St, r.S, r.E, value)
        End Set
    End Property

    Public Function [Next](Optional ByRef Count As Object = Nothing) As Word.Paragraph Implements Word.Paragraph.Next
        Dim r = Rng()
        Dim m = r.E - 1
        For k = 1 To IntArg(Count, 1)
            If m + 1 >= r.St.Length Then Return Nothing
            m = r.St.ParEndAt(m + 1)
        Next
        Return New WdParagraph(r.St, m)
    End Function

    Public Function Previous(Optional ByRef Count As Object = Nothing) As Word.Paragraph Implements Word.Paragraph.Previous
        Dim r = Rng()
        Dim s = r.S
        For k = 1 To IntArg(Count, 1)
            If s = 0 Then Return Nothing
            s = r.St.ParStartAt(s - 1)
        Next
        Return New WdParagraph(r.St, r.St.ParEndAt(s))
    End Function
End Class

Public Class WdParagraphs
    Implements Word.Paragraphs
    Private ReadOnly R As WdRange

    Public Sub New(st As WdStory, s As Integer, e As Integer)
        R = New WdRange(st, s, e)
    End Sub

    Private Function Marks() As List(Of Integer)
        Return R.St.ParMarks(R.S, R.E)
    End Function

    Public ReadOnly Property Count As Integer Implements Word.Paragraphs.Count
        Get
            Return Marks().Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As Word.Paragraph Implements Word.Paragraphs.Item
        Get
            Dim m = Marks()
            If Index < 1 OrElse Index > m.Count Then Throw Missing()
            Return New WdParagraph(R.St, m(Index - 1))
        End Get
    End Property

    Public ReadOnly Property First As Word.Paragraph Implements Word.Paragraphs.First
        Get
            Return Item(1)
        End Get
    End Property

    Public ReadOnly Property Last As Word.Paragraph Implements Word.Paragraphs.Last
        Get
            Return Item(Count)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.Paragraphs.GetEnumerator, IEnumerable.GetEnumerator
        Return Marks().Select(Function(m) DirectCast(New WdParagraph(R.St, m), Word.Paragraph)).ToList.GetEnumerator
    End Function
End Class

Public Class WdCharacters
    Implements Word.Characters
    Private ReadOnly R As WdRange

    Public Sub New(r As WdRange)
        Me.R = r
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.Characters.Count
        Get
            Return R.E - R.S
        End Get
    End Property

    Public ReadOnly Property First As Word.Range Implements Word.Characters.First
        Get
            Return New WdRange(R.St, R.S, Math.Min(R.S + 1, R.St.Length))
        End Get
    End Property
End Class

Public Class WdBookmark
    Implements Word.Bookmark
    Friend ReadOnly B As NamedSpan

    Public Sub New(b As NamedSpan)
        Me.B = b
    End Sub

    Public ReadOnly Property Name As String Implements Word.Bookmark.Name
        Get
            Return B.Name
        End Get
    End Property

    Public ReadOnly Property Range As Word.Range Implements Word.Bookmark.Range
        Get
            Return New WdRange(B.St, B.S, B.E)
        End Get
    End Property

    Public Sub [Select]() Implements Word.Bookmark.Select
        B.St.Doc.App.Sel.SetRange(B.St, B.S, B.E)
    End Sub

    Public Sub Delete() Implements Word.Bookmark.Delete
        If B.St IsNot Nothing Then B.St.Doc.BookmarkList.Remove(B)
        B.St = Nothing
    End Sub

    Public Property Start As Integer Implements Word.Bookmark.Start
        Get
            Return B.S
        End Get
        Set(value As Integer)
            B.SetPos(value, Math.Max(value, B.E))
        End Set
    End Property
End Class

''' <summary>Bookmarks of a document sorted by name (those in a range by position); names starting with "_" only while ShowHidden.</summary>
Public Class WdBookmarks
    Implements Word.Bookmarks
    Private ReadOnly Doc As WdDocument
    Private ReadOnly R As Span

    Public Sub New(doc As WdDocument, r As Span)
        Me.Doc = doc
        Me.R = r
    End Sub

    Private Function Items() As List(Of NamedSpan)
        Dim l = Doc.BookmarkList.Where(Function(b) b.St IsNot Nothing AndAlso (Doc.ShowHiddenBookmarks OrElse Not b.Name.StartsWith("_")))
        If R IsNot Nothing Then
            l = l.Where(Function(b) b.St Is R.St AndAlso ((b.S < Math.Max(R.E, R.S + 1) AndAlso b.E > R.S) OrElse (b.S = b.E AndAlso b.S >= R.S AndAlso b.S <= R.E) OrElse
                                                          (R.S = R.E AndAlso b.S <= R.S AndAlso b.E >= R.S)))
        End If
        Return If(R Is Nothing, l.OrderBy(Function(b) b.Name, StringComparer.OrdinalIgnoreCase), l.OrderBy(Function(b) b.S)).ToList
    End Function

    Public ReadOnly Property Count As Integer Implements Word.Bookmarks.Count
        Get
            Return Items().Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As Word.Bookmark Implements Word.Bookmarks.Item
        Get
            If TypeOf Index Is String Then
                Dim b = Doc.FindBookmark(CStr(Index))
                If b Is Nothing Then Throw Missing()
                Return New WdBookmark(b)
            End If
            Dim l = Items()
            Dim i = CInt(Index)
            If i < 1 OrElse i > l.Count Then Throw Missing()
            Return New WdBookmark(l(i - 1))
        End Get
    End Property

    Public Function Add(Name As String, Optional ByRef Range As Object = Nothing) As Word.Bookmark Implements Word.Bookmarks.Add
        Dim sp = If(Has(Range), AsSpan(Range), Doc.App.Sel.R)
        Return New WdBookmark(Doc.AddBookmark(Name, sp.St, sp.S, sp.E))
    End Function

    Public Function Exists(Name As String) As Boolean Implements Word.Bookmarks.Exists
        Return Doc.FindBookmark(Name) IsNot Nothing
    End Function

    Public Property ShowHidden As Boolean Implements Word.Bookmarks.ShowHidden
        Get
            Return Doc.ShowHiddenBookmarks
        End Get
        Set(value As Boolean)
            Doc.ShowHiddenBookmarks = value
        End Set
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.Bookmarks.GetEnumerator, IEnumerable.GetEnumerator
        Return Items().Select(Function(b) DirectCast(New WdBookmark(b), Word.Bookmark)).ToList.GetEnumerator
    End Function
End Class

''' <summary>A footnote or endnote: its mark in the main text and its text in the note story.</summary>
Public Class WdNote
    Implements Word.Footnote, Word.Endnote
    Friend ReadOnly N As NoteTag
    Private ReadOnly Doc As WdDocument

    Public Sub New(doc As WdDocument, n As NoteTag)
        Me.Doc = doc
        Me.N = n
    End Sub

    Public ReadOnly Property Reference As Word.Range Implements Word.Footnote.Reference, Word.Endnote.Reference
        Get
            Dim p = Doc.NoteRefPos(N)
            If p < 0 Then Throw New Runtime.InteropServices.COMException("该对象已被删除。")
            Return New WdRange(Doc.Main, p, p + 1)
        End Get
    End Property

    Public ReadOnly Property Range As Word.Range Implements Word.Footnote.Range, Word.Endnote.Range
        Get
            Dim b = N.Body
            If b Is Nothing OrElse b.St Is Nothing Then Throw New Runtime.InteropServices.COMException("该对象已被删除。")
            Dim s = If(TypeOf b.St.Tag(b.S) Is NoteBackTag, b.S + 1, b.S)
            Return New WdRange(b.St, s, Math.Max(s, b.E - 1))
        End Get
    End Property

    Public Sub Delete() Implements Word.Endnote.Delete
        Dim p = Doc.NoteRefPos(N)
        If p >= 0 Then WdRow.RemoveAll(Doc.Main, p, p + 1)
    End Sub
End Class

''' <summary>Footnotes or endnotes of the document, or those whose mark or text lies in a range.</summary>
Public Class WdNotes
    Implements Word.Footnotes, Word.Endnotes
    Protected ReadOnly Doc As WdDocument
    Private ReadOnly R As Span
    Private ReadOnly IsEnd As Boolean

    Public Sub New(doc As WdDocument, r As Span, isEndnote As Boolean)
        Me.Doc = doc
        Me.R = r
        IsEnd = isEndnote
    End Sub

    Private Function Items() As List(Of NoteTag)
        Dim refs = Doc.NoteRefs(IsEnd)
        If R Is Nothing Then Return refs.Select(Function(kv) kv.Value).ToList
        If R.St Is Doc.Main Then
            Return refs.Where(Function(kv) kv.Key >= R.S AndAlso kv.Key < Math.Max(R.E, R.S + 1)).Select(Function(kv) kv.Value).ToList
        End If
        Return refs.Select(Function(kv) kv.Value).Where(Function(n) n.Body IsNot Nothing AndAlso n.Body.St Is R.St AndAlso
                                                           n.Body.S <= Math.Max(R.S, R.E - 1) AndAlso n.Body.E > R.S).ToList
    End Function

    Public ReadOnly Property Count As Integer Implements Word.Footnotes.Count, Word.Endnotes.Count
        Get
            Return Items().Count
        End Get
    End Property

    Private Function Get1(i As Integer) As WdNote
        Dim l = Items()
        If i < 1 OrElse i > l.Count Then Throw Missing()
        Return New WdNote(Doc, l(i - 1))
    End Function

    Default Public ReadOnly Property ItemF(Index As Integer) As Word.Footnote Implements Word.Footnotes.Item
        Get
            Return Get1(Index)
        End Get
    End Property

    Public ReadOnly Property ItemE(Index As Integer) As Word.Endnote Implements Word.Endnotes.Item
        Get
            Return Get1(Index)
        End Get
    End Property

    Private Function Add0(Range As Word.Range, Reference As Object, Text As Object) As WdNote
        Dim sp = AsSpan(Range)
        Dim n = Doc.AddNote(sp.St, sp.E, IsEnd, If(Has(Reference), CStr(Reference), Nothing))
        If Has(Text) Then
            Dim b = n.Body
            b.St.Insert(b.S + 1, CStr(Text))
        End If
        Return New WdNote(Doc, n)
    End Function

    Public Function AddF(Range As Word.Range, Optional ByRef Reference As Object = Nothing, Optional ByRef Text As Object = Nothing) As Word.Footnote Implements Word.Footnotes.Add
        Return Add0(Range, Reference, Text)
    End Function

    Public Function AddE(Range As Word.Range, Optional ByRef Reference As Object = Nothing, Optional ByRef Text As Object = Nothing) As Word.Endnote Implements Word.Endnotes.Add
        Return Add0(Range, Reference, Text)
    End Function

    Public Sub ResetSeparator() Implements Word.Footnotes.ResetSeparator, Word.Endnotes.ResetSeparator
        Doc.ResetSeparatorStory(If(IsEnd, 15, 12))
    End Sub

    Public Sub ResetContinuationSeparator() Implements Word.Footnotes.ResetContinuationSeparator, Word.Endnotes.ResetContinuationSeparator
        Doc.ResetSeparatorStory(If(IsEnd, 16, 13))
    End Sub

    Public ReadOnly Property Separator As Word.Range Implements Word.Footnotes.Separator
        Get
            Dim st = Doc.Separators(If(IsEnd, 15, 12))
            Return New WdRange(st, 0, st.Length)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.Footnotes.GetEnumerator, IEnumerable.GetEnumerator
        Return Items().Select(Function(n) New WdNote(Doc, n)).ToList.GetEnumerator
    End Function
End Class

Public Class WdFootnotes
    Inherits WdNotes
    Public Sub New(doc As WdDocument, r As Span)
        MyBase.New(doc, r, False)
    End Sub
End Class

Public Class WdEndnotes
    Inherits WdNotes
    Public Sub New(doc As WdDocument, r As Span)
        MyBase.New(doc, r, True)
    End Sub
End Class

Public Class WdNoteOptions
    Implements Word.FootnoteOptions, Word.EndnoteOptions
    Private ReadOnly O As Dictionary(Of String, Object)

    Public Sub New(o As Dictionary(Of String, Object))
        Me.O = o
    End Sub

    Public Property NumberStyle As Word.WdNoteNumberStyle Implements Word.FootnoteOptions.NumberStyle, Word.EndnoteOptions.NumberStyle
        Get
            Return CType(CInt(O("NumberStyle")), Word.WdNoteNumberStyle)
        End Get
        Set(value As Word.WdNoteNumberStyle)
            O("NumberStyle") = CInt(value)
        End Set
    End Property

    Public Property StartingNumber As Integer Implements Word.FootnoteOptions.StartingNumber
        Get
            Return CInt(O("StartingNumber"))
        End Get
        Set(value As Integer)
            O("StartingNumber") = value
        End Set
    End Property

    Public Property NumberingRule As Word.WdNumberingRule Implements Word.FootnoteOptions.NumberingRule
        Get
            Return CType(CInt(O("NumberingRule")), Word.WdNumberingRule)
        End Get
        Set(value As Word.WdNumberingRule)
            O("NumberingRule") = CInt(value)
        End Set
    End Property
End Class

Public Class WdInlineShape
    Implements Word.InlineShape
    Friend ReadOnly D As InlineShapeData
    Private ReadOnly Doc As WdDocument

    Public Sub New(doc As WdDocument, d As InlineShapeData)
        Me.Doc = doc
        Me.D = d
    End Sub

    Private Function Where(ByRef st As WdStory) As Integer
        For Each s In Doc.AllStories()
            For i = 0 To s.Length - 1
                If s.Tag(i) Is D Then
                    st = s
                    Return i
                End If
            Next
        Next
        Throw New Runtime.InteropServices.COMException("该对象已被删除。")
    End Function

    Public ReadOnly Property Range As Word.Range Implements Word.InlineShape.Range
        Get
            Dim st As WdStory = Nothing
            Dim p = Where(st)
            Return New WdRange(st, p, p + 1)
        End Get
    End Property

    Public ReadOnly Property Type As Word.WdInlineShapeType Implements Word.InlineShape.Type
        Get
            Return CType(D.Type, Word.WdInlineShapeType)
        End Get
    End Property

    Private Sub Changed()
        Doc.Main.Version += 1
    End Sub

    Public Property Height As Single Implements Word.InlineShape.Height
        Get
            Return D.Height
        End Get
        Set(value As Single)
            If D.LockAspect <> 0 AndAlso D.Height > 0 Then D.Width = D.Width * value / D.Height
            D.Height = value
            Changed()
        End Set
    End Property

    Public Property Width As Single Implements Word.InlineShape.Width
        Get
            Return D.Width
        End Get
        Set(value As Single)
            If D.LockAspect <> 0 AndAlso D.Width > 0 Then D.Height = D.Height * value / D.Width
            D.Width = value
            Changed()
        End Set
    End Property

    Public Property ScaleHeight As Single Implements Word.InlineShape.ScaleHeight
        Get
            Return CSng(Math.Round(D.Height / D.OrigHeight * 100, 1))
        End Get
        Set(value As Single)
            Height = D.OrigHeight * value / 100
        End Set
    End Property

    Public Property ScaleWidth As Single Implements Word.InlineShape.ScaleWidth
        Get
            Return CSng(Math.Round(D.Width / D.OrigWidth * 100, 1))
        End Get
        Set(value As Single)
            Width = D.OrigWidth * value / 100
        End Set
    End Property

    Public Property LockAspectRatio As Microsoft.Office.Core.MsoTriState Implements Word.InlineShape.LockAspectRatio
        Get
            Return CType(D.LockAspect, Microsoft.Office.Core.MsoTriState)
        End Get
        Set(value As Microsoft.Office.Core.MsoTriState)
            D.LockAspect = CInt(value)
        End Set
    End Property

    Public Sub [Select]() Implements Word.InlineShape.Select
        Dim st As WdStory = Nothing
        Dim p = Where(st)
        Doc.App.Sel.SetRange(st, p, p + 1)
    End Sub
End Class

Public Class WdInlineShapes
    Implements Word.InlineShapes
    Private ReadOnly R As WdRange

    Public Sub New(r As WdRange)
        Me.R = r
    End Sub

    Private Function Items() As List(Of InlineShapeData)
        Dim l As New List(Of InlineShapeData)
        For i = R.S To Math.Min(R.E, R.St.Length) - 1
            Dim d = TryCast(R.St.Tag(i), InlineShapeData)
            If d IsNot Nothing Then l.Add(d)
        Next
        Return l
    End Function

    Public ReadOnly Property Count As Integer Implements Word.InlineShapes.Count
        Get
            Return Items().Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As Word.InlineShape Implements Word.InlineShapes.Item
        Get
            Dim l = Items()
            If Index < 1 OrElse Index > l.Count Then Throw Missing()
            Return New WdInlineShape(R.Doc, l(Index - 1))
        End Get
    End Property

    ''' <summary>Inserts a picture character with the image's size in points (96 dpi when the file gives none).</summary>
    Public Function AddPicture(FileName As String, Optional ByRef LinkToFile As Object = Nothing, Optional ByRef SaveWithDocument As Object = Nothing, Optional ByRef Range As Object = Nothing) As Word.InlineShape Implements Word.InlineShapes.AddPicture
        ' LinkToFile and SaveWithDocument are ignored, so the picture is always embedded; in Word,
        ' LinkToFile set to True links the picture to its file instead.
        Dim d As New InlineShapeData With {.FileName = FileName}
        Using img = Image.FromFile(FileName)
            Dim dx = If(img.HorizontalResolution > 0, img.HorizontalResolution, 96)
            Dim dy = If(img.VerticalResolution > 0, img.VerticalResolution, 96)
            d.Width = img.Width * 72.0F / dx
            d.Height = img.Height * 72.0F / dy
        End Using
        d.OrigWidth = d.Width : d.OrigHeight = d.Height
        Dim sp = If(Has(Range), AsSpan(Range), CType(R, Span))
        Dim st = sp.St
        Dim p = sp.S
        If sp.E > sp.S Then st.Delete(sp.S, sp.E)
        st.Insert(p, ChrW(1).ToString)
        st.Tag(p) = d
        Return New WdInlineShape(st.Doc, d)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.InlineShapes.GetEnumerator, IEnumerable.GetEnumerator
        Return Items().Select(Function(d) New WdInlineShape(R.Doc, d)).ToList.GetEnumerator
    End Function
End Class

Public Class WdEditors
    Implements Word.Editors
    Private ReadOnly R As WdRange

    Public Sub New(r As WdRange)
        Me.R = r
    End Sub

    Public Function Add(ByRef EditorID As Object) As Word.Editor Implements Word.Editors.Add
        Dim e As New NamedSpan With {.Name = CStr(EditorID)}
        e.Attach(R.St, R.S, R.E)
        R.Doc.Editables.Add(e)
        Return New WdEditor(e)
    End Function
End Class

Public Class WdEditor
    Implements Word.Editor
    Friend ReadOnly E As NamedSpan

    Public Sub New(e As NamedSpan)
        Me.E = e
    End Sub
End Class

Public Class WdOMath
    Implements Word.OMath
    Private ReadOnly M As NamedSpan

    Public Sub New(m As NamedSpan)
        Me.M = m
    End Sub

    Public ReadOnly Property Range As Word.Range Implements Word.OMath.Range
        Get
            Return New WdRange(M.St, M.S, M.E)
        End Get
    End Property
End Class

Public Class WdOMaths
    Implements Word.OMaths
    Private ReadOnly items As List(Of NamedSpan)

    Public Sub New(doc As WdDocument, r As Span)
        items = doc.Maths.Where(Function(m) m.St Is r.St AndAlso m.E > m.S AndAlso m.S < Math.Max(r.E, r.S + 1) AndAlso m.E > r.S).OrderBy(Function(m) m.S).ToList
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.OMaths.Count
        Get
            Return items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As Word.OMath Implements Word.OMaths.Item
        Get
            If Index < 1 OrElse Index > items.Count Then Throw Missing()
            Return New WdOMath(items(Index - 1))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.OMaths.GetEnumerator, IEnumerable.GetEnumerator
        Return items.Select(Function(m) New WdOMath(m)).ToList.GetEnumerator
    End Function
End Class

Public Class WdContentControl
    Implements Word.ContentControl
    Friend ReadOnly C As NamedSpan

    Public Sub New(c As NamedSpan)
        Me.C = c
    End Sub

    Public Sub SetCheckedSymbol(CharacterNumber As Integer, Optional Font As String = "") Implements Word.ContentControl.SetCheckedSymbol
        C.Name = ChrW(CharacterNumber And &HFFFF) & "|" & Font
    End Sub
End Class

''' <summary>Content controls: a check box is a ☐ character covered by a live span.</summary>
Public Class WdContentControls
    Implements Word.ContentControls
    Private ReadOnly R As WdRange

    Public Sub New(r As WdRange)
        Me.R = r
    End Sub

    Public Function Add(Optional ByRef Type As Object = Nothing, Optional ByRef Range As Object = Nothing) As Word.ContentControl Implements Word.ContentControls.Add
        Dim sp = If(Has(Range), AsSpan(Range), CType(R, Span))
        Dim kind = IntArg(Type, 0)
        Dim c As New NamedSpan With {.Kind = kind, .Name = ""}
        If kind = Word.WdContentControlType.wdContentControlCheckBox Then
            Dim p = sp.S
            If sp.E > sp.S Then sp.St.Delete(sp.S, sp.E)
            sp.St.Insert(p, ChrW(&H2610).ToString)
            c.Attach(sp.St, p, p + 1)
        Else
            c.Attach(sp.St, sp.S, sp.E)
        End If
        sp.St.Doc.Controls.Add(c)
        Return New WdContentControl(c)
    End Function
End Class
