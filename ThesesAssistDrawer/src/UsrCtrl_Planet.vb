''' <summary>
''' One planet of UsrCtrl_PlanetWheel: a circle of diameter MySize centred on CenterLoc, showing its
''' letter (or a dot), filled when highlighted. It also keeps the shortcut command of its slot.
''' </summary>
Public Class UsrCtrl_Planet
    ''' <summary>
    ''' Name, key text and repeat text of the slot's shortcut, kept exactly as given. Only the key
    ''' text is parsed, into myParsedSCkeys.
    ''' </summary>
    Friend myUnParsedSCname As String = ""
    Friend myUnParsedSCkeys As String = ""
    Friend myUnParsedSCrepeat As String = ""
    ''' <summary>
    ''' Rebuilt from scratch by UpdateMyUnparsedAndParsedSCkeys, so it always reflects the latest
    ''' key text only.
    ''' </summary>
    Friend myParsedSCkeys As New List(Of ModTypeDef.ParsedSCkey)

    ''' <summary>
    ''' Centre as {x, y} in parent coordinates. PlaceMe reads indexes 0 and 1, so any array assigned
    ''' to CenterLoc needs at least two elements.
    ''' </summary>
    Private _centerLoc() As Integer = {0, 0}
    Private _color As Color = Color.Black
    Private _highlight As Boolean
    Private _letter As String = ""
    Private _lineWidth As Integer = 1
    Private _mySize As Integer = UsrCtrl_PlanetWheel.MinPlanetSize
    Private _showLetter As Boolean = True

    Public Property ID As Integer

    Public Property CenterLoc As Integer()
        Get
            Return _centerLoc
        End Get
        Set(value As Integer())
            _centerLoc = value
            ' Only the location changes here; the size stays as ResizeMe last set it.
            PlaceMe()
        End Set
    End Property

    Public Property Color As Color
        Get
            Return _color
        End Get
        Set(value As Color)
            _color = value
            Invalidate()
        End Set
    End Property

    Public Property Highlight As Boolean
        Get
            Return _highlight
        End Get
        Set(value As Boolean)
            _highlight = value
            Invalidate()
        End Set
    End Property

    Public Property Letter As String
        Get
            Return _letter
        End Get
        Set(value As String)
            _letter = value
            Invalidate()
        End Set
    End Property

    Public Property LineWidth As Integer
        Get
            Return _lineWidth
        End Get
        Set(value As Integer)
            _lineWidth = value
            ' The control's side length depends on the line width, so this goes through ResizeMe,
            ' not just a repaint.
            ResizeMe()
        End Set
    End Property

    ''' <summary>The circle's diameter; the control is one line width wider on each side.</summary>
    Public Property MySize As Integer
        Get
            Return _mySize
        End Get
        Set(value As Integer)
            _mySize = value
            ResizeMe()
        End Set
    End Property

    Public Property ShowLetter As Boolean
        Get
            Return _showLetter
        End Get
        Set(value As Boolean)
            _showLetter = value
            Invalidate()
        End Set
    End Property

    Private Sub ResizeMe()
        ' This leaves a LineWidth margin around the circle plus one pixel for the pen's outer
        ' edge. For example, MySize 20 and LineWidth 2 give side 25, and the circle's rectangle is
        ' (2,2,20,20).
        Dim side As Integer = _mySize + 2 * _lineWidth + 1
        Me.Size = New Size(side, side)
        ' Re-placing is required after a resize because PlaceMe centres using Width and Height.
        ' Without it the circle would drift from CenterLoc.
        PlaceMe()
        Invalidate()
    End Sub

    Private Sub PlaceMe()
        ' Integer halves keep the centre fixed. For example, centre (100,50) with side 25 gives
        ' Location (88,38).
        Me.Location = New Point(_centerLoc(0) - Me.Width \ 2, _centerLoc(1) - Me.Height \ 2)
    End Sub

    Friend Sub UpdateMyUnparsedSCname(ByVal scName As String)
        myUnParsedSCname = scName
    End Sub

    Friend Sub UpdateMyUnparsedSCrepeat(ByVal scRepeat As String)
        myUnParsedSCrepeat = scRepeat
    End Sub

    ''' <summary>
    ''' Keeps the shortcut text, e.g. "{Ctrl+Shift+A}{B}", and its parse: one ParsedSCkey per brace
    ''' group, modifiers and keys as virtual-key codes (key names as in mf.dicKeyCode).
    ''' </summary>
    Friend Sub UpdateMyUnparsedAndParsedSCkeys(ByVal scKeys As String)
        myUnParsedSCkeys = scKeys
        ' Cleared first so that re-parsing replaces the old keys instead of appending to them.
        myParsedSCkeys.Clear()
        ' Braces are both separators and RemoveEmptyEntries drops the gaps. "{Ctrl+Shift+A}{B}"
        ' yields the groups "Ctrl+Shift+A" and "B".
        For Each grp As String In scKeys.Split({"{", "}"}, StringSplitOptions.RemoveEmptyEntries)
            Dim psk As New ModTypeDef.ParsedSCkey With {.modifiers = New List(Of UShort), .keys = New List(Of UShort)}
            For Each part As String In grp.Split("+"c)
                Select Case part
                    Case "Ctrl" : psk.modifiers.Add(CUShort(Keys.ControlKey))
                    Case "Shift" : psk.modifiers.Add(CUShort(Keys.ShiftKey))
                    Case "Alt" : psk.modifiers.Add(CUShort(Keys.Menu))
                    Case "Win" : psk.modifiers.Add(CUShort(Keys.LWin))
                    Case "" ' the "+" key itself leaves empty parts around it
                    Case Else
                        ' A key name maps to the first dictionary entry whose value matches. When
                        ' mf is Nothing or the name is unknown, that part is silently dropped.
                        If Not IsNothing(TAD.mf) AndAlso TAD.mf.dicKeyCode.ContainsValue(part) Then
                            psk.keys.Add(TAD.mf.dicKeyCode.First(Function(x) x.Value = part).Key)
                        End If
                End Select
            Next
            ' A group with no recognised key, for example modifiers only, is discarded entirely.
            If psk.keys.Count > 0 Then myParsedSCkeys.Add(psk)
        Next
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The rectangle is inset by LineWidth so the pen stroke stays inside the control.
        Dim rect As New Rectangle(_lineWidth, _lineWidth, _mySize, _mySize)
        Using pen As New Pen(_color, _lineWidth), brush As New SolidBrush(_color)
            If _highlight Then
                g.FillEllipse(brush, rect)
            Else
                g.DrawEllipse(pen, rect)
            End If
            If _showLetter Then
                ' On a filled circle the letter is white; otherwise it takes the circle's colour.
                ' It is centred in the same rectangle as the circle.
                TextRenderer.DrawText(g, _letter, Me.Font, rect, IIf(_highlight, Color.White, _color),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            ElseIf Not _highlight Then
                ' The dot radius is a tenth of the diameter, but at least 2. For example, MySize
                ' 30 gives r = 3, a 6-pixel dot from rect.X + 12.
                Dim r As Integer = Math.Max(2, _mySize \ 10)
                g.FillEllipse(brush, rect.X + _mySize \ 2 - r, rect.Y + _mySize \ 2 - r, 2 * r, 2 * r)
            End If
        End Using
    End Sub
End Class
