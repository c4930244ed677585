Imports System.IO
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Word = Microsoft.Office.Interop.Word
Imports Office = Microsoft.Office.Core
Imports ThesesAssistDrawer.ModTypeDef

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the settings file that InitStore opens inside mruDir.
    ''' </summary>
    Private Const MruFileName As String = "mru_tad.xdat"
    ''' <summary>
    ''' Capacity handed to the Mru constructor. InitMruPics fills the favourites menu from the queue
    ''' and hides any menu item past the queue's count.
    ''' </summary>
    Private Const MruItemCount As Integer = 10
    ''' <summary>
    ''' Evaluated once per type. It gates the low-level hooks, the auto-start registry update and
    ''' the SendInput path in SetForegroundWindowInternal, so other platforms skip those calls.
    ''' </summary>
    Private Shared ReadOnly onWindows As Boolean = (Environment.OSVersion.Platform = PlatformID.Win32NT)

    ''' <summary>
    ''' Handles from SetWindowsHookEx. IntPtr.Zero means no hook is installed, and RemoveHooks
    ''' unhooks only non-zero handles before clearing both.
    ''' </summary>
    Private hMouseHook, hKeyboardHook As IntPtr
    ''' <summary>
    ''' 钩子安装期间必须一直引用这两个委托，否则会被回收。
    ''' </summary>
    Private mouseHookProc As LowLevelMouseHookProc
    Private keyboardHookProc As KBDLLHookProc
    ''' <summary>
    ''' Set False on middle-button down and True once the wheel is used while the middle button is
    ''' held. The middle-button up that ends a wheel gesture therefore does not also pop up the
    ''' drawer.
    ''' </summary>
    Private mmbWheeled As Boolean

#Region "构造与启动"
    ''' <summary>
    ''' 独立运行的抽屉（My.Application 的启动窗体）。数据文件夹、设置与注册检查在 Load 中进行。
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The first instance created becomes TAD.mf. MainForm_Load assigns it again for the
        ' standalone form.
        If IsNothing(TAD.mf) Then TAD.mf = Me
        curDir = Application.StartupPath
        ' Settings live under the roaming application-data folder in a subfolder named after the
        ' assembly version, so each version keeps its own data.
        mruDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                              "QuateVia", "ThesesAssistDrawer", GetType(MainForm).Assembly.GetName().Version.ToString())
        ' Runs after mruDir is set, because InitStartVars builds photoDir from it.
        InitStartVars()
    End Sub

    ''' <summary>
    ''' 由 Word 加载项在其进程中创建（Connect.InitAddin）：不显示窗体，随即读入设置；
    ''' 注册检查由加载项调用 RegTryAddin，随后 PrepareAddin。
    ''' </summary>
    Public Sub New(ByVal tadDir As String, ByVal userDataDir As String, ByVal wps As Boolean,
                   ByVal app As Word.Application, ByVal ribbon As Office.IRibbonUI)
        InitializeComponent()
        ' The add-in instance always replaces TAD.mf, unlike the standalone constructor.
        TAD.mf = Me
        ' With this flag set, MainForm_Load and MainForm_FormClosing return at once, so the add-in
        ' path does its own setup here and its own saving in DisposeAddin.
        created4mRibbon = True
        wpsVersion = wps
        created4mWpsRibbon = wps
        created4mWordRibbon = Not wps
        ' Only the ribbon variable for the host actually in use is filled.
        If wps Then wpsRibbon = ribbon Else wordRibbon = ribbon
        wdObj = app
        curDir = tadDir
        mruDir = userDataDir
        InitStartVars()
        ' Settings are read in the constructor here because Load exits early for an add-in
        ' instance.
        InitStore()
    End Sub

    ''' <summary>
    ''' 两种启动共用：界面语言版本、网址、照片文件夹、屏幕缩放、样式名数组与键名、字号对照表。
    ''' </summary>
    Private Sub InitStartVars()
        enVersion = False '中文版
        urlHome = My.Settings.UrlHome
        urlHome2 = My.Settings.UrlHome2
        ' The trailing separator lets InitMruPics build a photo path by plain concatenation with
        ' the item name.
        photoDir = Path.Combine(mruDir, "Photos") & Path.DirectorySeparatorChar
        Using g As Graphics = CreateGraphics()
            ' Scale factors are relative to 96 DPI. At 144 DPI they are 1.5, and ChangeBkImage's
            ' fallback border becomes 4 × 1.5 = 6 pixels wide.
            scaleDpi = g.DpiX / 96
            scaleDpi2 = g.DpiY / 96
        End Using
        ' Upper bounds give 9 heading names (0–8), 5 user caption names and 3 appendix heading
        ' names. The 0–8 and 0–2 loops in InitBuiltinStyleNames depend on these sizes.
        ReDim snHeading(8), snHeadingUser(8), snCaptionUser(4), snAppendixHead(2)
        isDrawerPopUpAllowed = True
        numTries4ChkData = 5
        FillDicKeyCode()
        FillDicFontSize()
    End Sub

    ''' <summary>
    ''' 建立数据文件夹（首次运行时 Mru 在其中写入默认设置），读入设置与星轮、模板的样式名。
    ''' </summary>
    Private Sub InitStore()
        ' CreateDirectory does nothing for a folder that already exists, so this is harmless on
        ' later runs.
        Directory.CreateDirectory(mruDir)
        Directory.CreateDirectory(photoDir)
        mruObj = New Mru(Path.Combine(mruDir, MruFileName), MruItemCount)
        InitProps()
        PlanetWheelSetups = GetPlanetWheelSetups()
        UpdateUserStyleNames()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' An add-in instance was already initialised by its constructor and needs none of the
        ' standalone start-up below.
        If created4mRibbon Then Exit Sub
        TAD.mf = Me
        SetCulture()
        CreateAppMutex()
        InitStore()
        RegTry()

        ' Starting with the argument AddinWord forces Word mode. Otherwise the saved WpsVersion
        ' element decides, and CBool accepts its true/false text.
        If My.Application.CommandLineArgs.Contains("AddinWord") Then
            wpsVersion = False
        Else
            wpsVersion = CBool(mruObj.mruXElem.Element("WpsVersion").Value)
        End If
        InitDrawerUi()
        InstallHooks()
        isMeLoaded = True
        ' Registry auto-start exists only on Windows.
        If onWindows Then UpdateRegistry4AutoStart(AutoStart)
        ' BeginInvoke queues AttachAndShowDrawer on the message loop, so it runs after Load has
        ' returned rather than inside it.
        BeginInvoke(New MethodInvoker(AddressOf AttachAndShowDrawer))
    End Sub

    ''' <summary>
    ''' 菜单、按钮与图片按设置显示；抽屉先藏到托盘，连上 Word 后由 OpenDrawer 显示。
    ''' </summary>
    Private Sub InitDrawerUi()
        UpdateText4SwitchWord2Wps()
        ShowFuncButtons()
        ToggleCtrl4EditRefs(RefListPara)
        ToggleCtrl4RecordRef(AutoInsertRef)
        UpdateTooltip4BifuncBtns()
        UpdateTooltip4BifuncTsmis()
        UpdateTsmiRefFormat()
        UpdateTooltip4RefFormatTsmis()
        ToggleCtrl4NavSelect()
        ToggleCtrl4LockAspect()
        ' Must run before ChangeBkImage, because it sets photoPath and bPicFileNotFound, which the
        ' background drawing reads.
        InitMruPics()
        ChangePhotoPathAfterVersionSwitch()
        Me.BackColor = Color.FromArgb(FormColor)
        Me.BackgroundImageLayout = ImageLayout.Stretch
        ChangeBkImage()
        ' Computed after the background and layout are set, because the corner position subtracts
        ' the form's current Width and Height.
        oriDrawerLoc = GetDrawerStartLoc()
        Me.Location = oriDrawerLoc
    End Sub

    Private Sub AttachAndShowDrawer()
        ' The form is marked hidden first, so DrawerOpenCloseSwitch starts from a consistent
        ' hidden state.
        Me.Visible = False
        isDrawerGuiVisible = False
        DrawerOpenCloseSwitch()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The add-in instance saves through DisposeAddin instead.
        If created4mRibbon Then Exit Sub
        RemoveHooks()
        ' mruObj is Nothing when InitStore never ran, and then there is nothing to save.
        If Not IsNothing(mruObj) Then
            UpdateMru()
            UpdateMruXmlFile()
        End If
        If Not IsNothing(appMutex) Then DisposeAppMutex()
        ' Hiding the tray icon here stops it lingering in the notification area after exit.
        NotifyIcon1.Visible = False
    End Sub

    ''' <summary>
    ''' 收藏夹下拉菜单按设置中的图片队列显示，当前图片为已勾选的一项。
    ''' </summary>
    Private Sub InitMruPics()
        ' i walks the Mru queue in step with the fixed set of menu items. Items beyond the queue
        ' length are hidden.
        Dim i As Integer = 0
        photoPath = ""
        For Each item As ToolStripMenuItem In tsmiMruPics.DropDownItems
            If i < mruObj.mruQue.Count Then
                Dim vp As Mru.ValuePair = mruObj.mruQue.ElementAt(i)
                item.Text = vp.Name
                item.Checked = (vp.State = 1)
                item.Visible = True
                ' If several queued items have State 1, the last one checked sets photoPath.
                If vp.State = 1 Then photoPath = photoDir & vp.Name
            Else
                item.Visible = False
            End If
            i += 1
        Next
        ' The result is cached for ChangeBkImage, which still checks File.Exists itself before
        ' opening the file.
        bPicFileNotFound = Not File.Exists(photoPath)
    End Sub

    ''' <summary>
    ''' DrawerStartPos：0 左上、1 右上、2 左下、3 右下（设置窗体中 pnlScreen 的四个角）。
    ''' </summary>
    Private Function GetDrawerStartLoc() As Point
        Dim wa As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Even positions use the left edge and positions below 2 use the top edge. For example,
        ' position 3 gives 3 Mod 2 = 1, so the right edge, and 3 < 2 is false, so the bottom: the
        ' bottom-right corner.
        Dim x As Integer = If(DrawerStartPos Mod 2 = 0, wa.Left, wa.Right - Me.Width)
        Dim y As Integer = If(DrawerStartPos < 2, wa.Top, wa.Bottom - Me.Height)
        Return New Point(x, y)
    End Function

    Private Sub FillDicKeyCode()
        dicKeyCode.Clear()
        ' Keys.A through Keys.Z have the codes of the capital letters, so ChrW(k) yields the
        ' letter itself.
        For k As Integer = Keys.A To Keys.Z
            dicKeyCode(CUShort(k)) = ChrW(k).ToString
        Next
        For k As Integer = 0 To 9
            ' Keys.D0–D9 and NumPad0–NumPad9 are consecutive codes, so an offset from the first
            ' key reaches each digit.
            dicKeyCode(CUShort(Keys.D0 + k)) = k.ToString
            dicKeyCode(CUShort(Keys.NumPad0 + k)) = "Num " & k
        Next
        For k As Integer = 1 To 24
            ' F1 through F24 are consecutive as well, and are labelled F1 … F24.
            dicKeyCode(CUShort(Keys.F1 + k - 1)) = "F" & k
        Next
        ' A flat array of key/label pairs typed as Object, because it mixes Keys and String. It
        ' must keep an even length for the Step 2 loop below.
        Dim others = {Keys.Add, "Num +", Keys.Subtract, "Num -", Keys.Multiply, "Num *", Keys.Divide, "Num /",
                      Keys.Tab, "Tab", Keys.Escape, "Esc", Keys.Home, "Home", Keys.End, "End", Keys.Insert, "Insert",
                      Keys.Delete, "Delete", Keys.Back, "Backspace", Keys.CapsLock, "CapsLock", Keys.NumLock, "NumLock",
                      Keys.Enter, "Enter", Keys.Space, "Space", Keys.PageUp, "PageUp", Keys.PageDown, "PageDown",
                      Keys.Up, "UpArrow", Keys.Down, "DownArrow", Keys.Left, "LeftArrow", Keys.Right, "RightArrow",
                      Keys.OemSemicolon, ";", Keys.Oemplus, "=", Keys.Oemcomma, ",", Keys.OemMinus, "-", Keys.OemPeriod, ".",
                      Keys.OemQuestion, "/", Keys.Oemtilde, "`", Keys.OemOpenBrackets, "[", Keys.OemPipe, "\",
                      Keys.OemCloseBrackets, "]", Keys.OemQuotes, "'"}
        For i As Integer = 0 To others.Length - 1 Step 2
            ' The indexer overwrites any existing entry, so a repeated code keeps the last label
            ' instead of throwing.
            dicKeyCode(CUShort(others(i))) = CStr(others(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' 中文字号与磅值；键的写法同设置中的字号，如“小四(12)”。
    ''' </summary>
    Private Sub FillDicFontSize()
        ' A fresh dictionary on every call. Add would throw if names contained a duplicate.
        dicFontSize = New Dictionary(Of String, Single)
        Dim names = {"初号", "小初", "一号", "小一", "二号", "小二", "三号", "小三", "四号", "小四", "五号", "小五", "六号", "小六", "七号", "八号"}
        ' The array is inferred as Double because of 10.5 and runs parallel to names, 16 entries
        ' each. Invariant formatting gives keys such as 五号(10.5) and 小四(12), with the point value
        ' stored as Single.
        Dim points = {42, 36, 26, 24, 22, 18, 16, 15, 14, 12, 10.5, 9, 7.5, 6.5, 5.5, 5}
        For i As Integer = 0 To names.Length - 1
            dicFontSize.Add(names(i) & "(" & points(i).ToString(CultureInfo.InvariantCulture) & ")", CSng(points(i)))
        Next
    End Sub
#End Region

#Region "连接 Word / WPS"
    ''' <summary>
    ''' Marshal.GetActiveObject 在 Mono 上未实现：此时以同一 ProgId 经 CreateObject 取得本进程中的
    ''' Word；找不到时照常以 COMException 报告，由调用处显示“未找到运行中的 Word”。
    ''' </summary>
    Private Function GetActiveWdObj(ByVal progId As String) As Object
        ' A COMException from GetActiveObject, for example when Word is not running, is not caught
        ' here and reaches the caller.
        Try
            Return Marshal.GetActiveObject(progId)
        Catch ex As NotImplementedException
            Try
                ' Reached only where GetActiveObject throws NotImplementedException.
                Return CreateObject(progId)
            Catch cex As Exception
                ' Any failure of the fallback is rethrown as COMException, so callers need to
                ' handle only one exception type.
                Throw New COMException(cex.Message)
            End Try
        End Try
    End Function

    Private Sub InitVars4WordInterop()
        ' enVersion is set False in InitStartVars, so the English names apply only if it is
        ' switched on elsewhere.
        If enVersion Then
            ' The heading and appendix prefixes end with a space, so the loops below produce names
            ' such as Heading 1 … Heading 9.
            InitBuiltinStyleNames("Normal", "Heading ", "Caption", "Header", "Footer", "Endnote Text", "References", "Appendix Heading ")
        Else
            InitBuiltinStyleNames(My.Resources.TadStrings.mruNormal, "标题 ", My.Resources.TadStrings.mruCaption,
                                  My.Resources.TadStrings.mruHeader, My.Resources.TadStrings.mruFooter, "尾注文本", "参考文献", "附录标题 ")
        End If
    End Sub

    ''' <summary>
    ''' WPS 只有中文样式名。
    ''' </summary>
    Private Sub InitVars4WpsInterop()
        InitBuiltinStyleNames(My.Resources.TadStrings.mruNormal, "标题 ", My.Resources.TadStrings.mruCaption,
                              My.Resources.TadStrings.mruHeader, My.Resources.TadStrings.mruFooter, "尾注文本", "参考文献", "附录标题 ")
    End Sub

    ''' <summary>
    ''' 内置样式名；用户样式名中为空的随后以它们补齐（ModifyUserStyleNames）。
    ''' </summary>
    Private Sub InitBuiltinStyleNames(ByVal normal As String, ByVal headingPrefix As String, ByVal caption As String,
                                      ByVal header As String, ByVal footer As String, ByVal endnoteText As String,
                                      ByVal refList As String, ByVal appendixPrefix As String)
        ' Writes into the arrays sized in InitStartVars, so InitStartVars must have run first.
        snNormal = normal
        snCaption = caption
        snHeader = header
        snFooter = footer
        snEndnoteText = endnoteText
        snRefList = refList
        For i As Integer = 0 To 8
            ' The prefix is concatenated with i + 1; for example, 标题 plus 1 gives 标题 1 for index
            ' 0.
            snHeading(i) = headingPrefix & (i + 1)
        Next
        For i As Integer = 0 To 2
            snAppendixHead(i) = appendixPrefix & (i + 1)
        Next
        ' Called only after every built-in name is set, because the user names are filled from
        ' them.
        ModifyUserStyleNames()
    End Sub

    ''' <summary>
    ''' 抽屉打开：连上 Word 之后显示抽屉，并备好设置窗体。
    ''' </summary>
    Private Sub OpenDrawer()
        ' Set before ChangeBkImage, because the frame resource name ends in _o or _c according to
        ' bDrawerOpen.
        bDrawerOpen = True
        tsmiOpenDrawer.Checked = True
        tsmiOpenDrawer2.Checked = True
        ' The settings form is created once and then reused across open and close.
        If IsNothing(setUpForm) Then CreateSetupForm()
        ChangeBkImage()
        ' The switch is passed the current visibility and is called only while the drawer is
        ' hidden; CloseDrawer does the reverse.
        If Not isDrawerGuiVisible Then DrawerShowHideSwitch(isDrawerGuiVisible)
    End Sub

    Private Sub CloseDrawer()
        If isDrawerGuiVisible Then DrawerShowHideSwitch(isDrawerGuiVisible)
        bDrawerOpen = False
        tsmiOpenDrawer.Checked = False
        tsmiOpenDrawer2.Checked = False
        ' Redrawn after bDrawerOpen is False, so the closed frame is chosen.
        ChangeBkImage()
        wdObj = Nothing
    End Sub

    Private Sub CreateSetupForm()
        setUpForm = New SetUpForm()
        ' TAD.sf is kept pointing at the same form, and DisposeAddin clears both together.
        TAD.sf = setUpForm
    End Sub

    ''' <summary>
    ''' 加载项卸载时（Connect.OnDisconnection）：保存设置，释放设置窗体与 Word。
    ''' </summary>
    Public Sub DisposeAddin()
        ' The same save as in FormClosing, which returns early for add-in instances.
        If Not IsNothing(mruObj) Then
            UpdateMru()
            UpdateMruXmlFile()
        End If
        If Not IsNothing(setUpForm) Then
            setUpForm.Dispose()
            setUpForm = Nothing
            TAD.sf = Nothing
        End If
        wdObj = Nothing
    End Sub

    ''' <summary>
    ''' 功能区“注册”：与“关于”窗体的注册按钮相同，已注册时只提示。
    ''' </summary>
    Public Sub AddinRegisterTAD()
        ' The message title names the current host, WPS or Word.
        Dim title As String = CStr(IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord))
        ' Order of checks: already registered or trial registration first, then an already-open
        ' registration form, and only otherwise a new modal form.
        If Registered OrElse RegWhileTryIt Then
            TadShowMsg(My.Resources.TadStrings.msgAlreadyReged, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Not IsNothing(regTryForm) Then
            TadShowMsg(My.Resources.TadStrings.msgRegistrationTrialFormAlreadyOpened, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Set before the dialog opens, so the form can tell it was opened from here.
            registeringWhileTry = True
            regTryForm = New RegistrationTrialForm("", "", "")
            TadShowDialog(regTryForm)
            ' The dialog has closed by this point, so the form is disposed and the reference
            ' cleared, which lets the check above allow a new one.
            DisposeFormAndEmptySpace(regTryForm)
        End If
    End Sub
#End Region

#Region "抽屉外观与声音"
    ''' <summary>
    ''' 抽屉背景：收藏夹中的当前图片，外加按材质、横竖、角度与开合选取的相框图
    ''' （如 wood_l_d3_o）；没有相框图时以材质颜色画边框。
    ''' </summary>
    Friend Sub ChangeBkImage()
        ' Math.Max keeps the bitmap at least 1×1, because Bitmap rejects a zero width or height,
        ' as when the client area is empty.
        Dim bmp As New Bitmap(Math.Max(ClientSize.Width, 1), Math.Max(ClientSize.Height, 1))
        Dim rect As New Rectangle(Point.Empty, bmp.Size)
        Dim mats = {"paint1", "paint2", "wood", "copper", "silver", "gold"}
        Dim matColors = {Color.SteelBlue, Color.IndianRed, Color.SaddleBrown, Color.Chocolate, Color.Silver, Color.Goldenrod}
        ' DrawerMat values 0–4 are kept. Any other value, 5 included, falls back to index 5, gold.
        Dim mat As Integer = IIf(DrawerMat >= 0 AndAlso DrawerMat < 5, DrawerMat, 5)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.FromArgb(FormColor))
            If Not bPicFileNotFound AndAlso File.Exists(photoPath) Then
                ' The photo is read through a stream that is closed right after drawing, so the
                ' file is not left open while the form uses the composed bitmap.
                Using fs As New FileStream(photoPath, FileMode.Open, FileAccess.Read), img As Image = Image.FromStream(fs)
                    g.DrawImage(img, rect)
                End Using
            End If
            ' For example, material 2 (wood), landscape, PhotoFrmPos 1 and an open drawer give
            ' wood_l_d3_o.
            Dim frameName As String = mats(mat) & If(PhotoFrmPortrait, "_p_d", "_l_d") & (PhotoFrmPos * 3) & If(bDrawerOpen, "_o", "_c")
            ' GetObject returns Nothing for an unknown resource name, and TryCast gives Nothing
            ' for a non-image, so either case takes the border fallback.
            Dim frame As Image = TryCast(My.Resources.Resources.ResourceManager.GetObject(frameName), Image)
            If IsNothing(frame) Then
                Using p As New Pen(matColors(mat), 4 * scaleDpi)
                    ' Width − 1 and Height − 1 keep the right and bottom edges of the rectangle
                    ' inside the bitmap.
                    g.DrawRectangle(p, rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                End Using
            Else
                g.DrawImage(frame, rect)
            End If
        End Using
        ' The old image is disposed only after the new one is assigned, so the form never holds a
        ' disposed background.
        Dim oldImg As Image = Me.BackgroundImage
        Me.BackgroundImage = bmp
        If Not IsNothing(oldImg) Then oldImg.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the whole image as a test. GDI+ reports an unsupported format as OutOfMemoryException
    ''' or ArgumentException; other exceptions, such as a missing file, are not caught.
    ''' </summary>
    Private Function IsFileInImageFormat(ByVal filePath As String) As Boolean
        Try
            Using img As Image = Image.FromFile(filePath)
            End Using
            Return True
        Catch ex As OutOfMemoryException
            Return False
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 抽屉显示时播放用户皮肤的声音（与皮肤图片同名的 wav）。
    ''' </summary>
    Private Sub PlayAudio()
        ' Plays only when drawer audio is on, a user skin is active and its sound file exists.
        If Not DrawerAudio OrElse Not bUserSkin OrElse Not File.Exists(UserSkinAudioPath) Then Exit Sub
        Try
            ' Background mode returns immediately, and playback errors are ignored so a bad sound
            ' file cannot disturb the drawer.
            My.Computer.Audio.Play(UserSkinAudioPath, AudioPlayMode.Background)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub StopPlayAudio()
        Try
            My.Computer.Audio.Stop()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "模板设置的读入"
    Private Function GetThesisTemplateSetups() As List(Of TemplateSetup)
        Dim setups As New List(Of TemplateSetup)
        ' One TemplateSetup per child element, in document order, each read with its Caption
        ' attribute.
        For Each xTS As XElement In mruObj.mruXElem.Element("ThesisTemplateSetups").Elements
            Dim ts As New TemplateSetup
            AssignTemplateSetup(ts, xTS, True)
            setups.Add(ts)
        Next
        Return setups
    End Function

    ''' <summary>
    ''' 按 Mru.CreateXElem4ThesisTemplateSetup 的格式把 xTS 读入 ts；withCaption 为 True 时
    ''' 模板名取自 Caption 属性。元素名与字段名相同（不分大小写），缺少的元素保留默认值。
    ''' </summary>
    Public Sub AssignTemplateSetup(ByRef ts As TemplateSetup, ByVal xTS As XElement, ByVal withCaption As Boolean)
        ' Without withCaption the existing caption in ts is left as it is.
        If withCaption Then ts.caption = xTS.Attribute("Caption").Value
        ' Each section is optional. ReadXFields returns the new default object unchanged when the
        ' element is absent.
        ts.heading1Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl1Heading"))
        ts.heading2Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl2Heading"))
        ts.heading3Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl3Heading"))
        ts.heading4Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl4Heading"))
        ts.heading5Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl5Heading"))
        ts.heading6Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl6Heading"))
        ts.heading7Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl7Heading"))
        ts.heading8Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl8Heading"))
        ts.heading9Style = ReadXFields(New ThesisHeadingStyle, xTS.Element("Lvl9Heading"))
        ' TocLvl is read directly with CInt, not through ReadXFields.
        ts.tocLvl = CInt(xTS.Element("TocLvl").Value)
        ' Nine TOC styles, indices 0–8, read from Lvl1Toc through Lvl9Toc.
        ReDim ts.tocStyles(8)
        For i As Integer = 0 To 8
            ts.tocStyles(i) = ReadXFields(New ThesisTocStyle, xTS.Element("Lvl" & (i + 1) & "Toc"))
        Next
        ts.normalStyle = ReadXFields(New ThesisNormalStyle, xTS.Element("NormalText"))
        ts.headerStyle = ReadXFields(New ThesisHeaderStyle, xTS.Element("HeaderText"))
        ts.footerStyle = ReadXFields(New ThesisFooterStyle, xTS.Element("FooterText"))
        ts.refsListStyle = ReadXFields(New ThesisParaStyle, xTS.Element("RefsList"))
        Dim xAH As XElement = xTS.Element("AppendixHead")
        ts.appendixHeadStyle = ReadXFields(New ThesisHeadingStyle, xAH)
        ' NumStyleLegal has no same-named field, so ReadXFields skips it and it is copied here
        ' into modiOnlySelf.
        If Not IsNothing(xAH) AndAlso Not IsNothing(xAH.Element("NumStyleLegal")) Then
            ts.appendixHeadStyle.modiOnlySelf = CBool(xAH.Element("NumStyleLegal").Value)
        End If
        ts.thesisMargins = ReadXFields(New ThesisMargins, xTS.Element("Margins"))
        ts.pageLayout = ReadXFields(New ThesisPageLayout, xTS.Element("PageLayout"))
        ts.pageNum = ReadXFields(New ThesisPageNum, xTS.Element("PageNum"))
        ts.templateComponents = ReadXFields(New ThesisTemplateComponents, xTS.Element("TemplateComponents"))
        ts.chapSec = ReadXFields(New ThesisChapSec, xTS.Element("ChapSec"))
        Dim xCap As XElement = xTS.Element("ThesisCaption")
        ts.thesisCaption = ReadXFields(New ThesisCaption, xCap)
        With ts.thesisCaption
            ' Two parameter sets each for figures and tables, read from CapParsForFig0/1 and
            ' CapParsForTab0/1. They are nested elements, which ReadXFields skips in the
            ' ThesisCaption pass above.
            For i As Integer = 0 To 1
                .capParsForFig(i) = ReadXFields(New CaptionParamsForFigAndTab, xCap.Element("CapParsForFig" & i))
                .capParsForTab(i) = ReadXFields(New CaptionParamsForFigAndTab, xCap.Element("CapParsForTab" & i))
            Next
            .capParsForEqu = ReadXFields(New CaptionParamsForEqu, xCap.Element("CapParsForEqu"))
            .bilinForFig = ReadXFields(New BilinForFigAndTab, xCap.Element("BilinForFig"))
            .bilinForTab = ReadXFields(New BilinForFigAndTab, xCap.Element("BilinForTab"))
        End With
        ts.thesisFootNotes = ReadXFields(New ThesisFootNotes, xTS.Element("ThesisFootNotes"))
        ts.thesisCrossRefs = ReadXFields(New ThesisCrossRefs, xTS.Element("ThesisCrossRefs"))
        ts.thesisRefs = ReadXFields(New ThesisRefs, xTS.Element("ThesisRefs"))
        ts.threeLineTab = ReadXFields(New ThreeLineTable, xTS.Element("ThreeLineTab"))
    End Sub

    ''' <summary>
    ''' 把 x 的各个叶子元素写入 target 的同名字段：数值按 InvariantCulture（XElement 写出的格式），
    ''' 布尔值为 true/false 或 True/False。
    ''' </summary>
    Private Shared Function ReadXFields(Of T)(ByVal target As T, ByVal x As XElement) As T
        If IsNothing(x) Then Return target
        For Each e As XElement In x.Elements
            ' Nested elements are left to explicit calls like those for ThesisCaption.
            If e.HasElements Then Continue For
            ' Only public instance fields are matched, and case is ignored, so an element's casing
            ' need not match the field's.
            Dim f As FieldInfo = GetType(T).GetField(e.Name.LocalName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            ' Elements with no matching field are ignored.
            If IsNothing(f) Then Continue For
            If f.FieldType Is GetType(String) Then
                f.SetValue(target, e.Value)
            ElseIf f.FieldType Is GetType(Boolean) Then
                ' CBool on a string accepts true/false in any letter case.
                f.SetValue(target, CBool(e.Value))
            Else
                ' Numbers pass through Decimal in invariant format. 10.5 becomes 10.5 for a Single
                ' field, while 2.5 for an Integer field becomes 2, because Decimal conversion
                ' rounds half to even.
                f.SetValue(target, Convert.ChangeType(Decimal.Parse(e.Value, NumberStyles.Float, CultureInfo.InvariantCulture), f.FieldType))
            End If
        Next
        Return target
    End Function
#End Region

#Region "星轮快捷键"
    ''' <summary>
    ''' 星轮中正在编辑的行星（HighlightPlanetID）的快捷键、名称与重复次数，写入当前星轮的设置；
    ''' 退出时随 UpdateMruXmlFile 保存。
    ''' </summary>
    Friend Sub UpdateInfoSCkeys(ByVal scKeys As String)
        With ucPlanetWheel
            ' Updates both the planet control and the stored wheel setup for the highlighted
            ' planet. In the listSCkeys entry, index 0 holds the name, 1 the keys and 2 the repeat
            ' count.
            .UCplanets(.HighlightPlanetID).UpdateMyUnparsedAndParsedSCkeys(scKeys)
            PlanetWheelSetups(CurWheelSetupID).listSCkeys(.HighlightPlanetID)(1) = scKeys
        End With
    End Sub

    Friend Sub UpdateInfoSCname(ByVal scName As String)
        With ucPlanetWheel
            .UCplanets(.HighlightPlanetID).UpdateMyUnparsedSCname(scName)
            PlanetWheelSetups(CurWheelSetupID).listSCkeys(.HighlightPlanetID)(0) = scName
        End With
    End Sub

    Friend Sub UpdateInfoSCrepeat(ByVal scRepeat As String)
        With ucPlanetWheel
            .UCplanets(.HighlightPlanetID).UpdateMyUnparsedSCrepeat(scRepeat)
            PlanetWheelSetups(CurWheelSetupID).listSCkeys(.HighlightPlanetID)(2) = scRepeat
        End With
    End Sub
#End Region

#Region "全局鼠标与键盘钩子（仅 Windows）"
    ''' <summary>
    ''' Standard Win32 message identifiers, compared against the wParam that the low-level hooks
    ''' receive.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100, WM_KEYUP As Integer = &H101
    Private Const WM_SYSKEYDOWN As Integer = &H104, WM_SYSKEYUP As Integer = &H105
    Private Const WM_MOUSEMOVE As Integer = &H200, WM_MOUSEWHEEL As Integer = &H20A
    Private Const WM_MBUTTONDOWN As Integer = &H207, WM_MBUTTONUP As Integer = &H208

    ''' <summary>
    ''' Two declarations of the same export that differ only in delegate type, one per hook kind.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetWindowsHookExW")>
    Private Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal lpfn As LowLevelMouseHookProc, ByVal hMod As IntPtr, ByVal dwThreadId As Integer) As IntPtr
    End Function
    <DllImport("user32.dll", EntryPoint:="SetWindowsHookExW")>
    Private Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal lpfn As KBDLLHookProc, ByVal hMod As IntPtr, ByVal dwThreadId As Integer) As IntPtr
    End Function
    ''' <summary>
    ''' Overloads of CallNextHookEx that pass each hook's structure back by reference.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function CallNextHookEx(ByVal hhk As IntPtr, ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer
    End Function
    <DllImport("user32.dll")>
    Private Shared Function CallNextHookEx(ByVal hhk As IntPtr, ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
    End Function
    <DllImport("user32.dll")>
    Private Shared Function UnhookWindowsHookEx(ByVal hhk As IntPtr) As Boolean
    End Function
    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function GetModuleHandle(ByVal lpModuleName As String) As IntPtr
    End Function
    <DllImport("user32.dll")>
    Private Shared Function SendInput(ByVal nInputs As Integer, ByVal pInputs As INPUT(), ByVal cbSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' 鼠标中键滚轮缩放图片或滚动文档（TadScale / TadScroll），弹出键或中键弹出抽屉与功能菜单（TadPopUp）。
    ''' 低级钩子只在 Windows 上有；其他平台不安装，抽屉照常工作。
    ''' </summary>
    Private Sub InstallHooks()
        If Not onWindows Then Exit Sub
        Try
            ' With the executable's own module handle and thread id 0, each low-level hook covers
            ' all threads on the desktop.
            Dim hMod As IntPtr = GetModuleHandle(Process.GetCurrentProcess().MainModule.ModuleName)
            ' The delegates are stored in fields first, and those same instances are passed to
            ' SetWindowsHookEx.
            mouseHookProc = AddressOf MouseHookCallback
            keyboardHookProc = AddressOf KeyboardHookCallback
            ' When the library or entry point is missing, the catch below swallows the error and
            ' the handles stay zero.
            hMouseHook = SetWindowsHookEx(WH_MOUSE_LL, mouseHookProc, hMod, 0)
            hKeyboardHook = SetWindowsHookEx(WH_KEYBOARD_LL, keyboardHookProc, hMod, 0)
        Catch ex As DllNotFoundException
        Catch ex As EntryPointNotFoundException
        End Try
        ' The timer handlers are attached here regardless of whether the hooks installed; calling
        ' InstallHooks a second time would attach them twice.
        AddHandler timerTadScalePic.Tick, AddressOf timerTadScalePic_Tick
        AddHandler timerTadScrollDocByLarge.Tick, AddressOf timerTadScrollDocByLarge_Tick
        AddHandler timerTadScrollDocByPage.Tick, AddressOf timerTadScrollDocByPage_Tick
    End Sub

    Private Sub RemoveHooks()
        If hMouseHook <> IntPtr.Zero Then UnhookWindowsHookEx(hMouseHook)
        If hKeyboardHook <> IntPtr.Zero Then UnhookWindowsHookEx(hKeyboardHook)
        hMouseHook = IntPtr.Zero
        hKeyboardHook = IntPtr.Zero
    End Sub

    Private Function MouseHookCallback(ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer
        ' Input is handled only while the drawer is open and no message box is showing; otherwise
        ' it goes straight to CallNextHookEx.
        If nCode >= 0 AndAlso bDrawerOpen AndAlso Not msgShowing Then
            Select Case wParam
                Case WM_MBUTTONDOWN
                    mmbWheeled = False
                Case WM_MOUSEWHEEL
                    ' Acts only with the middle button held and at least one wheel option enabled.
                    ' Returning 1 keeps the wheel message from reaching the window under the
                    ' cursor.
                    If (Control.MouseButtons And MouseButtons.Middle) = MouseButtons.Middle AndAlso (AdjustPicViaMW OrElse ScrollDocViaMW) Then
                        ' Shift has opposite effects: with Shift, TadScale uses the fast step
                        ' while TadScroll is passed False.
                        Dim withShift As Boolean = (Control.ModifierKeys And Keys.Shift) = Keys.Shift
                        If AdjustPicViaMW Then TadScale(lParam, withShift)
                        If ScrollDocViaMW Then TadScroll(lParam, Not withShift)
                        mmbWheeled = True
                        Return 1
                    End If
                Case WM_MBUTTONUP
                    ' A middle click pops up the drawer only if no wheel turn happened since the
                    ' button went down.
                    If Not mmbWheeled AndAlso IsKeyDown4PopUpDrawer() AndAlso CheckConditions4PopupDrawer() Then TadPopUp(lParam)
                Case WM_MOUSEMOVE
                    If IsModiKeyDown4PopUpDrawer() AndAlso IsMouseMoveEnough4PopUpDrawer() AndAlso CheckConditions4PopupDrawer() Then
                        ' Clearing prevKeyCode stops the later key-up of the modifier from popping
                        ' up the drawer a second time.
                        prevKeyCode = Keys.None
                        TadPopUp(lParam)
                    End If
            End Select
        End If
        ' Every message not swallowed above is passed on to the next hook.
        Return CallNextHookEx(hMouseHook, nCode, wParam, lParam)
    End Function

    ''' <summary>
    ''' 按下弹出键时记下鼠标位置（circleCenter）；单独按一下弹出键（中间没有别的键）即弹出。
    ''' </summary>
    Private Function KeyboardHookCallback(ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
        If nCode >= 0 AndAlso bDrawerOpen AndAlso Not msgShowing Then
            Dim key As Keys = CType(lParam.vkCode, Keys)
            Select Case wParam.ToInt32
                Case WM_KEYDOWN, WM_SYSKEYDOWN
                    ' A key held down repeats WM_KEYDOWN with the same code, so circleCenter is
                    ' recorded only on the first press.
                    If key <> prevKeyCode AndAlso IsModiKeyDown4PopUpDrawer(key) Then circleCenter = Control.MousePosition
                    ' Every key-down replaces prevKeyCode, so pressing another key in between
                    ' makes the pop-up key's release no longer match. For example, Ctrl down then
                    ' Ctrl up can pop up, but Ctrl down, C down, C up, Ctrl up cannot through
                    ' Ctrl.
                    prevKeyCode = key
                Case WM_KEYUP, WM_SYSKEYUP
                    If key = prevKeyCode AndAlso IsKeyPressed4PopUpDrawer() AndAlso CheckConditions4PopupDrawer() Then TadPopUp()
                    prevKeyCode = Keys.None
            End Select
        End If
        Return CallNextHookEx(hKeyboardHook, nCode, wParam, lParam)
    End Function

    ''' <summary>
    ''' 滚轮每格按百分比缩放：普通 2%，按住 Shift 时 10%；滚轮停下后由 timerTadScalePic 一次缩放。
    ''' </summary>
    Private Sub MainForm_TadScalePic(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.TadScalePic
        ' Math.Sign makes each event count as one notch, whatever the size of Delta. Three notches
        ' up add 3 × 2 = 6, that is 6 %.
        mmbCounter4Scale += Math.Sign(e.Delta) * 2
        timerTadScalePic.Start()
    End Sub

    Private Sub MainForm_TadScalePicFast(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.TadScalePicFast
        mmbCounter4Scale += Math.Sign(e.Delta) * 10
        timerTadScalePic.Start()
    End Sub

    Private Sub MainForm_TadScrollDocByLarge(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.TadScrollDocByLarge
        ' Scroll notches accumulate here, and the timer then applies the total.
        mmbCounter4Scroll += Math.Sign(e.Delta)
        timerTadScrollDocByLarge.Start()
    End Sub

    Private Sub MainForm_TadScrollDocByPage(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.TadScrollDocByPage
        mmbCounter4Scroll += Math.Sign(e.Delta)
        timerTadScrollDocByPage.Start()
    End Sub

    Private Sub MainForm_TadPopUpDrawer(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.TadPopUpDrawer
        PopUpDrawerAtCursor(e.Location)
    End Sub

    ''' <summary>
    ''' 偏移与 TadPopUp() 相同，使光标落在最近使用的命令或主功能上。
    ''' </summary>
    Private Sub MainForm_TadPopUpFuncMenu(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.TadPopUpFuncMenu
        Dim pt As Point = e.Location
        ' With a cursor at (500, 400), the menu appears at (400, 321) when recent items exist and
        ' the main function was not used last, and at (400, 388) otherwise.
        If tsmiRecentlyUsed.HasDropDownItems AndAlso Not isTsmiMainFuncUsed Then pt.Offset(-100, -79) Else pt.Offset(-100, -12)
        PopUpFuncMenuAtCursor(pt)
    End Sub

    ''' <summary>
    ''' 前台锁定时 SetForegroundWindow 会被拒绝；先送一次空的鼠标输入，本进程即获准设置前台窗口。
    ''' </summary>
    Friend Sub SetForegroundWindowInternal(ByVal hWnd As IntPtr)
        If hWnd = IntPtr.Zero Then Exit Sub
        If onWindows Then
            Dim inputs(0) As INPUT
            ' The structure size comes from Marshal.SizeOf, matching the native layout that
            ' SendInput expects.
            SendInput(1, inputs, Marshal.SizeOf(GetType(INPUT)))
            SetForegroundWindow(hWnd)
        ElseIf hWnd = Me.Handle Then
            Me.Activate()
        End If
    End Sub
#End Region

End Class
