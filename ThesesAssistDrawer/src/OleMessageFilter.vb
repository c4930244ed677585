Imports System.Runtime.InteropServices

''' <summary>
''' COM 消息过滤器：Word 忙时被拒绝的调用稍后重试，而不是抛出异常。
''' 注册只在 Windows 上有效；没有 ole32 的平台上 Register/Revoke 什么也不做。
''' </summary>
Public Class OleMessageFilter
    Implements IOleMessageFilter

    ''' <summary>
    ''' These are the values COM defines for the codes. HandleInComingCall returns 0 to accept a
    ''' call. A reject type of 2 means the callee is busy. MessagePending returns 2 to keep waiting
    ''' with default message processing.
    ''' </summary>
    Private Const SERVERCALL_ISHANDLED As Integer = 0
    Private Const SERVERCALL_RETRYLATER As Integer = 2
    Private Const PENDINGMSG_WAITDEFPROCESS As Integer = 2

    ''' <summary>
    ''' COM keeps one message filter per thread, so Register and Revoke must run on the same
    ''' single-threaded apartment thread that makes the Word calls.
    ''' </summary>
    Public Shared Sub Register()
        SetFilter(New OleMessageFilter())
    End Sub

    Public Shared Sub Revoke()
        SetFilter(Nothing)
    End Sub

    Private Shared Sub SetFilter(ByVal newFilter As IOleMessageFilter)
        ' The previous filter returned through oldFilter is discarded and the HRESULT is ignored,
        ' so Revoke leaves no filter rather than restoring an earlier one.
        Dim oldFilter As IOleMessageFilter = Nothing
        Try
            ' Only a missing DLL or entry point is swallowed; any other exception still reaches
            ' the caller.
            CoRegisterMessageFilter(newFilter, oldFilter)
        Catch ex As DllNotFoundException
        Catch ex As EntryPointNotFoundException
        End Try
    End Sub

    Private Function HandleInComingCall(ByVal dwCallType As Integer, ByVal hTaskCaller As IntPtr,
                                        ByVal dwTickCount As Integer, ByVal lpInterfaceInfo As IntPtr) As Integer _
                                        Implements IOleMessageFilter.HandleInComingCall
        Return SERVERCALL_ISHANDLED
    End Function

    ''' <summary>
    ''' 被调方忙（RETRYLATER）时 99 毫秒后重试，其余情况取消调用。
    ''' </summary>
    Private Function RetryRejectedCall(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer,
                                       ByVal dwRejectType As Integer) As Integer _
                                       Implements IOleMessageFilter.RetryRejectedCall
        If dwRejectType = SERVERCALL_RETRYLATER Then
            Return 99
        End If
        ' Returning -1 cancels the call, which then fails back to the caller with a rejection
        ' error instead of retrying.
        Return -1
    End Function

    Private Function MessagePending(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer,
                                    ByVal dwPendingType As Integer) As Integer _
                                    Implements IOleMessageFilter.MessagePending
        Return PENDINGMSG_WAITDEFPROCESS
    End Function

    <DllImport("ole32.dll")>
    Private Shared Function CoRegisterMessageFilter(ByVal newFilter As IOleMessageFilter,
                                                    ByRef oldFilter As IOleMessageFilter) As Integer
    End Function

    ''' <summary>
    ''' PreserveSig hands each method's integer to COM as the raw return value rather than mapping
    ''' it through HRESULT exceptions.
    ''' </summary>
    <ComImport(), Guid("00000016-0000-0000-C000-000000000046"),
     InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IOleMessageFilter
        <PreserveSig()>
        Function HandleInComingCall(ByVal dwCallType As Integer, ByVal hTaskCaller As IntPtr,
                                    ByVal dwTickCount As Integer, ByVal lpInterfaceInfo As IntPtr) As Integer
        <PreserveSig()>
        Function RetryRejectedCall(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer,
                                   ByVal dwRejectType As Integer) As Integer
        <PreserveSig()>
        Function MessagePending(ByVal hTaskCallee As IntPtr, ByVal dwTickCount As Integer,
                                ByVal dwPendingType As Integer) As Integer
    End Interface

End Class
