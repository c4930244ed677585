' Gives read and write access to footnote numbering settings: the style of the numbers, the first
' number used, and the numbering rule.
Imports ThesesAssistDrawer
Imports System
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word

Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <Guid("BEA85A24-D7DA-4F3D-B58C-ED90FB01D615")> _
    <TypeIdentifier()> _
    Public Interface FootnoteOptions

        <DispId(101)> _
        Property NumberStyle() As WdNoteNumberStyle

        <DispId(102)> _
        Property StartingNumber() As Integer

        <DispId(103)> _
        Property NumberingRule() As WdNumberingRule

    End Interface
End Namespace
