Imports System.Net
Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

''' <summary>
''' Downloads the setup program for the version given to the constructor, shows the progress in
''' prgs, and on success asks the main form to close with updateAfterClose set.
''' </summary>
Public Class UpdaterDownloadForm
    ''' <summary>
    ''' Created in InitVars; its event handlers are attached in InitCtrls, so it must exist before
    ''' InitCtrls runs.
    ''' </summary>
    Private WithEvents wcUpdate As WebClient
    Private ver As String

    Public Sub New(ByVal ver As String)
        InitializeComponent()
        ' Kept so DownloadNewestVersion can build the installer file name from it.
        Me.ver = ver
    End Sub
    Private Sub DownloadNewestVersion()
        Dim pathstr As String
        ' The language flag picks both the folder and the file name of the installer.
        If MainForm.enVersion Then
            pathstr = MainForm.urlHome2 + "/prod_tad/en/resources/TAD_en_Setup_V" + ver + ".exe"
        Else
            pathstr = MainForm.urlHome2 + "/prod_tad/ch/resources/TAD_Setup_V" + ver + ".exe"
        End If
        Try
            ' The download runs in the background and saves to the main form's updaterPath; these
            ' catch blocks handle only errors raised while starting it, and later failures arrive
            ' in e.Error of the completed event.
            wcUpdate.DownloadFileAsync(New Uri(pathstr), TAD.mf.updaterPath)
        Catch exw As WebException
            MessageBox.Show(My.Resources.TadStrings.msgVersionDownloadWebExcept, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch exio As InvalidOperationException
            MessageBox.Show(My.Resources.TadStrings.msgVersionDownloadInvalidOperExcept, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub
    Private Sub InitVars()
        wcUpdate = New WebClient
    End Sub
    Private Sub InitCtrls()
        prgs.Maximum = 100
        prgs.Value = 0
        prgs.CustomText() = ""

        AddHandler wcUpdate.DownloadFileCompleted, AddressOf wcUpdate_DownloadFileCompleted
        AddHandler wcUpdate.DownloadProgressChanged, AddressOf wcUpdate_DownloadProgressChanged
    End Sub
    Private Sub UpdaterDownloadForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.CenterToScreen()
        Me.Icon = My.Resources.Resources.AppIcon
        Me.BackColor = Color.FromArgb(TAD.mf.FormColor)
        ' Order matters: the client is created, then its handlers are attached, then the download
        ' starts.
        InitVars()
        InitCtrls()
        DownloadNewestVersion()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancelling makes the completed event fire with Cancelled set, which closes this form.
        wcUpdate.CancelAsync()
    End Sub
    Private Sub UpdaterDownloadForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        wcUpdate.CancelAsync()
    End Sub
    Private Sub wcUpdate_DownloadFileCompleted(sender As Object, e As AsyncCompletedEventArgs)
        ' A cancel is checked before the error, so a cancelled download closes quietly.
        If e.Cancelled Then
            Me.Close()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(My.Resources.TadStrings.msgVersionDownloadWebExcept, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            Dim sh As String
            With TAD.mf
                If (MainForm.enVersion) Then
                    sh = "Download complete!"
                Else
                    sh = "下载完成"
                End If
                prgs.Value = prgs.Maximum
                prgs.CustomText = sh
                ' The main form is told to run the update after it closes, then closed.
                .updateAfterClose = True
                .Close()
            End With
        End If
    End Sub
    Private Sub wcUpdate_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs)
        Dim p As Integer = e.ProgressPercentage
        ' For example, 1536000 bytes received shows as 1500 KB.
        Dim r As Double = Math.Round(e.BytesReceived / 1024, 0)
        Dim t As Double = Math.Round(e.TotalBytesToReceive / 1024, 0)
        Dim sh As String
        If (MainForm.enVersion) Then
            sh = " Downloaded " & r.ToString & " of " & t.ToString & " KB."
        Else
            sh = " 已下载 " & r.ToString & " KB，" & "总共 " & t.ToString & " KB。"
        End If
        ' ProgressPercentage runs from 0 to 100, matching the Maximum set in InitCtrls.
        prgs.Value = p
        prgs.CustomText = sh
    End Sub
End Class
