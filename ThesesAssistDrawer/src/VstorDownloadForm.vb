' Downloads an installer file to the path in mf.vstorInstPath and shows byte progress on prgs,
' then calls mf.RunVstorInst and moves the same bar forward on a one-second timer while the
' install runs. Load must run InitVars before InitCtrls and InitTimer, because those two attach
' handlers to the WebClient and timer that InitVars creates. The vstorInstalling and
' vstorInstalled flags decide whether Cancel and closing abort the download, block the close, or
' simply close.
Imports System.Threading
Imports System.Net
Imports System.ComponentModel
Imports System.Timers
Public Class VstorDownloadForm
    Private WithEvents wcDownload As WebClient
    Private timer As System.Timers.Timer
    Friend vstorInstalling As Boolean
    Friend vstorInstalled As Boolean


    ''' <summary>
    ''' Interval is in milliseconds, so the timer ticks once a second; it is not started here.
    ''' </summary>
    Private Sub InitTimer()
        timer.Interval = 1000
        timer.SynchronizingObject = Me
        AddHandler timer.Elapsed, AddressOf Timer_Elapsed
    End Sub

    ''' <summary>
    ''' 每隔一秒钟增加一次进度
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IncrePrgsWithTimer()
        ' Timer-driven progress stops at 90, leaving the final jump to 100 to CompleteVstorInst.
        ' Starting from 0, the bar reaches 90 after about 90 ticks.
        If prgs.Value < 90 Then
            prgs.Value += 1
        Else
            timer.Stop()
        End If
    End Sub

    Friend Sub CompleteVstorInst()
        Dim msg As Object
        If MainForm.enVersion Then
            msg = "VSTO Runtime 2010 is installed!"
        Else
            msg = "VSTO Runtime 2010 安装完毕！"
        End If
        ' Sets 100 directly, whatever value the timer reached.
        prgs.Value = 100
        prgs.CustomText = msg
    End Sub

    Private Sub DownloadVstoRuntime()

        Dim Url = "https://download.microsoft.com/download/5/d/2/5d24f8f8-efbb-4b63-aa33-3785e3104713/vstor_redist.exe"
        Try
            ' The call returns at once, and later results arrive through the two WebClient
            ' handlers. The Catch blocks only see errors thrown while starting; a failure during
            ' the transfer comes back as e.Error.
            wcDownload.DownloadFileAsync(New Uri(Url), mf.vstorInstPath)
        Catch ex As System.Net.WebException
            MessageBox.Show(My.Resources.TadStrings.msgVstorDownloadWebExcept, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Neither flag is set yet, so FormClosing also calls CancelAsync.
            Me.Close()
        Catch ex As InvalidOperationException
            MessageBox.Show(My.Resources.TadStrings.msgVersionDownloadInvalidOperExcept, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub

    Private Sub InitVars()
        wcDownload = New WebClient
        timer = New System.Timers.Timer
    End Sub

    Private Sub InitCtrls()
        prgs.Maximum = 100
        prgs.Value = 0
        prgs.CustomText = ""
        ' The handlers are attached here rather than with Handles, so each Load wires them to the
        ' WebClient that InitVars just created.
        AddHandler wcDownload.DownloadFileCompleted, AddressOf wcDownload_DownloadFileCompleted
        AddHandler wcDownload.DownloadProgressChanged, AddressOf wcDownload_DownloadProgressChanged
    End Sub

    Private Sub VstorDownloadForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        InitVars()
        InitCtrls()
        InitTimer()
        DownloadVstoRuntime()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Before installation, Cancel only requests cancellation. The form then closes in
        ' DownloadFileCompleted when e.Cancelled is true.
        If vstorInstalled Then
            Me.Close()
        Else
            wcDownload.CancelAsync()
        End If
    End Sub

    Private Sub VstorDownloadForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' While installing, closing is refused. Before installing, closing cancels the download.
        ' Once installed, closing proceeds.
        If Not vstorInstalled Then
            If vstorInstalling Then
                e.Cancel = True
            Else
                wcDownload.CancelAsync()
            End If
        End If
    End Sub

    Private Sub wcDownload_DownloadFileCompleted(sender As Object, e As AsyncCompletedEventArgs)
        ' Both cancellation and failure set mf.vstorInstCancelled before closing.
        If e.Cancelled Then
            mf.vstorInstCancelled = True
            Me.Close()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(My.Resources.TadStrings.msgVstorDownloadWebExcept, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Information)
            mf.vstorInstCancelled = True
            Me.Close()
        Else
            ' Set before mf.RunVstorInst so that FormClosing refuses any close during the install;
            ' disabling Cancel covers the button path.
            vstorInstalling = True
            btnCancel.Enabled = False

            mf.RunVstorInst()
            Dim msg As String
            If MainForm.enVersion Then
                msg = "Please wait for VSTO Runtime 2010 to be installed!"
            Else
                msg = "正在安装 VSTO Runtime 2010，请稍候！"
            End If
            ' The bar is reset because it now counts timer ticks instead of downloaded bytes.
            prgs.Value = 0
            prgs.CustomText = msg

            '启动计时器，不断增加进度条的值
            timer.Start()
            Me.Activate()
        End If
    End Sub

    Private Sub wcDownload_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs)
        Dim progress As Int32 = e.ProgressPercentage
        ' For example, 1,572,864 bytes received gives 1,572,864 / 1024 = 1536 KB.
        Dim receivedKb As Double = Math.Round(e.BytesReceived / 1024, 0)
        Dim totalKb As Double = Math.Round(e.TotalBytesToReceive / 1024, 0)
        Dim msg As String
        If MainForm.enVersion Then
            msg = "VSTO Runtime 2010 Downloaded " & receivedKb.ToString & " of " & totalKb.ToString & " KB."
        Else
            msg = "VSTO Runtime 2010 已下载 " & receivedKb.ToString & " KB，总共 " & totalKb.ToString & " KB。"
        End If
        ' ProgressPercentage runs from 0 to 100, matching Maximum set in InitCtrls.
        prgs.Value = progress
        prgs.CustomText = msg
    End Sub

 
    ''' <summary>
    ''' Elapsed is raised on the UI thread because the form is set as the timer's
    ''' SynchronizingObject, so the progress update runs there.
    ''' </summary>
    Private Sub Timer_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs)
        IncrePrgsWithTimer()
    End Sub


End Class
