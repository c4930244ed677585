' Word stand-in: the host program. WordStandIn.exe [--addin com|vsto|drawer|none] [document.txt] [drawer arguments]
Module Program
    <STAThread>
    Sub Main(args As String())
        Dim mode = "none"
        Dim rest As New List(Of String)
        Dim i = 0
        While i < args.Length
            If args(i) = "--addin" AndAlso i + 1 < args.Length Then
                mode = args(i + 1).ToLowerInvariant
                i += 2
                Continue While
            End If
            rest.Add(args(i))
            i += 1
        End While
        Dim docPath = If(rest.Count > 0, IO.Path.GetFullPath(rest(0)), Nothing)
        If rest.Count > 0 Then rest.RemoveAt(0)

        Application.EnableVisualStyles()
        Dim app = WdApplication.Current
        If docPath IsNot Nothing AndAlso IO.File.Exists(docPath) Then
            app.Documents.Open(CObj(docPath))
        Else
            Dim d = DirectCast(app.Documents.Add(), WdDocument)
            ' When a path names no existing file, a new empty document is given that path and is
            ' saved there. Word's Documents.Open would raise an error for such a path instead.
            If docPath IsNot Nothing Then d.FilePath = docPath
        End If
        Dim form As New HostForm(app)
        Select Case mode
            Case "com" : form.AddIn = New ComHost(form)
            Case "vsto" : form.AddIn = New VstoHost(form)
            Case "drawer"
                RunDrawer(form, rest.ToArray)
                Return
        End Select
        AddHandler Application.ThreadException, Sub(s, e) form.Log(e.Exception.ToString)
        If form.AddIn IsNot Nothing Then form.StartAddIn()
        Application.Run(form)
        form.Finish()
    End Sub

    ''' <summary>Runs the drawer program's own entry point in this process; the host window opens once its loop runs.</summary>
    Private Sub RunDrawer(form As HostForm, args As String())
        Dim entry As Reflection.MethodInfo = Nothing
        Try
            entry = Reflection.Assembly.LoadFrom(HostForm.Beside("ThesesAssistDrawer.exe")).EntryPoint
        Catch ex As Exception
            form.Log("论文抽屉未能加载: " & ex.Message)
        End Try
        If entry Is Nothing Then
            Application.Run(form)
            form.Finish()
            Return
        End If
        Dim show As EventHandler = Nothing
        show = Sub()
                   RemoveHandler Application.Idle, show
                   If form.IsDisposed Then Return
                   form.Show()
                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot form).ToList
                       f.BringToFront()
                   Next
               End Sub
        AddHandler Application.Idle, show
        AddHandler form.FormClosed, Sub() Application.Exit()
        Try
            entry.Invoke(Nothing, If(entry.GetParameters.Length = 0, Nothing, New Object() {args}))
        Catch ex As Reflection.TargetInvocationException
            form.Log("论文抽屉出错: " & ex.InnerException.ToString)
        End Try
        If Not form.IsDisposed AndAlso Not form.Finished Then Application.Run(form)
        form.Finish()
    End Sub
End Module
