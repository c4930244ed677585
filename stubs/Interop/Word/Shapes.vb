' Stand-in declaration of an outside library: Word's object model (Microsoft.Office.Interop.Word), only the members this project uses.

Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Word

    <ComImport(), Guid("0002099F-0000-0000-C000-000000000046")>
    Public Interface Shapes
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        Function AddTextbox(Orientation As Microsoft.Office.Core.MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single, Optional ByRef Anchor As Object = Nothing) As Shape
    End Interface

    <ComImport(), Guid("000209B5-0000-0000-C000-000000000046")>
    Public Interface ShapeRange
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        Function Group() As Shape
    End Interface

    <ComImport(), Guid("000209A0-0000-0000-C000-000000000046")>
    Public Interface Shape
        ReadOnly Property Anchor As Range
        ReadOnly Property Fill As FillFormat
        Property Height As Single
        Property Left As Single
        ReadOnly Property Line As LineFormat
        Property LockAspectRatio As Microsoft.Office.Core.MsoTriState
        Sub ScaleHeight(Factor As Single, RelativeToOriginalSize As Microsoft.Office.Core.MsoTriState, Optional Scale As Microsoft.Office.Core.MsoScaleFrom = Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
        Sub ScaleWidth(Factor As Single, RelativeToOriginalSize As Microsoft.Office.Core.MsoTriState, Optional Scale As Microsoft.Office.Core.MsoScaleFrom = Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
        Sub [Select](Optional ByRef Replace As Object = Nothing)
        ReadOnly Property TextFrame As TextFrame
        Property Top As Single
        Property Width As Single
        ReadOnly Property WrapFormat As WrapFormat
    End Interface

    <ComImport(), Guid("000209B2-0000-0000-C000-000000000046")>
    Public Interface TextFrame
        Property MarginBottom As Single
        ReadOnly Property TextRange As Range
        Property VerticalAnchor As Microsoft.Office.Core.MsoVerticalAnchor
    End Interface

    <ComImport(), Guid("000209C8-0000-0000-C000-000000000046")>
    Public Interface FillFormat
        ReadOnly Property ForeColor As ColorFormat
    End Interface

    <ComImport(), Guid("000209C6-0000-0000-C000-000000000046")>
    Public Interface ColorFormat
        Property RGB As Integer
    End Interface

    <ComImport(), Guid("000209C3-0000-0000-C000-000000000046")>
    Public Interface WrapFormat
        Property Type As WdWrapType
    End Interface

    <ComImport(), Guid("873E774B-926A-4CB1-878D-635A45187595")>
    Public Interface OMaths
        Inherits IEnumerable
        <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
        ReadOnly Property Count As Integer
        <DispId(0)> Default ReadOnly Property Item(Index As Integer) As OMath
    End Interface

    <ComImport(), Guid("E4442A83-F623-459C-8E95-8BFB44DCF23A")>
    Public Interface OMath
        ReadOnly Property Range As Range
    End Interface

End Namespace
