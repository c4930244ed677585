' Word stand-in: a document's window with its panes and views; SeekView and SplitSpecial move the Selection between stories.
Public Class WdWindow
    Implements Word.Window
    Friend ReadOnly Doc As WdDocument
    Friend ReadOnly Selection As WdSelection
    Friend ReadOnly PaneList As New List(Of WdPane)
    Friend ActiveIdx As Integer
    Public Property Visible As Boolean = True Implements Word.Window.Visible
    Public Property WindowState As Word.WdWindowState Implements Word.Window.WindowState
    Public TopPos As Integer
    Private captionText As String

    Public Sub New(doc As WdDocument)
        Me.Doc = doc
        Selection = New WdSelection(Me)
        PaneList.Add(New WdPane(Me, 0))
    End Sub

    Public Sub Activate() Implements Word.Window.Activate
        Doc.App.Activate(Doc)
    End Sub

    Public ReadOnly Property ActivePane As Word.Pane Implements Word.Window.ActivePane
        Get
            Return PaneList(Math.Min(ActiveIdx, PaneList.Count - 1))
        End Get
    End Property

    Public Property Caption As String Implements Word.Window.Caption
        Get
            Return If(captionText, Doc.DocName & " - Word")
        End Get
        Set(value As String)
            captionText = value
        End Set
    End Property

    Private Sub Scroll(lines As Integer)
        Dim ls = Doc.Layout().LineStarts
        Dim li = Math.Max(0, ls.FindLastIndex(Function(x) x <= TopPos))
        TopPos = ls(Math.Max(0, Math.Min(ls.Count - 1, li + lines)))
    End Sub

    Public Sub LargeScroll(Optional ByRef Down As Object = Nothing, Optional ByRef Up As Object = Nothing, Optional ByRef ToRight As Object = Nothing, Optional ByRef ToLeft As Object = Nothing) Implements Word.Window.LargeScroll
        Scroll(20 * (IntArg(Down, 0) - IntArg(Up, 0)))
    End Sub

    Public Sub PageScroll(Optional ByRef Down As Object = Nothing, Optional ByRef Up As Object = Nothing) Implements Word.Window.PageScroll
        Scroll(44 * (IntArg(Down, 0) - IntArg(Up, 0)))
    End Sub

    Public Sub ScrollIntoView(obj As Object, Optional ByRef Start As Object = Nothing) Implements Word.Window.ScrollIntoView
        Dim sp = AsSpan(obj)
        If sp IsNot Nothing AndAlso sp.St Is Doc.Main Then TopPos = If(Has(Start) AndAlso Not CBool(Start), sp.E, sp.S)
    End Sub

    Public ReadOnly Property Panes As Word.Panes Implements Word.Window.Panes
        Get
            Return New WdPanes(Me)
        End Get
    End Property

    Public ReadOnly Property View As Word.View Implements Word.Window.View
        Get
            Return DirectCast(ActivePane, WdPane).ViewObj
        End Get
    End Property

    ''' <summary>Opens (kind &gt; 0) or closes the special pane: notes or note separators.</summary>
    Friend Sub SetSpecial(kind As Integer)
        If PaneList.Count > 1 Then PaneList.RemoveRange(1, PaneList.Count - 1)
        ActiveIdx = 0
        Dim sel = Selection
        If kind = 0 Then
            If sel.R.St IsNot Doc.Main Then sel.SetRange(Doc.Main, sel.MainPos, sel.MainPos)
            Return
        End If
        Dim st As WdStory
        Select Case kind
            Case 7 : st = Doc.FootStory
            Case 8 : st = Doc.EndStory
            Case 10 : st = Doc.Separators(13)
            Case 11 : st = Doc.Separators(12)
            Case 13 : st = Doc.Separators(16)
            Case 14 : st = Doc.Separators(15)
            Case Else : Return
        End Select
        If sel.R.St Is Doc.Main Then sel.MainPos = sel.R.S
        PaneList.Add(New WdPane(Me, kind))
        ActiveIdx = 1
        sel.SetRange(st, 0, 0)
    End Sub

    Friend Sub Seek(v As Integer)
        Dim sel = Selection
        If sel.R.St Is Doc.Main Then sel.MainPos = sel.R.S
        Select Case v
            Case 0
                sel.SetRange(Doc.Main, sel.MainPos, sel.MainPos)
            Case 9, 10
                Dim sec = Doc.SectionSpans()(Doc.SectionIndexOf(sel.MainPos) - 1).Item1
                GoHeaderFooter(sec, v = 9)
            Case 7, 8
                Dim st = Doc.NoteStory(v = 8)
                Dim refs = Doc.NoteRefs(v = 8)
                If refs.Count = 0 Then Throw New Runtime.InteropServices.COMException("请求的对象不可用。")
                Dim n = refs.Where(Function(kv) kv.Key >= sel.MainPos).Select(Function(kv) kv.Value).FirstOrDefault
                If n Is Nothing Then n = refs.Last.Value
                Dim p = New WdNote(Doc, n).Range.Start
                sel.SetRange(st, p, p)
        End Select
    End Sub

    Friend Sub GoHeaderFooter(sec As SectionData, isHeader As Boolean)
        Dim sel = Selection
        Dim st = Doc.HeaderFooterStory(sec, isHeader, 1)
        sel.SetRange(st, 0, 0)
        sel.HfSection = sec
        sel.HfIsHeader = isHeader
        sel.HfIndex = 1
    End Sub

    Friend Function SeekValue() As Integer
        Dim st = Selection.R.St
        If st Is Doc.Main Then Return 0
        If st Is Doc.FootStory Then Return 7
        If st Is Doc.EndStory Then Return 8
        If Selection.HfSection IsNot Nothing Then Return If(Selection.HfIsHeader, 9, 10)
        Dim hf = Doc.HeaderFooterDataOf(st)
        If hf IsNot Nothing Then Return If(hf.IsHeader, 9, 10)
        Return 0
    End Function
End Class

Public Class WdPane
    Implements Word.Pane
    Private ReadOnly Win As WdWindow
    Friend ReadOnly Special As Integer
    Friend ReadOnly ViewObj As WdView

    Public Sub New(win As WdWindow, special As Integer)
        Me.Win = win
        Me.Special = special
        ViewObj = New WdView(win, Me)
    End Sub

    Public Sub Activate() Implements Word.Pane.Activate
        Dim i = Win.PaneList.IndexOf(Me)
        If i < 0 Then Return
        Win.ActiveIdx = i
        If i = 0 AndAlso Win.Selection.R.St IsNot Win.Doc.Main AndAlso Win.Selection.HfSection Is Nothing Then
            Win.Selection.SetRange(Win.Doc.Main, Win.Selection.MainPos, Win.Selection.MainPos)
        End If
    End Sub

    Public Sub Close() Implements Word.Pane.Close
        If Win.PaneList.IndexOf(Me) > 0 Then Win.SetSpecial(0)
    End Sub

    Public ReadOnly Property [Next] As Word.Pane Implements Word.Pane.Next
        Get
            Dim i = Win.PaneList.IndexOf(Me)
            Return If(i >= 0 AndAlso i + 1 < Win.PaneList.Count, Win.PaneList(i + 1), Nothing)
        End Get
    End Property

    Public ReadOnly Property View As Word.View Implements Word.Pane.View
        Get
            Return ViewObj
        End Get
    End Property
End Class

Public Class WdPanes
    Implements Word.Panes
    Private ReadOnly Win As WdWindow

    Public Sub New(win As WdWindow)
        Me.Win = win
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.Panes.Count
        Get
            Return Win.PaneList.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As Word.Pane Implements Word.Panes.Item
        Get
            If Index < 1 OrElse Index > Win.PaneList.Count Then Throw Missing()
            Return Win.PaneList(Index - 1)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.Panes.GetEnumerator, IEnumerable.GetEnumerator
        Return Win.PaneList.ToList.GetEnumerator
    End Function
End Class

Public Class WdView
    Implements Word.View
    Private ReadOnly Win As WdWindow
    Private ReadOnly Pane As WdPane
    Private viewType As Integer = 3

    Public Sub New(win As WdWindow, pane As WdPane)
        Me.Win = win
        Me.Pane = pane
    End Sub

    Public Sub NextHeaderFooter() Implements Word.View.NextHeaderFooter
        Step1(1)
    End Sub

    Public Sub PreviousHeaderFooter() Implements Word.View.PreviousHeaderFooter
        Step1(-1)
    End Sub

    Private Sub Step1(d As Integer)
        Dim sel = Win.Selection
        If sel.HfSection Is Nothing Then Return
        Dim secs = Win.Doc.SectionSpans()
        Dim i = secs.FindIndex(Function(x) x.Item1 Is sel.HfSection) + d
        If i < 0 OrElse i >= secs.Count Then Return
        Win.GoHeaderFooter(secs(i).Item1, sel.HfIsHeader)
    End Sub

    Public Property SeekView As Word.WdSeekView Implements Word.View.SeekView
        Get
            Return CType(Win.SeekValue, Word.WdSeekView)
        End Get
        Set(value As Word.WdSeekView)
            Win.Seek(CInt(value))
        End Set
    End Property

    Public Property ShowFieldCodes As Boolean Implements Word.View.ShowFieldCodes
        Get
            Return Win.Doc.FieldCodesShown
        End Get
        Set(value As Boolean)
            Win.Doc.FieldCodesShown = value
            For Each st In Win.Doc.AllStories()
                For Each f In st.Fields()
                    f.Info.ShowCodes = value
                Next
                st.Version += 1
            Next
        End Set
    End Property

    Public Property ShowPicturePlaceHolders As Boolean Implements Word.View.ShowPicturePlaceHolders

    Public Property SplitSpecial As Word.WdSpecialPane Implements Word.View.SplitSpecial
        Get
            Return CType(If(Win.PaneList.Count > 1, Win.PaneList(1).Special, 0), Word.WdSpecialPane)
        End Get
        Set(value As Word.WdSpecialPane)
            Win.SetSpecial(CInt(value))
        End Set
    End Property

    Public Property Type As Word.WdViewType Implements Word.View.Type
        Get
            Return CType(viewType, Word.WdViewType)
        End Get
        Set(value As Word.WdViewType)
            viewType = CInt(value)
        End Set
    End Property
End Class
