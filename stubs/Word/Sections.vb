' Word stand-in: sections (ended by section-break characters), page setup, headers and footers, page numbering.
Public Class WdSection
    Implements Word.Section
    Private ReadOnly Doc As WdDocument
    Friend ReadOnly Data As SectionData

    Public Sub New(doc As WdDocument, d As SectionData)
        Me.Doc = doc
        Data = d
    End Sub

    Public ReadOnly Property Footers As Word.HeadersFooters Implements Word.Section.Footers
        Get
            Return New WdHeadersFooters(Doc, Data, False)
        End Get
    End Property

    Public ReadOnly Property Headers As Word.HeadersFooters Implements Word.Section.Headers
        Get
            Return New WdHeadersFooters(Doc, Data, True)
        End Get
    End Property

    Public ReadOnly Property Range As Word.Range Implements Word.Section.Range
        Get
            For Each s In Doc.SectionSpans()
                If s.Item1 Is Data Then Return New WdRange(Doc.Main, s.Item2, s.Item3)
            Next
            Throw New Runtime.InteropServices.COMException("该对象已被删除。")
        End Get
    End Property
End Class

Public Class WdSections
    Implements Word.Sections
    Private ReadOnly Doc As WdDocument
    Private ReadOnly R As Span

    Public Sub New(doc As WdDocument, r As Span)
        Me.Doc = doc
        Me.R = r
    End Sub

    Private Function Items() As List(Of SectionData)
        Dim secs = Doc.SectionSpans()
        If R Is Nothing Then Return secs.Select(Function(s) s.Item1).ToList
        If R.St IsNot Doc.Main Then
            Dim sd = Doc.SectionOfStory(R.St)
            Return New List(Of SectionData) From {If(sd, secs(0).Item1)}
        End If
        Return secs.Where(Function(s) s.Item2 < Math.Max(R.E, R.S + 1) AndAlso s.Item3 > R.S).Select(Function(s) s.Item1).ToList
    End Function

    Default Public ReadOnly Property Item(Index As Integer) As Word.Section Implements Word.Sections.Item
        Get
            Dim l = Items()
            If Index < 1 OrElse Index > l.Count Then Throw Missing()
            Return New WdSection(Doc, l(Index - 1))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.Sections.GetEnumerator, IEnumerable.GetEnumerator
        Return Items().Select(Function(s) New WdSection(Doc, s)).ToList.GetEnumerator
    End Function
End Class

Public Class WdHeadersFooters
    Implements Word.HeadersFooters
    Private ReadOnly Doc As WdDocument
    Private ReadOnly Sec As SectionData
    Private ReadOnly IsHeader As Boolean

    Public Sub New(doc As WdDocument, sec As SectionData, isHeader As Boolean)
        Me.Doc = doc
        Me.Sec = sec
        Me.IsHeader = isHeader
    End Sub

    Default Public ReadOnly Property Item(Index As Word.WdHeaderFooterIndex) As Word.HeaderFooter Implements Word.HeadersFooters.Item
        Get
            Return New WdHeaderFooter(Doc, Sec, IsHeader, CInt(Index))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return {1, 2, 3}.Select(Function(i) New WdHeaderFooter(Doc, Sec, IsHeader, i)).ToList.GetEnumerator
    End Function
End Class

