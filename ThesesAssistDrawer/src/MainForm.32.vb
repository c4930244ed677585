' Supports the main form with menu-state checks, setup of the Word add-in environment, user
' style-name defaults, hotkey and mouse-wheel tests, and saving of settings. The registry and Path
' helpers read or write HKLM and HKCU keys and the per-user Path variable around curDir. The
' install helpers launch the VSTO installer or the bundled setup.exe from curDir\WordRibbon; the
' installer runs report back through Exited handlers instead of waiting. ModifyUserStyleNames
' fills blank user style names from defaults, UpdateUserStyleNames overwrites them from the
' current template setup, and InitCaptionStyleName copies the caption names into the caption
' parameter sets, so it reads whatever the other two left behind. The key-test functions compare
' Control.ModifierKeys, Control.MouseButtons or the recorded prevKeyCode against a configured
' index, and the licence and settings routines read flags from mruObj.mruXElem and write all
' form-level settings back through mruObj.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Win32
Imports System
Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports System.Xml.XPath
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the state of the make-same submenu before it opens. An invalid multi-figure selection
    ''' disables the drop-down items; otherwise they are enabled and the height, width and size
    ''' tooltips are restored. Make-same-scale is handled separately and is enabled only for the
    ''' InlineShapes2toInfinity case. For any other selection kind, including a valid one, it stays
    ''' disabled and its tooltip gains the multi-figure caption hint on a new line.
    ''' </summary>
    Private Sub PreCheck4tsmiMakeSameDimension(ByVal [sender] As Object)
        Dim pos = GetMultiFigLayoutSelInfo()
        If pos = TAD.MultiFigLayoutSelInfo.InvalidSel Then
            Me.DisableDropDownItems(CType([sender], ToolStripMenuItem))
        Else
            Me.EnableDropDownItems(CType([sender], ToolStripMenuItem))

            tsmiMakeSameHeight.ToolTipText = My.Resources.TadStrings.tttMakeSameHeight
            tsmiMakeSameWidth.ToolTipText = My.Resources.TadStrings.tttMakeSameWidth
            tsmiMakeSameSize.ToolTipText = My.Resources.TadStrings.tttMakeSameSize
        End If
        If pos <> TAD.MultiFigLayoutSelInfo.InlineShapes2toInfinity Then
            tsmiMakeSameScale.Enabled = False
            tsmiMakeSameScale.ToolTipText = My.Resources.TadStrings.tttMakeSameScale + vbCrLf + My.Resources.TadStrings.ttt4MultiFigCap
        Else
            tsmiMakeSameScale.Enabled = True
            tsmiMakeSameScale.ToolTipText = My.Resources.TadStrings.tttMakeSameScale
        End If
    End Sub
    ''' <summary>
    ''' Reports whether the v4R subkey under HKLM\SOFTWARE\Microsoft\VSTO Runtime Setup can be
    ''' opened. If an intermediate level is missing, OpenSubKey yields Nothing and the next chained
    ''' call throws, which the Catch turns into False. If only the last level is missing, the result
    ''' reaches the IsNothing test instead.
    ''' </summary>
    Private Function CheckRegistry4VSTOruntime32Bit() As Boolean
        Dim key As RegistryKey
        Try
            key = Registry.LocalMachine.OpenSubKey("SOFTWARE").OpenSubKey("Microsoft").OpenSubKey("VSTO Runtime Setup").OpenSubKey("v4R")
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(key) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Same test along the WOW6432Node branch of HKLM\SOFTWARE. The result is True only when the
    ''' whole chain down to v4R exists and opens without error.
    ''' </summary>
    Private Function CheckRegistry4VSTOruntime64Bit() As Boolean
        Dim key As RegistryKey
        Try
            key = Registry.LocalMachine.OpenSubKey("SOFTWARE").OpenSubKey("WOW6432Node").OpenSubKey("Microsoft").OpenSubKey("VSTO Runtime Setup").OpenSubKey("v4R")
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(key) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Works on the per-user Path (EnvironmentVariableTarget.User), not the process or machine
    ''' value; a user with no Path value is left untouched.
    ''' </summary>
    Private Sub RemoveCurDirFromEnvironPath()
        Dim tvariable = EnvironmentVariableTarget.User
        Dim environmentValues = Environment.GetEnvironmentVariable("Path", tvariable)
        If environmentValues Is Nothing Then Return
        ' Only entries equal to curDir are removed, each with its separator; other entries,
        ' even ones that contain curDir, are kept.
        If Array.IndexOf(environmentValues.Split(";"c), curDir) < 0 Then Return
        ' For example, Path "C:\a;D:\tad;C:\b" with curDir "D:\tad" keeps "C:\a" and "C:\b", and
        ' the join gives "C:\a;C:\b".
        environmentValues = String.Join(";", Array.FindAll(environmentValues.Split(";"c), Function(p) p <> curDir))
        ' Writing the User target persists the value for the user. Processes already running, this
        ' one included, keep the Path they started with.
        Environment.SetEnvironmentVariable("Path", environmentValues, tvariable)
    End Sub
    Private Sub AddCurDirToEnvironPath()
        Dim tvariable = EnvironmentVariableTarget.User
        Dim environmentValues = Environment.GetEnvironmentVariable("Path", tvariable)
        If environmentValues Is Nothing Then environmentValues = ""
        ' Only an entry equal to curDir counts as already present; then nothing is appended.
        If Array.IndexOf(environmentValues.Split(";"c), curDir) >= 0 Then Exit Sub

        ' With an empty or missing Path, curDir becomes the whole value; otherwise it is appended
        ' after a semicolon, so "C:\a" becomes "C:\a;D:\tad".
        environmentValues = If(String.IsNullOrEmpty(environmentValues), curDir, environmentValues & ";" & curDir)
        Environment.SetEnvironmentVariable("Path", environmentValues, tvariable)
    End Sub

    ''' <summary>
    ''' Creates or opens each level of HKCU\Software\Microsoft\VSTO\Security\Inclusion and adds an
    ''' entry named by a fixed GUID, holding a manifest location and a public key. CheckRegistry4VSI
    ''' later looks for that same GUID. CreateSubKey opens keys that already exist, so a repeat run
    ''' only overwrites the two values.
    ''' </summary>
    Private Sub AddRegistryKey4VSI()
        Dim key, keySub4VSTO, keySub4Security, keySub4Inclusion As RegistryKey
        key = Registry.CurrentUser.CreateSubKey("Software")
        keySub4VSTO = key.CreateSubKey("Microsoft").CreateSubKey("VSTO")
        keySub4Security = keySub4VSTO.CreateSubKey("Security")
        keySub4Inclusion = keySub4Security.CreateSubKey("Inclusion")
        Dim subKey4TadInstall As RegistryKey = keySub4Inclusion.CreateSubKey("79c8d071-7db0-4a83-a510-9c4a3c18639f")
        subKey4TadInstall.SetValue("Url", "file:///" + curDir.Replace("\", "/") + "/WordRibbon/WordAddIn_TAD.vsto", RegistryValueKind.String)
        ' The public key is stored verbatim as an RSAKeyValue XML string; nothing here parses or
        ' checks it.
        subKey4TadInstall.SetValue("PublicKey", "<RSAKeyValue><Modulus>82vVpRyUdM4lqi/6acCjBWnMexickV2eBtE4vZTBwB3NlMBcf/Y5y33XeBb2dVamb5K98Fnrj1bsB+XQU58uML4bcoOOLDx8y77X9NQdrKuGA3HMiE64zaw5qCbhegLxdAaq2iY6r1GJYadYG4JYu/3kPF1VjLf8A1cManjx6utbMemnrBeGKiL99VPLKtVG7yWFHwubGv86q55qVMrA7wWPTs8Swsneb2hjmNenuUy8WR4MLrAzwMy0BYhN2VEDtPVl5hKdpekkfmTRmFc7oeqtIn2nBgvOwGQSHhP2E1HMVVqcZDGR2MOxaRECLK+/45s0JaRKcL4uWiabZjPMf21TTonMRkTqTdef5P+iBAkZy0FdcOijzHEon09uWT/JffPplAavfGY0fT0/hbTwNEIXSoYPX9l2pvj1QUISirvwZSlvbsxHrgkULOLZx65Add+tJN61Oy7gObl5Mujdbmsd1f+3Tj8tFC/G+94PwuR+DXVAw3XMTt8a7IJBF+1J</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>", RegistryValueKind.String)
        ' The keys this method holds are closed from the innermost outward.
        subKey4TadInstall.Close()
        keySub4Inclusion.Close()
        keySub4Security.Close()
        keySub4VSTO.Close()
        key.Close()
    End Sub

    ''' <summary>
    ''' Starts the installer at vstoInstallerPath with /u, the quoted manifest path and /s, in a
    ''' hidden window, and returns at once. EnableRaisingEvents must be True for Exited to fire, so
    ''' completion is seen only in Process4UninstallVsto_Exited. With no SynchronizingObject set,
    ''' that handler runs on a thread-pool thread, not the UI thread.
    ''' </summary>
    Private Sub UninstallVstoWordAddin(ByVal vstoInstallerPath As String)
        Dim prcRunProgramEXE As New Process
        prcRunProgramEXE.StartInfo.FileName = vstoInstallerPath
        ' Quoting the manifest path keeps a curDir that contains spaces together as one argument.
        prcRunProgramEXE.StartInfo.Arguments = "/u" & " " & ControlChars.Quote & curDir & "\WordRibbon\WordAddIn_TAD.vsto" & ControlChars.Quote & " " & "/s"
        prcRunProgramEXE.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        prcRunProgramEXE.EnableRaisingEvents = True
        AddHandler prcRunProgramEXE.Exited, AddressOf Process4UninstallVsto_Exited
        prcRunProgramEXE.Start()
    End Sub
    ''' <summary>
    ''' Mirror of the uninstall routine using /i, with completion reported to
    ''' Process4InstallVsto_Exited. Nothing blocks here, so the caller carries on while the
    ''' installer runs.
    ''' </summary>
    Private Sub InstallVstoWordAddin(ByVal vstoInstallerPath As String)
        Dim prcRunProgramEXE As New Process
        prcRunProgramEXE.StartInfo.FileName = vstoInstallerPath
        prcRunProgramEXE.StartInfo.Arguments = "/i" & " " & ControlChars.Quote & curDir & "\WordRibbon\WordAddIn_TAD.vsto" & ControlChars.Quote & " " & "/s"
        prcRunProgramEXE.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        prcRunProgramEXE.EnableRaisingEvents = True
        AddHandler prcRunProgramEXE.Exited, AddressOf Process4InstallVsto_Exited
        prcRunProgramEXE.Start()
    End Sub

    ''' <summary>
    ''' Runs setup.exe from the WordRibbon folder with the default window style and blocks the
    ''' calling thread until it exits, so a form calling it on the UI thread stops responding
    ''' meanwhile. The exit code is not examined.
    ''' </summary>
    Private Sub InstallVstoRuntimeViaSetupExe()
        Dim prcRunProgramEXE As New Process
        Dim prmFilePath As String = curDir & "\WordRibbon\" & "setup.exe"
        prcRunProgramEXE.StartInfo.FileName = prmFilePath
        prcRunProgramEXE.Start()
        prcRunProgramEXE.WaitForExit()
    End Sub

    ''' <summary>
    ''' File.Exists yields False for an invalid path or one the process cannot access, rather than
    ''' throwing.
    ''' </summary>
    Private Function CheckFileExistence(ByVal fPath As String) As Boolean
        If System.IO.File.Exists(fPath) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Looks for the GUID entry that AddRegistryKey4VSI writes under the VSTO Inclusion key. Only
    ''' the key's presence counts; its Url and PublicKey values are not compared.
    ''' </summary>
    Private Function CheckRegistry4VSI() As Boolean
        Dim key, keySub4VSTO, keySub4Security, keySub4Inclusion, sbKey As RegistryKey
        Try
            key = Registry.CurrentUser.OpenSubKey("Software")
            keySub4VSTO = key.OpenSubKey("Microsoft").OpenSubKey("VSTO")
            keySub4Security = keySub4VSTO.OpenSubKey("Security")
            keySub4Inclusion = keySub4Security.OpenSubKey("Inclusion")
            ' OpenSubKey returns Nothing for a missing key, so a missing link makes the next call
            ' throw and the Catch returns False.
            sbKey = keySub4Inclusion.OpenSubKey("79c8d071-7db0-4a83-a510-9c4a3c18639f")
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(sbKey) Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Tests for the WordAddIn_TAD.Connect key under the per-user Word Addins key. VB's Using skips
    ''' Dispose when the resource is Nothing, so a missing key simply returns False.
    ''' </summary>
    Private Function CheckRegistry4WordAddInTAD() As Boolean
        Try
            Using key4TadConnect As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Word\Addins\WordAddIn_TAD.Connect")
                Return key4TadConnect IsNot Nothing
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function CheckRegistry4WpsAddInTAD() As Boolean
        ' A missing key gives Nothing and so False; any exception reaches the caller.
        Using key4TadConnect As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Word\Addins\WpsAddIn_TAD.WpsAddIn2016")
            Return key4TadConnect IsNot Nothing
        End Using
    End Function

    ''' <summary>
    ''' Fills each blank user style name with its built-in default and leaves names already set
    ''' alone. In VB a Nothing string also compares equal to "", so an unset slot is filled too.
    ''' Headings 0 to 8 map one to one onto snHeading, and the appendix head takes
    ''' snAppendixHead(0).
    ''' </summary>
    Private Sub ModifyUserStyleNames()
        If snNormalUser = "" Then
            snNormalUser = snNormal
        End If
        If snHeaderUser = "" Then
            snHeaderUser = snHeader
        End If
        If snFooterUser = "" Then
            snFooterUser = snFooter
        End If
        If snRefListUser = "" Then
            snRefListUser = snRefList
        End If
        If snAppendixHeadUser = "" Then
            snAppendixHeadUser = snAppendixHead(0)
        End If
        If snHeadingUser(0) = "" Then
            snHeadingUser(0) = snHeading(0)
        End If
        If snHeadingUser(1) = "" Then
            snHeadingUser(1) = snHeading(1)
        End If
        If snHeadingUser(2) = "" Then
            snHeadingUser(2) = snHeading(2)
        End If
        If snHeadingUser(3) = "" Then
            snHeadingUser(3) = snHeading(3)
        End If
        If snHeadingUser(4) = "" Then
            snHeadingUser(4) = snHeading(4)
        End If
        If snHeadingUser(5) = "" Then
            snHeadingUser(5) = snHeading(5)
        End If
        If snHeadingUser(6) = "" Then
            snHeadingUser(6) = snHeading(6)
        End If
        If snHeadingUser(7) = "" Then
            snHeadingUser(7) = snHeading(7)
        End If
        If snHeadingUser(8) = "" Then
            snHeadingUser(8) = snHeading(8)
        End If
        ' All five caption slots share the single snCaption default. As InitCaptionStyleName reads
        ' them, slots 0 and 1 serve figures, 2 and 3 tables, and 4 equations.
        If snCaptionUser(0) = "" Then
            snCaptionUser(0) = snCaption
        End If
        If snCaptionUser(1) = "" Then
            snCaptionUser(1) = snCaption
        End If
        If snCaptionUser(2) = "" Then
            snCaptionUser(2) = snCaption
        End If
        If snCaptionUser(3) = "" Then
            snCaptionUser(3) = snCaption
        End If
        If snCaptionUser(4) = "" Then
            snCaptionUser(4) = snCaption
        End If
    End Sub
    ''' <summary>
    ''' Replaces the user style names with those of the template setup chosen by CurTemplateSetupID.
    ''' Earlier values are overwritten even when the setup holds an empty name. Caption names are
    ''' not touched, so snCaptionUser keeps its previous contents.
    ''' </summary>
    Friend Sub UpdateUserStyleNames()
        Dim curSetup As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        snNormalUser = curSetup.normalStyle.styleName
        snHeaderUser = curSetup.headerStyle.styleName
        snFooterUser = curSetup.footerStyle.styleName
        snRefListUser = curSetup.refsListStyle.styleName
        snAppendixHeadUser = curSetup.appendixHeadStyle.styleName
        ' heading1Style goes to index 0, so snHeadingUser(n) holds the name for heading level n+1.
        snHeadingUser(0) = curSetup.heading1Style.styleName
        snHeadingUser(1) = curSetup.heading2Style.styleName
        snHeadingUser(2) = curSetup.heading3Style.styleName
        snHeadingUser(3) = curSetup.heading4Style.styleName
        snHeadingUser(4) = curSetup.heading5Style.styleName
        snHeadingUser(5) = curSetup.heading6Style.styleName
        snHeadingUser(6) = curSetup.heading7Style.styleName
        snHeadingUser(7) = curSetup.heading8Style.styleName
        snHeadingUser(8) = curSetup.heading9Style.styleName
    End Sub

    ''' <summary>
    ''' Copies the five caption style names into the parameter sets: figure sets 0 and 1 from slots
    ''' 0 and 1, table sets 0 and 1 from slots 2 and 3, and the equation set from slot 4. It only
    ''' copies, so blank slots stay blank unless ModifyUserStyleNames ran first.
    ''' </summary>
    Private Sub InitCaptionStyleName()
        CapParsForFig(0).styleName = snCaptionUser(0)
        CapParsForFig(1).styleName = snCaptionUser(1)
        CapParsForTab(0).styleName = snCaptionUser(2)
        CapParsForTab(1).styleName = snCaptionUser(3)
        CapParsForEqu.styleName = snCaptionUser(4)
    End Sub

    ''' <summary>
    ''' Turns a low-level mouse hook record into a MouseEventArgs and raises either the large-scroll
    ''' or the page-scroll event. The wheel delta sits in the high word of mouseData, so the shift
    ''' by 16 extracts it; for example, &amp;H00780000 gives 120, one forward notch. Middle is
    ''' passed as the button whatever was pressed, with the hook's point as X and Y and a click
    ''' count of 0.
    ''' </summary>
    Private Sub TadScroll(ByRef lParam As MSLLHOOKSTRUCT, ByVal largeScroll As Boolean)
        Dim scrollDirection = lParam.mouseData >> 16
        If largeScroll Then
            RaiseEvent TadScrollDocByLarge(Me, New MouseEventArgs(MouseButtons.Middle, 0, lParam.pt.x, lParam.pt.y, scrollDirection))
        Else
            RaiseEvent TadScrollDocByPage(Me, New MouseEventArgs(MouseButtons.Middle, 0, lParam.pt.x, lParam.pt.y, scrollDirection))
        End If
    End Sub
    ''' <summary>
    ''' Replays the last command. It clicks the recently-used item when that item has sub-items and
    ''' the main-function menu was not the last one used; otherwise it clicks the main-function
    ''' item.
    ''' </summary>
    Private Sub ExecuteRecentCommand()
        If tsmiRecentlyUsed.HasDropDownItems AndAlso Not isTsmiMainFuncUsed Then
            tsmiRecentlyUsed.PerformClick()
        Else
            tsmiMainFuncs.PerformClick()
        End If
    End Sub    '--END--ExecuteRecentCommand

    ''' <summary>
    ''' Acts only when the main-function menu was the last one used; otherwise it does nothing.
    ''' </summary>
    Private Sub ExecuteRecentMainFuncCommand()
        If isTsmiMainFuncUsed Then tsmiMainFuncs.PerformClick()
    End Sub    '--END--ExecuteRecentMainFuncCommand
    ''' <summary>
    ''' Measures the straight-line distance from circleCenter to the current cursor position and
    ''' returns True only when it is strictly greater than MfFmPopupPixels. For example, a move of
    ''' 30 px right and 40 px down gives 50, which passes a threshold of 49 but not 50.
    ''' </summary>
    Private Function IsMouseMoveEnough4PopUpDrawer() As Boolean
        Dim pos = Control.MousePosition
        Dim posDiffX = pos.X - circleCenter.X
        Dim posDiffY = pos.Y - circleCenter.Y

        Dim dist = CSng(Math.Sqrt((posDiffX ^ 2) + (posDiffY ^ 2)))
        If dist > CSng(MfFmPopupPixels) Then
            Return True
        End If
        Return False
    End Function  '--END--IsMouseMoveEnough4PopUpDrawer

    ''' <summary>
    ''' PopUpDrawerSCKeys selects which modifier must be held right now; any value other than 0, 1
    ''' or 2 gives False. Control.ModifierKeys is masked, so other modifiers held at the same time
    ''' do not stop a match.
    ''' </summary>
    Private Function IsKeyDown4PopUpDrawer() As Boolean
        Select Case PopUpDrawerSCKeys
            Case 0   '--Ctrl       
                If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return True
            Case 1   '--Shift
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then Return True
            Case 2   '--Alt
                If (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Same test for ShowWheelKey, extended to mouse buttons read from Control.MouseButtons: 3 is
    ''' the middle button, 4 XButton1 and 5 XButton2. Values outside 0 to 5 give False.
    ''' </summary>
    Private Function IsKeyDown4ShowWheel() As Boolean
        Select Case ShowWheelKey
            Case 0   '--Ctrl       
                If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return True
            Case 1   '--Shift
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then Return True
            Case 2   '--Alt
                If (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then Return True
            Case 3
                If (Control.MouseButtons And MouseButtons.Middle) = MouseButtons.Middle Then Return True
            Case 4
                If (Control.MouseButtons And MouseButtons.XButton1) = MouseButtons.XButton1 Then Return True
            Case 5
                If (Control.MouseButtons And MouseButtons.XButton2) = MouseButtons.XButton2 Then Return True
        End Select
        Return False
    End Function  '--END--IsKeyDown4ShowWheel

    ''' <summary>
    ''' Unlike IsKeyDown4PopUpDrawer, this reads the last recorded key code, not the live keyboard
    ''' state. Left and right variants are first folded into the generic ControlKey, ShiftKey or
    ''' Menu codes so that either side matches; for example, prevKeyCode RShiftKey becomes ShiftKey
    ''' and matches setting 1.
    ''' </summary>
    Private Function IsKeyPressed4PopUpDrawer() As Boolean
        Dim tempMainFormKeys As Keys
        Select Case prevKeyCode
            Case Keys.LControlKey, Keys.RControlKey, Keys.ControlKey
                tempMainFormKeys = Keys.ControlKey
            Case Keys.LShiftKey, Keys.RShiftKey, Keys.ShiftKey
                tempMainFormKeys = Keys.ShiftKey
            Case Keys.LMenu, Keys.RMenu, Keys.Menu
                tempMainFormKeys = Keys.Menu
            Case Else
                tempMainFormKeys = prevKeyCode
        End Select

        Select Case PopUpDrawerSCKeys
            Case 0   '--Ctrl             
                If tempMainFormKeys = Keys.ControlKey Then Return True
            Case 1   '--Shift
                If tempMainFormKeys = Keys.ShiftKey Then Return True
            Case 2   '--Alt
                If tempMainFormKeys = Keys.Menu Then Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Requires two things: the configured modifier is held now, and prevKeyCode, folded the same
    ''' way, is that modifier's key. A recorded key of another kind, such as a letter, fails even
    ''' while the modifier is down.
    ''' </summary>
    Private Function IsModiKeyDown4PopUpDrawer() As Boolean
        Dim tempMainFormKeys As Keys
        Select Case prevKeyCode
            Case Keys.LControlKey, Keys.RControlKey, Keys.ControlKey
                tempMainFormKeys = Keys.ControlKey
            Case Keys.LShiftKey, Keys.RShiftKey, Keys.ShiftKey
                tempMainFormKeys = Keys.ShiftKey
            Case Keys.LMenu, Keys.RMenu, Keys.Menu
                tempMainFormKeys = Keys.Menu
            Case Else
                tempMainFormKeys = prevKeyCode
        End Select

        Select Case PopUpDrawerSCKeys
            Case 0   '--Ctrl             
                If (Control.ModifierKeys And Keys.Control) = Keys.Control AndAlso tempMainFormKeys = Keys.ControlKey Then Return True
            Case 1   '--Shift
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift AndAlso tempMainFormKeys = Keys.ShiftKey Then Return True
            Case 2   '--Alt
                If (Control.ModifierKeys And Keys.Alt) = Keys.Alt AndAlso tempMainFormKeys = Keys.Menu Then Return True
        End Select
        Return False
    End Function  '--END--IsModiKeyDown4PopUpDrawer
    ''' <summary>
    ''' Overload that checks the given keyCode instead of prevKeyCode and ignores the live modifier
    ''' state. It gives the same answer IsKeyPressed4PopUpDrawer would give for that key.
    ''' </summary>
    Private Function IsModiKeyDown4PopUpDrawer(ByVal keyCode As Keys) As Boolean
        Dim tempMainFormKeys As Keys
        Select Case keyCode
            Case Keys.LControlKey, Keys.RControlKey, Keys.ControlKey
                tempMainFormKeys = Keys.ControlKey
            Case Keys.LShiftKey, Keys.RShiftKey, Keys.ShiftKey
                tempMainFormKeys = Keys.ShiftKey
            Case Keys.LMenu, Keys.RMenu, Keys.Menu
                tempMainFormKeys = Keys.Menu
            Case Else
                tempMainFormKeys = keyCode
        End Select

        Select Case PopUpDrawerSCKeys
            Case 0   '--Ctrl             
                If tempMainFormKeys = Keys.ControlKey Then Return True
            Case 1   '--Shift
                If tempMainFormKeys = Keys.ShiftKey Then Return True
            Case 2   '--Alt
                If tempMainFormKeys = Keys.Menu Then Return True
        End Select
        Return False
    End Function  '--END--IsModiKeyDown4PopUpDrawer
    ''' <summary>
    ''' Returns True when prevKeyCode holds the left, middle or either extra mouse button code;
    ''' Keys.RButton is not among the cases and gives False.
    ''' </summary>
    Private Function IsPrevKeyCodeRecordedByMouse()
        Select Case prevKeyCode
            Case Keys.LButton
                Return True
            Case Keys.MButton
                Return True
            Case Keys.XButton1
                Return True
            Case Keys.XButton2
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Chooses the control update for reference editing. With reference-list paragraphs, it
    ''' switches between the restore and edit layouts according to refEditing; otherwise it uses the
    ''' endnote layout whatever refEditing holds.
    ''' </summary>
    Friend Sub ToggleCtrl4EditRefs(ByVal refListPara As Boolean)
        If refListPara Then
            If refEditing Then
                UpdateCtrls4EditRefsRestore()
            Else
                UpdateCtrls4EditRefs()
            End If
        Else
            UpdateCtrls4EditRefsEndnote()
        End If
    End Sub

    ''' <summary>
    ''' Sets the record-reference button and menu captions to the select-and-insert texts when
    ''' autoInsertRef is True, and to the record texts otherwise. The copy on buttonForm is updated
    ''' only when that form exists, and the menu icon also follows wpsVersion.
    ''' </summary>
    Friend Sub ToggleCtrl4RecordRef(ByVal autoInsertRef As Boolean)
        If autoInsertRef Then
            btnRecordRef.Text = My.Resources.TadStrings.btnTextSelInsCR
            If Not IsNothing(buttonForm) Then buttonForm.btnRecordRef.Text = My.Resources.TadStrings.btnTextSelInsCR
            tsmiRecordRef.Text = My.Resources.TadStrings.btnTextSelInsCR2
            If wpsVersion Then
                tsmiRecordRef.Image = My.Resources.z_RecInsRef_wps16
            Else
                tsmiRecordRef.Image = My.Resources.z_RecInsRef_word16
            End If

        Else
            btnRecordRef.Text = My.Resources.TadStrings.btnTextRecordCR
            If Not IsNothing(buttonForm) Then buttonForm.btnRecordRef.Text = My.Resources.TadStrings.btnTextRecordCR
            tsmiRecordRef.Text = My.Resources.TadStrings.btnTextRecordCR2
            If wpsVersion Then
                tsmiRecordRef.Image = My.Resources.z_RecRef_wps16
            Else
                tsmiRecordRef.Image = My.Resources.z_RecRef_word16
            End If

        End If

    End Sub


    ''' <summary>
    ''' Starts timerMP only when the FnSBX flag in the settings XML is "1" and the day difference
    ''' between the XML creation time and now exceeds 20. A difference of 21 passes; 20 does not.
    ''' </summary>
    Private Sub InitTimer()
        Dim xmlCreationDate = GetXmlCreationTime()

        Dim dayDiff As Long = DateDiff(Microsoft.VisualBasic.DateInterval.Day, xmlCreationDate, DateTime.Now)
        Dim fnSerialBoxForWord = mruObj.mruXElem.Element("FnSBX").Value
        If fnSerialBoxForWord = "1" AndAlso dayDiff > 20 Then timerMP.Start()
    End Sub    '--END--InitTimer

    ''' <summary>
    ''' When FnSBW is anything but "1", shows the detection message, clears ribbonUseAllowed and
    ''' returns True. Otherwise it returns False and changes nothing.
    ''' </summary>
    Private Function InitWelnetroAddin() As Boolean
        Dim fnSerialBoxForWelnetro = mruObj.mruXElem.Element("FnSBW").Value
        If fnSerialBoxForWelnetro <> "1" Then
            ShowMsg4WelnetroDectected()
            ribbonUseAllowed = False

            Return True
        End If
        Return False
    End Function    '--END--InitWelnetroAddin

    ''' <summary>
    ''' Same FnSBW test, but a value other than "1" ends the whole application with End right after
    ''' the message, so no later initialization runs.
    ''' </summary>
    Private Sub InitWelnetro()
        Dim fnSerialBoxForWelnetro = mruObj.mruXElem.Element("FnSBW").Value

        If fnSerialBoxForWelnetro <> "1" Then
            ShowMsg4WelnetroDectected()
            End
        End If
    End Sub    '--END--InitWelnetro

    ''' <summary>
    ''' For a registered or trial copy with onLine set, calls the matching decrement routine with
    ''' the stored serial number and, if it returns True, records "1" through UpdateMruXmlFileMisc;
    ''' registered takes precedence over trial. CountLeft is then written in either case. Any
    ''' exception, including one from a missing SerialNumber element, is swallowed, and a failure in
    ''' the online step also skips writing CountLeft.
    ''' </summary>
    Private Sub UpdateMru()
        Try
            If Registered AndAlso onLine Then
                If DecrOnlineCnt4Purch(mruObj.mruXElem.Element("SerialNumber").Value) Then
                    UpdateMruXmlFileMisc("1")
                End If
            ElseIf TryIt AndAlso onLine Then
                If DecrOnlineCnt4Trial(mruObj.mruXElem.Element("SerialNumber").Value) Then
                    UpdateMruXmlFileMisc("1")
                End If
            End If

            UpdateMruXmlFileCountLeft(CountLeft)
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes every saved setting, from drawer geometry and colours to caption parameters and the
    ''' wheel and template setup arrays, to mruObj.UpdateMruXmlFile in one call. The arguments are
    ''' positional, so adding or reordering a setting means changing this list and that method's
    ''' parameter list together.
    ''' </summary>
    Friend Sub UpdateMruXmlFile()

        mruObj.UpdateMruXmlFile(DrawerSize, PhotoFrmPos, PhotoFrmPortrait, DrawerStartPos, TrailingChar, TrailingChar4CapLbl, FormatSettings, RefStyleNormal, RefListPara, AutoMergeConsecRefs,
                                AutoPopRefTypeOptions, AutoCaption, ChapNumLegal, AutoCapLvl,
                                AutoCapUpdate, AutoInsertRef, AutoChangePicSize, ChangePicHeight, ChangePicWidth, PopUpDrawer,
                                PopUpDrawerSCKeys, PopUpFuncMenu, MfFmPopupPixels, CmsColor, FormColor, AdjustPicViaMW, ScrollDocViaMW, RegSCKeys, PlanetWheelOn, ShowWheelKey, SwitchWheelKey,
                                FnIndent, FnSepIndent, NumberStyle, NumberRule, FnSBV, FnSBU, FigCapCRheadText, FigCapCRendText, TabCapCRheadText, TabCapCRendText, EquCapCRheadText, EquCapCRendText,
                                RecommendedTsmi, ContentsTsmi, ParaTsmi, ChapSecTsmi, FigTsmi, TabTsmi, RefsTsmi, TemplateTsmi, FieldsTsmi, MultiFigLayoutTsmi, PageOrientationTsmi, LayoutAdjustmentTsmi, BmManagementTsmi, StyleManageTsmi, PaperCheck, PaperModify, SysUtilsTsmi, SelectedTsmi,
                                ShowButtons, CustomColorButtons, ButtonTextColor, ButtonBGColor, ButtonHighlightColor, CountCharged, DrawerAudio, DrawerMat, PrizeType,
                                RefFormatSimplified, NavSelectOn, LockAspectOn, UserSkinScale, UserSkinOpacity, UserSkinPath, UserSkinAudioPath, UserSkinLag, AutoStart,
                                CapParsForFigCur, CapParsForTabCur, CapParsForFig, CapParsForTab, CapParsForEqu, BilinForFig, BilinForTab, PicSize, ThreeLineTab, ParaDelSpaces, ParaClear, SCKeysForBtns, CurWheelSetupID, PlanetWheelSetups, CurTemplateSetupID, ThesisTemplateSetups)
    End Sub    '--END--UpdateMruXmlFile
End Class
