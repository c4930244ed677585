' Defines the state kept by asynchronous HTTP requests. RequestState carries the request, the
' response and its stream, a read buffer and a StringBuilder for the collected text.
' HttpWebRequest_BeginGetResponse holds a completion event, a timeout, the request kind and a
' check result, plus a callback that aborts a request once its wait times out.
Imports System.Net
Imports System.Text
Imports System.Threading

Module AsyncWebRequest

    Public Class RequestState
        Dim BUFFER_SIZE As Integer = 1024

        Public requestData As New StringBuilder("")
        ''' <summary>
        ''' VB array bounds are inclusive, so this buffer holds 1024 + 1 = 1025 bytes.
        ''' </summary>
        Public BufferRead(BUFFER_SIZE) As Byte
        Public request As HttpWebRequest = Nothing
        Public response As HttpWebResponse
        Public streamResponse As System.IO.Stream = Nothing

        Public Sub New()

        End Sub
    End Class

    Public Enum WebRequestType
        WebRequestCheckBlogData
        WebRequestCheckWebData
        WebRequestChangeWebData
    End Enum

    Public Class HttpWebRequest_BeginGetResponse
        Friend allDone As New ManualResetEvent(False)
        Dim BUFFER_SIZE As Integer = 1024
        ''' <summary>
        ''' This value is in milliseconds.
        ''' </summary>
        Friend DefaultTimeout As Integer = 30000 ' 30 seconds timeout
        Friend webRequestType As WebRequestType ' 0，检查博客数据；1,检查网络数据；2，改变网络数据
        ''' <summary>用来判断检查结果，判断能否上传</summary>
        Friend checkPassed As Boolean = False


        ''' <summary>
        ''' The signature fits WaitOrTimerCallback. The request passed as state is aborted only when
        ''' timedOut is True, and a Nothing state is ignored.
        ''' </summary>
        Friend Shared Sub TimeoutCallback(ByVal state As Object, ByVal timedOut As Boolean)
            If timedOut Then
                Dim request As HttpWebRequest = state
                If request IsNot Nothing Then
                    request.Abort()
                End If
            End If
        End Sub


        Sub New()

        End Sub
    End Class

End Module
