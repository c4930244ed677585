' Declares the native structures, flag values and callback signatures that a form needs to receive
' low-level mouse and keyboard events through Windows hooks and to build input records for the
' system. Each structure lists its fields in the order the native layout expects, so the
' marshaller can copy hook data straight into it.
Imports System.Runtime.InteropServices

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Structure API_POINT
        Public x As Integer
        Public y As Integer
    End Structure

    ''' <summary>
    ''' Filled by the system for each low-level mouse event; pt holds screen coordinates in pixels.
    ''' </summary>
    Private Structure MSLLHOOKSTRUCT
        Public pt As API_POINT
        Public mouseData As Integer
        Public flags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    Private Structure KBDLLHOOKSTRUCT
        Public vkCode As UInt32
        Public scanCode As UInt32
        Public flags As KBDLLHOOKSTRUCTFlags
        Public time As UInt32
        Public dwExtraInfo As UIntPtr
    End Structure

    ''' <summary>
    ''' Bits can combine: a release of an injected key arrives with flags &amp;H90, that is LLKHF_UP
    ''' plus LLKHF_INJECTED.
    ''' </summary>
    <Flags()> _
    Private Enum KBDLLHOOKSTRUCTFlags As UInt32
        LLKHF_EXTENDED = &H1
        LLKHF_INJECTED = &H10
        LLKHF_ALTDOWN = &H20
        LLKHF_UP = &H80
    End Enum

    ''' <summary>
    ''' lParam is ByRef, so the marshaller receives the native pointer and reads the structure it
    ''' points to.
    ''' </summary>
    Private Delegate Function LowLevelMouseHookProc(ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer
    Private Delegate Function KBDLLHookProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As Integer


    Private Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    ''' <summary>
    ''' mi, ki and hi all start at offset 4 and share the same storage; type says which one of them
    ''' is meaningful.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)> _
    Private Structure INPUT
        <FieldOffset(0)> Public type As Integer
        <FieldOffset(4)> Public mi As MOUSEINPUT
        <FieldOffset(4)> Public ki As KEYBDINPUT
        <FieldOffset(4)> Public hi As HARDWAREINPUT
    End Structure

    Private Structure MOUSEINPUT
        Public dx As Integer
        Public dy As Integer
        Public mouseData As UInt32
        Public dwFlags As UInt32
        Public time As UInt32
        Public dwExtraInfo As UInt32
    End Structure

    Private Structure KEYBDINPUT
        Public wVk As UInt16
        Public wScan As UInt16
        Public dwFlags As UInt32
        Public time As UInt32
        Public dwExtraInfo As UInt32
    End Structure

    Private Structure HARDWAREINPUT
        Public uMsg As UInt32
        Public wParamL As UInt16
        Public wParamH As UInt16
    End Structure

End Class
