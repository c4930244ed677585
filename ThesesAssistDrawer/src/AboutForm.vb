' Shows an About dialog whose language, registration status, expiry date and social-network links
' depend on the main form's edition flag and registration state. The constructor fixes the
' thread's UI culture before the designer controls are built. The Load handler then styles the
' window and calls InitCtrls, which fills the labels, passes the computed purchase period back
' through mf, and loads the network list. Choosing a list entry swaps the picture, and the link,
' picture and follow handlers open pages only in the English edition.
Imports System.Globalization
Imports System.Threading

Public Class AboutForm
    Dim _info As String

    Public Sub New(ByVal info As String)
        ' The culture must be set before InitializeComponent so that localized resources load in
        ' the chosen language; the setting stays on the calling thread after the form closes.
        If MainForm.enVersion Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        Else
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("zh-CN")
        End If

        InitializeComponent()

        _info = info
    End Sub

    ''' <summary>
    ''' Returns the whole days from the date parsed from mf.xmlCt to the date in _info, as text. For
    ''' example, an _info date 30 days later gives "30" and one 30000 days later is capped to
    ''' "20000". A past date gives a negative count, and unparseable _info gives "20000". mf.xmlCt
    ''' must parse under the invariant culture or DateTime.Parse throws.
    ''' </summary>
    Private Function CalcPurchPeriod() As String
        Dim caldate1 As DateTime
        Dim bCal As Boolean
        Dim interval As Long
        Dim mruDate As DateTime = DateTime.Parse(mf.xmlCt, CultureInfo.InvariantCulture)
        bCal = DateTime.TryParse(_info, CultureInfo.InvariantCulture, _
                                DateTimeStyles.None, caldate1)
        '20000=54.8years*365days+2leap days at lease
        If bCal Then
            interval = DateDiff("d", mruDate, caldate1)
            interval = CLng(IIf(interval > 20000, 20000, interval))
        Else
            interval = 20000
        End If

        Return interval.ToString
    End Function

    Private Sub LoadItems4cboSocialNetworks()
        cboSocialNetworks.Items.Clear()
        If MainForm.enVersion Then
            cboSocialNetworks.Items.AddRange(New Object() {"YouTube", "Blogger"})
        Else
            cboSocialNetworks.Items.AddRange(New Object() {"知乎", "抖音", "快手", "视频号"})
        End If
        cboSocialNetworks.SelectedIndex = 0
    End Sub

    Private Sub SetTooltip4Ctrls()
    End Sub

    Private Sub InitCtrls()
        ' Outside the English edition these three controls keep their designer visibility.
        If MainForm.enVersion Then
            btnFollow.Visible = True
            Label10.Visible = True
            LinkLabel2.Visible = True
        End If

        With mf
            If .Registered OrElse .RegWhileTryIt Then
                lblRegStatus.Text = My.Resources.TadStrings.strStatusReged
                btnCopyRC.Visible = True
            Else
                lblRegStatus.Text = My.Resources.TadStrings.strStatusUnreged
                btnCopyRC.Visible = False
            End If
            ' An empty _info leaves the expiry label unchanged and skips the purchase-period
            ' update.
            If _info <> "" Then
                lblExpireDate.Text = _info
                .UpdateMruXmlFilePurchPeriod(CalcPurchPeriod)
            End If
        End With

        ' Setting SelectedIndex to 0 in the loader raises SelectedIndexChanged, so the first
        ' network's picture appears as soon as the form loads.
        LoadItems4cboSocialNetworks()
    End Sub

    ''' <summary>
    ''' Runs for every way the dialog closes, including btnOK.
    ''' </summary>
    Private Sub AboutForm_FormClosed(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                      Handles Me.FormClosed
        mf.ActivateWdObj4()
    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                             Handles MyBase.Load
        Me.CenterToScreen()
        Me.TopMost = True
        Me.Icon = My.Resources.AppIcon
        ' mf.FormColor is treated as a packed ARGB integer.
        Me.BackColor = System.Drawing.Color.FromArgb(mf.FormColor)

        InitCtrls()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If MainForm.enVersion Then
            System.Diagnostics.Process.Start(MainForm.urlHome + "/index_en.html")
        Else
            System.Diagnostics.Process.Start(MainForm.urlHome + "/index.html")
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegister.Click
        Dim dlgTitle As String
        With mf
            ' IIf evaluates both resource strings and then picks the title by the wpsVersion flag.
            dlgTitle = CStr(IIf(.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord))

            If .Registered OrElse .RegWhileTryIt Then
                MessageBox.Show(Me, My.Resources.TadStrings.msgAlreadyReged, dlgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            End If

            ' Only one trial-registration form may exist at a time. A second request while
            ' regTryForm is set only shows a notice.
            If IsNothing(.regTryForm) Then
                .registeringWhileTry = True
                .regTryForm = New RegistrationTrialForm("", "", "")
                ' ShowDialog blocks until that form closes, so the dispose call below runs only
                ' after the user finishes with it.
                .regTryForm.ShowDialog(Me) 'Do not use Me.Close in it.
                .DisposeFormAndEmptySpace(.regTryForm)
            Else
                MessageBox.Show(Me, My.Resources.TadStrings.msgRegistrationTrialFormAlreadyOpened, dlgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With
    End Sub

    Private Sub btnCopyRC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyRC.Click
        ' Any clipboard failure is reported as a warning message instead of escaping the click
        ' handler.
        Try
            Clipboard.Clear()
            Clipboard.SetText(mf.rc)
            mf.TadShowMsg(My.Resources.TadStrings.msgCopyRC, My.Resources.TadStrings.msgPrompt, _
                          MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Catch ex As Exception
            mf.TadShowMsg(ex.Message, My.Resources.TadStrings.msgException, _
                          MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
        End Try
    End Sub

    Private Sub cboSocialNetworks_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboSocialNetworks.DrawItem
        e.DrawBackground()
        ' Centres the text vertically with y = top + (row height - font height) / 2. For example,
        ' a 20-pixel row at top 40 with a 14-pixel font gives y = 43. The text is always drawn
        ' black, whatever the selection state.
        e.Graphics.DrawString(cboSocialNetworks.Items(e.Index).ToString, _
                              cboSocialNetworks.Font, Brushes.Black, e.Bounds.Left, _
                              CSng(((e.Bounds.Height - cboSocialNetworks.Font.Height) / 2) + e.Bounds.Top))
    End Sub

    Private Sub cboSocialNetworks_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSocialNetworks.SelectedIndexChanged
        Dim i As Integer = cboSocialNetworks.SelectedIndex
        ' Indexes follow the order used in LoadItems4cboSocialNetworks. In the Chinese list, any
        ' index above 2 falls through to the last image.
        If MainForm.enVersion Then
            If i = 0 Then
                picSocialNetworks.BackgroundImage = My.Resources.YouTube
            ElseIf i = 1 Then
                picSocialNetworks.BackgroundImage = My.Resources.Blogger
            End If
        Else
            If i = 0 Then
                picSocialNetworks.BackgroundImage = My.Resources.follow_zhihu
            ElseIf i = 1 Then
                picSocialNetworks.BackgroundImage = My.Resources.follow_douyin
            ElseIf i = 2 Then
                picSocialNetworks.BackgroundImage = My.Resources.follow_kuaishou
            Else
                picSocialNetworks.BackgroundImage = My.Resources.follow_shipinhao
            End If
        End If
    End Sub

    Private Sub picSocialNetworks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picSocialNetworks.Click
        ' The picture and the follow button open the same two pages by index, and neither does
        ' anything in the Chinese edition.
        If Not MainForm.enVersion Then Exit Sub
        Dim i As Integer = cboSocialNetworks.SelectedIndex
        If i = 0 Then
            System.Diagnostics.Process.Start("https://www.youtube.com/channel/example-channel")
        ElseIf i = 1 Then
            System.Diagnostics.Process.Start("https://blog.studio.example")
        End If
    End Sub

    Private Sub btnFollow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFollow.Click
        If Not MainForm.enVersion Then Exit Sub
        Dim i As Integer = cboSocialNetworks.SelectedIndex
        If i = 0 Then
            System.Diagnostics.Process.Start("https://www.youtube.com/channel/example-channel")
        ElseIf i = 1 Then
            System.Diagnostics.Process.Start("https://blog.studio.example")
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        If Not MainForm.enVersion Then Exit Sub
        ' The mailto URI is passed to the shell, which opens the default mail client.
        System.Diagnostics.Process.Start("mailto:support@studio.example")
    End Sub
End Class
