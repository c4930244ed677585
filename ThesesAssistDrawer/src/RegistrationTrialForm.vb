Imports System.Globalization

''' <summary>
''' 输入序列号，交服务器检查：付费码点“注册”，试用码点“试用”。服务器接受后才存序列号并改变注册状态。
''' </summary>
Public Class RegistrationTrialForm

    ''' <summary>
    ''' The constructor keeps these values, and Load copies them into the text boxes and the prompt
    ''' label.
    ''' </summary>
    Private ReadOnly sn0, email0, info0 As String

    ''' <param name="sn">预先填入的序列号</param>
    ''' <param name="email">预先填入的邮箱，接受后存入 EmailRC/EmailTC</param>
    ''' <param name="info">提示文字，"" 时用窗体上的默认提示</param>
    Public Sub New(ByVal sn As String, ByVal email As String, ByVal info As String)
        InitializeComponent()
        sn0 = sn : email0 = email : info0 = info
    End Sub

    Private Sub RegistrationTrialForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        Me.TopMost = True
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        txtSN.Text = sn0
        txtEmail.Text = email0
        ' An empty info string keeps the prompt text set in the designer.
        If info0 <> "" Then lblInfo.Text = info0
    End Sub

    ''' <summary>
    ''' Both accept paths end here. It stores the serial number and the acceptance time and marks
    ''' the app online. It then recomputes bUnreged from Registered and RegWhileTryIt, so the caller
    ''' must set those flags before calling it.
    ''' </summary>
    Private Sub Accepted(ByVal sn As String)
        With mf
            .UpdateMruXmlFileSerialNum(sn)
            ' The invariant culture keeps the stored time in the same text form whatever the
            ' user's regional settings are.
            .UpdateMruXmlFileRegTime(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
            .onLine = True
            .bUnreged = Not .Registered AndAlso Not .RegWhileTryIt
        End With
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegister.Click
        Dim sn As String = txtSN.Text.Trim
        With mf
            If Not .ChkPattern4PurchSN(sn) Then
                .ShowMsg4ChkData4PurchFailNormal()
            ' The pattern is checked first, so a malformed number never reaches CheckData4Purch.
            ' The language code is E for the English interface and S otherwise.
            ElseIf .CheckData4Purch(sn, IIf(MainForm.enVersion, "E", "S"), .GetWordTWpsF(), .GetMisc(), .xmlCt) Then
                If txtEmail.Text.Trim <> "" Then .mruObj.UpdateMruXmlFileEmailRC(txtEmail.Text.Trim)
                ' Registering during an active trial sets only RegWhileTryIt, which still makes
                ' Accepted set bUnreged to False.
                If .registeringWhileTry AndAlso .TryIt Then .RegWhileTryIt = True Else .Registered = True
                .timerCheckData4Purch.Start()
                Accepted(sn)
            ' When the check fails, the failure message appears only if chkDataRefused is set.
            ' Otherwise nothing is shown here and the dialog stays open.
            ElseIf .chkDataRefused Then
                .ShowMsg4ChkData4PurchFailNormal()
            End If
        End With
    End Sub

    Private Sub btnTry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTry.Click
        Dim sn As String = txtSN.Text.Trim
        With mf
            If Not .ChkPattern4TrialSN(sn) Then
                .ShowMsg4ChkData4TrialFailSN()
            ' Expiry is tested before CheckData4Trial, so an expired code gets the end-time
            ' message without that check being made.
            ElseIf .IsTrialExpired(sn) Then
                .ShowMsg4ChkData4TrialFailEndTime()
            ElseIf .CheckData4Trial(sn, .GetWordTWpsF(), .GetMisc()) Then
                If txtEmail.Text.Trim <> "" Then .mruObj.UpdateMruXmlFileEmailTC(txtEmail.Text.Trim)
                .TryIt = True
                .timerCheckData4Trial.Start()
                Accepted(sn)
            ElseIf .chkDataRefused Then
                .ShowMsg4ChkData4TrialFailSN()
            End If
        End With
    End Sub
End Class
