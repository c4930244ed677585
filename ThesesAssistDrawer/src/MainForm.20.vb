' Installs and removes the Word and WPS ribbon add-ins, remaps Word list-level numbering around
' the chapter level, swaps the sample picture between WPS and Word, shows or hides the helper
' prize and button windows, and checks Word's selection and document state before other actions
' run. Each install or uninstall writes a temporary batch file that runs the 32-bit and 64-bit
' RegAsm with elevation, then writes or deletes registry entries. The batch process is started
' without waiting, so the registry steps run while RegAsm may still be working. All of this relies
' on shared form state such as curDir, wpsVersion, photoPath, CapParsForFig, bDrawerOpen and
' wdObj.
Imports System.IO
Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits Form

#Region "變數宣告"
    ''' <summary>
    ''' PrizeShow returns early while this is True, so a prize window the user closed stays closed
    ''' even when the drawer is shown again.
    ''' </summary>
    Friend bPrizeClosedByUser As Boolean '獎勵視窗是否被用戶關閉
    ''' <summary>
    ''' SetSectionNumStyles reads indices 0 to 7, so this array must hold at least eight styles
    ''' before that method is called.
    ''' </summary>
    Private oriNumStyles() As Word.WdListNumberStyle
    ''' <summary>
    ''' Leaves the list level at index cl untouched and gives the eight other levels the saved
    ''' styles in order, each restarting after the level just above it (level 1 gets 0, no restart).
    ''' chapterLevel values below 9 become chapterLevel+1, and 9 or more become 1. For example,
    ''' chapterLevel 2 gives cl 3: levels 1 and 2 get styles 0 and 1, level 3 is skipped, and levels
    ''' 4 to 9 get styles 2 to 7 with ResetOnHigher 3 to 8. The two outer branches are the same rule
    ''' with one loop empty.
    ''' </summary>
    Private Sub SetSectionNumStyles(ByRef ll As Word.ListLevels)
        Dim cl As Integer = CapParsForFig(CapParsForFigCur).chapterLevel
        cl = CInt(IIf(cl < 9, cl + 1, 1))
        If cl = 1 Then
            For li = 0 To 7
                ll(li + 2).NumberStyle = oriNumStyles(li)
                ll(li + 2).ResetOnHigher = li + 1
            Next
        ElseIf cl = 9 Then
            For i = 0 To 7
                ll(i + 1).NumberStyle = oriNumStyles(i)
                ll(i + 1).ResetOnHigher = i
            Next
        Else
            For i = 0 To cl - 2
                ll(i + 1).NumberStyle = oriNumStyles(i)
                ll(i + 1).ResetOnHigher = i
            Next
            For i = cl - 1 To 7
                ll(i + 2).NumberStyle = oriNumStyles(i)
                ll(i + 2).ResetOnHigher = i + 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Uses the same skip-the-chapter-level mapping as SetSectionNumStyles, but sets the legal
    ''' number style on all eight other levels instead of the saved styles, with the same
    ''' restart-after-parent rule.
    ''' </summary>
    Private Sub SetSectionNumStyles2(ByRef ll As Word.ListLevels)
        Dim cl As Integer = CapParsForFig(CapParsForFigCur).chapterLevel
        cl = CInt(IIf(cl < 9, cl + 1, 1))
        If cl = 1 Then
            For i = 0 To 7
                ll(i + 2).NumberStyle = Word.WdListNumberStyle.wdListNumberStyleLegal
                ll(i + 2).ResetOnHigher = i + 1
            Next
        ElseIf cl = 9 Then
            For i = 0 To 7
                ll(i + 1).NumberStyle = Word.WdListNumberStyle.wdListNumberStyleLegal
                ll(i + 1).ResetOnHigher = i
            Next
        Else
            For i = 0 To cl - 2
                ll(i + 1).NumberStyle = Word.WdListNumberStyle.wdListNumberStyleLegal
                ll(i + 1).ResetOnHigher = i
            Next
            For i = cl - 1 To 7
                ll(i + 2).NumberStyle = Word.WdListNumberStyle.wdListNumberStyleLegal
                ll(i + 2).ResetOnHigher = i + 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Created on the first ButtonShow and then only hidden and shown again, never recreated here.
    ''' </summary>
    Private buttonForm As ButtonForm
    Private prizeForm As PrizeForm
    ''' <summary>
    ''' IsSelInTabCells hides this window when the selection is not inside table cells.
    ''' </summary>
    Private autoSwitchRngForm As FormAlphaChannel

#End Region

#Region "Word/WPS選單勾選項操作"

    ''' <summary>
    ''' The batch file moves into the WpsRibbon folder with pushd, so both RegAsm runs can name the
    ''' DLL without a path, and popd restores the folder afterwards.
    ''' </summary>
    Private Sub UnregisterDllWpsAddin(ByVal regAsmPath32 As String, ByVal regAsmPath64 As String)
        Dim exep As New Process
        Dim batStr As String
        Dim wpsRibbonDir As String = curDir & "\WpsRibbon"
        batStr = ""
        batStr &= "@echo off" & vbCrLf
        batStr &= "pushd """ & wpsRibbonDir & """" & vbCrLf
        batStr &= """" & regAsmPath32 & """ /u ""WpsAddIn_TAD.dll""" & vbCrLf
        batStr &= """" & regAsmPath64 & """ /u ""WpsAddIn_TAD.dll""" & vbCrLf
        batStr &= "popd"
        ' The temp file name is fixed, so a second call made before the first process exits
        ' overwrites the same file.
        Dim batFilePath = Path.Combine(Path.GetTempPath(), "WpsAddIn_TAD_Unreg.bat")
        File.WriteAllText(batFilePath, batStr, System.Text.Encoding.Default)
        With exep.StartInfo
            .FileName = batFilePath
            .WindowStyle = ProcessWindowStyle.Hidden
            ' The runas verb only works with UseShellExecute True and raises an elevation prompt.
            ' If the user declines it, Start throws, and the caller's Try reports the error.
            .UseShellExecute = True
            .Verb = "runas"
        End With
        ' Without EnableRaisingEvents the Exited handler never fires, and the batch file would
        ' stay in the temp folder. A failed delete is ignored.
        exep.EnableRaisingEvents = True
        AddHandler exep.Exited, Sub(sender As Object, e As EventArgs)
                                    Try
                                        File.Delete(batFilePath)
                                    Catch
                                    End Try
                                End Sub
        ' Start returns at once, so nothing here sees RegAsm's exit code or output.
        exep.Start()
    End Sub

    ''' <summary>
    ''' Does the same as UnregisterDllWpsAddin but runs RegAsm with /codebase, which records the
    ''' DLL's file location so it can be loaded from the WpsRibbon folder.
    ''' </summary>
    Private Sub RegisterDllWpsAddin(ByVal regAsmPath32 As String, ByVal regAsmPath64 As String)
        Dim exep As New Process
        Dim batStr As String
        Dim wpsRibbonDir As String = curDir & "\WpsRibbon"
        batStr = ""
        batStr &= "@echo off" & vbCrLf
        batStr &= "pushd """ & wpsRibbonDir & """" & vbCrLf
        batStr &= """" & regAsmPath32 & """ /codebase ""WpsAddIn_TAD.dll""" & vbCrLf
        batStr &= """" & regAsmPath64 & """ /codebase ""WpsAddIn_TAD.dll""" & vbCrLf
        batStr &= "popd"
        Dim batFilePath = Path.Combine(Path.GetTempPath(), "WpsAddIn_TAD_Reg.bat")
        File.WriteAllText(batFilePath, batStr, System.Text.Encoding.Default)
        With exep.StartInfo
            .FileName = batFilePath
            .WindowStyle = ProcessWindowStyle.Hidden
            .UseShellExecute = True
            .Verb = "runas"
        End With
        exep.EnableRaisingEvents = True
        AddHandler exep.Exited, Sub(sender As Object, e As EventArgs)
                                    Try
                                        File.Delete(batFilePath)
                                    Catch
                                    End Try
                                End Sub
        exep.Start()
    End Sub

    Private Sub RemoveRegistry4WpsAddin1()
        Dim regBaseKey As RegistryKey
        Try
            ' OpenSubKey returns Nothing for a missing key, so the delete below throws. That
            ' case is treated as nothing to remove.
            regBaseKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Word\Addins", RegistryKeyPermissionCheck.ReadWriteSubTree, Security.AccessControl.RegistryRights.WriteKey)
        Catch ex As Exception
            ' A failed open, for example for lack of rights, means nothing is deleted and no key
            ' is left open.
            Exit Sub
        End Try
        ' DeleteSubKey also throws when the subkey is missing or has child subkeys. Both cases are
        ' swallowed so that an uninstall keeps going.
        Try
            regBaseKey.DeleteSubKey("WpsAddIn_TAD.WpsAddIn2016")
        Catch ex As Exception
        End Try
        ' regBaseKey is Nothing here when the Addins key did not exist, which is why this check is
        ' needed.
        If regBaseKey IsNot Nothing Then regBaseKey.Close()
    End Sub

    ''' <summary>
    ''' Unlike the first removal method, this deletes a value named after the add-in ProgID, not a
    ''' subkey. DeleteValue throws when the value is missing, and that is ignored.
    ''' </summary>
    Private Sub RemoveRegistry4WpsAddin2()
        Dim regBaseKey As RegistryKey
        Try
            regBaseKey = Registry.CurrentUser.OpenSubKey("Software\Kingsoft\Office\WPS\AddinsWL", RegistryKeyPermissionCheck.ReadWriteSubTree, Security.AccessControl.RegistryRights.WriteKey)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            regBaseKey.DeleteValue("WpsAddIn_TAD.WpsAddIn2016")
        Catch ex As Exception
        End Try
        If regBaseKey IsNot Nothing Then regBaseKey.Close()
    End Sub

    ''' <summary>
    ''' CreateSubKey opens the key if it already exists, so installing again just overwrites these
    ''' values. The add-in is listed under Word's HKCU Addins key with LoadBehavior 1, while the
    ''' Word add-in uses 3.
    ''' </summary>
    Private Sub AddRegistry4WpsAddin1()
        Using wpsKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\Word\Addins\WpsAddIn_TAD.WpsAddIn2016")
            wpsKey.SetValue("FriendlyName", "WpsAddIn_TAD", RegistryValueKind.String)
            wpsKey.SetValue("Description", "Add ThesesAssistDrawer to WPS Ribbon.", RegistryValueKind.String)
            wpsKey.SetValue("LoadBehavior", 1, RegistryValueKind.DWord)
            wpsKey.SetValue("CommandLineSafe", 1, RegistryValueKind.DWord)
            wpsKey.SetValue("AddinUrl", "file:///" & curDir.Replace("\", "/") & "/WpsRibbon/WpsAddIn_TAD.dll", RegistryValueKind.String)
        End Using
    End Sub

    ''' <summary>
    ''' Adds the ProgID as an empty string value in WPS's AddinsWL key. RemoveRegistry4WpsAddin2
    ''' deletes that value again.
    ''' </summary>
    Private Sub AddRegistry4WpsAddin2()
        Using wpsKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Kingsoft\Office\WPS\AddinsWL")
            wpsKey.SetValue("WpsAddIn_TAD.WpsAddIn2016", "", RegistryValueKind.String)
        End Using
    End Sub

    ''' <summary>
    ''' Builds and starts the same kind of elevated batch run as the WPS version, but from the
    ''' WordRibbon folder with WordAddIn_TAD.dll and /codebase.
    ''' </summary>
    Private Sub RegisterDllWordAddin(ByVal regAsmPath32 As String, ByVal regAsmPath64 As String)
        Dim exep As New Process
        Dim batStr As String
        Dim wordRibbonDir As String = curDir & "\WordRibbon"
        batStr = ""
        batStr &= "@echo off" & vbCrLf
        batStr &= "pushd """ & wordRibbonDir & """" & vbCrLf
        batStr &= """" & regAsmPath32 & """ /codebase ""WordAddIn_TAD.dll""" & vbCrLf
        batStr &= """" & regAsmPath64 & """ /codebase ""WordAddIn_TAD.dll""" & vbCrLf
        batStr &= "popd"
        Dim batFilePath = Path.Combine(Path.GetTempPath(), "WordAddIn_TAD_Reg.bat")
        File.WriteAllText(batFilePath, batStr, System.Text.Encoding.Default)
        With exep.StartInfo
            .FileName = batFilePath
            .WindowStyle = ProcessWindowStyle.Hidden
            .UseShellExecute = True
            .Verb = "runas"
        End With
        exep.EnableRaisingEvents = True
        AddHandler exep.Exited, Sub(sender As Object, e As EventArgs)
                                    Try
                                        File.Delete(batFilePath)
                                    Catch
                                    End Try
                                End Sub
        exep.Start()
    End Sub

    ''' <summary>
    ''' Unregisters the Word add-in DLL with RegAsm /u for both bitnesses, using the same batch-file
    ''' steps as the other three registration methods.
    ''' </summary>
    Private Sub UnregisterDllWordAddin(ByVal regAsmPath32 As String, ByVal regAsmPath64 As String)
        Dim exep As New Process
        Dim batStr As String
        Dim wordRibbonDir As String = curDir & "\WordRibbon"
        batStr = ""
        batStr &= "@echo off" & vbCrLf
        batStr &= "pushd """ & wordRibbonDir & """" & vbCrLf
        batStr &= """" & regAsmPath32 & """ /u ""WordAddIn_TAD.dll""" & vbCrLf
        batStr &= """" & regAsmPath64 & """ /u ""WordAddIn_TAD.dll""" & vbCrLf
        batStr &= "popd"
        Dim batFilePath = Path.Combine(Path.GetTempPath(), "WordAddIn_TAD_Unreg.bat")
        File.WriteAllText(batFilePath, batStr, System.Text.Encoding.Default)
        With exep.StartInfo
            .FileName = batFilePath
            .WindowStyle = ProcessWindowStyle.Hidden
            .UseShellExecute = True
            .Verb = "runas"
        End With
        exep.EnableRaisingEvents = True
        AddHandler exep.Exited, Sub(sender As Object, e As EventArgs)
                                    Try
                                        File.Delete(batFilePath)
                                    Catch
                                    End Try
                                End Sub
        exep.Start()
    End Sub

    ''' <summary>
    ''' Removes the per-user Word add-in key. A missing key or a failed delete ends quietly, as in
    ''' the WPS version.
    ''' </summary>
    Private Sub RemoveRegistry4WordAddin1()
        Dim regBaseKey As RegistryKey
        Try
            regBaseKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Word\Addins", RegistryKeyPermissionCheck.ReadWriteSubTree, Security.AccessControl.RegistryRights.WriteKey)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            regBaseKey.DeleteSubKey("WordAddIn_TAD.Connect")
        Catch ex As Exception
        End Try
        If regBaseKey IsNot Nothing Then regBaseKey.Close()
    End Sub

    ''' <summary>
    ''' Does the same for the machine-wide key under LocalMachine, which needs administrator rights
    ''' to open for writing. Without them the open throws and the method simply exits.
    ''' </summary>
    Private Sub RemoveRegistry4WordAddin2()
        Dim regBaseKey As RegistryKey
        Try
            regBaseKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\Word\Addins", RegistryKeyPermissionCheck.ReadWriteSubTree, Security.AccessControl.RegistryRights.WriteKey)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            regBaseKey.DeleteSubKey("WordAddIn_TAD.Connect")
        Catch ex As Exception
        End Try
        If regBaseKey IsNot Nothing Then regBaseKey.Close()
    End Sub

    ''' <summary>
    ''' Per-user Word add-in entry with LoadBehavior 3. Its AddinUrl is built from curDir the same
    ''' way as the WPS entry's.
    ''' </summary>
    Private Sub AddRegistry4WordAddin1()
        Using wordKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\Word\Addins\WordAddIn_TAD.Connect")
            wordKey.SetValue("FriendlyName", "WordAddIn_TAD", RegistryValueKind.String)
            wordKey.SetValue("Description", "Add ThesesAssistDrawer to Word Ribbon.", RegistryValueKind.String)
            wordKey.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            wordKey.SetValue("CommandLineSafe", 1, RegistryValueKind.DWord)
            wordKey.SetValue("AddinUrl", "file:///" & curDir.Replace("\", "/") & "/WordRibbon/WordAddIn_TAD.dll", RegistryValueKind.String)
        End Using

    End Sub

    ''' <summary>
    ''' Writes the machine-wide copy of the same entry. Creating a key under LocalMachine throws
    ''' without elevation, and ToggleAddinHook2Word swallows that on its own.
    ''' </summary>
    Private Sub AddRegistry4WordAddin2()
        Using wordKey As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Office\Word\Addins\WordAddIn_TAD.Connect")
            wordKey.SetValue("FriendlyName", "WordAddIn_TAD", RegistryValueKind.String)
            wordKey.SetValue("Description", "Add ThesesAssistDrawer to Word Ribbon.", RegistryValueKind.String)
            wordKey.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            wordKey.SetValue("CommandLineSafe", 1, RegistryValueKind.DWord)
            wordKey.SetValue("AddinUrl", "file:///" & curDir.Replace("\", "/") & "/WordRibbon/WordAddIn_TAD.dll", RegistryValueKind.String)
        End Using

    End Sub

    ''' <summary>
    ''' The Tag value "0" means install. Any other value means uninstall, which happens only after
    ''' the user confirms.
    ''' </summary>
    Private Sub ToggleAddinHook2Wps()
        Dim regAsmPath32, regAsmPath64 As String
        Dim wpsAddinPath As String
        ' Both RegAsm paths point at the .NET 4 folders under the Windows directory, e.g.
        ' C:\Windows\Microsoft.NET\Framework64\v4.0.30319\RegAsm.exe. Both must exist, so a system
        ' without the Framework64 folder stops at the message below.
        regAsmPath32 = Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\Microsoft.NET\Framework\v4.0.30319\RegAsm.exe"
        regAsmPath64 = Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\Microsoft.NET\Framework64\v4.0.30319\RegAsm.exe"
        wpsAddinPath = curDir & "\WpsRibbon\WpsAddIn_TAD.dll"
        If tsmiAddInWordRibbon.Tag = "0" Then
            If CheckFileExistence(regAsmPath32) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallFailInstallerPathNotExisted & vbCrLf & regAsmPath32, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If
            If CheckFileExistence(regAsmPath64) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallFailInstallerPathNotExisted & vbCrLf & regAsmPath64, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If
            If CheckFileExistence(wpsAddinPath) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallFailVstoPathNotExistedWPS & vbCrLf & wpsAddinPath, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If

            ' Errors reported here come from writing the batch file, starting it (including a
            ' declined elevation) or writing the registry. A RegAsm failure inside the batch is
            ' not seen, because the process is not awaited.
            Try

                RegisterDllWpsAddin(regAsmPath32, regAsmPath64)
                AddRegistry4WpsAddin1()
                AddRegistry4WpsAddin2()
            Catch ex As Exception
                TadShowMsg(ex.Message, My.Resources.TadStrings.msgInfoWPS, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            End Try
        Else
            ' Uninstalling asks first and checks that the files exist only after the user agrees.
            ' RegAsm /u needs the DLL present to unregister it.
            If TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallConfirmWPS,
                          My.Resources.TadStrings.msgPrompt,
                          MessageBoxButtons.OKCancel, MessageBoxIcon.Information, Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            If CheckFileExistence(regAsmPath32) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallFailInstallerPathNotExisted & vbCrLf & regAsmPath32, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
            If CheckFileExistence(regAsmPath64) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallFailInstallerPathNotExisted & vbCrLf & regAsmPath64, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
            If CheckFileExistence(wpsAddinPath) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallFailVstoPathNotExistedWPS & vbCrLf & wpsAddinPath, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
            ' Both Remove methods swallow their own errors, so what reaches this Catch mostly
            ' comes from writing or starting the unregister batch.
            Try
                UnregisterDllWpsAddin(regAsmPath32, regAsmPath64)
                RemoveRegistry4WpsAddin1()
                RemoveRegistry4WpsAddin2()
            Catch ex As Exception
                TadShowMsg(My.Resources.TadStrings.msgDllAddinUninstallFailWPS & vbCrLf & ex.Message, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as ToggleAddinHook2Wps, but registers in both HKCU and HKLM.
    ''' </summary>
    Private Sub ToggleAddinHook2Word()
        Dim regAsmPath32, regAsmPath64 As String
        Dim wordAddinPath As String
        regAsmPath32 = Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\Microsoft.NET\Framework\v4.0.30319\RegAsm.exe"
        regAsmPath64 = Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\Microsoft.NET\Framework64\v4.0.30319\RegAsm.exe"
        wordAddinPath = curDir & "\WordRibbon\WordAddIn_TAD.dll"
        If tsmiAddInWordRibbon.Tag = "0" Then
            If CheckFileExistence(regAsmPath32) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallFailInstallerPathNotExisted & vbCrLf & regAsmPath32, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If
            If CheckFileExistence(regAsmPath64) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallFailInstallerPathNotExisted & vbCrLf & regAsmPath64, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If
            If CheckFileExistence(wordAddinPath) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallFailVstoPathNotExistedWPS & vbCrLf & wordAddinPath, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If

            ' If the batch start or the per-user key fails, the method exits before touching HKLM.
            Try
                RegisterDllWordAddin(regAsmPath32, regAsmPath64)
                AddRegistry4WordAddin1()
            Catch ex As Exception
                TadShowMsg(ex.Message, My.Resources.TadStrings.msgInfoWord, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End Try
            ' The machine-wide entry gets its own silent Try, so a missing administrator right for
            ' HKLM does not turn a working per-user install into an error.
            Try
                AddRegistry4WordAddin2()
            Catch ex As Exception
            End Try
        Else
            If TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallConfirmWord,
                          My.Resources.TadStrings.msgPrompt,
                          MessageBoxButtons.OKCancel, MessageBoxIcon.Information, Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            If CheckFileExistence(regAsmPath32) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallFailInstallerPathNotExisted & vbCrLf & regAsmPath32, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
            If CheckFileExistence(regAsmPath64) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallFailInstallerPathNotExisted & vbCrLf & regAsmPath64, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
            If CheckFileExistence(wordAddinPath) = False Then
                TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallFailVstoPathNotExistedWPS & vbCrLf & wordAddinPath, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If

            ' Failing to unregister or to remove the per-user key stops here. Removing the HKLM
            ' key afterwards is best-effort and silent.
            Try
                UnregisterDllWordAddin(regAsmPath32, regAsmPath64)
                RemoveRegistry4WordAddin1()
            Catch ex As Exception
                TadShowMsg(My.Resources.TadStrings.msgDllAddinUninstallFailWord & vbCrLf & ex.Message, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End Try
            Try
                RemoveRegistry4WordAddin2()
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

#Region "在WPS/Word下啟動時重新指定變數"
    ''' <summary>
    ''' Acts only while photoPath still ends with SamplePic.bmp, which also matches _SamplePic.bmp.
    ''' Any other picture path is left as it is. For example, with wpsVersion True and
    ''' _SamplePic.bmp present in photoDir, photoPath becomes photoDir\_SamplePic.bmp. If the target
    ''' file is missing, the current path stays.
    ''' </summary>
    Private Sub ChangePhotoPathAfterVersionSwitch()
        If Not photoPath.EndsWith("SamplePic.bmp") Then Exit Sub
        Dim tmpStr As String
        If wpsVersion Then
            tmpStr = Path.Combine(photoDir, "_SamplePic.bmp")
        Else
            tmpStr = Path.Combine(photoDir, "SamplePic.bmp")
        End If
        If File.Exists(tmpStr) Then photoPath = tmpStr
    End Sub

    ''' <summary>
    ''' Picks the sample picture by the same rule as ChangePhotoPathAfterVersionSwitch, and calls
    ''' ChangeBkImage only when the new file exists and the path was changed.
    ''' </summary>
    Private Sub ChangeBkImageAfterVersionSwitch()
        If Not photoPath.EndsWith("SamplePic.bmp") Then Exit Sub
        Dim tmpStr As String
        If wpsVersion Then
            tmpStr = Path.Combine(photoDir, "_SamplePic.bmp")
        Else
            tmpStr = Path.Combine(photoDir, "SamplePic.bmp")
        End If
        If File.Exists(tmpStr) Then
            photoPath = tmpStr
            ChangeBkImage()
        End If
    End Sub

    ''' <summary>
    ''' Only a prize window that exists and is visible is moved and repainted.
    ''' </summary>
    Private Sub PrizeAdjust()
        If Not IsNothing(prizeForm) AndAlso prizeForm.Visible Then
            prizeForm.AdjustMyLoc()
            prizeForm.ChangeBkImage()
        End If

    End Sub
    ''' <summary>
    ''' Shows the prize window only when PrizeType is not 0, the user has not closed it, and the
    ''' drawer is open with its GUI visible. The form is created once with this form as its owner,
    ''' and later calls only make it visible again.
    ''' </summary>
    Private Sub PrizeShow()
        If PrizeType = 0 Then Exit Sub
        If bPrizeClosedByUser Then Exit Sub
        If bDrawerOpen AndAlso isDrawerGuiVisible Then
            If IsNothing(prizeForm) Then
                prizeForm = New PrizeForm()
                prizeForm.Show(Me)
            Else
                prizeForm.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides the window but keeps the instance, so PrizeShow can bring it back.
    ''' </summary>
    Private Sub PrizeHide()
        If Not IsNothing(prizeForm) Then prizeForm.Visible = False
    End Sub
    ''' <summary>
    ''' Only a button window that exists and is visible is repositioned and resized.
    ''' </summary>
    Private Sub ButtonAdjust()
        If Not IsNothing(buttonForm) AndAlso buttonForm.Visible Then buttonForm.AdjustMyLocAndSize()
    End Sub
    ''' <summary>
    ''' Returns early when ShowButtons is False or a user skin is active. Otherwise it creates the
    ''' button window once with this form as owner, and later only makes it visible.
    ''' </summary>
    Friend Sub ButtonShow()
        If ShowButtons = False Then Exit Sub
        If bUserSkin Then Exit Sub
        If bDrawerOpen AndAlso isDrawerGuiVisible Then
            If IsNothing(buttonForm) Then
                buttonForm = New ButtonForm()
                buttonForm.Show(Me)
            Else
                buttonForm.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works like ButtonShow except that it ignores bUserSkin, so the buttons also appear while a
    ''' user skin is active.
    ''' </summary>
    Friend Sub ButtonShow2()
        If ShowButtons = False Then Exit Sub
        If bDrawerOpen AndAlso isDrawerGuiVisible Then
            If IsNothing(buttonForm) Then
                buttonForm = New ButtonForm()
                buttonForm.Show(Me)
            Else
                buttonForm.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides the window but keeps the instance, so ButtonShow can bring it back.
    ''' </summary>
    Private Sub ButtonHide()
        If Not IsNothing(buttonForm) Then buttonForm.Visible = False
    End Sub

#End Region

#Region "各種有關選擇的檢查"

    ''' <summary>
    ''' A zero cell count and an exception while reading Selection.Cells are treated the same way:
    ''' the auto-switch window is hidden, the message is shown, and False is returned.
    ''' </summary>
    Private Function IsSelInTabCells() As Boolean
        Try
            If wdObj.Selection.Cells.Count = 0 Then
                If Not IsNothing(autoSwitchRngForm) Then autoSwitchRngForm.Visible = False
                ShowMsgSelNotInTabCells()
                Return False
            End If
        Catch ex As Exception
            If Not IsNothing(autoSwitchRngForm) Then autoSwitchRngForm.Visible = False
            ShowMsgSelNotInTabCells()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns False, after showing a message, when Word has no open documents or when the call on
    ''' wdObj throws.
    ''' </summary>
    Private Function IsWdObjActive() As Boolean
        Try
            If wdObj.Documents.Count = 0 Then
                ShowMsgDrawerNotWorkProperly()
                Return False
            End If
        Catch ex As Exception
            ShowMsgDrawerNotWorkProperly()
            Return False
        End Try
        Return True
    End Function

#End Region

End Class
