' Controls the outline of a shape: its colour object, whether the line shows, and its thickness.
Imports ThesesAssistDrawer
Imports System
Imports System.Runtime.InteropServices
Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <Guid("000209CA-0000-0000-C000-000000000046")> _
    <TypeIdentifier()> _
    Public Interface LineFormat
        ''' <summary>
        ''' ForeColor has no setter, so colour changes are made through the returned ColorFormat.
        ''' </summary>
        <DispId(108)> _
        ReadOnly Property ForeColor() As <MarshalAs(UnmanagedType.Interface)> ColorFormat
        <DispId(112)> _
        Property Visible() As Microsoft.Office.Core.MsoTriState
        <DispId(113)> _
        Property Weight() As Single


    End Interface
End Namespace
