' Represents one list template: a read-write Name, and a read-only ListLevels collection that
' holds the per-level formatting described by ListLevel.
Imports ThesesAssistDrawer
Imports System
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word


Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <TypeIdentifier()> _
    <Guid("0002098F-0000-0000-C000-000000000046")> _
    Public Interface ListTemplate

        <DispId(3)> _
        Property Name() As <MarshalAs(UnmanagedType.BStr)> String
        <DispId(2)> _
        ReadOnly Property ListLevels() As <MarshalAs(UnmanagedType.Interface)> ListLevels


    End Interface
End Namespace
