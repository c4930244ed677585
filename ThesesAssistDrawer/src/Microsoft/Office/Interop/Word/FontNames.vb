' Exposes a Word collection of font names as a COM interface that can be counted, indexed or
' enumerated. TypeIdentifier and the Guid let the runtime treat it as equivalent to any other
' definition of the same interface.
Imports ThesesAssistDrawer
Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <Guid("0002096F-0000-0000-C000-000000000046")> _
    <TypeIdentifier()> _
    Public Interface FontNames
        Inherits IEnumerable

#Region "IEnumerable Members"
        ''' <summary>
        ''' Dispatch id -4 is the standard COM enumerator slot. The custom marshaler wraps the
        ''' returned IEnumVARIANT as an IEnumerator, which For Each needs.
        ''' </summary>
        <DispId(-4)> _
        Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator
#End Region

        <DispId(2)> _
        ReadOnly Property Count() As Integer
        <DispId(0)> _
        Default ReadOnly Property Item(<[In]()> ByVal Index As Integer) As <MarshalAs(UnmanagedType.BStr)> String
    End Interface
End Namespace
