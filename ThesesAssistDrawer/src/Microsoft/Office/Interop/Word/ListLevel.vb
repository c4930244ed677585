' Describes the formatting of one level of a list: number text and style, trailing character,
' positions and alignment, start value, linked style, font and restart setting.
Imports ThesesAssistDrawer
Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word


Namespace Global.Microsoft.Office.Interop.Word
    ''' <summary>
    ''' DefaultMember and dispatch id 0 both point at ApplyPictureBullet, which is a method.
    ''' Default-member use therefore calls it with a file name and returns the resulting
    ''' InlineShape.
    ''' </summary>
    <ComImport()> _
    <Guid("0002098D-0000-0000-C000-000000000046")> _
    <DefaultMember("ApplyPictureBullet")> _
    <TypeIdentifier()> _
    Public Interface ListLevel

        <DispId(2)> _
        Property NumberFormat() As <MarshalAs(UnmanagedType.BStr)> String
        <DispId(3)> _
        Property TrailingCharacter() As WdTrailingCharacter
        <DispId(4)> _
        Property NumberStyle() As WdListNumberStyle
        ''' <summary>
        ''' NumberPosition, TextPosition and TabPosition are Single values, so they can carry
        ''' fractions.
        ''' </summary>
        <DispId(5)> _
        Property NumberPosition() As Single
        <DispId(6)> _
        Property Alignment() As WdListLevelAlignment
        <DispId(7)> _
        Property TextPosition() As Single
        <DispId(8)> _
        Property TabPosition() As Single
        <DispId(10)> _
        Property StartAt() As Integer
        <DispId(11)> _
        Property LinkedStyle() As <MarshalAs(UnmanagedType.BStr)> String
        <DispId(12)> _
        Property Font() As <MarshalAs(UnmanagedType.Interface)> Font
        <DispId(13)> _
        Property ResetOnHigher() As Integer
        <DispId(0)> _
        Function ApplyPictureBullet(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String) As <MarshalAs(UnmanagedType.Interface)> InlineShape

    End Interface
End Namespace
