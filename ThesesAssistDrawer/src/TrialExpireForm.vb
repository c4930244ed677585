''' <summary>
''' Shown when the trial has ended. It offers links that open a web page or an email address through
''' the shell's default handlers, a button that runs a license batch file from the application
''' folder, and an exit button.
''' </summary>
Public Class TrialExpireForm
    Private curDir As String = Application.StartupPath

    Private Sub TrialExpireForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        Me.TopMost = True
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(MainForm.FormColor)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://shop.example/item.htm?id=10000000001")
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("mailto:contact@studio.example")

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    Private Sub btnGetLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetLicense.Click
        ' The script is resolved against the startup folder captured in curDir, not the current
        ' working directory.
        System.Diagnostics.Process.Start(curDir & "\license.bat")
    End Sub
End Class
