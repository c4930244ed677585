' Word stand-in: what special characters in a story carry (pictures, note marks, cell marks, breaks) and section data.
Public Class InlineShapeData
    Public Width As Single = 100
    Public Height As Single = 100
    Public OrigWidth As Single = 100
    Public OrigHeight As Single = 100
    Public LockAspect As Integer = CInt(Microsoft.Office.Core.MsoTriState.msoTrue)
    Public FileName As String = ""
    Public Type As Integer = CInt(Word.WdInlineShapeType.wdInlineShapePicture)
    Public Function Clone() As InlineShapeData
        Return DirectCast(MemberwiseClone(), InlineShapeData)
    End Function
End Class

''' <summary>On a note reference mark (ChrW(2)) in the main text; Body spans the note's paragraphs in its note story.</summary>
Public Class NoteTag
    Public IsEndnote As Boolean
    Public Body As Span
    Public PendingText As Fragment
    Public CustomMark As String
End Class

''' <summary>On the note's own mark at the start of its text in the note story.</summary>
Public Class NoteBackTag
    Public Note As NoteTag
End Class

Public Class TableData
    Public Anchor As New Span With {.Sticky = True}
    Public Props As New FmtBag
    Public Borders As New Dictionary(Of Integer, Integer())
End Class

''' <summary>On ChrW(7): end of a cell, or end of a row when RowEnd.</summary>
Public Class CellTag
    Public Table As TableData
    Public RowEnd As Boolean
End Class

Public Class HeaderFooterData
    Public Story As WdStory
    Public LinkToPrevious As Boolean = True
    Public IsHeader As Boolean
    Public Index As Integer
    Public RestartNumbering As Boolean
    Public StartingNumber As Integer = 1
    Public NumberStyle As Integer = 0
End Class

Public Class SectionData
    Public Setup As New Dictionary(Of String, Object) From {
        {"TopMargin", 72.0F}, {"BottomMargin", 72.0F}, {"LeftMargin", 90.0F}, {"RightMargin", 90.0F},
        {"HeaderDistance", 42.55F}, {"FooterDistance", 49.6F}, {"Orientation", 0}, {"MirrorMargins", 0},
        {"PageWidth", 595.3F}, {"PageHeight", 841.9F}, {"SectionStart", 2}}
    Public Headers As New Dictionary(Of Integer, HeaderFooterData)
    Public Footers As New Dictionary(Of Integer, HeaderFooterData)

    Public Function Clone() As SectionData
        Dim c As New SectionData
        c.Setup = New Dictionary(Of String, Object)(Setup)
        Return c
    End Function
End Class

''' <summary>On ChrW(12): a page break (Kind 7) or a section break (Kind 2 next page, 3 continuous, 4 even, 5 odd) ending Section.</summary>
Public Class BreakTag
    Public Kind As Integer = CInt(Word.WdBreakType.wdPageBreak)
    Public Section As SectionData
End Class

''' <summary>A live span with a role: bookmark, editable range, equation, content control.</summary>
Public Class NamedSpan
    Inherits Span
    Public Name As String
    Public Kind As Integer
End Class
