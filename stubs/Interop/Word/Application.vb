' Stand-in declaration of an outside library: Word's object model (Microsoft.Office.Interop.Word), only the members this project uses.

Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Word

    ''' <summary>
    ''' Unlike Word's interop type of the same name, this interface has no CoClass attribute, so New
    ''' Application does not compile against it. It also declares only a subset of the members,
    ''' without Word's DispIds and not in Word's order. A dual COM interface dispatches early-bound
    ''' calls by declaration order, so a call made through this declaration on a running Word would
    ''' not reach the intended member.
    ''' </summary>
    <ComImport(), Guid("00020970-0000-0000-C000-000000000046")>
    Public Interface Application
        Sub Activate()
        ReadOnly Property ActiveDocument As Document
        ReadOnly Property ActiveWindow As Window
        Function CentimetersToPoints(Centimeters As Single) As Single
        ReadOnly Property Documents As Documents
        ReadOnly Property ListGalleries As ListGalleries
        ReadOnly Property FontNames As FontNames
        Function InchesToPoints(Inches As Single) As Single
        ReadOnly Property Language As Microsoft.Office.Core.MsoLanguageID
        Function LinesToPoints(Lines As Single) As Single
        Function MillimetersToPoints(Millimeters As Single) As Single
        Function PointsToCentimeters(Points As Single) As Single
        Function PointsToLines(Points As Single) As Single
        ''' <summary>
        ''' Word's Run takes MacroName plus up to thirty optional arguments, varg1 through varg30,
        ''' but this declaration takes only two, so a call that passes more does not compile.
        ''' </summary>
        Function Run(MacroName As String, Optional ByRef varg1 As Object = Nothing, Optional ByRef varg2 As Object = Nothing) As Object
        Sub ScreenRefresh()
        Property ScreenUpdating As Boolean
        ReadOnly Property Selection As Selection
        WriteOnly Property StatusBar As String
        ReadOnly Property UndoRecord As UndoRecord
        ReadOnly Property Version As String
        Event WindowSelectionChange(Sel As Selection)
    End Interface

    <ComImport(), Guid("0002096C-0000-0000-C000-000000000046")>
    Public Interface Documents
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        Function Add(Optional ByRef Template As Object = Nothing, Optional ByRef NewTemplate As Object = Nothing, Optional ByRef DocumentType As Object = Nothing, Optional ByRef Visible As Object = Nothing) As Document
        Function Open(ByRef FileName As Object, Optional ByRef ConfirmConversions As Object = Nothing, Optional ByRef [ReadOnly] As Object = Nothing, Optional ByRef AddToRecentFiles As Object = Nothing, Optional ByRef PasswordDocument As Object = Nothing, Optional ByRef PasswordTemplate As Object = Nothing, Optional ByRef Revert As Object = Nothing, Optional ByRef WritePasswordDocument As Object = Nothing, Optional ByRef WritePasswordTemplate As Object = Nothing, Optional ByRef Format As Object = Nothing, Optional ByRef Encoding As Object = Nothing, Optional ByRef Visible As Object = Nothing, Optional ByRef OpenAndRepair As Object = Nothing, Optional ByRef DocumentDirection As Object = Nothing, Optional ByRef NoEncodingDialog As Object = Nothing, Optional ByRef XMLTransform As Object = Nothing) As Document
    End Interface

    <ComImport(), Guid("0002096B-0000-0000-C000-000000000046")>
    Public Interface Document
        Sub Activate()
        ReadOnly Property ActiveWindow As Window
        ReadOnly Property Application As Application
        ReadOnly Property Bookmarks As Bookmarks
        ReadOnly Property Content As Range
        Sub DeleteAllEditableRanges(Optional ByRef EditorID As Object = Nothing)
        ReadOnly Property Endnotes As Endnotes
        ReadOnly Property Fields As Fields
        ReadOnly Property Footnotes As Footnotes
        ReadOnly Property FullName As String
        ReadOnly Property ListTemplates As ListTemplates
        ReadOnly Property Name As String
        Property PageSetup As PageSetup
        ReadOnly Property Path As String
        ReadOnly Property ProtectionType As WdProtectionType
        Function Range(Optional ByRef Start As Object = Nothing, Optional ByRef [End] As Object = Nothing) As Range
        Sub SaveAs2(Optional ByRef FileName As Object = Nothing, Optional ByRef FileFormat As Object = Nothing, Optional ByRef LockComments As Object = Nothing, Optional ByRef Password As Object = Nothing, Optional ByRef AddToRecentFiles As Object = Nothing, Optional ByRef WritePassword As Object = Nothing, Optional ByRef ReadOnlyRecommended As Object = Nothing, Optional ByRef EmbedTrueTypeFonts As Object = Nothing, Optional ByRef SaveNativePictureFormat As Object = Nothing, Optional ByRef SaveFormsData As Object = Nothing, Optional ByRef SaveAsAOCELetter As Object = Nothing, Optional ByRef Encoding As Object = Nothing, Optional ByRef InsertLineBreaks As Object = Nothing, Optional ByRef AllowSubstitutions As Object = Nothing, Optional ByRef LineEnding As Object = Nothing, Optional ByRef AddBiDiMarks As Object = Nothing, Optional ByRef CompatibilityMode As Object = Nothing)
        ReadOnly Property Sections As Sections
        Sub SelectAllEditableRanges(Optional ByRef EditorID As Object = Nothing)
        ReadOnly Property Shapes As Shapes
        ReadOnly Property Styles As Styles
        ReadOnly Property Tables As Tables
        ReadOnly Property TablesOfContents As TablesOfContents
        ReadOnly Property TablesOfFigures As TablesOfFigures
        Event Close()
    End Interface

    <ComImport(), Guid("00020962-0000-0000-C000-000000000046")>
    Public Interface Window
        Sub Activate()
        ReadOnly Property ActivePane As Pane
        Property Caption As String
        Sub LargeScroll(Optional ByRef Down As Object = Nothing, Optional ByRef Up As Object = Nothing, Optional ByRef ToRight As Object = Nothing, Optional ByRef ToLeft As Object = Nothing)
        Sub PageScroll(Optional ByRef Down As Object = Nothing, Optional ByRef Up As Object = Nothing)
        ReadOnly Property Panes As Panes
        Sub ScrollIntoView(obj As Object, Optional ByRef Start As Object = Nothing)
        ReadOnly Property View As View
        Property Visible As Boolean
        Property WindowState As WdWindowState
    End Interface

    <ComImport(), Guid("00020960-0000-0000-C000-000000000046")>
    Public Interface Pane
        Sub Activate()
        Sub Close()
        ReadOnly Property [Next] As Pane
        ReadOnly Property View As View
    End Interface

    <ComImport(), Guid("0002095F-0000-0000-C000-000000000046")>
    Public Interface Panes
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As Pane
    End Interface

    <ComImport(), Guid("000209A5-0000-0000-C000-000000000046")>
    Public Interface View
        Sub NextHeaderFooter()
        Sub PreviousHeaderFooter()
        Property SeekView As WdSeekView
        Property ShowFieldCodes As Boolean
        Property ShowPicturePlaceHolders As Boolean
        Property SplitSpecial As WdSpecialPane
        Property Type As WdViewType
    End Interface

    <ComImport(), Guid("E598E358-2852-42D4-8775-160BD91B7244")>
    Public Interface UndoRecord
        ReadOnly Property CustomRecordName As String
        Sub EndCustomRecord()
        Sub StartCustomRecord(Optional Name As String = "")
    End Interface

    <ComImport(), Guid("AED7E08C-14F0-4F33-921D-4C5353137BF6")>
    Public Interface Editors
        Function Add(ByRef EditorID As Object) As Editor
    End Interface

    ''' <summary>
    ''' This stub declares no members, whereas Word's Editor exposes members such as ID, Name and
    ''' Range, so nothing can be read from an Editor through it.
    ''' </summary>
    <ComImport(), Guid("DD947D72-F33C-4198-9BDF-F86181D05E41")>
    Public Interface Editor
    End Interface

    <ComImport(), Guid("0002095A-0000-0000-C000-000000000046")>
    Public Interface Sections
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As Section
    End Interface

    <ComImport(), Guid("00020959-0000-0000-C000-000000000046")>
    Public Interface Section
        ReadOnly Property Footers As HeadersFooters
        ReadOnly Property Headers As HeadersFooters
        ReadOnly Property Range As Range
    End Interface

    <ComImport(), Guid("00020971-0000-0000-C000-000000000046")>
    Public Interface PageSetup
        Property BottomMargin As Single
        Property FooterDistance As Single
        Property HeaderDistance As Single
        Property LeftMargin As Single
        Property MirrorMargins As Integer
        Property Orientation As WdOrientation
        Property RightMargin As Single
        Property TopMargin As Single
    End Interface

    <ComImport(), Guid("00020986-0000-0000-C000-000000000046")>
    Public Interface PageNumbers
        Property NumberStyle As WdPageNumberStyle
        Property RestartNumberingAtSection As Boolean
    End Interface

End Namespace
