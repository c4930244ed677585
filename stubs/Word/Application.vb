' Word stand-in: the Application (ProgId Word.Application; every instance shares the running one's state), documents, undo record, fonts.
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("Word.Application")>
Public Class WdApplication
    Implements Word.Application

    ''' <summary>What all instances share: the first one created is the running Word.</summary>
    Friend Class AppState
        Public Docs As New List(Of WdDocument)
        Public Active As WdDocument
        Public Clip As Fragment
        Public ClipText As String
        Public ScreenUpdating As Boolean = True
        Public StatusBar As String = ""
        Public Undo As New WdUndoRecord
        Public Running As WdApplication
        Public SelChange As Word.Application.WindowSelectionChangeEventHandler
        Public InSelChange As Boolean
    End Class

    Private Shared shared0 As AppState
    Friend ReadOnly State As AppState
    Public Shared Property VersionText As String = "16.0"
    Public Shared Property LanguageId As Integer = 2052

    Public Sub New()
        If shared0 Is Nothing Then
            shared0 = New AppState With {.Running = Me}
        End If
        State = shared0
    End Sub

    ''' <summary>The running application (the first instance created).</summary>
    Public Shared ReadOnly Property Current As WdApplication
        Get
            If shared0 Is Nothing Then Dim a As New WdApplication
            Return shared0.Running
        End Get
    End Property

    Public ReadOnly Property DocumentList As List(Of WdDocument)
        Get
            Return State.Docs
        End Get
    End Property

    Public Property StatusText As String
        Get
            Return State.StatusBar
        End Get
        Set(value As String)
            State.StatusBar = value
        End Set
    End Property

    Public Event StatusChanged As EventHandler

    Friend ReadOnly Property Clip As Fragment
        Get
            Return State.Clip
        End Get
    End Property

    Friend ReadOnly Property ClipText As String
        Get
            Return State.ClipText
        End Get
    End Property

    Friend Sub SetClipboard(frag As Fragment, text As String)
        If frag Is Nothing Then
            frag = New Fragment With {.Text = text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)}
            For Each c In frag.Text
                frag.Fmt.Add(FmtBag.Empty) : frag.Par.Add(FmtBag.Empty) : frag.Tag.Add(Nothing)
            Next
        End If
        State.Clip = frag
        State.ClipText = text
        Try
            If Not String.IsNullOrEmpty(text) Then Clipboard.SetText(text)
        Catch
        End Try
    End Sub

    Friend Function SystemClipboardText() As String
        Try
            If Clipboard.ContainsText Then Return Clipboard.GetText
        Catch
        End Try
        Return Nothing
    End Function

    Friend ReadOnly Property ActiveDoc As WdDocument
        Get
            If State.Active Is Nothing OrElse Not State.Docs.Contains(State.Active) Then State.Active = State.Docs.LastOrDefault
            Return State.Active
        End Get
    End Property

    Friend Sub Activate(d As WdDocument)
        State.Active = d
    End Sub

    Public Custom Event WindowSelectionChange As Word.Application.WindowSelectionChangeEventHandler Implements Word.Application.WindowSelectionChange
        AddHandler(value As Word.Application.WindowSelectionChangeEventHandler)
            State.SelChange = CType([Delegate].Combine(State.SelChange, value), Word.Application.WindowSelectionChangeEventHandler)
        End AddHandler
        RemoveHandler(value As Word.Application.WindowSelectionChangeEventHandler)
            State.SelChange = CType([Delegate].Remove(State.SelChange, value), Word.Application.WindowSelectionChangeEventHandler)
        End RemoveHandler
        RaiseEvent(Sel As Word.Selection)
            If State.SelChange Is Nothing OrElse State.InSelChange Then Return
            State.InSelChange = True
            Try
                State.SelChange.Invoke(Sel)
            Catch ex As Exception
                ' Word ignores what an event sink throws.
            Finally
                State.InSelChange = False
            End Try
        End RaiseEvent
    End Event

    ''' <summary>Raised by a Selection whose place changed; not again from inside a handler.</summary>
    Friend Sub OnSelectionChange(sel As WdSelection)
        RaiseEvent WindowSelectionChange(sel)
    End Sub

    Friend ReadOnly Property Sel As WdSelection
        Get
            Dim d = ActiveDoc
            If d Is Nothing Then Throw New COMException("此命令无效，因为没有打开的文档。")
            Return d.Window.Selection
        End Get
    End Property

    Public Sub Activate() Implements Word.Application.Activate
        If ActiveDoc IsNot Nothing Then ActiveDoc.Window.Visible = True
    End Sub

    Public ReadOnly Property ActiveDocument As Word.Document Implements Word.Application.ActiveDocument
        Get
            Dim d = ActiveDoc
            If d Is Nothing Then Throw New COMException("此命令无效，因为没有打开的文档。")
            Return d
        End Get
    End Property

    Public ReadOnly Property ActiveWindow As Word.Window Implements Word.Application.ActiveWindow
        Get
            Dim d = ActiveDoc
            If d Is Nothing Then Throw New COMException("此命令无效，因为没有打开的文档。")
            Return d.Window
        End Get
    End Property

    Public Function CentimetersToPoints(Centimeters As Single) As Single Implements Word.Application.CentimetersToPoints
        Return Centimeters * 72.0F / 2.54F
    End Function

    Public Function InchesToPoints(Inches As Single) As Single Implements Word.Application.InchesToPoints
        Return Inches * 72.0F
    End Function

    Public Function MillimetersToPoints(Millimeters As Single) As Single Implements Word.Application.MillimetersToPoints
        Return Millimeters * 72.0F / 25.4F
    End Function

    Public Function LinesToPoints(Lines As Single) As Single Implements Word.Application.LinesToPoints
        Return Lines * 12.0F
    End Function

    Public Function PointsToCentimeters(Points As Single) As Single Implements Word.Application.PointsToCentimeters
        Return Points * 2.54F / 72.0F
    End Function

    Public Function PointsToLines(Points As Single) As Single Implements Word.Application.PointsToLines
        Return Points / 12.0F
    End Function

    Public ReadOnly Property Documents As Word.Documents Implements Word.Application.Documents
        Get
            Return New WdDocuments(Me)
        End Get
    End Property

    Public ReadOnly Property ListGalleries As Word.ListGalleries Implements Word.Application.ListGalleries
        Get
            Return New WdListGalleries(Me)
        End Get
    End Property

    Public ReadOnly Property FontNames As Word.FontNames Implements Word.Application.FontNames
        Get
            Return New WdFontNames(Me)
        End Get
    End Property

    Public ReadOnly Property Language As Microsoft.Office.Core.MsoLanguageID Implements Word.Application.Language
        Get
            Return CType(LanguageId, Microsoft.Office.Core.MsoLanguageID)
        End Get
    End Property

    ''' <summary>Runs a built-in command by name: SelectSimilarFormatting selects all text of the selection's style.</summary>
    Public Function Run(MacroName As String, Optional ByRef varg1 As Object = Nothing, Optional ByRef varg2 As Object = Nothing) As Object Implements Word.Application.Run
        Select Case MacroName
            Case "SelectSimilarFormatting"
                Dim sel = Me.Sel
                Dim st = sel.R.St
                Dim name = st.ParStyleName(sel.R.S)
                Dim parts As New List(Of WdRange)
                For Each m In st.AllParMarks()
                    If st.ParStyleName(m) = name Then parts.Add(New WdRange(st, st.ParStartAt(m), m + 1))
                Next
                If parts.Count > 0 Then
                    sel.SetRange(st, parts(0).S, parts(0).E)
                    sel.Parts.AddRange(parts)
                End If
                Return Nothing
        End Select
        Throw New COMException("无法运行指定的宏。")
    End Function

    Public Sub ScreenRefresh() Implements Word.Application.ScreenRefresh
        RaiseEvent StatusChanged(Me, EventArgs.Empty)
    End Sub

    Public Property ScreenUpdating As Boolean Implements Word.Application.ScreenUpdating
        Get
            Return State.ScreenUpdating
        End Get
        Set(value As Boolean)
            State.ScreenUpdating = value
        End Set
    End Property

    Public ReadOnly Property Selection As Word.Selection Implements Word.Application.Selection
        Get
            Return Sel
        End Get
    End Property

    Public WriteOnly Property StatusBar As String Implements Word.Application.StatusBar
        Set(value As String)
            State.StatusBar = value
            RaiseEvent StatusChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public ReadOnly Property UndoRecord As Word.UndoRecord Implements Word.Application.UndoRecord
        Get
            Return State.Undo
        End Get
    End Property

    Public ReadOnly Property Version As String Implements Word.Application.Version
        Get
            Return VersionText
        End Get
    End Property
