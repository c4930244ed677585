' Word stand-in: entry point of the stand-in program (the host window comes with another piece of work).
Module Program
    Sub Main(args As String())
        Dim app = WdApplication.Current
        If args.Length > 0 Then app.Documents.Open(CObj(args(0)))
    End Sub
End Module
