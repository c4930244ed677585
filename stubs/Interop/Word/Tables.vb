' Stand-in declaration of an outside library: Word's object model (Microsoft.Office.Interop.Word), only the members this project uses.

Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Word

    <ComImport(), Guid("0002094D-0000-0000-C000-000000000046")>
    Public Interface Tables
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As Table
        Function Add(Range As Range, NumRows As Integer, NumColumns As Integer, Optional ByRef DefaultTableBehavior As Object = Nothing, Optional ByRef AutoFitBehavior As Object = Nothing) As Table
    End Interface

    <ComImport(), Guid("00020951-0000-0000-C000-000000000046")>
    Public Interface Table
        Property AllowAutoFit As Boolean
        Property AllowPageBreaks As Boolean
        Sub AutoFitBehavior(Behavior As WdAutoFitBehavior)
        Property Borders As Borders
        Property BottomPadding As Single
        Function Cell(Row As Integer, Column As Integer) As Cell
        ReadOnly Property Columns As Columns
        Property LeftPadding As Single
        ReadOnly Property Range As Range
        Property RightPadding As Single
        ReadOnly Property Rows As Rows
        Sub [Select]()
        Property Spacing As Single
        Property TopPadding As Single
    End Interface

    <ComImport(), Guid("0002094C-0000-0000-C000-000000000046")>
    Public Interface Rows
        ReadOnly Property Count As Integer
        Function Add(Optional ByRef BeforeRow As Object = Nothing) As Row
        Property Alignment As WdRowAlignment
    End Interface

    <ComImport(), Guid("00020950-0000-0000-C000-000000000046")>
    Public Interface Row
        ReadOnly Property Cells As Cells
        Sub Delete()
        ReadOnly Property Index As Integer
        ReadOnly Property Range As Range
    End Interface

    <ComImport(), Guid("0002094B-0000-0000-C000-000000000046")>
    Public Interface Columns
        ReadOnly Property Count As Integer
    End Interface

    <ComImport(), Guid("0002094F-0000-0000-C000-000000000046")>
    Public Interface Column
        ReadOnly Property Cells As Cells
        Sub Delete()
        ReadOnly Property Index As Integer
        ReadOnly Property [Next] As Column
        ReadOnly Property Previous As Column
        Sub [Select]()
    End Interface

    <ComImport(), Guid("0002094A-0000-0000-C000-000000000046")>
    Public Interface Cells
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As Cell
        Property VerticalAlignment As WdCellVerticalAlignment
    End Interface

    <ComImport(), Guid("0002094E-0000-0000-C000-000000000046")>
    Public Interface Cell
        ReadOnly Property Borders As Borders
        ReadOnly Property Column As Column
        ReadOnly Property ColumnIndex As Integer
        ReadOnly Property [Next] As Cell
        ReadOnly Property Range As Range
        ReadOnly Property Row As Row
        ReadOnly Property RowIndex As Integer
        Sub [Select]()
        Property Width As Single
    End Interface

End Namespace
