Imports System.IO
Imports System.Net
Imports System.Globalization
Imports System.Text.RegularExpressions

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "注册与试用"
    '序列号为五段 36 进制大写字母数字，以 "-" 相连：付费码每段 6 位（GenerateSerialNumV2 的样式），试用码以 T 开头、每段 5 位
    Private Const patPurchSN As String = "^[0-9A-Z]{6}(-[0-9A-Z]{6}){4}$"
    ''' <summary>
    ''' Counting the dashes, a purchase code is 6×5+4 = 34 characters and a trial code is 5+4×6 =
    ''' 29, so a normalized serial can match at most one of the two patterns.
    ''' </summary>
    Private Const patTrialSN As String = "^T[0-9A-Z]{4}(-[0-9A-Z]{5}){4}$"
    '试用期与 InitTimer 的续期检查一致：设置文件建立后 20 天
    Private Const trialDays As Integer = 20

    ''' <summary>
    ''' 最近一次 CheckData4Trial/CheckData4Purch 是服务器拒绝（而非网络出错）时为 True。
    ''' </summary>
    Friend chkDataRefused As Boolean

    ''' <summary>
    ''' 抽屉启动时调用一次：FnSBW 不为 "1" 时 InitWelnetro 结束程序；否则按所存序列号联网检查。
    ''' </summary>
    Friend Sub RegTry()
        ' The order matters: InitWelnetro may end the program before any network check.
        ' CheckStoredSN starts the periodic check timers only if they already exist when it runs,
        ' and it runs before InitTimer.
        InitWelnetro()
        CheckStoredSN()
        InitTimer()
    End Sub

    ''' <summary>
    ''' 加载项的“启动”调用一次，之后读 ribbonUseAllowed。未注册也可使用，注册后才可用的功能各自检查。
    ''' </summary>
    Public Sub RegTryAddin()
        ' When InitWelnetroAddin returns True, the add-in stops here: ribbonUseAllowed is left as
        ' it was and no serial is checked.
        If InitWelnetroAddin() Then Return
        ribbonUseAllowed = True
        CheckStoredSN()
        InitTimer()
    End Sub

    Private Sub CheckStoredSN()
        ' All licence flags are cleared first, so a repeated call never keeps the state of an
        ' earlier check when the new one fails or the serial has changed.
        Registered = False : TryIt = False : RegWhileTryIt = False : onLine = False
        ' xmlCt is formatted with the invariant culture, so the timestamp has the same form under
        ' every system locale.
        xmlCt = GetXmlCreationTime().ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        ' rc is generated only while it is still empty, so later calls keep the same value.
        If rc = "" Then rc = GenerateRC()

        ' NormalizeSN trims and upper-cases the stored value, so " tabcd-12345-abcde-fghij-klmno"
        ' is checked as "TABCD-12345-ABCDE-FGHIJ-KLMNO".
        Dim sn As String = NormalizeSN(mruObj.mruXElem.Element("SerialNumber").Value)
        If ChkPattern4PurchSN(sn) Then
            ' The second argument is "E" for the English build and "S" otherwise, and Registered
            ' takes the check's result directly.
            Registered = CheckData4Purch(sn, IIf(enVersion, "E", "S"), GetWordTWpsF(), GetMisc(), xmlCt)
            If Registered Then
                onLine = True
                If Not IsNothing(timerCheckData4Purch) Then timerCheckData4Purch.Start()
            ElseIf chkDataRefused Then
                ' A failed check shows a message only when the server refused. A network failure
                ' leaves the user unregistered without any message.
                ShowMsg4ChkData4PurchFailNormal()
            End If
        ElseIf ChkPattern4TrialSN(sn) Then
            ' The expiry date is worked out before the expiry test so that it can be shown in the
            ' notification if the trial is still running.
            Dim expireDate As String = CalcExpireDate4Trial(sn)
            ' An expired trial only shows the expiry dialog: TryIt stays False and no network
            ' check is made.
            If IsTrialExpired(sn) Then
                Using frm As New TrialExpireFormNew
                    TadShowDialog(frm, Nothing, True)
                End Using
            Else
                TryIt = CheckData4Trial(sn, GetWordTWpsF(), GetMisc())
                If TryIt Then
                    onLine = True
                    If Not IsNothing(timerCheckData4Trial) Then timerCheckData4Trial.Start()
                    ' The notification appears only after a successful server check. On failure
                    ' TryIt stays False, and a message appears only for a refusal.
                    ShowTrialNotify(expireDate)
                ElseIf chkDataRefused Then
                    ShowMsg4ChkData4TrialFailSN()
                End If
            End If
        End If
        ' A running trial does not count here: bUnreged is False only when a purchase code passed
        ' or RegWhileTryIt is set.
        bUnreged = Not Registered AndAlso Not RegWhileTryIt
    End Sub

    Private Sub ShowTrialNotify(ByVal expireDate As String)
        ' The setting holds Boolean text; when it converts to True, no notification is shown.
        If CBool(mruObj.mruXElem.Element("SuppressTrialNotify").Value) Then Return
        ' Hours left are the creation time plus 20 days minus now, clamped at 0 and rounded by
        ' CLng. With the file created 18.5 days ago that is 480 − 444 = 36 hours, and after expiry
        ' it stays 0.
        Dim hoursRemain As Long = CLng(Math.Max(0, (GetXmlCreationTime().AddDays(trialDays) - DateTime.Now).TotalHours))
        Using frm As New TrialNotifyForm(expireDate, hoursRemain.ToString)
            TadShowDialog(frm, Nothing, True)
        End Using
    End Sub

    Friend Function GetMisc() As String
        Return mruObj.mruXElem.Element("Miscellaneous").Value
    End Function

    Friend Function GetWordTWpsF() As String
        ' "F" means WPS and "T" means Word; this letter is passed to both server checks.
        Return IIf(wpsVersion, "F", "T")
    End Function

    Private Shared Function NormalizeSN(ByVal sn As String) As String
        ' A missing value becomes "", which matches neither serial pattern.
        If IsNothing(sn) Then Return ""
        Return sn.Trim.ToUpperInvariant
    End Function

    Friend Function ChkPattern4PurchSN(ByVal sn As String) As Boolean
        Return Regex.IsMatch(NormalizeSN(sn), patPurchSN)
    End Function

    Friend Function ChkPattern4TrialSN(ByVal sn As String) As Boolean
        Return Regex.IsMatch(NormalizeSN(sn), patTrialSN)
    End Function

    ''' <summary>
    ''' 试用码的到期日：设置文件建立之日加 20 天；不是试用码时为 ""。
    ''' </summary>
    Friend Function CalcExpireDate4Trial(ByVal sn As String) As String
        ' Any serial that is not in trial form gets "", whatever the settings file says.
        If Not ChkPattern4TrialSN(sn) Then Return ""
        Return GetXmlCreationTime().AddDays(trialDays).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    Friend Function IsTrialExpired(ByVal sn As String) As Boolean
        ' The comparison uses the current local time. While the settings file does not exist,
        ' GetXmlCreationTime returns now, so a trial never counts as expired then.
        Return ChkPattern4TrialSN(sn) AndAlso DateTime.Now > GetXmlCreationTime().AddDays(trialDays)
    End Function

    ''' <summary>
    ''' 付费码的到期日：设置文件建立之日加 PurchPeriod 天（AboutForm 以同样的算法回写 PurchPeriod）；
    ''' 未注册、不是付费码或没有购买期时为 ""。
    ''' </summary>
    Friend Function CalcExpireDate4Purch(ByVal sn As String) As String
        ' Only a user who is Registered or RegWhileTryIt, and whose serial is in purchase form,
        ' gets a date.
        If Not (Registered OrElse RegWhileTryIt) OrElse Not ChkPattern4PurchSN(sn) Then Return ""
        ' Val reads the leading number of the text, so "365" gives 365, while an empty or
        ' non-numeric value gives 0 and therefore "".
        Dim days As Integer = CInt(Val(mruObj.mruXElem.Element("PurchPeriod").Value))
        If days <= 0 Then Return ""
        ' Example: a PurchPeriod of 365 gives the creation date plus 365 days, formatted as
        ' yyyy-MM-dd with the invariant culture.
        Return GetXmlCreationTime().AddDays(days).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    Friend Function CheckData4Trial(ByVal sn As String, ByVal wordTWpsF As String, ByVal misc As String) As Boolean
        ' The retry counter is reset to 5 before each check. chkDataRefused becomes True only when
        ' the check failed and that counter is still above zero afterwards.
        numTries4ChkData = 5
        Dim ok As Boolean = AppWdObj(New String() {sn, wordTWpsF, misc})
        chkDataRefused = Not ok AndAlso numTries4ChkData > 0
        Return ok
    End Function

    ''' <summary>
    ''' ct 为设置文件的建立时间（xmlCt），与 CheckWebData4Purch2 所带的相同；本检查不发送它。
    ''' </summary>
    Friend Function CheckData4Purch(ByVal sn As String, ByVal snType As String, ByVal wordTWpsF As String,
                                    ByVal misc As String, ByVal ct As String) As Boolean
        numTries4ChkData = 5
        ' The same counter rule applies as in CheckData4Trial; the array here adds the snType
        ' letter after the serial.
        Dim ok As Boolean = ApWdObj(New String() {sn, snType, wordTWpsF, misc})
        chkDataRefused = Not ok AndAlso numTries4ChkData > 0
        Return ok
    End Function

    Private Function DecrOnlineCnt4Trial(ByVal sn As String) As Boolean
        Return DecrOnlineCnt("DecrOnlineCnt4Trial.asp", sn)
    End Function

    Private Function DecrOnlineCnt4Purch(ByVal sn As String) As Boolean
        Return DecrOnlineCnt("DecrOnlineCnt4Purch.asp", sn)
    End Function

    ''' <summary>
    ''' 退出时减少服务器上的在线数，服务器答 "1" 为成功。
    ''' </summary>
    Private Function DecrOnlineCnt(ByVal page As String, ByVal sn As String) As Boolean
        ' The serial is appended to the query string as it is. Both decrement pages share this URL
        ' form and differ only in the page name.
        Dim url As String = urlHome2 & "/interaction_tad/" & page & "?Requester=ThesesAssistDrawer&SerialNumber=" & sn
        Try
            ' The timeout is one second. Any reply other than exactly "1", and any exception,
            ' gives False.
            Return GetWebText(url, 1000) = "1"
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Function GetWebText(ByVal url As String, ByVal timeout As Integer) As String
        Dim request As WebRequest = WebRequest.Create(url)
        ' Timeout is in milliseconds and covers getting the response.
        request.Timeout = timeout
        ' Setting Proxy to Nothing makes the request go out directly, without the system proxy.
        request.Proxy = Nothing
        ' Both the response and the reader are disposed when the Using block ends, also when an
        ' exception is thrown.
        Using response As WebResponse = request.GetResponse(),
              reader As New StreamReader(response.GetResponseStream())
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' 设置文件的建立时间；文件还不存在时为现在。
    ''' </summary>
    Private Function GetXmlCreationTime() As Date
        ' With no settings directory or no file yet, the current time is returned, so a trial
        ' computed at that moment always has 20 full days left.
        If mruDir <> "" Then
            Dim p As String = Path.Combine(mruDir, MruFileName)
            If File.Exists(p) Then Return File.GetCreationTime(p)
        End If
        Return DateTime.Now
    End Function

    ''' <summary>
    ''' 盗版检查：设置中的开关 FnSBW、FnSBX 只会是 "1" 或 "l"，别的值说明设置被改过，关闭 FnSBW。
    ''' </summary>
    Private Sub InitPiery()
        ' Only these two settings are checked, and a missing element is skipped.
        For Each name As String In {"FnSBW", "FnSBX"}
            Dim x As XElement = mruObj.mruXElem.Element(name)
            ' The first bad value shows one message, writes "l" to FnSBW and returns, so nothing
            ' further is checked after it.
            If Not IsNothing(x) AndAlso x.Value <> "1" AndAlso x.Value <> "l" Then
                ShowMsg4PieryDectected()
                UpdateMruXmlFileFnsbW("l")
                Return
            End If
        Next
    End Sub

    Friend Sub ShowMsg4WelnetroDectected()
        ' The message uses an exclamation icon, and its title depends on whether WPS or Word is in
        ' use.
        TadShowMsg(My.Resources.TadStrings.msg4PieryDectected, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub tsmiReg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiReg.Click, tsmiReg2.Click
        ' Both registration menu items lead to the same add-in registration flow.
        AddinRegisterTAD()
    End Sub
#End Region

#Region "更新与 VSTO 运行库"
    ''' <summary>
    ''' 服务器 resources 文件夹中 version.txt 的第一行为最新版本号；取不到时为 ""。
    ''' </summary>
    Private Function GetNewestVersion() As String
        ' The language folder follows enVersion: "/prod_tad/en" or "/prod_tad/ch".
        Dim url As String = urlHome2 & IIf(enVersion, "/prod_tad/en", "/prod_tad/ch") & "/resources/version.txt"
        Try
            ' Either line ending splits the text, and the first line is trimmed. An empty reply
            ' gives "", and so does any failure within the three-second timeout.
            Dim lines As String() = GetWebText(url, 3000).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
            Return lines(0).Trim
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' 本程序的版本号，去掉末尾的 ".0"，与 version.txt 的写法相同。
    ''' </summary>
    Private Function GetProdVer() As String
        ' ProductVersion may carry "+..." metadata, and only the part before "+" is kept.
        Dim ver As String = System.Windows.Forms.Application.ProductVersion.Split("+"c)(0)
        ' Only one trailing ".0" is removed: "3.5.0" becomes "3.5", and "1.0.0" becomes "1.0".
        If ver.EndsWith(".0") Then ver = ver.Substring(0, ver.Length - 2)
        Return ver
    End Function

    ''' <summary>
    ''' 删除上次下载的安装程序，并定下这次的下载位置。
    ''' </summary>
    Private Sub DeleteUpdater2()
        ' The path is set only on the first call; later calls reuse it as the download location.
        If updaterPath = "" Then updaterPath = Path.Combine(Path.GetTempPath(), "TAD_Setup.exe")
        Try
            ' A file that cannot be deleted, for example one still in use, is ignored without a
            ' message.
            If File.Exists(updaterPath) Then File.Delete(updaterPath)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 静默安装已下载的 VSTO 运行库（Windows 程序）；结束后由 vdForm 显示完成。
    ''' </summary>
    Friend Sub RunVstorInst()
        Try
            Dim prc As New Process
            prc.StartInfo.FileName = vstorInstPath
            ' "/q /norestart" runs the installer quietly and without restarting Windows.
            prc.StartInfo.Arguments = "/q /norestart"
            ' Without EnableRaisingEvents the Exited event would never fire, and vdForm would
            ' never learn the result.
            prc.EnableRaisingEvents = True
            AddHandler prc.Exited, AddressOf VstorInst_Exited
            prc.Start()
        Catch ex As Exception
            ' If the process fails to start, the installing flag is cleared so vdForm does not
            ' wait for an Exited event that will never come.
            If Not IsNothing(vdForm) Then vdForm.vstorInstalling = False
            TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), _
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub VstorInst_Exited(ByVal sender As Object, ByVal e As EventArgs)
        ' An exit code of 0 or 3010 counts as a successful install.
        Dim ok As Boolean = DirectCast(sender, Process).ExitCode = 0 OrElse DirectCast(sender, Process).ExitCode = 3010
        ' The exit code is read before the form check; a form that is missing or disposed gets no
        ' update.
        If IsNothing(vdForm) OrElse vdForm.IsDisposed Then Return
        ' Exited is raised off the UI thread, so vdForm's fields are changed through BeginInvoke
        ' on its own thread.
        vdForm.BeginInvoke(New MethodInvoker(Sub()
                                                 vdForm.vstorInstalling = False
                                                 vdForm.vstorInstalled = ok
                                                 If ok Then vdForm.CompleteVstorInst()
                                             End Sub))
    End Sub
#End Region

End Class
