' Trial reminder dialog. The constructor keeps the expiry date and remaining hours as ready-made
' strings, and Load copies them into labels and applies the shared icon and color. When OK is
' clicked, the checkbox state is saved through MainForm.mruObj before the dialog closes.
Imports System.Environment

Public Class TrialNotifyForm

    Private trialExpDate, trialHrsRem As String

    ''' <summary>
    ''' Load reads these fields, so the values must come through this constructor; they are shown
    ''' exactly as passed, without parsing.
    ''' </summary>
    Public Sub New(ByVal trialExpireDate As String, ByVal trialHoursRemain As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        '将传过来的值赋于这两个窗体模块变量
        trialExpDate = trialExpireDate
        trialHrsRem = trialHoursRemain

    End Sub

    Private Sub TrialNotifyForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CenterToScreen()
        Me.TopMost = True
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(MainForm.FormColor)

        lblTrialExpireDate.Text = trialExpDate
        lblTrialHoursRemain.Text = trialHrsRem

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The setting is written on every OK, so unchecking the box clears an earlier suppression
        ' too.
        If chkSuppressTrialNotify.Checked Then
            MainForm.mruObj.UpdateMruXmlFileSuppressTrialNotify(True)
        Else
            MainForm.mruObj.UpdateMruXmlFileSuppressTrialNotify(False)
        End If

        Me.Close()
    End Sub

    Private Sub chkSuppressTrialNotify_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuppressTrialNotify.CheckedChanged

    End Sub
End Class