End Class

<ComVisible(True), ProgId("KWPS.Application")>
Public Class KwpsApplication
    Inherits WdApplication
End Class

<ComVisible(True), ProgId("WPS.Application")>
Public Class WpsApplication
    Inherits WdApplication
End Class

Public Class WdDocuments
    Implements Word.Documents
    Private ReadOnly App As WdApplication

    Public Sub New(app As WdApplication)
        Me.App = app
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.Documents.Count
        Get
            Return App.State.Docs.Count
        End Get
    End Property

    Public Function Add(Optional ByRef Template As Object = Nothing, Optional ByRef NewTemplate As Object = Nothing, Optional ByRef DocumentType As Object = Nothing, Optional ByRef Visible As Object = Nothing) As Word.Document Implements Word.Documents.Add
        Dim d As WdDocument
        If Has(Template) AndAlso CStr(Template) <> "" AndAlso IO.File.Exists(CStr(Template)) Then
            d = WdDocument.LoadFromText(App.State.Running, CStr(Template))
            d.FilePath = ""
        Else
            d = New WdDocument(App.State.Running)
        End If
        App.State.Docs.Add(d)
        App.Activate(d)
        If Has(Visible) Then d.Window.Visible = CBool(Visible)
        Return d
    End Function

    Public Function Open(ByRef FileName As Object, Optional ByRef ConfirmConversions As Object = Nothing, Optional ByRef [ReadOnly] As Object = Nothing, Optional ByRef AddToRecentFiles As Object = Nothing, Optional ByRef PasswordDocument As Object = Nothing, Optional ByRef PasswordTemplate As Object = Nothing, Optional ByRef Revert As Object = Nothing, Optional ByRef WritePasswordDocument As Object = Nothing, Optional ByRef WritePasswordTemplate As Object = Nothing, Optional ByRef Format As Object = Nothing, Optional ByRef Encoding As Object = Nothing, Optional ByRef Visible As Object = Nothing, Optional ByRef OpenAndRepair As Object = Nothing, Optional ByRef DocumentDirection As Object = Nothing, Optional ByRef NoEncodingDialog As Object = Nothing, Optional ByRef XMLTransform As Object = Nothing) As Word.Document Implements Word.Documents.Open
        Dim path = IO.Path.GetFullPath(CStr(FileName))
        Dim open0 = App.State.Docs.FirstOrDefault(Function(x) String.Equals(x.FilePath, path, StringComparison.OrdinalIgnoreCase))
        If open0 IsNot Nothing Then
            App.Activate(open0)
            Return open0
        End If
        If Not IO.File.Exists(path) Then Throw New COMException("找不到文件: " & path)
        Dim d = WdDocument.LoadFromText(App.State.Running, path)
        App.State.Docs.Add(d)
        App.Activate(d)
        If Has(Visible) Then d.Window.Visible = CBool(Visible)
        Return d
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.Documents.GetEnumerator, IEnumerable.GetEnumerator
        Return App.State.Docs.ToList.GetEnumerator
    End Function
