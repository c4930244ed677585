' Shows a borderless, per-pixel-alpha prize popup positioned relative to the main drawer form held
' in TAD.mf. It sizes itself from that form's DrawerSize level and DPI scale. Each time the form
' is shown or made visible, AdjustMyLoc moves it first, then ChangeBkImage builds the picture. The
' picture is built by resizing the background, stamping the overlay chosen by PrizeType, and
' pushing the result to the layered window. The push goes through UpdateLayeredWindow, which uses
' the form's current Left/Top, so the move must come before the redraw.
Imports System.Drawing
Imports System.Windows.Forms

Public Class PrizeForm

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Sets WS_EX_LAYERED. UpdateLayeredWindow in SetBitmap has no effect on a
            ' window without this style.
            Dim cp As CreateParams = MyBase.CreateParams
            '9.14 增加此行
            cp.ExStyle = cp.ExStyle Or ModTypeDef.Win32.WS_EX_LAYERED
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Places the form at a DPI-scaled offset from the main form's location. Levels 1 and 2 use 1.5
    ''' and 2 times the level 0 offsets, for example level 1 at scale 1.5 gives xMove =
    ''' CInt(187.875) = 188 and yMove = CInt(-151.875) = -152. Any other level leaves both offsets
    ''' at 0, so the form sits on the main form's corner.
    ''' </summary>
    Friend Sub AdjustMyLoc()
        Dim drawerSize As Integer, xMove As Integer, yMove As Integer
        Dim xScaleSize As Single, yScaleSize As Single, scale As Single
        Dim fX As Integer, fY As Integer
        With TAD.mf
            scale = .scaleDpi
            drawerSize = .DrawerSize
            fX = .Location.X
            fY = .Location.Y
        End With

        Select Case drawerSize
            Case 0
                xScaleSize = 83.5!
                yScaleSize = -67.5!
            Case 1
                xScaleSize = 125.25!
                yScaleSize = -101.25!
            Case 2
                xScaleSize = 167.0!
                yScaleSize = -135.0!
        End Select

        xMove = CInt(xScaleSize * scale)
        yMove = CInt(yScaleSize * scale)
        Me.Location = New Point(fX + xMove, fY + yMove)
    End Sub

    ''' <summary>
    ''' The Using releases the resource bitmap once SetBitmap has copied it into a resized bitmap.
    ''' </summary>
    Friend Sub ChangeBkImage()
        Dim sizeLvl As Integer
        sizeLvl = TAD.mf.DrawerSize

        Using bg As Bitmap = My.Resources.hitprize_bg
            SetBitmap(bg, sizeLvl)
        End Using
    End Sub

    ''' <summary>
    ''' Maps the size level to a window size, at scale 1 that is 189x140, 283.5x210 or 378x280
    ''' (ratios 1, 1.5, 2), before the DPI factor is applied. An unlisted level leaves w and h at 0,
    ''' which New Bitmap in ResizeBitmap rejects.
    ''' </summary>
    Public Sub SetBitmap(bitmap As Bitmap, sizeLvl As Integer)
        Dim w As Integer, h As Integer
        Dim scale As Single
        scale = TAD.mf.scaleDpi

        Select Case sizeLvl
            Case 0
                w = CInt(189 * scale)
                h = CInt(140 * scale)
            Case 1
                '4.5x3.5の理想的な大きさ28.35x21.00
                w = CInt(283.5 * scale)
                h = CInt(210 * scale)
            Case 2
                w = CInt(378 * scale)
                h = CInt(280 * scale)
        End Select

        SetBitmap(bitmap, 255, w, h)
    End Sub

    ''' <summary>
    ''' Draws the prize overlay onto img in place and returns the same instance. The three points
    ''' are the upper-left, upper-right and lower-left corners passed to Graphics.DrawImage. They
    ''' start from the full 378x280 frame and are scaled by 1/2, 3/4 or 1, then by DPI, so the
    ''' overlay covers the size SetBitmap chose. For level 1, 378*3/4 = 283.5 rounds to 284,
    ''' matching CInt(283.5) there.
    ''' </summary>
    Private Function DrawPrize(ByVal img As Bitmap, ByVal prizeType As Integer) As Bitmap
        Dim p1 As System.Drawing.Point
        Dim p2 As System.Drawing.Point
        Dim p3 As System.Drawing.Point
        Dim pTemp() As System.Drawing.Point
        Dim scale As Single
        Dim sizeLvl As Integer

        Dim x1 As Integer = 0
        Dim y1 As Integer = 0
        Dim x2 As Integer = 378
        Dim y2 As Integer = 0
        Dim x3 As Integer = 0
        Dim y3 As Integer = 280
        Dim fX1 As Integer
        Dim fY1 As Integer
        Dim fX2 As Integer
        Dim fY2 As Integer
        Dim fX3 As Integer
        Dim fY3 As Integer

        With TAD.mf
            scale = .scaleDpi
            sizeLvl = .DrawerSize
        End With

        Select Case sizeLvl
            Case 0
                x1 = CInt(x1 / 2)
                y1 = CInt(y1 / 2)
                x2 = CInt(x2 / 2)
                y2 = CInt(y2 / 2)
                x3 = CInt(x3 / 2)
                y3 = CInt(y3 / 2)
                '中サイズは割る。
            Case 1
                x1 = CInt(x1 * 3 / 4)
                y1 = CInt(y1 * 3 / 4)
                x2 = CInt(x2 * 3 / 4)
                y2 = CInt(y2 * 3 / 4)
                x3 = CInt(x3 * 3 / 4)
                y3 = CInt(y3 * 3 / 4)

            Case 2
                '大サイズはそのまま。

        End Select

        fX1 = CInt(x1 * scale)
        fY1 = CInt(y1 * scale)
        fX2 = CInt(x2 * scale)
        fY2 = CInt(y2 * scale)
        fX3 = CInt(x3 * scale)
        fY3 = CInt(y3 * scale)
        p1 = New System.Drawing.Point(fX1, fY1)
        p2 = New System.Drawing.Point(fX2, fY2)
        p3 = New System.Drawing.Point(fX3, fY3)
        pTemp = New Point() {p1, p2, p3}

        Using gr As Graphics = Graphics.FromImage(img)
            ' A PrizeType outside 1 to 7 draws no overlay and leaves only the background.
            Select Case prizeType
                Case 1
                    DrawOverlay(gr, My.Resources.hitprize_183vip, pTemp)
                Case 2
                    DrawOverlay(gr, My.Resources.hitprize_365vip, pTemp)
                Case 3
                    DrawOverlay(gr, My.Resources.hitprize_730vip, pTemp)
                Case 4
                    DrawOverlay(gr, My.Resources.hitprize_20000vip, pTemp)
                Case 5
                    DrawOverlay(gr, My.Resources.hitprize_5rmb, pTemp)
                Case 6
                    DrawOverlay(gr, My.Resources.hitprize_50rmb, pTemp)
                Case 7
                    DrawOverlay(gr, My.Resources.hitprize_500rmb, pTemp)

            End Select
        End Using
        Return img

    End Function

    ''' <summary>
    ''' Disposes the overlay right after drawing it, so each image fetched from My.Resources is
    ''' released per call.
    ''' </summary>
    Private Sub DrawOverlay(gr As Graphics, overlay As Image, pts() As Point)
        Using overlay
            gr.DrawImage(overlay, pts)
        End Using
    End Sub

    ''' <summary>
    ''' New Bitmap(w, h) defaults to 32bpp ARGB, so the result keeps the alpha needed later. The
    ''' caller owns and disposes it.
    ''' </summary>
    Private Function ResizeBitmap(img As Bitmap, newWidth As Integer, newHeight As Integer) As Bitmap
        Dim ResizedImage As New Bitmap(newWidth, newHeight)
        Dim destRect As New Rectangle(0, 0, newWidth, newHeight)

        Using g As Graphics = Graphics.FromImage(ResizedImage)
            g.DrawImage(img, destRect)
        End Using
        Return ResizedImage
    End Function

    Public Sub SetBitmap(ByVal bitmap As Bitmap, ByVal opacity As Byte, width As Integer, height As Integer)
        If bitmap.PixelFormat <> Imaging.PixelFormat.Format32bppArgb Then
            Throw New ApplicationException("The bitmap must be 32ppp with alpha-channel.")
        End If

        Dim screenDc As IntPtr = ModTypeDef.Win32.GetDC(IntPtr.Zero)
        Dim memDc As IntPtr = ModTypeDef.Win32.CreateCompatibleDC(screenDc)
        Dim bitmapHandle As IntPtr = IntPtr.Zero
        Dim oldBitmapHandle As IntPtr = IntPtr.Zero
        ' Holds the resized copy so Finally can dispose it even though bitmap is reassigned. The
        ' caller's input bitmap is never disposed here.
        Dim resized As Bitmap = Nothing

        Try
            '2018.1.12 Zoom & Rendering
            bitmap = ResizeBitmap(bitmap, width, height)
            resized = bitmap

            '2018.9.13 Rendering
            bitmap = DrawPrize(bitmap, TAD.mf.PrizeType)

            ' Color.FromArgb(0) is the transparent background used for any pixels GetHbitmap must
            ' composite.
            bitmapHandle = bitmap.GetHbitmap(Color.FromArgb(0))
            oldBitmapHandle = ModTypeDef.Win32.SelectObject(memDc, bitmapHandle)

            Dim size As New ModTypeDef.Win32.Size(width, height)
            Dim pointSource As New ModTypeDef.Win32.Point(0, 0)
            ' Passes the form's current position, so a move done by AdjustMyLoc before this call
            ' is kept.
            Dim topPos As New ModTypeDef.Win32.Point(Me.Left, Me.Top)
            Dim blend As New ModTypeDef.Win32.BLENDFUNCTION()
            blend.BlendOp = ModTypeDef.Win32.AC_SRC_OVER
            blend.BlendFlags = 0
            blend.SourceConstantAlpha = CByte(opacity)
            blend.AlphaFormat = ModTypeDef.Win32.AC_SRC_ALPHA

            ' ULW_ALPHA and AC_SRC_ALPHA blend each pixel by its own alpha. That is why only 32bpp
            ' ARGB input is accepted.
            ModTypeDef.Win32.UpdateLayeredWindow(Me.Handle, screenDc, topPos, size, memDc, pointSource, 0, blend, ModTypeDef.Win32.ULW_ALPHA)
        Finally
            ModTypeDef.Win32.ReleaseDC(IntPtr.Zero, screenDc)
            If bitmapHandle <> IntPtr.Zero Then
                ' The original bitmap is selected back in before DeleteObject, because GDI will
                ' not delete a bitmap that is still selected into a DC.
                ModTypeDef.Win32.SelectObject(memDc, oldBitmapHandle)
                ModTypeDef.Win32.DeleteObject(bitmapHandle)
            End If

            ModTypeDef.Win32.DeleteDC(memDc)
            If resized IsNot Nothing Then
                resized.Dispose()
            End If
        End Try

    End Sub

    Private Sub PrizeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AppIcon
        ' Keeps the popup above other windows and out of the taskbar.
        Me.TopMost = True
        Me.ShowInTaskbar = False

    End Sub

    Private Sub PrizeForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        AdjustMyLoc()
        ChangeBkImage()
    End Sub

    ''' <summary>
    ''' Showing the form again after tsmiClose hid it recomputes position and image, in case the
    ''' main form moved or changed size.
    ''' </summary>
    Private Sub PrizeForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible = True Then
            AdjustMyLoc()
            ChangeBkImage()
        End If
    End Sub

    Private Sub tsmiClose_Click(sender As Object, e As EventArgs) Handles tsmiClose.Click
        Me.Visible = False
        ' Records on the main form that the user dismissed the popup, as distinct from other
        ' hides.
        TAD.mf.bPrizeClosedByUser = True
    End Sub


    Private Sub tsmiDrawPrizeRules_Click(sender As Object, e As EventArgs) Handles tsmiDrawPrizeRules.Click
        ' Opens the rules dialog modally over this form and disposes it after it closes.
        Using pri As New PrizeRulesForm
            pri.ShowDialog(Me)
        End Using
    End Sub

End Class
