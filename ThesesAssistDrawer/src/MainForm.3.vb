Imports System.Threading
Imports System.Net
Imports System.IO
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic

Imports ThesesAssistDrawer.ModTypeDef


Partial Public Class MainForm
  Inherits System.Windows.Forms.Form

  'is word making the ribbon tab?
  Friend created4mWordRibbon As Boolean

  'is WPS making the ribbon tab?
  Friend created4mWpsRibbon As Boolean

  'the foreground window handle just b4 pop up msgbox
  Private fgHwndB4PopUp As IntPtr

  ''' <summary>
  ''' 设置是否为wps版本
  ''' </summary>
  ''' <remarks></remarks>
  Friend wpsVersion As Boolean

  '@实现切换窗口的时候，重新定位到原来的位置
  Friend recordedLoc As Range

  '@实现切换窗口的时候，重新定位到原来的位置
  '@实现Word强制刷新样式的目录的功能
  Private prevRng As Range

  '@实现删除批注后，重新定位到原来的位置
  Private prevRng2 As Range

  '保存自动编号的准确位置
  Private autoRngLoc2 As Range

  '保存自动编号区域的准确位置
  Private autoRefLoc2 As Range

  ''' <summary>
  ''' Set to True by ActivateWdObj and ActivateWdObj2 when they take the path without a ribbon.
  ''' ActivateWdObj3 always sets it.
  ''' </summary>
  Private isWordWindowActive As Boolean

  'auto registration retry times
  Private numTries4ChkData As Integer

  ''' <summary>
  ''' Shared base address. AppWdObj and ApWdObj append a path and query string to it, so it has to
  ''' be set before either of them runs.
  ''' </summary>
  Friend Shared urlHome2 As String

  ''' <summary>
  ''' The host application that every method here talks to. DrawerOpenPrepared replaces it by
  ''' attaching to a running instance. The activation helpers hide it behind a parameter of the same
  ''' name.
  ''' </summary>
  Friend WithEvents wdObj As Word.Application

  ''' <summary>
  ''' Expects wdObj to be attached already. All five saved ranges start at the current selection.
  ''' Then fonts, language and version are read, and host-specific interop setup runs before caption
  ''' style names and the setup form. Any exception stops the remaining steps and is shown under a
  ''' caption chosen by wpsVersion.
  ''' </summary>
  Public Sub PrepareAddin()
    Try
      With wdObj.Selection
        '@实现切换窗口的时候，重新定位到原来的位置
        recordedLoc = .Range

        '@实现切换窗口的时候，重新定位到原来的位置
        '@实现Word强制刷新样式的目录的功能
        prevRng = .Range

        prevRng2 = .Range

        '保存自动编号的准确位置
        autoRngLoc2 = .Range

        '保存自动编号区域的准确位置
        autoRefLoc2 = .Range
      End With

      ArrFontNames = wdObj.FontNames
      WordLanguage = wdObj.Language
      WordVersion = wdObj.Version

      ' Host-specific setup runs before InitCaptionStyleName, in the same order as in
      ' DrawerOpenPrepared.
      If (wpsVersion) Then
        InitVars4WpsInterop()
      Else
        InitVars4WordInterop()
      End If
      InitCaptionStyleName()

      CreateSetupForm()
    Catch ex As Exception
      Dim msgTitle = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
      TadShowMsg(ex.Message, msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
    End Try
  End Sub

  ''' <summary>
  ''' Attaches to a running host and prepares the same state as PrepareAddin, returning True only
  ''' when every step succeeds. Each failure returns False and shows a message only when showMsg is
  ''' True, so a caller can probe silently. The ByRef parameter hides any member of the same name,
  ''' so the font list read later goes into the caller's variable.
  ''' </summary>
  Private Function DrawerOpenPrepared(ByRef ArrFontNames As FontNames, _
                                      showMsg As Boolean) As Boolean
    Dim wdDocsOBJ As Documents = Nothing

    ' Both branches try a primary ProgID first and, on COMException, one fallback. An
    ' InvalidCastException from either attempt is reported with its message and is not retried.
    If (wpsVersion = True) Then
      'WPS version
      Try
        wdObj = GetActiveWdObj("KWPS.Application")
        wdObj.ScreenUpdating = True
        wdDocsOBJ = wdObj.Documents
      Catch ex As COMException
        Try
          'KWPS.Application, WPS.Application
          wdObj = GetActiveWdObj("WPS.Application")
          wdObj.ScreenUpdating = True
          wdDocsOBJ = wdObj.Documents
        Catch cex As COMException
          If (showMsg) Then
            ShowMsgDrawerNotWorkProperly()
          End If
          Return False
        Catch icex As InvalidCastException
          If (showMsg) Then
            ShowMsgInterfaceCaseException(icex.Message)
          End If
          Return False
        End Try
      Catch icex As InvalidCastException
        If (showMsg) Then
          ShowMsgInterfaceCaseException(icex.Message)
        End If
        Return False
      End Try
    Else
      'Word version
      Try
        wdObj = GetActiveWdObj("Word.Application")
        wdObj.ScreenUpdating = True
        wdDocsOBJ = wdObj.Documents
      Catch ex As COMException
        Try
          'WORD.Application.16
          wdObj = GetActiveWdObj("Word.Application.16")
          wdObj.ScreenUpdating = True
          wdDocsOBJ = wdObj.Documents
        Catch cex As COMException
          If (showMsg) Then
            ShowMsgDrawerNotWorkProperly()
          End If
          Return False
        Catch icex As InvalidCastException
          If (showMsg) Then
            ShowMsgInterfaceCaseException(icex.Message)
          End If
          Return False
        End Try
      Catch icex As InvalidCastException
        If (showMsg) Then
          ShowMsgInterfaceCaseException(icex.Message)
        End If
        Return False
      End Try
    End If

    ' With no open document nothing is prepared and the method reports failure.
    If (wdDocsOBJ.Count <> 0) Then
      'For Word version, it gets exception when the document is not editable
      'For WPS version, it won't show a readonly document's Section's paras 

      'Test the doc that is not editable
      If (wpsVersion = False) Then
        ' Reading the selection's style is only a probe. The value is discarded, and a
        ' COMException is taken to mean the document cannot be edited. The WPS host skips this
        ' probe.
        Try
          Dim varTryEdit As Object = wdObj.Selection.Style
        Catch ex As COMException
          If (showMsg) Then
            ShowMsgDocNotEditable()
          End If
          Return False
        End Try
      End If

      '@目前和将来，先允许，不光有第一个文档，还有其它的文档
      Try
        With wdObj.Selection
          '@实现切换窗口的时候，重新定位到原来的位置
          recordedLoc = .Range

          '@实现切换窗口的时候，重新定位到原来的位置
          '@实现Word强制刷新样式的目录的功能
          prevRng = .Range

          prevRng2 = .Range

          '保存自动编号的准确位置
          autoRngLoc2 = .Range

          '保存自动编号区域的准确位置
          autoRefLoc2 = .Range
        End With

        ArrFontNames = wdObj.FontNames
        WordLanguage = wdObj.Language
        WordVersion = wdObj.Version

        If (wpsVersion) Then
          InitVars4WpsInterop()
        Else
          InitVars4WordInterop()
        End If
        InitCaptionStyleName()

        ' The host window is brought forward, maximized and activated before True is returned. An
        ' exception here also yields False.
        ActivateWdObj(wdObj)
        wdObj.ActiveWindow.WindowState = WdWindowState.wdWindowStateMaximize
        wdObj.ActiveWindow.Activate()

        Return True
      Catch ex As Exception
        If (showMsg) Then
          Dim msgTitle = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
          TadShowMsg(ex.Message, msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
        End If
        Return False
      End Try
    Else
      If (showMsg) Then
        ShowMsgDrawerNotWorkProperly()
      End If
      Return False
    End If
  End Function

  ''' <summary>
  ''' Scans every process that has a main window for a title starting with the active document's
  ''' name. A COMException, such as when no document is active, ends the scan at once with
  ''' IntPtr.Zero. GetWdAppProcess instead skips that process and keeps looking.
  ''' </summary>
  Private Function GetWdObjMainWindowHandle(ByVal wdObj As Word.Application) As IntPtr
    For Each menug As Process In Process.GetProcesses()
      If menug.MainWindowHandle <> 0 Then
        Dim tt As String = menug.MainWindowTitle
        Try
          If tt.StartsWith(wdObj.ActiveDocument.Name) Then
            Return menug.MainWindowHandle
          End If
        Catch cex As COMException
          Return IntPtr.Zero
        End Try
      End If
    Next
    Return IntPtr.Zero
  End Function

  ''' <summary>
  ''' strs holds three values in order: serial number, host flag and a misc code, each appended as a
  ''' query parameter.
  ''' </summary>
  Private Function AppWdObj(ByVal strs As String()) As Boolean
    Dim snStr As String = strs(0)
    Dim wordTWpsF As String = strs(1)
    Dim miscCodeStr As String = strs(2)

    Dim urlStr4CheckWebData4Trial As String
    urlStr4CheckWebData4Trial = urlHome2 & "/interaction_tad/CheckWebData4Trial.asp?Requester=ThesesAssistDrawer"
    urlStr4CheckWebData4Trial &= "&SerialNumber=" & snStr
    urlStr4CheckWebData4Trial &= "&WordTWpsF=" & wordTWpsF
    urlStr4CheckWebData4Trial &= "&Misc=" & miscCodeStr

    Dim request As WebRequest = WebRequest.Create(urlStr4CheckWebData4Trial)
    Try
      ' Each attempt waits at most 1000 ms for the response.
      request.Timeout = 1000
      Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
      Dim dataStream As Stream = response.GetResponseStream()
      Dim reader As New StreamReader(dataStream)
      Dim responseFromServer As String = reader.ReadToEnd()
      reader.Close()
      dataStream.Close()
      response.Close()

      ' Only the exact text "0" counts as a refusal: it calls UpdateMruXmlFileFnsbW with "l" and
      ' returns False. Any other reply, including an empty one, returns True and resets the retry
      ' budget to 5.
      Select Case responseFromServer
        Case "0"
          '每台机器只注册一次，注册一台可以使用两年
          UpdateMruXmlFileFnsbW("l")
          Return False

        Case Else
          numTries4ChkData = 5
          Return True
      End Select
    Catch wex As WebException
      ' Each WebException spends one retry, waits 500 ms and calls the method again while the
      ' count stays above zero. Starting from 5, five failed attempts in a row end with the
      ' message and False. Starting from 0, the first failure ends it.
      numTries4ChkData -= 1
      Thread.Sleep(500)
      If (numTries4ChkData > 0) Then
        Return AppWdObj(strs)
      End If
      ShowMsg4ChkData4TrialException()
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Uses the same request, retry and reply handling as AppWdObj. Here strs holds four values, with
  ''' a serial type between serial number and host flag, and the endpoint and failure message
  ''' differ.
  ''' </summary>
  Private Function ApWdObj(ByVal strs As String()) As Boolean
    Dim snStr As String = strs(0)
    Dim snType As String = strs(1)
    Dim wordTWpsF As String = strs(2)
    Dim miscCodeStr As String = strs(3)

    Dim urlStr4CheckWebData4Purch As String
    urlStr4CheckWebData4Purch = urlHome2 & "/interaction_tad/CheckWebData4Purch.asp?Requester=ThesesAssistDrawer"
    urlStr4CheckWebData4Purch &= "&SerialNumber=" & snStr
    urlStr4CheckWebData4Purch &= "&SnType=" & snType
    urlStr4CheckWebData4Purch &= "&WordTWpsF=" & wordTWpsF
    urlStr4CheckWebData4Purch &= "&Misc=" & miscCodeStr

    Dim request As WebRequest = WebRequest.Create(urlStr4CheckWebData4Purch)
    Try
      request.Timeout = 1000
      Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
      Dim dataStream As Stream = response.GetResponseStream()
      Dim reader As New StreamReader(dataStream)
      Dim responseFromServer As String = reader.ReadToEnd()
      reader.Close()
      dataStream.Close()
      response.Close()

      Select Case responseFromServer
        Case "0"
          '每台机器只注册一次，无论注册哪一种情况
          UpdateMruXmlFileFnsbW("l")
          Return False

        Case Else
          numTries4ChkData = 5
          Return True
      End Select
    Catch wex As WebException
      numTries4ChkData -= 1
      Thread.Sleep(500)
      If (numTries4ChkData > 0) Then
        Return ApWdObj(strs)
      End If
      ShowMsg4ChkData4PurchException()
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Restores the window saved in fgHwndB4PopUp. A zero handle means nothing was saved, and then
  ''' nothing happens.
  ''' </summary>
  Private Sub ActivateFgWndB4PopUp()
    If (fgHwndB4PopUp <> IntPtr.Zero) Then
      SetForegroundWindow(fgHwndB4PopUp)
    End If
  End Sub

  Friend Sub ActivateWdObj4()
    If Not IsNothing(wdObj) Then
      ' Activate the instance of Word.
      wdObj.Activate()
    End If
  End Sub

  ''' <summary>
  ''' Unlike ActivateWdObj2, this always activates the host and always sets isWordWindowActive.
  ''' </summary>
  Friend Sub ActivateWdObj3(ByVal wdObj As Word.Application)
    ' Activate the instance of Word.
    wdObj.Activate()

    isWordWindowActive = True
  End Sub

  ''' <summary>
  ''' On a ribbon host only activation happens, and isWordWindowActive is left unchanged. Otherwise
  ''' the host is activated only when a handle was saved before a popup, but the flag is set in
  ''' either case.
  ''' </summary>
  Friend Sub ActivateWdObj2(ByVal wdObj As Word.Application)
    If (Me.created4mWordRibbon) Then
      wdObj.Activate()
      Exit Sub
    End If

    If (Me.created4mWpsRibbon) Then
      wdObj.ActiveWindow.Activate()
      Exit Sub
    End If

    If fgHwndB4PopUp <> IntPtr.Zero Then
      SetForegroundWindow(fgHwndB4PopUp)
      wdObj.Activate()
    End If

    isWordWindowActive = True
  End Sub

  ''' <summary>
  ''' Ribbon hosts are activated through the object model and return early. Otherwise the flag is
  ''' set and the top-level window is found by class and title, the title being the active window
  ''' caption plus a host suffix. That window is then brought to the foreground, and any exception,
  ''' such as having no active window, is swallowed.
  ''' </summary>
  Friend Sub ActivateWdObj(ByVal wdObj As Word.Application)
    If (Me.created4mWordRibbon) Then
      wdObj.Activate()
      Exit Sub
    End If

    If (Me.created4mWpsRibbon) Then
      wdObj.ActiveWindow.Activate()
      Exit Sub
    End If

    isWordWindowActive = True

    Try
      Dim wdCaption As String = wdObj.ActiveWindow.Caption
      Dim hWndWdApp As IntPtr
      If (Me.wpsVersion) Then
        ' A caption ending in "*" loses its last two characters, so "Doc1 *" becomes "Doc1" before
        ' the suffix is added.
        If (wdCaption.EndsWith("*")) Then 'shown in change mode
          wdCaption = wdCaption.Substring(0, wdCaption.Length - 2)
        End If
        ' For the WPS host, each title suffix is tried with the QWidget class first and then
        ' OpusApp, stopping at the first nonzero handle.
        hWndWdApp = FindWindow("QWidget", wdCaption + " - WPS Office")
        If (hWndWdApp = IntPtr.Zero) Then
          hWndWdApp = FindWindow("OpusApp", wdCaption + " - WPS Office")
        End If

        If (hWndWdApp = IntPtr.Zero) Then
          hWndWdApp = FindWindow("QWidget", wdCaption + " - WPS 2019")
        End If
        If (hWndWdApp = IntPtr.Zero) Then
          hWndWdApp = FindWindow("OpusApp", wdCaption + " - WPS 2019")
        End If
        If (hWndWdApp = IntPtr.Zero) Then
          hWndWdApp = FindWindow("QWidget", wdCaption + " - WPS 2016")
        End If
        If (hWndWdApp = IntPtr.Zero) Then
          hWndWdApp = FindWindow("OpusApp", wdCaption + " - WPS 2016")
        End If
      Else
        ' For Word only one class and one suffix are tried.
        hWndWdApp = FindWindow("OpusApp", wdCaption + " - Word")
      End If
      SetForegroundWindow(hWndWdApp)
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Uses the same title match as GetWdObjMainWindowHandle but returns the process, or Nothing when
  ''' none matches.
  ''' </summary>
  Private Function GetWdAppProcess(ByVal wdObj As Word.Application) As Process
    For Each menug As Process In Process.GetProcesses()
      If menug.MainWindowHandle <> 0 Then
        'check caption of Word app
        Dim tt As String = menug.MainWindowTitle
        Try
          If tt.StartsWith(wdObj.ActiveDocument.Name) Then
            Return menug
          End If
        Catch cex As COMException
        End Try
      End If
    Next
    Return Nothing
  End Function

#Region "Heading and Content Related Method"

  ''' <summary>
  ''' Builds a list-level number format for the zero-based level lvlNzb, where %n stands for the
  ''' number of level n. Each placeholder can be wrapped in the text RetrieveModi returns for that
  ''' level's left and right modifiers.
  ''' </summary>
  Private Function GetHeadingNumFormatForLvlN(ByVal ttSetup As TemplateSetup, ByVal lvlNzb As Integer) As String
    'It is only for template heading setup

    Dim mosLM As String 'multiple occurence symbol at left modifier
    Dim mosRM As String 'multiple occurence symbol at right modifier

    Dim lstr As String
    Dim rstr As String
    Dim nstr As String
    Dim allStr As String = ""

    ' Indexes 0 to 8 hold heading levels 1 to 9, so lvlNzb must be in the range 0 to 8.
    Dim headingStyles(8) As ThesisHeadingStyle
    headingStyles(0) = ttSetup.heading1Style
    headingStyles(1) = ttSetup.heading2Style
    headingStyles(2) = ttSetup.heading3Style
    headingStyles(3) = ttSetup.heading4Style
    headingStyles(4) = ttSetup.heading5Style
    headingStyles(5) = ttSetup.heading6Style
    headingStyles(6) = ttSetup.heading7Style
    headingStyles(7) = ttSetup.heading8Style
    headingStyles(8) = ttSetup.heading9Style

    ' A level marked dispOnlySelf shows only its own number. With lvlNzb 2, the result is its left
    ' modifier, then "%3", then its right modifier.
    If (headingStyles(lvlNzb).dispOnlySelf = False) Then
      For lvl As Integer = 0 To lvlNzb

        ' An ancestor drops a modifier when the matching mos flag is True. An ancestor is also
        ' left out when the level after it shows only itself. For lvlNzb 3 with index 2 marked
        ' dispOnlySelf, index 1 is skipped, giving "%1", "%3", then "%4", modifiers aside.
        If (lvl < lvlNzb) Then
          mosLM = IIf(headingStyles(lvl).mosLM, "", RetrieveModi(headingStyles(lvl).leftModi))
          mosRM = IIf(headingStyles(lvl).mosRM, "", RetrieveModi(headingStyles(lvl).rightModi))
          'same as Word 2010
          If (lvlNzb > 1 AndAlso lvl < lvlNzb - 1 AndAlso _
              headingStyles(lvl + 1).dispOnlySelf = True) Then
            Continue For
          End If
          nstr = mosLM & "%" & CStr(lvl + 1) & mosRM
          allStr = allStr & nstr
        Else
          ' The target level always takes both of its modifiers, whatever its mos flags are.
          lstr = RetrieveModi(headingStyles(lvl).leftModi)
          rstr = RetrieveModi(headingStyles(lvl).rightModi)
          allStr = allStr & lstr & "%" & CStr(lvl + 1) & rstr
        End If
      Next
    Else
      lstr = RetrieveModi(headingStyles(lvlNzb).leftModi)
      rstr = RetrieveModi(headingStyles(lvlNzb).rightModi)
      allStr = lstr & "%" & CStr(lvlNzb + 1) & rstr
    End If
    'e.g.:
    '"Str2-1" ---> "第%1第%2章"
    '"Str2-1-1" ----> '"第%1第%2第%3章"
    Return allStr
  End Function

  Private Function GetHeadingNumStyle(ByVal numStyle As Integer, _
      ByVal numLegal As Boolean) As WdListNumberStyle

    ' numLegal overrides numStyle and forces legal-style numbering.
    If (numLegal) Then
      Return WdListNumberStyle.wdListNumberStyleLegal
    Else
      Return GetHeadingNumStyle(numStyle)
    End If
  End Function

  '有相同值的不同常量--》选中文数时，尽量考虑 wdListNumberStyleSimpChinNum3
  Private Function GetHeadingNumStyle(ByVal numStyle As Integer) As WdListNumberStyle

    ' Values 0 to 6 map one to one. Any other value, negatives included, falls through to
    ' SimpChinNum2.
    Select Case numStyle
      Case 0
        Return WdListNumberStyle.wdListNumberStyleArabic
      Case 1
        Return WdListNumberStyle.wdListNumberStyleNumberInCircle
      Case 2
        Return WdListNumberStyle.wdListNumberStyleUppercaseRoman
      Case 3
        Return WdListNumberStyle.wdListNumberStyleLowercaseRoman
      Case 4
        Return WdListNumberStyle.wdListNumberStyleUppercaseLetter
      Case 5
        Return WdListNumberStyle.wdListNumberStyleLowercaseLetter
      Case 6
        Return WdListNumberStyle.wdListNumberStyleSimpChinNum3
      Case Else
        Return WdListNumberStyle.wdListNumberStyleSimpChinNum2
    End Select
  End Function

  '@实现自动修正的多级缩进编号（自动修正）
  Private Sub MakeMLLheading1StartAtOne()
    ' Reapplies the list template of the first selected paragraph's style to the whole list with
    ' ContinuePreviousList set to False, so numbering restarts. A style with no list template
    ' leaves the document unchanged.
    Dim rng As Word.Selection = wdObj.Selection

    Dim styleObj As Style = rng.Paragraphs(1).Style
    Dim tt As Word.ListTemplate = styleObj.ListTemplate
    If Not IsNothing(tt) Then
      rng.Range.ListFormat.ApplyListTemplateWithLevel(tt, False, _
                                 Word.WdListApplyTo.wdListApplyToWholeList, Word.WdDefaultListBehavior.wdWord10ListBehavior)
    End If
    rng = Nothing
  End Sub

  ''' <summary>
  ''' Same as MakeMLLheading1StartAtOne but passes True, so the list carries on from the previous
  ''' list's numbering.
  ''' </summary>
  Private Sub MakeMLLheading1ContinuePrevious()
    Dim rng As Word.Selection = wdObj.Selection

    Dim styleObj As Style = rng.Paragraphs(1).Style

    Dim tt As Word.ListTemplate = styleObj.ListTemplate
    If Not IsNothing(tt) Then
      rng.Range.ListFormat.ApplyListTemplateWithLevel(tt, True, _
                                                    Word.WdListApplyTo.wdListApplyToWholeList, Word.WdDefaultListBehavior.wdWord10ListBehavior)
    End If
    rng = Nothing
  End Sub

  ''' <summary>
  ''' Find.Execute on rng moves rng onto each wildcard match, searching forward and stopping at the
  ''' range end, while orgRng keeps the starting span as the limit. Matches inside tables are
  ''' skipped, and each match is trimmed by one character at both ends. Trimmed matches that carry
  ''' list numbering get an editing permission for everyone.
  ''' </summary>
  Private Sub Find4ClearTextNum(ByVal rng As Word.Range, ByVal srchTxt As String)

    Dim rng4Num As Word.Range = rng.Duplicate
    Dim orgRng As Word.Range = rng.Duplicate

    Dim findObject As Word.Find = rng.Find

    With findObject
      .ClearFormatting()
      .Text = srchTxt
      .MatchWildcards = True
      .Forward = True
      .Wrap = WdFindWrap.wdFindStop
    End With

    While (findObject.Execute())
      rng4Num = rng.Duplicate
      If rng4Num.Tables.Count <> 0 Then
        Continue While
      End If
      ' A match covering positions 10 to 15 becomes 11 to 14. The first trimmed match that falls
      ' outside the original span ends the search.
      rng4Num.MoveStart(WdUnits.wdCharacter, 1)
      rng4Num.MoveEnd(WdUnits.wdCharacter, -1)
      If Not rng4Num.InRange(orgRng) Then
        Exit While
      End If
      If rng4Num.ListFormat.ListString = "" Then
        Continue While
      End If
      rng4Num.Editors.Add(WdEditorType.wdEditorEveryone)
    End While

    findObject = Nothing
  End Sub

  ''' <summary>
  ''' Works like Find4ClearTextNum, but only the first character is trimmed. A match with no list
  ''' numbering is widened to its whole paragraph before the permission is added.
  ''' </summary>
  Private Sub Find4SelectTextNumPara(ByVal rng As Word.Range, ByVal srchTxt As String)

    Dim rng4Num As Word.Range = rng.Duplicate
    Dim orgRng As Word.Range = rng.Duplicate

    Dim findObject As Word.Find = rng.Find

    With findObject
      .ClearFormatting()
      .Text = srchTxt
      .MatchWildcards = True
      .Forward = True
      .Wrap = WdFindWrap.wdFindStop
    End With

    While (findObject.Execute())
      rng4Num = rng.Duplicate
      If rng4Num.Tables.Count <> 0 Then
        Continue While
      End If
      rng4Num.MoveStart(WdUnits.wdCharacter, 1)
      If Not rng4Num.InRange(orgRng) Then
        Exit While
      End If
      If rng4Num.ListFormat.ListString = "" Then
        rng4Num.Expand(WdUnits.wdParagraph)
        rng4Num.Editors.Add(WdEditorType.wdEditorEveryone)
      End If
    End While

    findObject = Nothing
  End Sub

  ''' <summary>
  ''' Uses the opposite test to Find4ClearTextNum: the permission goes to trimmed matches that have
  ''' no list numbering.
  ''' </summary>
  Private Sub Find4SelectTextNum(ByVal rng As Word.Range, ByVal srchTxt As String)

    Dim rng4Num As Word.Range = rng.Duplicate
    Dim orgRng As Word.Range = rng.Duplicate

    Dim findObject As Word.Find = rng.Find

    With findObject
      .ClearFormatting()
      .Text = srchTxt
      .MatchWildcards = True
      .Forward = True
      .Wrap = WdFindWrap.wdFindStop
    End With

    While (findObject.Execute())
      rng4Num = rng.Duplicate
      If rng4Num.Tables.Count <> 0 Then
        Continue While
      End If
      rng4Num.MoveStart(WdUnits.wdCharacter, 1)
      rng4Num.MoveEnd(WdUnits.wdCharacter, -1)
      If Not rng4Num.InRange(orgRng) Then
        Exit While
      End If
      If rng4Num.ListFormat.ListString <> "" Then
        Continue While
      End If
      rng4Num.Editors.Add(WdEditorType.wdEditorEveryone)
    End While

    findObject = Nothing
  End Sub
#End Region

End Class
