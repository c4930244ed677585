' Word stand-in: the Document object's members over the document data.
Imports System.Runtime.InteropServices

Partial Public Class WdDocument
    Implements Word.Document
    Public ReadOnly App As WdApplication
    Friend Window As WdWindow
    Friend ShowHiddenBookmarks As Boolean

    Public Sub Activate() Implements Word.Document.Activate
        App.Activate(Me)
    End Sub

    Public ReadOnly Property ActiveWindow As Word.Window Implements Word.Document.ActiveWindow
        Get
            Return Window
        End Get
    End Property

    Public ReadOnly Property Application As Word.Application Implements Word.Document.Application
        Get
            Return App
        End Get
    End Property

    Public ReadOnly Property Bookmarks As Word.Bookmarks Implements Word.Document.Bookmarks
        Get
            Return New WdBookmarks(Me, Nothing)
        End Get
    End Property

    Public ReadOnly Property Content As Word.Range Implements Word.Document.Content
        Get
            Return New WdRange(Main, 0, Main.Length)
        End Get
    End Property

    Public Sub DeleteAllEditableRanges(Optional ByRef EditorID As Object = Nothing) Implements Word.Document.DeleteAllEditableRanges
        Dim id = If(Has(EditorID), CStr(EditorID), Nothing)
        Editables.RemoveAll(Function(e) id Is Nothing OrElse e.Name = id)
    End Sub

    ''' <summary>Selects every editable range at once (the first one becomes the Selection's range).</summary>
    Public Sub SelectAllEditableRanges(Optional ByRef EditorID As Object = Nothing) Implements Word.Document.SelectAllEditableRanges
        Dim id = If(Has(EditorID), CStr(EditorID), Nothing)
        Dim l = Editables.Where(Function(e) e.St IsNot Nothing AndAlso (id Is Nothing OrElse e.Name = id)).OrderBy(Function(e) e.S).ToList
        If l.Count = 0 Then Return
        Dim sel = Window.Selection
        sel.SetRange(l(0).St, l(0).S, l(0).E)
        For Each e In l
            sel.Parts.Add(New WdRange(e.St, e.S, e.E))
        Next
    End Sub

    Public ReadOnly Property Endnotes As Word.Endnotes Implements Word.Document.Endnotes
        Get
            Return New WdEndnotes(Me, Nothing)
        End Get
    End Property

    Public ReadOnly Property Footnotes As Word.Footnotes Implements Word.Document.Footnotes
        Get
            Return New WdFootnotes(Me, Nothing)
        End Get
    End Property

    Public ReadOnly Property Fields As Word.Fields Implements Word.Document.Fields
        Get
            Return New WdFields(Main, Nothing)
        End Get
    End Property

    Public ReadOnly Property FullName As String Implements Word.Document.FullName
        Get
            Return If(FilePath = "", DocName, FilePath)
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Word.Document.Name
        Get
            Return If(FilePath = "", DocName, IO.Path.GetFileName(FilePath))
        End Get
    End Property

    Public ReadOnly Property Path As String Implements Word.Document.Path
        Get
            Return If(FilePath = "", "", IO.Path.GetDirectoryName(FilePath))
        End Get
    End Property

    ''' <summary>
    ''' A PageSetup assigned here is accepted and thrown away. In Word, setting this property
    ''' applies the given page settings. Each get builds a new object over the current sections.
    ''' </summary>
    Public Property PageSetup As Word.PageSetup Implements Word.Document.PageSetup
        Get
            Return New WdPageSetup(SectionSpans().Select(Function(s) s.Item1).ToList)
        End Get
        Set(value As Word.PageSetup)
        End Set
    End Property

    Public ReadOnly Property ProtectionType As Word.WdProtectionType Implements Word.Document.ProtectionType
        Get
            Return CType(Protection, Word.WdProtectionType)
        End Get
    End Property

    Public Function Range(Optional ByRef Start As Object = Nothing, Optional ByRef [End] As Object = Nothing) As Word.Range Implements Word.Document.Range
        Dim s = IntArg(Start, 0)
        Dim e = IntArg([End], Main.Length)
        If s < 0 OrElse e < 0 OrElse s > Main.Length OrElse e > Main.Length Then Throw New COMException("值超出范围。")
        Return New WdRange(Main, s, e)
    End Function

    ''' <summary>Saves in the stand-in's text format (see TextFormat.vb) whatever the extension or format asked for.</summary>
    Public Sub SaveAs2(Optional ByRef FileName As Object = Nothing, Optional ByRef FileFormat As Object = Nothing, Optional ByRef LockComments As Object = Nothing, Optional ByRef Password As Object = Nothing, Optional ByRef AddToRecentFiles As Object = Nothing, Optional ByRef WritePassword As Object = Nothing, Optional ByRef ReadOnlyRecommended As Object = Nothing, Optional ByRef EmbedTrueTypeFonts As Object = Nothing, Optional ByRef SaveNativePictureFormat As Object = Nothing, Optional ByRef SaveFormsData As Object = Nothing, Optional ByRef SaveAsAOCELetter As Object = Nothing, Optional ByRef Encoding As Object = Nothing, Optional ByRef InsertLineBreaks As Object = Nothing, Optional ByRef AllowSubstitutions As Object = Nothing, Optional ByRef LineEnding As Object = Nothing, Optional ByRef AddBiDiMarks As Object = Nothing, Optional ByRef CompatibilityMode As Object = Nothing) Implements Word.Document.SaveAs2
        ' Password, WritePassword, Encoding, LineEnding and the other options are also ignored,
        ' where Word would apply them.
        Dim path0 = If(Has(FileName), CStr(FileName), If(FilePath = "", IO.Path.Combine(Environment.CurrentDirectory, DocName & ".txt"), FilePath))
        SaveAsText(IO.Path.GetFullPath(path0))
    End Sub

    Public Sub Save()
        ' For a document never saved, Word's Save shows the Save As dialog. Here it writes the
        ' document name plus .txt to the current directory without asking.
        SaveAs2()
    End Sub

    ' Raised by Word when the document closes; the stand-in has no way to close a document.
    Public Event Close() Implements Word.Document.Close

    Public ReadOnly Property Sections As Word.Sections Implements Word.Document.Sections
        Get
            Return New WdSections(Me, Nothing)
        End Get
    End Property

    Public ReadOnly Property ListTemplates As Word.ListTemplates Implements Word.Document.ListTemplates
        Get
            Return New WdListTemplates(Me)
        End Get
    End Property

    Public ReadOnly Property Shapes As Word.Shapes Implements Word.Document.Shapes
        Get
            Return New WdShapes(Me)
        End Get
    End Property

    Public ReadOnly Property Styles As Word.Styles Implements Word.Document.Styles
        Get
            Return New WdStyles(Me)
        End Get
    End Property

    Public ReadOnly Property Tables As Word.Tables Implements Word.Document.Tables
        Get
            Return New WdTables(Me)
        End Get
    End Property

    Public ReadOnly Property TablesOfContents As Word.TablesOfContents Implements Word.Document.TablesOfContents
        Get
            Return New WdTocs(Me, False)
        End Get
    End Property

    Public ReadOnly Property TablesOfFigures As Word.TablesOfFigures Implements Word.Document.TablesOfFigures
        Get
            Return New WdTocs(Me, True)
        End Get
    End Property
End Class
