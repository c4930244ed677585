' Describes a shape laid inline with text: the Range that anchors it, its kind, its size and
' scale, and whether resizing keeps the aspect ratio.
Imports ThesesAssistDrawer
Imports System
Imports System.Runtime.InteropServices
Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <TypeIdentifier()> _
    <Guid("000209A8-0000-0000-C000-000000000046")> _
    Public Interface InlineShape
        <DispId(2)> _
        ReadOnly Property Range() As <MarshalAs(UnmanagedType.Interface)> Range
        <DispId(6)> _
        ReadOnly Property Type() As WdInlineShapeType
        <DispId(8)> _
        Property Height() As Single
        <DispId(9)> _
        Property Width() As Single
        <DispId(10)> _
        Property ScaleHeight() As Single
        <DispId(11)> _
        Property ScaleWidth() As Single
        ''' <summary>
        ''' LockAspectRatio uses the Office Core MsoTriState enumeration, not a Boolean, so values
        ''' must come from that enumeration.
        ''' </summary>
        <DispId(12)> _
        Property LockAspectRatio() As Microsoft.Office.Core.MsoTriState
        <DispId(65535)> _
        Sub [Select]()

    End Interface
End Namespace
