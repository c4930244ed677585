' Stand-in declaration of an outside library: Word's object model (Microsoft.Office.Interop.Word), only the members this project uses.

Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Word

    <ComImport(), Guid("0002095E-0000-0000-C000-000000000046")>
    Public Interface Range
        ReadOnly Property Bookmarks As Bookmarks
        ReadOnly Property Cells As Cells
        ReadOnly Property Characters As Characters
        Property CharacterWidth As WdCharacterWidth
        Sub Collapse(Optional ByRef Direction As Object = Nothing)
        ReadOnly Property ContentControls As ContentControls
        Sub Copy()
        Sub Cut()
        Function Delete(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
        ReadOnly Property Document As Document
        ReadOnly Property Duplicate As Range
        ReadOnly Property Editors As Editors
        Property [End] As Integer
        ReadOnly Property Endnotes As Endnotes
        Function Expand(Optional ByRef Unit As Object = Nothing) As Integer
        ReadOnly Property Fields As Fields
        ReadOnly Property Find As Find
        Property Font As Font
        ReadOnly Property Footnotes As Footnotes
        Property FormattedText As Range
        ReadOnly Property Information(Type As WdInformation) As Object
        ReadOnly Property InlineShapes As InlineShapes
        Function InRange(Range As Range) As Boolean
        Sub InsertAfter(Text As String)
        Sub InsertBefore(Text As String)
        Sub InsertXML(XML As String, Optional ByRef Transform As Object = Nothing)
        ReadOnly Property ListFormat As ListFormat
        Function Move(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
        Function MoveEnd(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
        Function MoveEndUntil(ByRef Cset As Object, Optional ByRef Count As Object = Nothing) As Integer
        Function MoveStart(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
        Function [Next](Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
        ReadOnly Property OMaths As OMaths
        Property ParagraphFormat As ParagraphFormat
        ReadOnly Property Paragraphs As Paragraphs
        Sub Paste()
        Sub PasteAndFormat(Type As WdRecoveryType)
        Function Previous(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
        Sub [Select]()
        ReadOnly Property ShapeRange As ShapeRange
        Property Start As Integer
        Property Style As Object
        ReadOnly Property Tables As Tables
        Property Text As String
        Sub WholeStory()
        ReadOnly Property WordOpenXML As String
    End Interface

    <ComImport(), Guid("00020975-0000-0000-C000-000000000046")>
    Public Interface Selection
        ReadOnly Property Application As Application
        ReadOnly Property Bookmarks As Bookmarks
        ReadOnly Property Cells As Cells
        Sub Collapse(Optional ByRef Direction As Object = Nothing)
        Sub Copy()
        Sub Cut()
        Function Delete(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
        ReadOnly Property Document As Document
        Property [End] As Integer
        Function EndKey(Optional ByRef Unit As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
        Property EndnoteOptions As EndnoteOptions
        ReadOnly Property Endnotes As Endnotes
        ReadOnly Property Fields As Fields
        Property Font As Font
        Property FootnoteOptions As FootnoteOptions
        ReadOnly Property Footnotes As Footnotes
        ReadOnly Property HeaderFooter As HeaderFooter
        Function HomeKey(Optional ByRef Unit As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
        ReadOnly Property InlineShapes As InlineShapes
        Sub InsertBreak(Optional ByRef Type As Object = Nothing)
        Sub InsertColumns()
        Sub InsertSymbol(CharacterNumber As Integer, Optional ByRef Font As Object = Nothing, Optional ByRef Unicode As Object = Nothing, Optional ByRef Bias As Object = Nothing)
        Function MoveDown(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
        Function MoveEnd(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
        Function MoveLeft(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
        Function MoveRight(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
        Function MoveUp(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
        Function [Next](Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
        ReadOnly Property OMaths As OMaths
        Property PageSetup As PageSetup
        Property ParagraphFormat As ParagraphFormat
        ReadOnly Property Paragraphs As Paragraphs
        Sub Paste()
        Sub PasteAndFormat(Type As WdRecoveryType)
        Function Previous(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
        ReadOnly Property Range As Range
        ReadOnly Property Sections As Sections
        ReadOnly Property ShapeRange As ShapeRange
        Property Start As Integer
        Property Style As Object
        ReadOnly Property Tables As Tables
        Property Text As String
        Sub TypeBackspace()
        Sub TypeParagraph()
        Sub TypeText(Text As String)
    End Interface

    <ComImport(), Guid("000209B0-0000-0000-C000-000000000046")>
    Public Interface Find
        Sub ClearFormatting()
        Function Execute(Optional ByRef FindText As Object = Nothing, Optional ByRef MatchCase As Object = Nothing, Optional ByRef MatchWholeWord As Object = Nothing, Optional ByRef MatchWildcards As Object = Nothing, Optional ByRef MatchSoundsLike As Object = Nothing, Optional ByRef MatchAllWordForms As Object = Nothing, Optional ByRef Forward As Object = Nothing, Optional ByRef Wrap As Object = Nothing, Optional ByRef Format As Object = Nothing, Optional ByRef ReplaceWith As Object = Nothing, Optional ByRef Replace As Object = Nothing, Optional ByRef MatchKashida As Object = Nothing, Optional ByRef MatchDiacritics As Object = Nothing, Optional ByRef MatchAlefHamza As Object = Nothing, Optional ByRef MatchControl As Object = Nothing) As Boolean
        Property Format As Boolean
        Property Forward As Boolean
        Property MatchByte As Boolean
        Property MatchWildcards As Boolean
        Property ParagraphFormat As ParagraphFormat
        ReadOnly Property Replacement As Replacement
        Property Style As Object
        Property Text As String
        Property Wrap As WdFindWrap
    End Interface

    <ComImport(), Guid("000209B1-0000-0000-C000-000000000046")>
    Public Interface Replacement
        Sub ClearFormatting()
        Property Text As String
    End Interface

    <ComImport(), Guid("00020952-0000-0000-C000-000000000046")>
    Public Interface Font
        Property Bold As Integer
        Property Color As WdColor
        Property ColorIndex As WdColorIndex
        Property Hidden As Integer
        Property Italic As Integer
        Property Name As String
        Property NameAscii As String
        Property NameFarEast As String
        Property NameOther As String
        Property Size As Single
        Property Superscript As Integer
        Property Underline As WdUnderline
    End Interface

    <ComImport(), Guid("00020953-0000-0000-C000-000000000046")>
    Public Interface ParagraphFormat
        Property Alignment As WdParagraphAlignment
        Property BaseLineAlignment As WdBaselineAlignment
        Property Borders As Borders
        Property CharacterUnitFirstLineIndent As Single
        Property CharacterUnitLeftIndent As Single
        Property DisableLineHeightGrid As Integer
        Property FirstLineIndent As Single
        Property LeftIndent As Single
        Property LineSpacing As Single
        Property LineSpacingRule As WdLineSpacing
        Property LineUnitAfter As Single
        Property LineUnitBefore As Single
        Property OutlineLevel As WdOutlineLevel
        Property SpaceAfter As Single
        Property SpaceAfterAuto As Integer
        Property SpaceBefore As Single
        Property SpaceBeforeAuto As Integer
    End Interface

    <ComImport(), Guid("00020958-0000-0000-C000-000000000046")>
    Public Interface Paragraphs
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As Paragraph
        ReadOnly Property First As Paragraph
        ReadOnly Property Last As Paragraph
    End Interface

    <ComImport(), Guid("00020957-0000-0000-C000-000000000046")>
    Public Interface Paragraph
        Property Alignment As WdParagraphAlignment
        Property Format As ParagraphFormat
        Property LineSpacing As Single
        Property LineSpacingRule As WdLineSpacing
        Property LineUnitAfter As Single
        Property LineUnitBefore As Single
        Function [Next](Optional ByRef Count As Object = Nothing) As Paragraph
        Property OutlineLevel As WdOutlineLevel
        Function Previous(Optional ByRef Count As Object = Nothing) As Paragraph
        ReadOnly Property Range As Range
        Property SpaceAfter As Single
        Property SpaceAfterAuto As Integer
        Property SpaceBefore As Single
        Property SpaceBeforeAuto As Integer
        Property Style As Object
    End Interface

    ''' <summary>
    ''' Word's Characters inherits IEnumerable, but this stub does not, so a For Each over the
    ''' characters of a range compiles with Word's interop but not here.
    ''' </summary>
    <ComImport(), Guid("0002095D-0000-0000-C000-000000000046")>
    Public Interface Characters
        ReadOnly Property Count As Integer
        ReadOnly Property First As Range
    End Interface

    ''' <summary>
    ''' Word's Styles has a default Item member taking a name or index, so doc.Styles("Normal")
    ''' works there. This stub declares no Item, so that indexing does not compile against it.
    ''' </summary>
    <ComImport(), Guid("0002092D-0000-0000-C000-000000000046")>
    Public Interface Styles
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        Function Add(Name As String, Optional ByRef Type As Object = Nothing) As Style
    End Interface

    <ComImport(), Guid("0002092C-0000-0000-C000-000000000046")>
    Public Interface Style
        ReadOnly Property BuiltIn As Boolean
        Property Font As Font
        ReadOnly Property ListTemplate As ListTemplate
        Property NameLocal As String
        Property ParagraphFormat As ParagraphFormat
        Property QuickStyle As Boolean
    End Interface

    <ComImport(), Guid("000209C0-0000-0000-C000-000000000046")>
    Public Interface ListFormat
        Sub ApplyListTemplateWithLevel(ListTemplate As ListTemplate, Optional ByRef ContinuePreviousList As Object = Nothing, Optional ByRef ApplyTo As Object = Nothing, Optional ByRef DefaultListBehavior As Object = Nothing, Optional ByRef ApplyLevel As Object = Nothing)
        Sub ConvertNumbersToText(Optional ByRef NumberType As Object = Nothing)
        ReadOnly Property ListString As String
    End Interface

    <ComImport(), Guid("00020990-0000-0000-C000-000000000046")>
    Public Interface ListTemplates
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Object) As ListTemplate
        Function Add(Optional ByRef OutlineNumbered As Object = Nothing, Optional ByRef Name As Object = Nothing) As ListTemplate
    End Interface

    ''' <summary>
    ''' Word's Borders is also enumerable, but here only the indexer by WdBorderType is available,
    ''' so a For Each over a paragraph's borders does not compile against this stub.
    ''' </summary>
    <ComImport(), Guid("0002093C-0000-0000-C000-000000000046")>
    Public Interface Borders
        <DispId(0)> Default ReadOnly Property Item(Index As WdBorderType) As Border
    End Interface

    <ComImport(), Guid("0002093B-0000-0000-C000-000000000046")>
    Public Interface Border
        Property LineStyle As WdLineStyle
        Property LineWidth As WdLineWidth
    End Interface

End Namespace
