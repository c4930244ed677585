Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports microsoft.office.core
Imports System.Runtime.InteropServices
Imports System.Net

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Friend curDir As String
    Private photoDir As String
    Friend photoPath As String
    Friend rc As String, xmlCt As String
    Public Shared enVersion As Boolean

    Private bDrawerOpen As Boolean
    ''' <summary>
    ''' 是否已发现照片文件不存在情形，变更照片文件路径时和定时器Timer都要用到
    ''' </summary>
    Friend bPicFileNotFound As Boolean
    ''' <summary>
    ''' 窗体界面是已针对所选对象布置好了的情形
    ''' </summary>
    Friend isDrawerGuiVisible As Boolean
    Friend aboutForm As AboutForm

    Friend WithEvents tsmiMruPics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tsmiAction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSetUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMainFuncs2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiThesesLayout2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiThesesEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddInWordRibbon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMinorFuncs2 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Opens the help PDF that matches the interface language: enVersion picks the English file,
    ''' otherwise the default one. Both are looked for directly in curDir, so curDir must not end
    ''' with a backslash. If the file is missing, the message shows the full path that was tried
    ''' instead of failing silently.
    ''' </summary>
    Private Sub tsmiUserMannual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiUserMannual.Click
        Dim docPath As String
        If enVersion Then
            docPath = curDir & "\TAD_en_Help.pdf"
        Else
            docPath = curDir & "\TAD_Help.pdf"
        End If
        If File.Exists(docPath) Then
            ' Process.Start on a document path opens it with whatever viewer the system has
            ' registered for PDF files.
            Process.Start(docPath)
        Else
            TadShowMsg(My.Resources.TadStrings.msgFailed2FineHelpDoc & vbNewLine & docPath, My.Resources.TadStrings.msgInfoWord, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
        End If
    End Sub

    Private Sub MainForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles Me.Paint
    End Sub

    ''' <summary>
    ''' Imports a picture from anywhere into the favorites folder by copying it there under its own
    ''' file name. It then makes the copy the current background and records the name in the MRU
    ''' menu. The dialog is reset each time because OpenFileDialog1 is shared with
    ''' tsmiFavorites_Click, which sets a different title and start folder.
    ''' </summary>
    Private Sub tsmiBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiBrowse.Click
        Dim filePath As String, fileName As String, titleText As Object
        With OpenFileDialog1
            .FileName = ""
            .Title = My.Resources.TadStrings.ofdTitleOpenPhotoFile
            .InitialDirectory = ""
            .Multiselect = False
            .AddExtension = True
            .Filter = My.Resources.TadStrings.ofdFilterOpenPhotoFile
        End With
        If TadShowDialog(OpenFileDialog1, Nothing) = DialogResult.OK Then
            filePath = OpenFileDialog1.FileName
            ' The format is checked before anything is copied, so a non-image never reaches
            ' photoDir or the MRU list.
            If Not IsFileInImageFormat(filePath) Then
                Dim titleText2 = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
                TadShowMsg(My.Resources.TadStrings.msgNonImgFormatOpened, titleText2, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)
                Exit Sub
            Else
                fileName = Path.GetFileName(filePath)
                ' photoDir is joined to the file name without a separator, so it must already end
                ' with a backslash. For example, "D:\Pics\" and "a.png" give "D:\Pics\a.png".
                photoPath = photoDir & fileName
                titleText = IIf(wpsVersion, My.Resources.TadStrings.msgNoteWPS, My.Resources.TadStrings.msgNoteWord)
                ' If the chosen file already is the favorites copy, nothing is copied and the user
                ' is only told. String.Equals here is ordinal and case-sensitive, so
                ' "D:\Pics\a.png" and "d:\pics\a.png" count as different and take the copy path.
                If photoPath.Equals(OpenFileDialog1.FileName) Then
                    TadShowMsg(My.Resources.TadStrings.msgBrowsePhotoFile, titleText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                Else
                    Try
                        ' File.Copy without the overwrite flag throws an IOException when
                        ' photoPath already exists. The filtered Catch below turns that case into
                        ' an overwrite prompt instead of an error.
                        File.Copy(OpenFileDialog1.FileName, photoPath)
                        ' The missing-file flag is cleared before ChangeBkImage runs, because a
                        ' fresh copy now exists. The MRU entry is added only after the copy has
                        ' succeeded.
                        bPicFileNotFound = False
                        ChangeBkImage()
                        mruObj.AddMenuItems(fileName, tsmiMruPics)
                    Catch ex As IOException When File.Exists(photoPath)
                        If TadShowMsg(My.Resources.TadStrings.msgPhotoFileAlreadyInFavorites, titleText, MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, Nothing) = _
                            DialogResult.OK Then
                            Try
                                ' The second copy passes True so the existing favorite is replaced
                                ' once the user confirms with OK. Cancel leaves the old file, the
                                ' background and the MRU list unchanged.
                                File.Copy(OpenFileDialog1.FileName, photoPath, True)
                                bPicFileNotFound = False
                                ChangeBkImage()
                                mruObj.AddMenuItems(fileName, tsmiMruPics)
                            Catch ex2 As Exception
                                Dim titleText3 = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
                                TadShowMsg(ex2.Message, titleText3, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)
                            End Try
                        End If
                    Catch ex As Exception
                        Dim titleText4 = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
                        TadShowMsg(ex.Message, titleText4, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a picture that is already inside the favorites folder. Unlike
    ''' tsmiBrowse_Click it never copies anything; it only switches photoPath, the background and
    ''' the MRU list.
    ''' </summary>
    Private Sub tsmiFavorites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFavorites.Click
        Dim filePath As String, fileName As String, titleText As Object
        With OpenFileDialog1
            .FileName = ""
            .Title = My.Resources.TadStrings.ofdTitleOpenPhotoFileInFavorites
            .InitialDirectory = photoDir
            .Multiselect = False
            .AddExtension = True
            .Filter = My.Resources.TadStrings.ofdFilterOpenPhotoFile
        End With
        If TadShowDialog(OpenFileDialog1, Nothing) = DialogResult.OK Then
            filePath = OpenFileDialog1.FileName
            If Not IsFileInImageFormat(filePath) Then
                Dim titleText2 = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
                TadShowMsg(My.Resources.TadStrings.msgNonImgFormatOpened, titleText2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
                Exit Sub
            Else
                ' The file is accepted only if its folder plus a trailing backslash equals
                ' photoDir exactly, with case counting. "D:\Pics\a.png" matches "D:\Pics\", but
                ' "D:\Pics\sub\a.png" does not and only gets the favorites note.
                If photoDir.Equals(Path.GetDirectoryName(filePath) & "\") Then
                    fileName = Path.GetFileName(filePath)
                    photoPath = photoDir & fileName
                    bPicFileNotFound = False
                    ChangeBkImage()
                    mruObj.AddMenuItems(fileName, tsmiMruPics)
                Else
                    titleText = IIf(wpsVersion, My.Resources.TadStrings.msgNoteWPS, My.Resources.TadStrings.msgNoteWord)
                    TadShowMsg(My.Resources.TadStrings.msgFavoritesPhotoFile, titleText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for every MRU picture item. It unchecks all menu items and all queue states,
    ''' then marks the clicked entry and loads its file. The item's position in
    ''' tsmiMruPics.DropDownItems is used as its index into mruQue, so both must stay in the same
    ''' order and have matching length.
    ''' </summary>
    Private Sub MruPicsDropDownItemsClickHandler(ByVal itm As ToolStripMenuItem)
        Dim thisMruEntity As Mru.ValuePair
        mruObj.UncheckAllMruDropDownItems(tsmiMruPics)
        mruObj.UncheckAllMruQueStates()
        itm.Checked = True
        Dim index As Integer = tsmiMruPics.DropDownItems.IndexOf(itm)
        thisMruEntity = mruObj.mruQue.ElementAt(index)
        thisMruEntity.State = 1
        photoPath = photoDir & thisMruEntity.Name
        ' bPicFileNotFound is set in both branches because the timer also reads it. A stale True
        ' or False would misreport whether the chosen picture can be shown.
        If File.Exists(photoPath) Then
            bPicFileNotFound = False
        Else
            bPicFileNotFound = True
            Dim titleText = IIf(wpsVersion, My.Resources.TadStrings.msgNoteWPS, My.Resources.TadStrings.msgNoteWord)
            TadShowMsg(My.Resources.TadStrings.msgPicFileNotFound & thisMruEntity.Name, titleText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
        End If
        ' ChangeBkImage runs even when the file is missing, with bPicFileNotFound already True, so
        ' it can react to the missing picture itself.
        ChangeBkImage()
    End Sub

    ''' <summary>
    ''' Trial check for the values in strs: strs(0) is the serial, strs(1) the Word or WPS flag and
    ''' strs(2) the misc value. They are appended to the query string as given. A reply of exactly
    ''' "0" calls UpdateMruXmlFileFnsbW("l") and returns False. Any other reply resets the retry
    ''' counter to 5 and returns True. A WebException retries by calling the method again until
    ''' numTries4ChkData runs out.
    ''' </summary>
    Private Function EppWdObj(strs As String()) As Boolean
        Dim snCode = strs(0)
        Dim wordTversion = strs(1)
        Dim myThrid = strs(2)

        Dim url2 As String = urlHome2 & "/interaction_tad/CheckWebData4Trial.asp?Requester=ThesesAssistDrawer"
        url2 += "&SerialNumber=" & snCode
        url2 += "&WordTWpsF=" & wordTversion
        url2 += "&Misc=" & myThrid


        Dim newRequest2 As WebRequest = WebRequest.Create(url2)
        Try
            ' The 1000 ms timeout covers only waiting for GetResponse. A slow server therefore
            ' counts as a WebException and uses up one retry.
            newRequest2.Timeout = 1000
            Dim newResponse2 As HttpWebResponse = newRequest2.GetResponse()
            Dim newStream2 As Stream = newResponse2.GetResponseStream()
            Dim newReader2 As StreamReader = New StreamReader(newStream2)

            Dim htmlCt2 As String = newReader2.ReadToEnd()
            newReader2.Close()
            newStream2.Close()

            newResponse2.Close()

            ' The match is exact, with no trimming, so a body such as "0" followed by a line break
            ' goes to Case Else.
            Select Case htmlCt2
                Case "0"
                    UpdateMruXmlFileFnsbW("l")
                    Return False
                Case Else '"1, 2, 3，表示连接数据库失败、试用次数用完、数据出错"
                    numTries4ChkData = 5
                    Return True
            End Select
        Catch ex As WebException
            ' Each failure costs one try and a 500 ms pause before the recursive call. Starting
            ' from 5, the counter goes 4, 3, 2, 1 with a retry each time, and at 0 the message is
            ' shown and False is returned. That makes five attempts in all.
            numTries4ChkData -= 1
            Threading.Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return EppWdObj(strs)
            Else
                ShowMsg4ChkData4TrialException()
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Purchase-serial version of EppWdObj. strs needs four items, with the serial type at strs(1),
    ''' and the request goes to CheckWebData4Purch.asp. The return values and retry rules are the
    ''' same, except that running out of tries shows the purchase-check message.
    ''' </summary>
    Private Function EpWdObj(strs As String()) As Boolean

        Dim snCode = strs(0)
        Dim snType = strs(1)
        Dim wordTversion = strs(2)
        Dim myThrid = strs(3)

        Dim url2 As String = urlHome2 & "/interaction_tad/CheckWebData4Purch.asp?Requester=ThesesAssistDrawer"
        url2 += "&SerialNumber=" & snCode
        url2 += "&SnType=" & snType
        url2 += "&WordTWpsF=" & wordTversion
        url2 += "&Misc=" & myThrid

        Dim newRequest2 As WebRequest = WebRequest.Create(url2)
        Try
            newRequest2.Timeout = 1000
            Dim newResponse2 As HttpWebResponse = newRequest2.GetResponse()
            Dim newStream2 As Stream = newResponse2.GetResponseStream()
            Dim newReader2 As StreamReader = New StreamReader(newStream2)

            Dim htmlCt2 As String = newReader2.ReadToEnd()
            newReader2.Close()
            newStream2.Close()

            newResponse2.Close()

            ' Here too only an exact "0" leads to UpdateMruXmlFileFnsbW("l") and False. Any other
            ' text returns True and resets the counter to 5.
            Select Case htmlCt2
                Case "0"
                    UpdateMruXmlFileFnsbW("l")
                    Return False
                Case Else ' "1, 2, 3，表示连接数据库失败、序列号已经作废、数据出错"
                    numTries4ChkData = 5
                    Return True
            End Select
        Catch ex As WebException
            ' This uses the same shared numTries4ChkData counter as the trial checks. A count left
            ' low by one check therefore shortens the retries of the next one until a reply resets
            ' it.
            numTries4ChkData -= 1
            Threading.Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return EpWdObj(strs)
            Else
                ShowMsg4ChkData4PurchException()
                Return False
            End If
        End Try

    End Function

    ''' <summary>
    ''' Each PicItemN handler passes its sender on unchanged. The implicit conversion to
    ''' ToolStripMenuItem means only menu items may be wired to these handlers.
    ''' </summary>
    Private Sub PicItem0ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem0ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem1ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem2ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem3ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem3ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem4ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem4ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem5ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem5ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem6ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem6ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem7ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem7ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem8ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem8ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub PicItem9ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem9ToolStripMenuItem.Click
        MruPicsDropDownItemsClickHandler(sender)
    End Sub

    Private Sub tsmiExit1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiExit1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Plays the shake sound in the background when DrawerAudio is on, so the UI does not wait for
    ''' it. It then passes the current visibility to DrawerShowHideSwitch so the drawer flips to the
    ''' other state.
    ''' </summary>
    Private Sub tsmiAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAction.Click
        If DrawerAudio Then
            My.Computer.Audio.Play(My.Resources.audioShake, AudioPlayMode.Background)
        End If
        DrawerShowHideSwitch(isDrawerGuiVisible)
    End Sub

    ''' <summary>
    ''' The tray double-click does the same toggle as tsmiAction, but only for the left button and
    ''' only when IsDrawerShowHideSwitchAllowed agrees.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If IsDrawerShowHideSwitchAllowed() Then
            If e.Button.Equals(MouseButtons.Left) Then
                If DrawerAudio Then
                    My.Computer.Audio.Play(My.Resources.audioShake, AudioPlayMode.Background)
                End If
                DrawerShowHideSwitch(isDrawerGuiVisible)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tray menu each time it opens, so labels and enabled states reflect the current
    ''' drawer, registry and license state rather than a stale snapshot.
    ''' </summary>
    Private Sub cmsNotifyIcon_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsNotifyIcon.Opened
        If isDrawerGuiVisible Then
            tsmiAction.Text = My.Resources.TadStrings.tsmiTextHide2Tray
        Else
            tsmiAction.Text = My.Resources.TadStrings.tsmiTextShow4mTray
        End If
        With tsmiAddInWordRibbon
            ' When rc is empty the ribbon item is hidden completely. Otherwise its text, image and
            ' tooltip are chosen for WPS or Word.
            If rc = "" Then
                .Visible = False
            Else
                .Visible = True
                If wpsVersion Then
                    .ToolTipText = My.Resources.TadStrings.tttAddinWpsRibbon
                    ' The registry check decides whether the item offers to remove or to add the
                    ' ribbon add-in. Tag records the state that was found, with "1" for present
                    ' and "0" for absent, for use when the item is clicked.
                    If CheckRegistry4WpsAddInTAD() Then
                        .Text = My.Resources.TadStrings.tsmiTextRemove4mRibbonWPS
                        .Image = My.Resources.WordRibbonUnhook
                        .Tag = "1"
                    Else
                        .Text = My.Resources.TadStrings.tsmiTextAdd2RibbonWPS
                        .Image = My.Resources.WordRibbonHook
                        .Tag = "0"
                    End If
                Else
                    .ToolTipText = My.Resources.TadStrings.tttAddInWordRibbon
                    If CheckRegistry4WordAddInTAD() Then
                        .Text = My.Resources.TadStrings.tsmiTextRemove4mRibbonWord
                        .Image = My.Resources.WordRibbonUnhook
                        .Tag = "1"
                    Else
                        .Text = My.Resources.TadStrings.tsmiTextAdd2RibbonWord
                        .Image = My.Resources.WordRibbonHook
                        .Tag = "0"
                    End If
                End If
            End If
        End With
        ' If switching is not allowed, every action item is disabled. If it is allowed, the
        ' show/hide and open items are enabled, while the function submenus follow bDrawerOpen.
        If IsDrawerShowHideSwitchAllowed() Then
            tsmiAction.Enabled = True
            If bDrawerOpen Then
                tsmiSetUp.Enabled = True
                tsmiMainFuncs2.Enabled = True
                tsmiThesesEdit2.Enabled = True
                tsmiThesesLayout2.Enabled = True
                tsmiMinorFuncs2.Enabled = True
            Else
                tsmiSetUp.Enabled = False
                tsmiMainFuncs2.Enabled = False
                tsmiThesesEdit2.Enabled = False
                tsmiThesesLayout2.Enabled = False
                tsmiMinorFuncs2.Enabled = False
            End If
            tsmiOpenDrawer.Enabled = True
        Else
            tsmiAction.Enabled = False
            tsmiSetUp.Enabled = False
            tsmiMainFuncs2.Enabled = False
            tsmiThesesEdit2.Enabled = False
            tsmiThesesLayout2.Enabled = False
            tsmiMinorFuncs2.Enabled = False
            tsmiOpenDrawer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A non-Nothing aboutForm is treated as an About window that is already open. The user is told
    ''' so instead of getting a second instance.
    ''' </summary>
    Private Sub tsmiAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAbout2.Click
        If Not IsNothing(aboutForm) Then
            Dim titleText = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            TadShowMsg(My.Resources.TadStrings.msgAboutFormAlreadyOpened, titleText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        Else
            ShowAboutForm()
        End If
    End Sub

    ''' <summary>
    ''' Sends the same trial request to CheckWebData4Trial.asp with the same three-item strs layout
    ''' as EppWdObj. It handles the reply, the WebException retries and the final message
    ''' identically, and retries by calling itself.
    ''' </summary>
    Private Function MppWdObj(strs As String()) As Boolean
        Dim snCode = strs(0)
        Dim wordTversion = strs(1)
        Dim myThrid = strs(2)

        Dim url2 As String = urlHome2 & "/interaction_tad/CheckWebData4Trial.asp?Requester=ThesesAssistDrawer"
        url2 += "&SerialNumber=" & snCode
        url2 += "&WordTWpsF=" & wordTversion
        url2 += "&Misc=" & myThrid

        Dim newRequest2 As WebRequest = WebRequest.Create(url2)
        Try
            newRequest2.Timeout = 1000
            Dim newResponse2 As HttpWebResponse = newRequest2.GetResponse()
            Dim newStream2 As Stream = newResponse2.GetResponseStream()
            Dim newReader2 As StreamReader = New StreamReader(newStream2)

            Dim htmlCt2 As String = newReader2.ReadToEnd()
            newReader2.Close()
            newStream2.Close()

            newResponse2.Close()

            Select Case htmlCt2
                Case "0"
                    UpdateMruXmlFileFnsbW("l")
                    Return False
                Case Else '"1, 2, 3，表示连接数据库失败、试用次数用完、数据出错"
                    numTries4ChkData = 5
                    Return True
            End Select
        Catch ex As WebException
            numTries4ChkData -= 1
            Threading.Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return MppWdObj(strs)
            Else
                ShowMsg4ChkData4TrialException()
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Purchase report sent to CheckWebData4Purch2.asp. Because strs is a ParamArray it can be
    ''' called with four separate strings: serial, serial type, Word or WPS flag and misc. The
    ''' current xmlCt is appended as well. It returns nothing, never retries and never touches
    ''' numTries4ChkData.
    ''' </summary>
    Private Sub MpWdObj(ParamArray strs As String())
        Dim snCode = strs(0)
        Dim snType = strs(1)
        Dim wordTversion = strs(2)
        Dim myThrid = strs(3)

        Dim url2 As String = urlHome2 & "/interaction_tad/CheckWebData4Purch2.asp?Requester=ThesesAssistDrawer"
        url2 += "&SerialNumber=" & snCode
        url2 += "&SnType=" & snType
        url2 += "&WordTWpsF=" & wordTversion
        url2 += "&Misc=" & myThrid
        url2 += "&XmlCt=" & xmlCt
        Dim newRequest2 As WebRequest = WebRequest.Create(url2)
        Try
            newRequest2.Timeout = 1000
            ' Setting Proxy to Nothing makes the request connect directly and skip the system
            ' proxy settings.
            newRequest2.Proxy = Nothing
            Dim newResponse2 As HttpWebResponse = newRequest2.GetResponse()
            Dim newStream2 As Stream = newResponse2.GetResponseStream()
            ' Reading the body may take up to 10000 ms, even though the connection itself must be
            ' answered within 1000 ms.
            newStream2.ReadTimeout = 10000
            Dim newReader2 As StreamReader = New StreamReader(newStream2)

            Dim htmlCt2 As String = newReader2.ReadToEnd()
            newReader2.Close()
            newStream2.Close()

            newResponse2.Close()

            ' "0" updates the MRU XML through UpdateMruXmlFileFnsbW and "4" through
            ' UpdateMruXmlFileFnsbX, each with "l". Any other reply changes nothing.
            Select Case htmlCt2
                Case "0"
                    UpdateMruXmlFileFnsbW("l") ' 成功联网
                Case "4"
                    UpdateMruXmlFileFnsbX("l")
                Case Else '"1, 2, 3，序列号已作废，数据出错；5，数据库更新失败"
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnQuickCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnQuickCaption.Click
        CommitQuickCaption()
    End Sub

    ''' <summary>
    ''' Adds captions to whatever the Word or WPS selection holds, in this order: pictures, then
    ''' tables, then equations. A mixed selection gets captions for every kind. If none is found,
    ''' the user gets a prompt.
    ''' </summary>
    Private Sub InsertQuickCaption()
        If IsWdObjActive() = False Then Exit Sub
        Dim aPara As Microsoft.Office.Interop.Word.Paragraph, zRangeOnPara As Microsoft.Office.Interop.Word.Range
        ' The selection range is taken once at the start. Later steps call Select on each object,
        ' which moves wdObj.Selection, but the loops must still walk the objects of the original
        ' selection.
        Dim zRangeOnSlct As Microsoft.Office.Interop.Word.Range = wdObj.Selection.Range
        Dim iSs As InlineShapes, [iS] As InlineShape
        Dim tTs As Tables, tT As Table
        Dim oMs As OMaths, oMaEq As OMath
        Dim spcGuess As Single
        Dim zr4Tmp1 As Microsoft.Office.Interop.Word.Range
        Dim isObjSelected = False
        If zRangeOnSlct.InlineShapes.Count <> 0 Then '选择内包含图
            isObjSelected = True
            iSs = zRangeOnSlct.InlineShapes
            For Each [iS] In iSs
                If [iS].Type = Microsoft.Office.Interop.Word.WdInlineShapeType.wdInlineShapePicture Then
                    '**********************插入前先设置图宽高、段落、行距等参数，***********************
                    If AutoChangePicSize Then
                        ' With both sizes on, the aspect lock is released so the picture can be
                        ' stretched to the exact size. With one size on, the lock stays so the
                        ' other side scales with it. With neither, nothing is resized. PicSize is
                        ' in centimetres, so a height of 8 becomes about 226.8 points.
                        If ChangePicHeight AndAlso ChangePicWidth Then
                            [iS].LockAspectRatio = MsoTriState.msoFalse
                            [iS].Height = wdObj.CentimetersToPoints(PicSize.height)
                            [iS].Width = wdObj.CentimetersToPoints(PicSize.width)
                        ElseIf ChangePicHeight AndAlso Not ChangePicWidth Then
                            [iS].LockAspectRatio = MsoTriState.msoTrue
                            [iS].Height = wdObj.CentimetersToPoints(PicSize.height)
                        ElseIf Not ChangePicHeight AndAlso ChangePicWidth Then
                            [iS].LockAspectRatio = MsoTriState.msoTrue
                            [iS].Width = wdObj.CentimetersToPoints(PicSize.width)
                        End If
                    End If
                    ' The picture is selected so that the paragraph format and the caption helpers
                    ' below apply to the paragraph that holds it.
                    [iS].Select()
                    With wdObj.Selection.ParagraphFormat
                        .Alignment = WdParagraphAlignment.wdAlignParagraphCenter
                        .CharacterUnitFirstLineIndent = 0
                        .FirstLineIndent = wdObj.CentimetersToPoints(0)
                        ' The current line spacing is read first and then set again under the
                        ' AtLeast rule. This keeps the same value as a minimum while letting the
                        ' line grow to the picture's height instead of clipping it.
                        spcGuess = .LineSpacing
                        .LineSpacingRule = WdLineSpacing.wdLineSpaceAtLeast
                        .LineSpacing = spcGuess
                    End With
                    ' For bilingual captions, spacing is set only when
                    ' CheckDoubleCaptionsOnSameSide returns True. Single captions always get their
                    ' spacing set before the caption is created.
                    If BilinForFig.isBilin Then
                        If CheckDoubleCaptionsOnSameSide(CapParsForFig) Then
                            SetSpacingForFig(CapParsForFig, CapParsForFigCur)
                        End If
                        CreateDoubleCaptionsForFig(CapParsForFig, BilinForFig, [iS])
                    Else
                        SetSpacingForFig(CapParsForFig, CapParsForFigCur)
                        CreateCaptionForFigAndTab(CapParsForFig, CapParsForFigCur)
                    End If
                End If
            Next [iS]
        End If
        If zRangeOnSlct.Tables.Count <> 0 Then
            isObjSelected = True
            tTs = zRangeOnSlct.Tables
            For Each tT In tTs
                ' Each table is selected before it is centred and captioned, since the
                ' single-caption helper takes no table argument.
                tT.Select()
                tT.Rows.Alignment = WdRowAlignment.wdAlignRowCenter '表水平居中
                If BilinForTab.isBilin Then
                    If CheckDoubleCaptionsOnSameSide(CapParsForTab) Then
                        SetSpacingForTab(CapParsForTab, CapParsForTabCur)
                    End If
                    ' Bilingual table captions use a separate helper for WPS and for Word.
                    If wpsVersion Then
                        CreateDoubleCaptionsForTabWPS(CapParsForTab, BilinForTab, tT)
                    Else
                        CreateDoubleCaptionsForTabWord(CapParsForTab, BilinForTab, tT)
                    End If

                Else
                    SetSpacingForTab(CapParsForTab, CapParsForTabCur)
                    CreateCaptionForFigAndTab(CapParsForTab, CapParsForTabCur)
                End If
            Next tT
        End If

        If wpsVersion Then '如果是WPS
            If zRangeOnSlct.OMaths.Count <> 0 Then
                isObjSelected = True
                ' In WPS each paragraph that holds an equation gets one caption, however many
                ' equation objects that paragraph reports.
                For Each aPara In zRangeOnSlct.Paragraphs
                    zRangeOnPara = aPara.Range
                    If zRangeOnPara.OMaths.Count <> 0 Then
                        zRangeOnPara.Select()
                        CreateCaptionForEqu(CapParsForEqu)
                    End If
                Next
            Else '如果解开公式而非对齐公式的话，有可能连编号也默认塞到了公式框内。会导致选择区内的oMs数量不正确。
                ' If the selection reports no equations, only the first paragraph is checked. The
                ' loop stops at the second object, so at most one caption is added.
                zr4Tmp1 = zRangeOnSlct.Paragraphs(1).Range
                If zr4Tmp1.OMaths.Count <> 0 Then
                    isObjSelected = True
                    oMs = zr4Tmp1.OMaths
                    Dim j = 0
                    For Each oMaEq In oMs
                        j += 1
                        If j Mod 2 = 0 Then Exit For '这个判断语句实为考虑控件内这一层。
                        oMaEq.Range.Select()
                        CreateCaptionForEqu(CapParsForEqu)
                    Next
                End If
            End If
        Else
            If zRangeOnSlct.OMaths.Count <> 0 Then
                isObjSelected = True
                oMs = zRangeOnSlct.OMaths
                Dim i = 0
                For Each oMaEq In oMs
                    i += 1
                    ' The integer i Mod 2 converts implicitly to a Boolean, so only the 1st, 3rd,
                    ' 5th and later odd-numbered objects are captioned. With four objects,
                    ' captions go to the first and third.
                    If i Mod 2 Then
                        oMaEq.Range.Select()
                        CreateCaptionForEqu(CapParsForEqu)
                    End If
                Next
            End If
        End If

        If isObjSelected = False Then
            ' Screen updating is switched back on and the form is activated before the prompt, so
            ' the message shows in front over a refreshed document.
            wdObj.ScreenUpdating = True
            Me.Activate()
            Dim msgText = IIf(wpsVersion, My.Resources.TadStrings.msgCaptionObjNotSelectedWPS, My.Resources.TadStrings.msgCaptionObjNotSelectedWord)
            Dim titleText = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            TadShowMsg(msgText, titleText, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
        End If
    End Sub

    Private Sub btnFigCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnFigCaption.Click
        CommitFigCaption()
    End Sub

End Class
