' Stand-in declaration of an outside library: Word's object model (Microsoft.Office.Interop.Word), only the members this project uses.

Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Word

    <ComImport(), Guid("00020930-0000-0000-C000-000000000046")>
    Public Interface Fields
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As Field
        Function Add(Range As Range, Optional ByRef Type As Object = Nothing, Optional ByRef Text As Object = Nothing, Optional ByRef PreserveFormatting As Object = Nothing) As Field
        Property Locked As Integer
        Sub ToggleShowCodes()
        Sub Unlink()
        Function Update() As Integer
    End Interface

    <ComImport(), Guid("0002092F-0000-0000-C000-000000000046")>
    Public Interface Field
        Property Code As Range
        Sub Cut()
        Sub Delete()
        Property Locked As Boolean
        Property Result As Range
        Sub [Select]()
        Property ShowCodes As Boolean
        ReadOnly Property Type As WdFieldType
        Function Update() As Boolean
    End Interface

    <ComImport(), Guid("00020967-0000-0000-C000-000000000046")>
    Public Interface Bookmarks
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Object) As Bookmark
        Function Add(Name As String, Optional ByRef Range As Object = Nothing) As Bookmark
        Function Exists(Name As String) As Boolean
        Property ShowHidden As Boolean
    End Interface

    <ComImport(), Guid("00020968-0000-0000-C000-000000000046")>
    Public Interface Bookmark
        ReadOnly Property Name As String
        ReadOnly Property Range As Range
        Sub Delete()
        Sub [Select]()
        Property Start As Integer
    End Interface

    ''' <summary>
    ''' Unlike Word's Endnotes, this declaration does not inherit IEnumerable, so a For Each over it
    ''' does not compile here.
    ''' </summary>
    <ComImport(), Guid("00020941-0000-0000-C000-000000000046")>
    Public Interface Endnotes
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As Endnote
        Function Add(Range As Range, Optional ByRef Reference As Object = Nothing, Optional ByRef Text As Object = Nothing) As Endnote
        Sub ResetContinuationSeparator()
        Sub ResetSeparator()
    End Interface

    <ComImport(), Guid("0002093E-0000-0000-C000-000000000046")>
    Public Interface Endnote
        Sub Delete()
        ReadOnly Property Range As Range
        ReadOnly Property Reference As Range
    End Interface

    <ComImport(), Guid("BF043168-F4DE-4E7C-B206-741A8B3EF71A")>
    Public Interface EndnoteOptions
        Property NumberStyle As WdNoteNumberStyle
    End Interface

    <ComImport(), Guid("00020914-0000-0000-C000-000000000046")>
    Public Interface TablesOfContents
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As TableOfContents
        ReadOnly Property Count As Integer
        Function Add(Range As Range, Optional ByRef UseHeadingStyles As Object = Nothing, Optional ByRef UpperHeadingLevel As Object = Nothing, Optional ByRef LowerHeadingLevel As Object = Nothing, Optional ByRef UseFields As Object = Nothing, Optional ByRef TableID As Object = Nothing, Optional ByRef RightAlignPageNumbers As Object = Nothing, Optional ByRef IncludePageNumbers As Object = Nothing, Optional ByRef AddedStyles As Object = Nothing, Optional ByRef UseHyperlinks As Object = Nothing, Optional ByRef HidePageNumbersInWeb As Object = Nothing, Optional ByRef UseOutlineLevels As Object = Nothing) As TableOfContents
    End Interface

    <ComImport(), Guid("00020913-0000-0000-C000-000000000046")>
    Public Interface TableOfContents
        ReadOnly Property Range As Range
        Property TabLeader As WdTabLeader
        Sub Update()
    End Interface

    <ComImport(), Guid("00020922-0000-0000-C000-000000000046")>
    Public Interface TablesOfFigures
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As TableOfFigures
        Function Add(Range As Range, Optional ByRef Caption As Object = Nothing, Optional ByRef IncludeLabel As Object = Nothing, Optional ByRef UseHeadingStyles As Object = Nothing, Optional ByRef UpperHeadingLevel As Object = Nothing, Optional ByRef LowerHeadingLevel As Object = Nothing, Optional ByRef UseFields As Object = Nothing, Optional ByRef TableID As Object = Nothing, Optional ByRef RightAlignPageNumbers As Object = Nothing, Optional ByRef AddedStyles As Object = Nothing, Optional ByRef IncludePageNumbers As Object = Nothing, Optional ByRef UseHyperlinks As Object = Nothing, Optional ByRef HidePageNumbersInWeb As Object = Nothing) As TableOfFigures
    End Interface

    <ComImport(), Guid("00020921-0000-0000-C000-000000000046")>
    Public Interface TableOfFigures
        Property TabLeader As WdTabLeader
        Sub Update()
    End Interface

    ''' <summary>
    ''' Word's ContentControls is enumerable, but this stub neither inherits IEnumerable nor
    ''' declares GetEnumerator, so a For Each over it does not compile here.
    ''' </summary>
    <ComImport(), Guid("804CD967-F83B-432D-9446-C61A45CFEFF0")>
    Public Interface ContentControls
        Function Add(Optional ByRef Type As Object = Nothing, Optional ByRef Range As Object = Nothing) As ContentControl
    End Interface

    <ComImport(), Guid("EE95AFE3-3026-4172-B078-0E79DAB5CC3D")>
    Public Interface ContentControl
        Sub SetCheckedSymbol(CharacterNumber As Integer, Optional Font As String = "")
    End Interface

End Namespace
