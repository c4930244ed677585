' Contact dialog that, on load, sets its icon and title, centers itself and fills its picture box
' from resources. Clicking the link opens a mail message and shows any error in a message box.
Namespace WordAddIn_TAD
Public Class FormContact

    Private Sub InitCtrls()
        Me.PictureBox1.BackgroundImage = My.Resources.tujiastudio_shwx

    End Sub

    Private Sub FormFollow_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.tujiastudio
        Me.Text = "联系我们"
        Me.CenterToScreen()
        InitCtrls()

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' A mailto URI launches the system's mail handler. A failed launch is caught and shown
            ' rather than crashing the add-in.
            System.Diagnostics.Process.Start("mailto:support@sample-studio.example")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "论文抽屉(WPS版) 异常", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
End Class
End Namespace
