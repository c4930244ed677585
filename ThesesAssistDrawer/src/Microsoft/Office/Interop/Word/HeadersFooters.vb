' Indexes a set of headers or footers by a WdHeaderFooterIndex value, so each entry is picked by
' enum member rather than by a plain position.
Imports ThesesAssistDrawer
Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word


Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <Guid("00020984-0000-0000-C000-000000000046")> _
    <TypeIdentifier()> _
    Public Interface HeadersFooters
        Inherits IEnumerable

        <DispId(0)> _
        Default ReadOnly Property Item(<[In]()> ByVal Index As WdHeaderFooterIndex) As <MarshalAs(UnmanagedType.Interface)> HeaderFooter

    End Interface
End Namespace
