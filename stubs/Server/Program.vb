' Stand-in server program: TadServer.exe [port] [www folder]; defaults 8765 and the www folder beside it.
Module Program
    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8765)
        Dim root As String = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www"))
        Dim server As New StandInServer(port, root)
        server.Start()
        Console.WriteLine("http://127.0.0.1:" & port & "/  " & root)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
