''' <summary>
''' Dialog shown when the trial has ended. On load it centers itself, stays above other windows, and
''' takes the app icon and MainForm's color. Its link opens a purchase page, and the exit button
''' closes it.
''' </summary>
Public Class TrialExpireFormNew

    Private Sub TrialExpireFormNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CenterToScreen()
        Me.TopMost = True
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(MainForm.FormColor)

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' MainForm.enVersion decides whether the English or the Chinese purchase page opens.
        If MainForm.enVersion Then
            Process.Start("http://www.tujiastudio.com/prod_tad/en/purchase.asp#buy_sn_tad")
        Else
            Process.Start("http://www.tujiastudio.com/prod_tad/ch/purchase.asp#buy_sn_tad")
        End If


    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

            Me.Close()
    End Sub
End Class
