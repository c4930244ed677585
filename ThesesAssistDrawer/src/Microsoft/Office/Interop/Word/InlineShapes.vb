' Reads existing inline shapes and inserts new pictures. Count and Item fetch shapes, For Each
' walks them through the marshalled enumerator, and AddPicture loads an image file into a new
' InlineShape.
Imports ThesesAssistDrawer
Imports System
Imports System.Collections
Imports System.Runtime.InteropServices
Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <TypeIdentifier()> _
    <Guid("000209A9-0000-0000-C000-000000000046")> _
    Public Interface InlineShapes
        Inherits IEnumerable

        <DispId(1)> _
        ReadOnly Property Count() As Integer

#Region "IEnumerable Members"
        <DispId(-4)> _
        Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator
#End Region

        <DispId(0)> _
        Default ReadOnly Property Item(<[In]()> ByVal Index As Integer) As <MarshalAs(UnmanagedType.Interface)> InlineShape
        ''' <summary>
        ''' Only FileName is a plain string. LinkToFile, SaveWithDocument and Range are optional
        ''' VARIANTs passed by reference, so a caller can pass any Object, such as a Range, to
        ''' choose where the picture goes.
        ''' </summary>
        <DispId(100)> _
        Function AddPicture(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String, <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ByRef LinkToFile As [Object], <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ByRef SaveWithDocument As [Object], <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ByRef Range As [Object]) As <MarshalAs(UnmanagedType.Interface)> InlineShape

    End Interface
End Namespace
