' Stand-in for the vendor's web services: every licence check is refused, other paths serve real files.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class StandInServer
    Private ReadOnly listener As New HttpListener
    Private ReadOnly root As String
    Private count As Integer

    ''' <summary>
    ''' 已答复的请求数。
    ''' </summary>
    Public ReadOnly Property Requests As Integer
        Get
            Return count
        End Get
    End Property

    ''' <summary>
    ''' root 为 www 文件夹：GetTadSettingsList.asp 列出其 prod_tad/ch/settings，其余 GET 取其中的文件。
    ''' </summary>
    Public Sub New(ByVal port As Integer, ByVal root As String)
        Me.root = Path.GetFullPath(root).TrimEnd(Path.DirectorySeparatorChar)
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Start()
        listener.Start()
        Dim th As New Thread(AddressOf Serve) With {.IsBackground = True}
        th.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Interlocked.Increment(count)
            Try
                Answer(ctx)
            Catch ex As Exception
                ctx.Response.StatusCode = 500
            Finally
                ctx.Response.Close()
            End Try
        End While
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim rel As String = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath).TrimStart("/"c)
        Dim name As String = Path.GetFileName(rel)
        If rel.StartsWith("interaction_tad/", StringComparison.OrdinalIgnoreCase) Then
            If name.StartsWith("CheckWebData4", StringComparison.OrdinalIgnoreCase) OrElse
               name.StartsWith("DecrOnlineCnt4", StringComparison.OrdinalIgnoreCase) Then
                Reply(ctx, "0")
                Return
            End If
            If name.Equals("GetTadSettingsList.asp", StringComparison.OrdinalIgnoreCase) Then
                Dim dir As String = Path.Combine(root, "prod_tad", "ch", "settings")
                Dim list As New StringBuilder
                For Each f As String In Directory.GetFiles(dir).OrderBy(Function(p) p, StringComparer.Ordinal)
                    list.Append(Path.GetFileName(f)).Append(vbCrLf)
                Next
                Reply(ctx, list.ToString)
                Return
            End If
        End If
        Dim full As String = Path.GetFullPath(Path.Combine(root, rel))
        If Not full.StartsWith(root & Path.DirectorySeparatorChar) OrElse Not File.Exists(full) Then
            ctx.Response.StatusCode = 404
            Return
        End If
        Dim data As Byte() = File.ReadAllBytes(full)
        ctx.Response.ContentType = "application/octet-stream"
        ctx.Response.ContentLength64 = data.Length
        ctx.Response.OutputStream.Write(data, 0, data.Length)
    End Sub

    Private Shared Sub Reply(ByVal ctx As HttpListenerContext, ByVal text As String)
        Dim data As Byte() = Encoding.UTF8.GetBytes(text)
        ctx.Response.ContentType = "text/plain; charset=utf-8"
        ctx.Response.ContentLength64 = data.Length
        ctx.Response.OutputStream.Write(data, 0, data.Length)
    End Sub
End Class
