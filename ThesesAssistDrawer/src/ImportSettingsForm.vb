''' <summary>
''' A dialog that picks a settings file to import, either as a local path chosen through a file
''' dialog or as an entry from a list fetched from the server. On load, a worker thread downloads
''' the list while a placeholder item is shown and search is disabled. The result is marshalled back
''' to the UI thread, which fills the list and enables search. The radio button decides which set of
''' controls is visible and which branch OK takes. On OK the chosen local path, or the server URL of
''' the selected entry, is written to sF.pathImportLayout before the dialog closes with OK.
''' </summary>
Public Class ImportSettingsForm
    ''' <summary>
    ''' Stays Nothing until the server returns a non-empty list, and btnOK_Click treats Nothing as
    ''' "no server entries loaded".
    ''' </summary>
    Private settings() As String
    Private import4mLocal As Boolean
    Private localPath As String

    Private Sub InitVars()
        ' Starts the download and returns at once, so the form appears without waiting for the
        ' network.
        InitTadSettings()
    End Sub

    Private Sub InitCtrls()
        ' Changing this raises rdoLocal_CheckedChanged, which shows the local panel and hides the
        ' list controls.
        rdoLocal.Checked = True
        ToolTip1.SetToolTip(LinkLabel2, My.Resources.TadStrings.tttSuportEmail)
        ' This placeholder stays until ThreadInitTadSettings clears the list, and search stays
        ' disabled meanwhile so it can only match real entries.
        lstSettings.Items.Add(My.Resources.TadStrings.tttLstSettings1)
        txtSearch.Enabled = False
        btnSearch.Enabled = False
    End Sub

    Private Sub SetCulture(ByRef t As Threading.Thread)
        If MainForm.enVersion Then
            t.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        Else
            t.CurrentUICulture = New System.Globalization.CultureInfo("zh-CN")
        End If
    End Sub

    Private Sub InitTadSettings()
        Dim thThreadInitTadSettings As New System.Threading.Thread(AddressOf ThreadInitTadSettings)
        ' The culture is assigned before Start so the worker uses the language chosen by enVersion
        ' from its first statement.
        SetCulture(thThreadInitTadSettings)
        thThreadInitTadSettings.Start()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and updates the list and search controls on the UI thread.
    ''' </summary>
    Private Sub ThreadInitTadSettings()
        ' The download runs here on the worker thread, and only the control updates below are sent
        ' to the UI thread.
        Dim sRet As String = GetTadSettings()
        Try
            ' Invoke throws InvalidOperationException if the form's handle is gone, for example
            ' when the dialog closes mid-download, and that exception is swallowed below.
            Me.Invoke(New MethodInvoker(Sub()
                                            If Me.IsDisposed Then Return
                                            lstSettings.Items.Clear()
                                            If sRet <> "" Then
                                                ' Splits on CRLF and drops empty entries, so "a.xml"
                                                ' CRLF "b.xml" CRLF yields {"a.xml", "b.xml"}.
                                                settings = sRet.Split(New String() {"" & vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                                                lstSettings.Items.AddRange(settings)
                                                txtSearch.Enabled = True
                                                btnSearch.Enabled = True
                                            Else
                                                lstSettings.Items.Add(My.Resources.TadStrings.tttLstSettings2)
                                            End If
                                        End Sub))
        Catch ex As InvalidOperationException
        End Try
    End Sub

    Private Function GetTadSettings() As String
        Dim urlGetTadSettingsList As String = mainForm.urlHome & "/interaction_tad/GetTadSettingsList.asp"
        Dim wrGetTadSettingsList As Net.WebRequest = Net.WebRequest.Create(urlGetTadSettingsList)

        Try
            ' One second to get a response, then up to ten seconds for each read of the body. With
            ' Proxy set to Nothing, the request does not go through a proxy.
            wrGetTadSettingsList.Timeout = 1000
            wrGetTadSettingsList.Proxy = Nothing
            Using wrpGetTadSettingsList As Net.HttpWebResponse = wrGetTadSettingsList.GetResponse()
                Using wrpstreamGetTadSettingsList As IO.Stream = wrpGetTadSettingsList.GetResponseStream()
                    wrpstreamGetTadSettingsList.ReadTimeout = 10000
                    Using srGetTadSettingsList As New IO.StreamReader(wrpstreamGetTadSettingsList)
                        Return srGetTadSettingsList.ReadToEnd()
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub FormImportSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = My.Resources.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mF.FormColor)
        Me.CenterToParent()
        ' InitCtrls runs first so the placeholder and disabled search exist before the fetch
        ' begins.
        InitCtrls()
        InitVars()
    End Sub

    Private Sub rdoLocal_CheckedChanged(sender As Object, e As EventArgs) Handles rdoLocal.CheckedChanged
        If rdoLocal.Checked Then
            Panel1.Visible = True
            lstSettings.Visible = False
            txtSearch.Visible = False
            btnSearch.Visible = False
            Label10.Visible = False
            LinkLabel2.Visible = False
        Else
            Panel1.Visible = False
            lstSettings.Visible = True
            txtSearch.Visible = True
            btnSearch.Visible = True
            Label10.Visible = True
            LinkLabel2.Visible = True
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If rdoLocal.Checked Then
            Dim localPath As String = txtSettingPath.Text
            ' Only emptiness is checked, and the path is passed on without testing whether the
            ' file exists.
            If localPath <> "" Then
                sF.pathImportLayout = localPath
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' The message title resource is chosen by the wpsVersion flag, and the same
                ' pattern is repeated in the other prompts.
                Dim strMsgPromptTitle As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS,
                                    My.Resources.TadStrings.msgPromptWord)
                mF.TadShowMsg(My.Resources.TadStrings.msgImportedSettingPathEmpty, strMsgPromptTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            End If
        ElseIf settings IsNot Nothing AndAlso lstSettings.SelectedIndex > -1 Then
            ' A list is taken as placeholder text until server entries were loaded, so only server
            ' lists with a selection get here. The selected text is appended as a file name
            ' under the settings folder.
            sF.pathImportLayout = mainForm.urlHome2 & "/prod_tad/ch/settings/" & lstSettings.SelectedItem.ToString
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Dim strMsgPromptTitle As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS,
                                    My.Resources.TadStrings.msgPromptWord)
            mF.TadShowMsg(My.Resources.TadStrings.msgImportedSettingPathEmpty2, strMsgPromptTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim FilterAll As String, FilterFormat As String, FileDlgTitle As String

        If mainForm.enVersion Then
            FilterFormat = "Layout Files"
            FilterAll = "All Files"
            FileDlgTitle = "Import TAD settings"
        Else
            FilterFormat = "格式文件"
            FilterAll = "所有文件"
            FileDlgTitle = "导入 TAD 设置"
        End If

        With OpenFileDialog1
            .Filter = FilterFormat & " (*.xml)|*.xml|" & FilterAll & " (*.*)|*.*"
            ' Opens in the folder used last time, or in the "xml" subfolder of mF.curDir when none
            ' has been recorded.
            .InitialDirectory = IIf(sF.fdDir = "", IO.Path.Combine(mF.curDir, "xml"), sF.fdDir)
            .FileName = ""
            .Title = FileDlgTitle
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSettingPath.Text = .FileName
                ' The folder is remembered in sF.fdDir so the next browse opens there.
                sF.fdDir = IO.Path.GetDirectoryName(.FileName)
            End If
        End With
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim found As Boolean
        Dim searchText As String = txtSearch.Text.Trim
        If searchText = "" Then
            Dim strMsgPromptTitle As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS,
                                    My.Resources.TadStrings.msgPromptWord)
            mF.TadShowMsg(My.Resources.TadStrings.msgSearchTextEmpty, strMsgPromptTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        Else
            ' Selects the first item containing the text. The match is case-sensitive, so "thesis"
            ' finds "my_thesis.xml" but not "Thesis.xml".
            For Each item In lstSettings.Items
                Dim itemText As String = item
                Dim ret As Integer = itemText.IndexOf(searchText)
                If ret > -1 Then
                    ' IsNot compares references, so reassigning is skipped when this exact item is
                    ' already selected.
                    If lstSettings.SelectedItem IsNot itemText Then lstSettings.SelectedItem = itemText
                    found = True
                    Exit For
                End If
            Next
            If Not found Then
                Dim strMsgPromptTitle As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS,
                                    My.Resources.TadStrings.msgPromptWord)
                mF.TadShowMsg(My.Resources.TadStrings.msgSearchTextNotFound, strMsgPromptTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            End If
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            ' Hands the mailto link to the shell, which opens the default mail client. A failure
            ' is shown as a message.
            Process.Start("mailto:supports@quatevia.com")
        Catch ex As Exception
            Dim strMsgExceptionTitle As Object = IIf(mF.wpsVersion, My.Resources.TadStrings.msgExceptionWPS,
                                                My.Resources.TadStrings.msgExceptionWord)
            mF.TadShowMsg(ex.Message, strMsgExceptionTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End Try
    End Sub

End Class
