' Shows a borderless image whose pixels keep their own transparency, drawn near the mouse pointer.
' CreateParams makes the window layered, and that is what lets SetBitmap push the bitmap to screen
' through UpdateLayeredWindow. On load the form sits 8 pixels right of and 4 pixels below the
' cursor. WndProc sets every message's result to 2 before base handling.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Public Class FormAlphaChannel

    Public Sub SetBitmap(ByVal bitmap As Bitmap, ByVal opacity As Byte, ByVal width As Integer, ByVal height As Integer)
        ' Other pixel formats throw before any GDI handle is acquired.
        If bitmap.PixelFormat <> Imaging.PixelFormat.Format32bppArgb Then
            Throw New ApplicationException("The bitmap must be 32ppp with alpha-channel.")
        End If
        Dim screenDC As IntPtr = Win32.GetDC(IntPtr.Zero)
        Dim memDC As IntPtr = Win32.CreateCompatibleDC(screenDC)
        Dim hBitmap As IntPtr = IntPtr.Zero
        Dim oldBitmap As IntPtr = IntPtr.Zero
        Try
            ' This GDI bitmap is created here and deleted in Finally.
            hBitmap = bitmap.GetHbitmap(Color.FromArgb(0))
            ' The previous selection is kept so it can be restored before deletion, because a
            ' bitmap still selected into a DC cannot be deleted.
            oldBitmap = Win32.SelectObject(memDC, hBitmap)
            ' The size comes from the parameters, not the bitmap: width 100 and height 50 copy a
            ' 100x50 region from the bitmap origin.
            Dim size As New Win32.Size(width, height)
            Dim pointSource As New Win32.Point(0, 0)
            Dim topPos As New Win32.Point(Me.Left, Me.Top)
            Dim blend As New Win32.BLENDFUNCTION
            blend.BlendOp = Win32.AC_SRC_OVER
            blend.BlendFlags = 0
            ' At 255 each pixel's alpha is used as is; at 128 it is roughly halved.
            blend.SourceConstantAlpha = opacity
            blend.AlphaFormat = Win32.AC_SRC_ALPHA
            Win32.UpdateLayeredWindow(Me.Handle, screenDC, topPos, size, memDC, pointSource, 0, blend, Win32.ULW_ALPHA)
        Finally
            Win32.ReleaseDC(IntPtr.Zero, screenDC)
            ' If GetHbitmap threw, nothing was selected, so only the DC is freed.
            If hBitmap <> IntPtr.Zero Then
                Win32.SelectObject(memDC, oldBitmap)
                Win32.DeleteObject(hBitmap)
            End If
            Win32.DeleteDC(memDC)
        End Try
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or Win32.WS_EX_LAYERED
            Return cp
        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The base handler may overwrite this value.
        m.Result = CType(2, IntPtr)
        MyBase.WndProc(m)
    End Sub

    Friend Sub SetMyPos()
        Dim x As Integer = Control.MousePosition.X
        Dim y As Integer = Control.MousePosition.Y
        ' A cursor at (300,200) places the form at (308,204).
        Me.Location = New Point(x + 8, y + 4)
    End Sub

    Private Sub FormAlphaChannel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.SetMyPos()
    End Sub
End Class
