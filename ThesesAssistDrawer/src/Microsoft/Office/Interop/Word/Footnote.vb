' Describes a single Word footnote through two Range views: the note's own text, and the mark in
' the body that refers to it.
Imports ThesesAssistDrawer
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Word


Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <Guid("0002093F-0000-0000-C000-000000000046")> _
    <TypeIdentifier()> _
    Public Interface Footnote

        <DispId(4)> _
        ReadOnly Property Range() As <MarshalAs(UnmanagedType.Interface)> Range
        <DispId(5)> _
        ReadOnly Property Reference() As <MarshalAs(UnmanagedType.Interface)> Range

    End Interface
End Namespace
