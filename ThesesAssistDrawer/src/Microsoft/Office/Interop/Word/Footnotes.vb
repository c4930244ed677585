' Wraps Word's footnote collection. Callers can count, index or enumerate existing footnotes, add
' new ones at a Range, and reach or reset the separator lines.
Imports ThesesAssistDrawer
Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word


Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <TypeIdentifier()> _
    <Guid("00020942-0000-0000-C000-000000000046")> _
    Public Interface Footnotes
        Inherits IEnumerable

#Region "IEnumerable Members"
        ''' <summary>
        ''' Dispatch id -4 again marks the COM enumerator, which the custom marshaler adapts to an
        ''' IEnumerator for For Each.
        ''' </summary>
        <DispId(-4)> _
        Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator
#End Region

        <DispId(2)> _
        ReadOnly Property Count() As Integer
        <DispId(104)> _
        ReadOnly Property Separator() As <MarshalAs(UnmanagedType.Interface)> Range
        <DispId(0)> _
        Default ReadOnly Property Item(<[In]()> ByVal Index As Integer) As <MarshalAs(UnmanagedType.Interface)> Footnote

        ''' <summary>
        ''' Reference and Text are VARIANTs passed by reference, and they default to Nothing when
        ''' omitted, so Range is the only argument a caller must supply. The returned Footnote is
        ''' the one just added.
        ''' </summary>
        <DispId(4)> _
        Function Add(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal Range As Range, <[In](), MarshalAs(UnmanagedType.Struct)> Optional ByRef Reference As [Object] = Nothing, <[In](), MarshalAs(UnmanagedType.Struct)> Optional ByRef Text As [Object] = Nothing) As <MarshalAs(UnmanagedType.Interface)> Footnote
        <DispId(7)> _
        Sub ResetSeparator()
        <DispId(8)> _
        Sub ResetContinuationSeparator()

    End Interface
End Namespace
