' Represents one header or footer: its text Range, whether it is a header, its page numbers, and
' whether it links to the previous section.
Imports ThesesAssistDrawer
Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word


Namespace Global.Microsoft.Office.Interop.Word
    ''' <summary>
    ''' DefaultMember and dispatch id 0 both name Range, so default-member access on a HeaderFooter
    ''' yields its Range.
    ''' </summary>
    <ComImport()> _
    <Guid("00020985-0000-0000-C000-000000000046")> _
    <TypeIdentifier()> _
    <DefaultMember("Range")> _
    Public Interface HeaderFooter

        <DispId(0)> _
        ReadOnly Property Range() As <MarshalAs(UnmanagedType.Interface)> Range
        <DispId(3)> _
        ReadOnly Property IsHeader() As Boolean
        <DispId(5)> _
        ReadOnly Property PageNumbers() As <MarshalAs(UnmanagedType.Interface)> PageNumbers
        <DispId(6)> _
        Property LinkToPrevious() As Boolean

    End Interface
End Namespace
