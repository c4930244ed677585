''' <summary>
''' A user control that lays out up to six planet child controls evenly around a circular orbit and
''' paints the orbit as a dashed ring. It also tracks which planet is highlighted and shows an
''' editing panel for that planet's name, keys and repeat count. Setting WheelType shows the first
''' WheelType+2 planets and positions them. The OrbitSize, PlanetOrient and PlanetSize setters
''' reposition planets or recompute the derived radii. On the first Load, InitProps assigns defaults
''' through these setters, so their side effects run in that order. InitChildCtrls then prepares the
''' text boxes, except in preview instances. Showing or hiding tlpSCkeys flips mf.isEditingSCkeys.
''' </summary>
Public Class UsrCtrl_PlanetWheel
    ''' <summary>
    ''' Each member's integer value plus two is the number of visible planets; for example,
    ''' FourPlanetsWheel has value 2 and shows four planets.
    ''' </summary>
    Public Enum PlanetWheelType
        TwoPlanetsWheel
        ThreePlanetsWheel
        FourPlanetsWheel
        FivePlanetsWheel
        SixPlanetsWheel
    End Enum
    ''' <summary>
    ''' Also the reference diameter for dash scaling in Paint: at OrbitSize 190 the dashes become 12
    ''' on and 6 off.
    ''' </summary>
    Public Const MinOribitSize As Integer = 95   '实际设定的轨道直径最小值
    Public Const MinPlanetSize As Integer = 23   '实际设定的星球直径最小值
    ''' <summary>
    ''' Cleared after the first Load, so InitProps and InitChildCtrls run only once per instance.
    ''' </summary>
    Private firstLoaded As Boolean = True
    Friend manualActivated As Boolean  '是否手动激活  SINGLE TAP SHIFT / SUPERCALL 时，与 scCALL 中的 autoActivated 配合判断是否自动将行星轮恢复 ORIGIN IN CENTER
    Friend manualActivated_ID As Integer '手动激活时，所激活行星的 ID 号  SINGLE TAP SHIFT / SUPERCALL 时，用于在自动将行星轮恢复 ORIGIN IN CENTER 时设置行星轮位置与指针位置到手动激活的 ID 号对应的星球
    Friend scRepeat As Integer  '正在执行的命令所在行星需要重复的次数，仅当为 SUPERCALL 时才可能大于 1
    Friend scRepeatInterrupted As Boolean '自动重复的 SUPERCALL 是否被打断
    Friend prevFGhwnd As IntPtr  '在编辑 SC keys 时，之前活动窗口的句柄
    ''' <summary>
    ''' RestorePWorient writes this back into PlanetOrient, undoing any one-degree steps taken by
    ''' IncrPWorient.
    ''' </summary>
    Friend oriPlanetOrient As Integer

    Public Property UsedInSetupFormPreview As Boolean = True

    ''' <summary>
    ''' Index into UCplanets. UnhighlightThePlanet leaves it unchanged, so it still names the
    ''' previously highlighted planet afterwards.
    ''' </summary>
    Public Property HighlightPlanetID() As Integer
    Public Property HighlightPlanet() As Boolean
    ''' <summary>
    ''' HalfFanAngle, OuterR and InnerR are overwritten by UpdateProps whenever OrbitSize or
    ''' PlanetSize changes.
    ''' </summary>
    Public Property HalfFanAngle() As Single
    Public Property OuterR() As Single
    Public Property InnerR() As Single
    ''' <summary>
    ''' Six fixed slots, filled from the designer planets by InitUCplanets; the slot index is the
    ''' planet ID used by HighlightPlanetID.
    ''' </summary>
    Public Property UCplanets() As UsrCtrl_Planet() = New UsrCtrl_Planet(5) {}
    Public Property OrbitColor() As Color
        Get
            Return _orbitColor
        End Get
        Set
            _orbitColor = Value
            Me.Refresh()
        End Set
    End Property
    Public Property WheelType() As PlanetWheelType
        Get
            Return _wheelType
        End Get
        Set
            _wheelType = Value
            ' Shows or hides planets for the new type first, then places the visible ones on the
            ' orbit.
            CreatePlanetWheel(_wheelType)
        End Set
    End Property
    Public Property OrbitSize() As Integer
        Get
            Return _orbitSize
        End Get
        Set
            _orbitSize = Value
            Me.Invalidate()
            ' Planets sit on a circle of radius OrbitSize/2, so their centers must be recomputed;
            ' UpdateProps then refreshes the derived radii.
            PlacePlanets(_wheelType)
            UpdateProps()
        End Set
    End Property

    Public Property ShowOrbit() As Boolean
        Get
            Return _showOrbit
        End Get
        Set
            _showOrbit = Value
            Me.Refresh()
        End Set
    End Property

    Public Property PlanetOrient() As Integer
        Get
            Return _planetOrient
        End Get
        Set
            _planetOrient = Value
            ' Moves the planets but does not repaint, which is why IncrPWorient and
            ' RestorePWorient call Refresh.
            PlacePlanets(_wheelType)
        End Set
    End Property

    Public Property PlanetSize() As Integer
        Get
            Return _planetSize
        End Get
        Set
            _planetSize = Value
            ' Only the planet diameters and the derived radii change here; planet centers stay
            ' where they are.
            ResizePlanets(_planetSize)
            UpdateProps()
        End Set
    End Property

    Public Property PlanetColor() As Color
        Get
            Return _planetColor
        End Get
        Set
            _planetColor = Value
            SetColorPlanets(_planetColor)
        End Set
    End Property

    Public Property PlanetShowLetter() As Boolean
        Get
            Return _planetShowLetter
        End Get
        Set
            _planetShowLetter = Value
            ToggleVisibilityLetterPlanets(_planetShowLetter)
        End Set
    End Property

    '自动将行星轮旋转一度
    Friend Sub IncrPWorient()
        ' The value is never wrapped and can grow past 360; the trigonometry in
        ' GetPixelLoc4PlanetCenter treats it modulo a full turn anyway.
        PlanetOrient += 1
        Refresh()
    End Sub
    '将行星轮旋转方向恢复到最后一颗星球被按压下去时指向的方向
    Friend Sub RestorePWorient()
        PlanetOrient = oriPlanetOrient
        Refresh()
    End Sub
    ' 在 txContorls 上直接显示 Repeats 的次数
    Friend Sub ShowLblSCrepeat(ByVal iniText As String)
        lblSCrepeat.Visible = True
        lblSCrepeat.Text = iniText
    End Sub
    ' 隐藏 txContorls 上显示的 Repeats 的次数
    Friend Sub HideLblSCrepeat()
        lblSCrepeat.Visible = False
    End Sub
    ' 将 CursorPos 设置到 txtSCname 的中心位置
    Friend Sub SetCursor2txtSCnameCenter()
        Dim tlpSCkeysLocInScreen As Point = tlpSCkeys.Location  '将 tlpSCkeys 左上角的坐标转换为以整个屏幕为基准（左上角为 0,0），以方便进行计算
        tlpSCkeysLocInScreen = Me.PointToScreen(tlpSCkeysLocInScreen)
        ' The half sizes are divided as Double and rounded to Integer when passed to Offset.
        tlpSCkeysLocInScreen.Offset(txtSCname.Width / 2, txtSCname.Height / 2)  '将 Cursor 定位在 txtSCname 的正中心位置(将某一位置为基准对坐标 Point 类型的变量做进一步的偏移，用 Point.Offset(dx As Integer, dy As Integer))
        Cursor.Position = tlpSCkeysLocInScreen  '移动 Cursor 到计算出的位置
    End Sub

    ' 将 CursorPos 设置回轮盘圈在屏幕中的正中心位置
    Friend Sub SetCursorBack2Center()
        Dim ucPlanetWheelLocInScreen As Point = Point.Empty
        ucPlanetWheelLocInScreen = Me.PointToScreen(ucPlanetWheelLocInScreen)
        ' For example, a 200x200 control whose client origin is at screen (300,100) puts the
        ' cursor at (400,200).
        ucPlanetWheelLocInScreen.Offset(Me.Width / 2, Me.Height / 2)
        Cursor.Position = ucPlanetWheelLocInScreen
    End Sub

    '高亮(隐藏原点并将文字变为白色反色显示)第i个星球(i从0开始)
    ' 如果当前已有一颗星球高亮还没有隐藏，则隐藏后再高亮第i个星球
    Friend Sub HighlightTheIthPlanet(ByVal i As Integer)
        ' ucp is the planet recorded as highlighted before this call. i must be 0 to 5, or the
        ' array access throws.
        Dim ucp As UsrCtrl_Planet = UCplanets(HighlightPlanetID)
        If HighlightPlanetID = i Then
            '由于鼠标在同一颗星球所在的区域内划动，触发的是 MouseEnter 事件，而不是对不同 ID 的星球触发 MouseEnter 事件
            If Not ucp.Highlight Then ucp.Highlight = True
        Else
            ' The old planet is cleared before the new one lights up, so at most one planet stays
            ' highlighted.
            If ucp.Highlight = True Then ucp.Highlight = False
            UCplanets(i).Highlight = True
            HighlightPlanetID = i
        End If
        HighlightPlanet = True
        ucp = Nothing
    End Sub
    '隐藏前一次高亮显示的（HighlightPlanetID）星球
    Friend Sub UnhighlightThePlanet()
        ' Only the Highlight visual and the HighlightPlanet flag are cleared; the ID is kept.
        Dim ucp As UsrCtrl_Planet = UCplanets(HighlightPlanetID)
        If ucp.Highlight = True Then ucp.Highlight = False
        ucp = Nothing
        HighlightPlanet = False
    End Sub

    Friend Sub ShowTlpSCkeys()
        ' With no highlighted planet there is nothing to edit, so the panel stays hidden.
        If Not HighlightPlanet Then Exit Sub
        With txtSCkeys
            .OriHeight = 21
            ' A zero width in MaximumSize means no width limit; the height allows OriHeight plus
            ' three lines of text.
            .MaximumSize = New Size(0, .OriHeight + .Font.Height * 3)
            .Width = 196
            .Text = UCplanets(HighlightPlanetID).myUnParsedSCkeys
            .ShowSCkeys()
        End With
        With txtSCname
            .Text = UCplanets(HighlightPlanetID).myUnParsedSCname
        End With
        With txtSCrepeat
            .Text = UCplanets(HighlightPlanetID).myUnParsedSCrepeat
        End With

        With tlpSCkeys
            .Left = 2
            ' Aligns the panel vertically with the top of the highlighted planet and pins it near
            ' the left edge.
            .Top = UCplanets(HighlightPlanetID).Location.Y
        End With

        ' The cursor is moved before the panel is shown; showing it fires VisibleChanged, which
        ' sets mf.isEditingSCkeys.
        SetCursor2txtSCnameCenter()
        tlpSCkeys.Visible = True
    End Sub
    '更新星轮中所有星球文本
    Friend Sub UpdateSCkeysPlanets()
        Dim newName As String
        Dim newShortcutkeys As String
        Dim newRepeat As String
        Dim curWheelID As Integer = mf.CurWheelSetupID  '可用于访问与当前星球轮相关的属性
        Dim planetSetup As ModTypeDef.PlanetWheelSetup = mf.PlanetWheelSetups(curWheelID)
        ' The loop bound treats curWheelID like a wheel-type value. ID 2 updates planets 0 to 3,
        ' which is four planets. Each listSCkeys entry holds the name at 0, the keys at 1 and the
        ' repeat count at 2.
        For i As Integer = 0 To curWheelID + 1
            newName = planetSetup.listSCkeys(i)(0)
            newShortcutkeys = planetSetup.listSCkeys(i)(1)
            newRepeat = planetSetup.listSCkeys(i)(2)

            UCplanets(i).UpdateMyUnparsedSCname(newName)
            UCplanets(i).UpdateMyUnparsedAndParsedSCkeys(newShortcutkeys)
            UCplanets(i).UpdateMyUnparsedSCrepeat(newRepeat)
        Next
    End Sub
    '根据轨道直径与星球直径更新 ucPlanetWheel 的内部计算参数
    Private Sub UpdateProps()
        ' Example with OrbitSize 95 and PlanetSize 23: orbitR is 47.5 and planetR is 11.5. InnerR
        ' = 2*36/3 = 24, OuterR = 213/3 = 71, and HalfFanAngle = 47/47.5/2 ≈ 0.495. Single
        ' division means a zero orbit gives Infinity or NaN rather than an exception.
        Dim orbitR As Single = _orbitSize / 2
        Dim planetR As Single = _planetSize / 2

        _InnerR = 2 * (orbitR - planetR) / 3
        _OuterR = (4 * orbitR + 2 * planetR) / 3
        _HalfFanAngle = (_OuterR - _InnerR) / orbitR / 2

    End Sub

    '把每个星球控件放入 Planets 数组内
    Private Sub InitUCplanets()
        ' Only slot 0 is checked, so the array is filled once. DisplayPlanets and PlacePlanets
        ' both call this, so either can run first.
        If IsNothing(UCplanets(0)) Then
            UCplanets(0) = ucPlanet1
            UCplanets(1) = ucPlanet2
            UCplanets(2) = ucPlanet3
            UCplanets(3) = ucPlanet4
            UCplanets(4) = ucPlanet5
            UCplanets(5) = ucPlanet6
        End If
    End Sub

    '初始化 ucPlanetWheel 的文本子控件，只在首次加载时执行一次
    Private Sub InitChildCtrls()
        ' Preview instances skip text-box setup and the VisibleChanged handler, so their panel
        ' never touches mf.isEditingSCkeys.
        If UsedInSetupFormPreview = True Then Exit Sub
        txtSCkeys.InitializeComponent()
        txtSCname.InitializeComponent()
        txtSCrepeat.InitializeComponent()

        txtSCkeys.Visible = True
        txtSCname.Visible = True
        txtSCrepeat.Visible = True
        lblSCrepeat.Visible = False

        tooltip.SetToolTip(txtSCname, CStr(IIf(MainForm.enVersion, "Command Name", "命令名称")))
        tooltip.SetToolTip(txtSCkeys, CStr(IIf(MainForm.enVersion, "Command Shortcut Key", "命令快捷键")))
        tooltip.SetToolTip(txtSCrepeat, CStr(IIf(MainForm.enVersion, "Repeats. 0 represents repeating forever until ESC is pressed.", "重复次数，0 表示一直重复直至 Esc 键被按下。")))

        AddHandler tlpSCkeys.VisibleChanged, AddressOf tlpSCkeys_VisibleChanged

    End Sub

    Private Sub InitProps()
        ' WheelType is set before OrbitSize because the OrbitSize setter places planets for
        ' _wheelType. The PlanetSize call then reruns UpdateProps with both sizes set.
        HighlightPlanet = False
        HighlightPlanetID = 0
        OrbitColor = Color.Black
        WheelType = PlanetWheelType.TwoPlanetsWheel
        OrbitSize = MinOribitSize
        ShowOrbit = True
        PlanetOrient = 0
        PlanetSize = MinPlanetSize
        PlanetColor = Color.Black
    End Sub

    Private Sub ToggleVisibilityLetterPlanets(ByVal showLetter As Boolean)

        ' Walks the direct child controls rather than UCplanets, so hidden planets are updated too
        ' and the array need not be filled yet.
        For Each ctrl As Control In Me.Controls
            If Not TypeOf ctrl Is UsrCtrl_Planet Then
                Continue For
            End If
            Dim ucPlanet As UsrCtrl_Planet = CType(ctrl, UsrCtrl_Planet)
            ucPlanet.ShowLetter = showLetter
        Next
    End Sub

    Private Sub SetColorPlanets(ByVal color As Color)
        For Each ctrl As Control In Me.Controls
            If Not TypeOf ctrl Is UsrCtrl_Planet Then
                Continue For
            End If
            Dim planet As UsrCtrl_Planet = CType(ctrl, UsrCtrl_Planet)

            planet.Color = color
        Next
    End Sub

    Private Sub ResizePlanets(ByVal size As Integer)
        For Each ctrl As Control In Me.Controls
            If Not TypeOf ctrl Is UsrCtrl_Planet Then
                Continue For
            End If
            Dim planet As UsrCtrl_Planet = CType(ctrl, UsrCtrl_Planet)
            planet.MySize = size
        Next
    End Sub

    Private Sub DisplayPlanets(ByVal wheelType As PlanetWheelType)
        InitUCplanets()

        Dim count As Integer = UCplanets.Length
        Dim pwTypeAsInt As Integer = wheelType
        For i As Integer = 0 To count - 1
            ' TwoPlanetsWheel (0) shows planets 0 and 1; SixPlanetsWheel (4) shows all six.
            If i < pwTypeAsInt + 2 Then
                UCplanets(i).Show()
            Else
                UCplanets(i).Hide()
            End If
        Next
    End Sub

    '设置pixel position
    Private Sub PlacePlanets(ByVal wheelType As PlanetWheelType)
        InitUCplanets()

        Dim angle As Single
        Dim pwTypeAsInt As Integer = wheelType
        Dim sum As Integer = pwTypeAsInt + 2

        ' Even spacing: five planets sit at 0, 72, 144, 216 and 288 degrees from PlanetOrient.
        ' Hidden planets are not moved.
        angle = 360 / sum

        For i As Integer = 0 To sum - 1
            UCplanets(i).CenterLoc = GetPixelLoc4PlanetCenter(CInt(i * angle))
        Next

    End Sub

    Private Function GetPixelLoc4PlanetCenter(ByVal deltaAngFromOrient As Integer) As Integer()
        ' 三角函数使用角度表示
        ' PictureBox1.Font.Size 使用单位是 pt，每pt长度称为一个 point
        '   用GDI+做图的时候, 我们使用的长度单位是 pixel, 而不是Point.
        '   此外，这是一个典型的相对单位的问题, 指定用户 pt 数值, 表示长度是用户当前DPI 分辨率下的像素数, 可以理解为一种相对长度，而不是像素. 
        '   为了得到相对值应该需要一个很大的整数，分辨率是一个很好的选择
        '   一个大小为0.5 in的物体, 如果分辨率是72点/inch, 它的像素就是36, 而分辨率是96的时候为48 pixel
        Dim pixelLoc(1) As Integer  '分别为第0个 x，第1个 y, index 不要搞错
        ' Both deltas are negated, so angle 0 puts the planet left of center, and rising angles
        ' move it clockwise on screen. With OrbitSize 95, orbitR rounds to 48. At 90 degrees in a
        ' 200x200 control, the center is (100,52).
        Dim orbitR As Integer = _orbitSize / 2
        Dim deltaX As Integer = (0 - orbitR) * Math.Cos((_planetOrient + deltaAngFromOrient) * Math.PI / 180)
        Dim deltaY As Integer = (0 - orbitR) * Math.Sin((_planetOrient + deltaAngFromOrient) * Math.PI / 180)

        ' The result is the planet's center in this control's client coordinates, which the planet
        ' receives through CenterLoc.
        pixelLoc(0) = deltaX + Me.Width / 2
        pixelLoc(1) = deltaY + Me.Height / 2

        Return pixelLoc
    End Function

    Private Sub CreatePlanetWheel(ByVal wheelType As PlanetWheelType)
        DisplayPlanets(wheelType)
        PlacePlanets(wheelType)
    End Sub

    Private _orbitColor As Color

    Private _wheelType As PlanetWheelType

    Private _orbitSize As Integer

    Private _showOrbit As Boolean

    Private _planetOrient As Integer

    Private _planetSize As Integer

    Private _planetColor As Color

    Private _planetShowLetter As Boolean
    Private Sub UsrCtrl_PlanetWheel_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If firstLoaded Then
            InitProps()
            InitChildCtrls()
            firstLoaded = False
        End If
    End Sub

    Private Sub UsrCtrl_PlanetWheel_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim rect As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)

        Dim pen As Pen = New Pen(Me.OrbitColor)

        Dim g As Graphics = e.Graphics

        pen.DashStyle = Drawing2D.DashStyle.Dash
        Dim diamRatio As Single = OrbitSize / MinOribitSize
        ' Pen dash lengths are multiples of the pen width (1 here), so the dashes scale with the
        ' orbit: 6 and 3 at the minimum orbit size.
        pen.DashPattern = New Single() {6 * diamRatio, 3 * diamRatio}

        If Me.ShowOrbit Then
            ' The margin comes from Width alone and is applied to both axes; Width 200 and
            ' OrbitSize 95 give 52.5, rounded to 52, leaving a 96-pixel-wide ring.
            Dim diamToStartDraw As Integer = (Me.Width - Me.OrbitSize) / 2
            rect.Inflate(0 - diamToStartDraw, 0 - diamToStartDraw)
            g.DrawArc(pen, rect, 0, 360)
        End If
        ' A new pen is created on every paint, so it is released here.
        pen.Dispose()
    End Sub

    Private Sub tlpSCkeys_VisibleChanged(sender As Object, e As EventArgs)
        ' The panel's visibility marks editing mode. Hiding it hands focus back to the window
        ' stored in prevFGhwnd, which must already be set.
        If tlpSCkeys.Visible = True Then
            mf.isEditingSCkeys = True
        Else
            mf.isEditingSCkeys = False
            mf.SetForegroundWindowInternal(prevFGhwnd)  ' 恢复前一个激活窗口为 ForegroundWindow
        End If
    End Sub

End Class