Public Class WdHeaderFooter
    Implements Word.HeaderFooter
    Private ReadOnly Doc As WdDocument
    Private ReadOnly Sec As SectionData
    Private ReadOnly Header As Boolean
    Private ReadOnly Index As Integer

    Public Sub New(doc As WdDocument, sec As SectionData, isHeader As Boolean, index As Integer)
        Me.Doc = doc
        Me.Sec = sec
        Header = isHeader
        Me.Index = index
    End Sub

    Public ReadOnly Property Range As Word.Range Implements Word.HeaderFooter.Range
        Get
            Dim st = Doc.HeaderFooterStory(Sec, Header, Index)
            Return New WdRange(st, 0, st.Length)
        End Get
    End Property

    Public ReadOnly Property IsHeader As Boolean Implements Word.HeaderFooter.IsHeader
        Get
            Return Header
        End Get
    End Property

    Public ReadOnly Property PageNumbers As Word.PageNumbers Implements Word.HeaderFooter.PageNumbers
        Get
            Return New WdPageNumbers(Doc.PageNumberSource(Sec))
        End Get
    End Property

    ''' <summary>Unlinking gives the section its own copy of the text it showed; the selection follows into it.</summary>
    Public Property LinkToPrevious As Boolean Implements Word.HeaderFooter.LinkToPrevious
        Get
            Return Doc.HeaderFooterOf(Sec, Header, Index).LinkToPrevious
        End Get
        Set(value As Boolean)
            Dim hf = Doc.HeaderFooterOf(Sec, Header, Index)
            If hf.LinkToPrevious = value Then Return
            If Not value Then
                Dim shown = Doc.HeaderFooterStory(Sec, Header, Index)
                hf.LinkToPrevious = False
                If hf.Story Is Nothing OrElse hf.Story Is shown Then
                    hf.Story = New WdStory(Doc, shown.Kind)
                    hf.Story.Delete(0, hf.Story.Length)
                    hf.Story.InsertFragment(0, shown.Copy(0, shown.Length - 1))
                    hf.Story.Par(hf.Story.Length - 1) = shown.Par(shown.Length - 1)
                End If
                Dim sel = Doc.App.Sel
                If sel.R.St Is shown AndAlso sel.HfSection Is Sec Then sel.R.Attach(hf.Story, Math.Min(sel.R.S, hf.Story.Length - 1), Math.Min(sel.R.S, hf.Story.Length - 1))
            Else
                hf.LinkToPrevious = True
                Dim sel = Doc.App.Sel
                If sel.HfSection Is Sec AndAlso sel.R.St Is hf.Story Then
                    Dim st = Doc.HeaderFooterStory(Sec, Header, Index)
                    sel.R.Attach(st, 0, 0)
                End If
            End If
        End Set
    End Property
End Class

Public Class WdPageNumbers
    Implements Word.PageNumbers
    Private ReadOnly D As HeaderFooterData

    Public Sub New(d As HeaderFooterData)
        Me.D = d
    End Sub

    Public Property NumberStyle As Word.WdPageNumberStyle Implements Word.PageNumbers.NumberStyle
        Get
            Return CType(D.NumberStyle, Word.WdPageNumberStyle)
        End Get
        Set(value As Word.WdPageNumberStyle)
            D.NumberStyle = CInt(value)
        End Set
    End Property

    Public Property RestartNumberingAtSection As Boolean Implements Word.PageNumbers.RestartNumberingAtSection
        Get
            Return D.RestartNumbering
        End Get
        Set(value As Boolean)
            D.RestartNumbering = value
        End Set
    End Property
End Class

Public Class WdPageSetup
    Implements Word.PageSetup
    Private ReadOnly Secs As List(Of SectionData)

    Public Sub New(ParamArray secs As SectionData())
        Me.Secs = secs.ToList
    End Sub

    Public Sub New(secs As List(Of SectionData))
        Me.Secs = secs
    End Sub

    Private Property P(k As String) As Object
        Get
            Dim v = Secs(0).Setup(k)
            If Secs.Any(Function(s) Not Equals(s.Setup(k), v)) Then Return PropTarget.Undefined
            Return v
        End Get
        Set(value As Object)
            For Each s In Secs
                s.Setup(k) = value
            Next
        End Set
    End Property

    Public Property BottomMargin As Single Implements Word.PageSetup.BottomMargin
        Get
            Return CSng(P("BottomMargin"))
        End Get
        Set(value As Single)
            P("BottomMargin") = value
        End Set
    End Property

    Public Property FooterDistance As Single Implements Word.PageSetup.FooterDistance
        Get
            Return CSng(P("FooterDistance"))
        End Get
        Set(value As Single)
            P("FooterDistance") = value
        End Set
    End Property

    Public Property HeaderDistance As Single Implements Word.PageSetup.HeaderDistance
        Get
            Return CSng(P("HeaderDistance"))
        End Get
        Set(value As Single)
            P("HeaderDistance") = value
        End Set
    End Property

    Public Property LeftMargin As Single Implements Word.PageSetup.LeftMargin
        Get
            Return CSng(P("LeftMargin"))
        End Get
        Set(value As Single)
            P("LeftMargin") = value
        End Set
    End Property

    Public Property MirrorMargins As Integer Implements Word.PageSetup.MirrorMargins
        Get
            Return CInt(P("MirrorMargins"))
        End Get
        Set(value As Integer)
            P("MirrorMargins") = If(value <> 0, -1, 0)
        End Set
    End Property

    ''' <summary>Turning the page swaps its width and height, as Word does.</summary>
    Public Property Orientation As Word.WdOrientation Implements Word.PageSetup.Orientation
        Get
            Return CType(CInt(P("Orientation")), Word.WdOrientation)
        End Get
        Set(value As Word.WdOrientation)
            For Each s In Secs
                If CInt(s.Setup("Orientation")) <> CInt(value) Then
                    s.Setup("Orientation") = CInt(value)
                    Dim t = s.Setup("TopMargin")
                    s.Setup("TopMargin") = s.Setup("LeftMargin") : s.Setup("LeftMargin") = s.Setup("BottomMargin")
                    s.Setup("BottomMargin") = s.Setup("RightMargin") : s.Setup("RightMargin") = t
                End If
            Next
        End Set
    End Property

    Public Property RightMargin As Single Implements Word.PageSetup.RightMargin
        Get
            Return CSng(P("RightMargin"))
        End Get
        Set(value As Single)
            P("RightMargin") = value
        End Set
    End Property

    Public Property TopMargin As Single Implements Word.PageSetup.TopMargin
        Get
            Return CSng(P("TopMargin"))
        End Get
        Set(value As Single)
            P("TopMargin") = value
        End Set
    End Property
End Class