End Class

Public Class WdUndoRecord
    Implements Word.UndoRecord
    Private ReadOnly names As New Stack(Of String)

    Public ReadOnly Property CustomRecordName As String Implements Word.UndoRecord.CustomRecordName
        Get
            Return If(names.Count = 0, "", names.Peek)
        End Get
    End Property

    Public Sub EndCustomRecord() Implements Word.UndoRecord.EndCustomRecord
        If names.Count > 0 Then names.Pop()
    End Sub

    Public Sub StartCustomRecord(Optional Name As String = "") Implements Word.UndoRecord.StartCustomRecord
        names.Push(Name)
    End Sub
End Class

''' <summary>Installed fonts plus the fonts the open documents use.</summary>
Public Class WdFontNames
    Implements Word.FontNames
    Private ReadOnly names As List(Of String)

    Public Sub New(app As WdApplication)
        Dim s As New SortedSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Try
            Using fc As New Drawing.Text.InstalledFontCollection
                For Each f In fc.Families
                    s.Add(f.Name)
                Next
            End Using
        Catch
        End Try
        For Each d In app.State.Docs
            For Each st In d.AllStories()
                For Each b In st.Fmt.Distinct
                    For Each k In {"Name", "NameFarEast", "NameAscii", "NameOther"}
                        Dim v = b.Get(k)
                        If v IsNot Nothing Then s.Add(CStr(v))
                    Next
                Next
            Next
            For Each sd In d.StyleList
                Dim v = sd.Font.Get("NameFarEast")
                If v IsNot Nothing Then s.Add(CStr(v))
            Next
        Next
        names = s.ToList
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.FontNames.Count
        Get
            Return names.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As String Implements Word.FontNames.Item
        Get
            If Index < 1 OrElse Index > names.Count Then Throw Missing()
            Return names(Index - 1)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.FontNames.GetEnumerator, IEnumerable.GetEnumerator
        Return names.GetEnumerator
    End Function
End Class

''' <summary>Range.Information for the types the stand-in computes.</summary>
Public Module Info
    Public Function [Of](st As WdStory, s As Integer, e As Integer, type As Integer) As Object
        Dim doc = st.Doc
        Dim p = Math.Max(s, e - If(e > s, 1, 0))
        Select Case type
            Case 1
                Return CInt(doc.PageNumberText(st, p))
            Case 2
                If st Is doc.Main Then Return doc.SectionIndexOf(p)
                If st Is doc.FootStory OrElse st Is doc.EndStory Then
                    Dim n = doc.NoteAt(st, Math.Min(p, st.Length - 1))
                    If n IsNot Nothing Then Return doc.SectionIndexOf(Math.Max(0, doc.NoteRefPos(n)))
                End If
                Dim sec = doc.SectionOfStory(st)
                Dim i = doc.SectionSpans().FindIndex(Function(x) x.Item1 Is sec)
                Return If(i < 0, 1, i + 1)
            Case 3
                Return doc.PageOf(st, p)
            Case 4
                Return doc.Layout().Pages
            Case 9, 10
                Dim ls = Nav.LineStarts(st)
                Dim li = ls.FindLastIndex(Function(x) x <= s)
                If type = 9 Then Return s - ls(Math.Max(0, li)) + 1
                If st Is doc.Main Then
                    Dim pg = doc.PageOf(st, s)
                    Return doc.Layout().LinePage.Take(li + 1).Count(Function(x) x = pg)
                End If
                Return li + 1
            Case 12
                Return WdTable.CellAt(st, s) IsNot Nothing
            Case 13, 14, 16, 17
                Dim c = WdTable.CellAt(st, If(type = 13 OrElse type = 16, s, p))
                If c Is Nothing Then Return -1
                Return If(type = 13 OrElse type = 14, c.Row, c.Col)
            Case 15, 18
                Dim c = WdTable.CellAt(st, s)
                If c Is Nothing Then Return -1
                Dim cells = WdTable.CellsOf(c.Table)
                Return If(type = 15, cells.Max(Function(x) x.Row), cells.Max(Function(x) x.Col))
            Case 25
                Return st Is doc.FootStory OrElse st Is doc.EndStory
            Case 28
                Return doc.HeaderFooterDataOf(st) IsNot Nothing
            Case 31
                Dim c = TryCast(st.Tag(Math.Min(s, st.Length - 1)), CellTag)
                Return c IsNot Nothing AndAlso c.RowEnd
            Case 35
                Return st Is doc.FootStory
            Case 36
                Return st Is doc.EndStory
            Case 44, 45
                For Each f In st.Fields()
                    If type = 44 AndAlso s > f.S AndAlso s <= f.CodeEnd Then Return True
                    If type = 45 AndAlso f.Sep >= 0 AndAlso s > f.Sep AndAlso s <= f.E Then Return True
                Next
                Return False
            Case 46
                Return doc.Controls.Any(Function(c) c.St Is st AndAlso s >= c.S AndAlso s <= c.E)
        End Select
        Throw New COMException("参数值无效: Information(" & type & ")")
    End Function
End Module
