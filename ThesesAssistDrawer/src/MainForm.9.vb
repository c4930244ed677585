' Renders a number inside a circle as a GDI+ vector picture and places it into a Word range as an
' inline picture. DrawCircledNumber picks a variant from the superscript, inverse and long-circle
' flags. Each variant shown here pads the digits with FillZeros, scales a fixed 128-unit layout by
' a DPI factor, records the circle or circles and the digits into a temporary EMF file, then
' inserts that file into the range and sizes it from a width in centimetres. The
' FillParams4CircledNum methods read a template's footnote settings into the by-reference
' arguments that DrawCircledNumber takes, and derive that width from the font size. Form-level
' state shared by all variants sets the scale (created4mRibbon with scaleDpi or scaleDpi2),
' whether the target range is deleted first (delRng4CircledNum), and the Word application used for
' unit conversion (wdObj).
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core

Partial Public Class MainForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its value, 128, is used as the starting canvas width before DPI scaling and circle
    ''' shrinking, and also as the height in the square regular layout.
    ''' </summary>
    Private Const MOUSEEVENTF_XDOWN As Integer = &H80

    '为2014-01-13日增加的判断是相邻的两个圈圈数字的情况下，删除前面一个圈圈数字的Range

    Private Sub DrawDigits(ByVal g As Graphics, ByVal len As Integer, ByVal num As String, _
                      ByVal s2d As Single, ByVal s3d As Single, _
                      ByVal mr As Single, ByVal md As Single, ByVal fs As Single, _
                      ByVal fx As Single, ByVal fy As Single, ByVal sd As Single, ByVal sc As Single, _
                      ByVal boldCircle As Boolean, ByVal boldNormal As Boolean, ByVal fontName As String, ByVal c2 As Color)
        ' Draws the digit string at (fx + mr, fy + md) in colour c2. For 2 or 3 digits with a
        ' squeeze mode selected, the font size and position are replaced by fixed values from
        ' UpdateParams*, and the graphics is squeezed horizontally to 0.8, 0.6 or 0.5 so wider
        ' numbers fit the circle. The ScaleTransform stays on g after return, and the callers draw
        ' nothing more on it.
        If len = 2 Then
            If s2d = 1 Then
                ' The update overwrites this method's ByVal copies of fs, fx and fy, so the
                ' caller's two-digit size and position are discarded on this path.
                Call UpdateParams2Digits(fs, fx, fy, sd, sc, boldCircle)
                Using myFont As Font = GetFont(boldNormal, fontName, fs), myBrush As New SolidBrush(c2)
                    ' The horizontal scale also multiplies the x position, so fx + mr lands at 80%
                    ' of its value in device units. UpdateParams2Digits divides sc by 0.8
                    ' beforehand so the shrink offset comes out unchanged after the scaling.
                    g.ScaleTransform(0.8, 1)
                    g.DrawString(num, myFont, myBrush, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
                End Using
            Else
                Using myFont As Font = GetFont(boldNormal, fontName, fs), myBrush As New SolidBrush(c2)
                    g.DrawString(num, myFont, myBrush, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
                End Using
            End If
        ElseIf len = 3 Then
            ' s3d chooses between two squeeze levels for three digits: 1 gives a size-68 font at
            ' 60% width, 2 a size-80 font at 50% width; any other value draws unsqueezed.
            If s3d = 1 Then
                Call UpdateParams3Digits1(fs, fx, fy, sd, sc, boldCircle)
                Using myFont As Font = GetFont(boldNormal, fontName, fs), myBrush As New SolidBrush(c2)
                    g.ScaleTransform(0.6, 1)
                    g.DrawString(num, myFont, myBrush, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
                End Using
            ElseIf s3d = 2 Then
                Call UpdateParams3Digits2(fs, fx, fy, sd, sc, boldCircle)
                Using myFont As Font = GetFont(boldNormal, fontName, fs), myBrush As New SolidBrush(c2)
                    g.ScaleTransform(0.5, 1)
                    g.DrawString(num, myFont, myBrush, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
                End Using
            Else
                Using myFont As Font = GetFont(boldNormal, fontName, fs), myBrush As New SolidBrush(c2)
                    g.DrawString(num, myFont, myBrush, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
                End Using
            End If
        Else
            ' Lengths other than 2 or 3 (a single digit, or four or more) always use the caller's
            ' size and position without a transform.
            Using myFont As Font = GetFont(boldNormal, fontName, fs), myBrush As New SolidBrush(c2)
                g.DrawString(num, myFont, myBrush, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Fixed layout for three digits squeezed to 50%: base size 80 at (49, 5), one unit further
    ''' right and down for a bold circle. The font is scaled by sd only outside ribbon mode,
    ''' matching the callers, while the positions are always scaled. Horizontally, sc is divided by
    ''' 0.5 to cancel the later 0.5 ScaleTransform.
    ''' </summary>
    Private Sub UpdateParams3Digits2(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, _
                                    ByVal sd As Single, ByVal sc As Single, ByVal boldCircle As Boolean)
        '80*0.5 49 6   70*0.5 43.5 6
        fs = 80
        fx = 49
        fy = 5
        If boldCircle Then
            fx += 1
            fy += 1
        End If
        If Not created4mRibbon Then
            fs *= sd
        End If
        fx *= sd
        fy *= sd
        fx -= sc / 0.5
        fy -= sc
    End Sub

    ''' <summary>
    ''' Same scheme as UpdateParams3Digits2, with base size 68 at (39, 13) and 0.6 compensation. For
    ''' example sd = 1, sc = 0.6 and no bold give fx = 39 - 0.6 / 0.6 = 38 and fy = 13 - 0.6 = 12.4.
    ''' </summary>
    Private Sub UpdateParams3Digits1(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, _
                                ByVal sd As Single, ByVal sc As Single, ByVal boldCircle As Boolean)
        '68*0.6  39 14  60*0.6 34.5 14
        fs = 68
        fx = 39
        fy = 13
        If boldCircle Then
            fx += 1
            fy += 1
        End If
        If Not created4mRibbon Then
            fs *= sd
        End If
        fx *= sd
        fy *= sd
        fx -= sc / 0.6
        fy -= sc
    End Sub

    ''' <summary>
    ''' Two-digit layout for the 0.8 squeeze. Trace with sd = 1.25, sc = 0.8, no bold, not ribbon:
    ''' fs = 100, fx = 26 * 1.25 - 0.8 / 0.8 = 31.5, fy = 4 * 1.25 - 0.8 = 4.2.
    ''' </summary>
    Private Sub UpdateParams2Digits(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, _
                                    ByVal sd As Single, ByVal sc As Single, ByVal boldCircle As Boolean)
        '80*0.8 37.5 2.5       64*0.8 30 2.5
        fs = 80
        fx = 26
        fy = 4
        If boldCircle Then
            fx += 1
            fy += 1
        End If
        If Not created4mRibbon Then
            fs *= sd
        End If
        fx *= sd
        fy *= sd
        fx -= sc / 0.8
        fy -= sc
    End Sub

    ''' <summary>
    ''' Creates a new font of size fs in the default unit (points), bold or regular. The caller owns
    ''' it and disposes it through its Using block.
    ''' </summary>
    Private Function GetFont(ByVal boldNormal As Boolean, ByVal fontName As String, ByVal fs As Single) As Font
        If boldNormal Then
            Return New Drawing.Font(fontName, fs, System.Drawing.FontStyle.Bold)
        Else
            Return New Drawing.Font(fontName, fs, System.Drawing.FontStyle.Regular)
        End If
    End Function

    ''' <summary>
    ''' Left-pads with zeros: with both flags '7' becomes '007', with fillTens only it becomes '07',
    ''' and '42' becomes '042' when fillHundreds is set. fillHundreds alone leaves a single digit
    ''' untouched, and strings of three or more characters are returned as they are.
    ''' </summary>
    Private Function FillZeros(ByVal num As String, ByVal fillTens As Boolean, ByVal fillHundreds As Boolean) As String
        Dim l As Integer = num.Length
        If l = 1 Then
            ' = binds tighter than AndAlso, so this reads fillTens AndAlso (fillHundreds = True).
            If fillTens AndAlso fillHundreds = True Then
                num = "00" & num
            ElseIf fillTens AndAlso fillHundreds = False Then
                num = "0" & num
            End If
        ElseIf l = 2 Then
            If fillHundreds Then
                num = "0" & num
            End If
        End If
        Return num
    End Function

    ''' <summary>
    ''' Chooses the circle pen and, for double circles, the inset oo between the outer and inner
    ''' ellipse, all scaled by sd. Double bold uses width 6 with inset 10, double regular width 3
    ''' with inset 8, single bold 8 and single regular 4. For single circles oo keeps the value
    ''' passed in, which callers never use because the second ellipse is drawn only when
    ''' doubleCircle is set. oo is an Integer, so 8 * sd is rounded, e.g. sd = 1.25 gives 10.
    ''' </summary>
    Private Sub FillParams4DoubleCircle(ByVal doubleCircle As Boolean, ByVal boldCircle As Boolean, ByVal c As Color, ByVal sd As Single, ByRef p As Drawing.Pen, ByRef oo As Integer)
        If doubleCircle Then
            If boldCircle Then
                p = New Drawing.Pen(c, 6 * sd)
                oo = 10 * sd
            Else
                p = New Drawing.Pen(c, 3 * sd)
                oo = 8 * sd '假设普通的圆大小为8，以9为例，加宽度为3，中间的空隙为3，所以9-3*2-3=3，位置为3-1.5=1.5，1.5-1=0.5  0.3左偏一点，所以0.5
            End If
        Else
            If boldCircle Then
                p = New Drawing.Pen(c, 8 * sd)
            Else
                p = New Drawing.Pen(c, 4 * sd)
            End If
        End If
    End Sub

    'mr md 单位是pt sd 0.6时大小为47569，0.8时为63426，1时为79282pt 70841为0.89
    'shrink number is for MSO default lining table of number cell
    Private Sub DrawCircledNumberRegular(ByVal num As String, ByVal fontName As String, ByVal width As Single, ByVal mr As Single, ByVal md As Single, _
                                         ByVal s2d As Single, ByVal s3d As Single, ByVal sc As Single, ByVal co As Integer, ByVal co2 As Integer, _
                                         ByVal rng As Word.Range, ByVal noNum As Boolean, ByVal fillTens As Boolean, ByVal fillHundreds As Boolean, _
                                         ByVal doubleCircle As Boolean, ByVal boldCircle As Boolean, ByVal boldNormal As Boolean)
        ' Builds the picture for round, non-superscript, non-inverse numbers on a square canvas,
        ' with the circle's bounding box 123 wide at (2, 2). Padding comes first so that the digit
        ' count l, which selects font size and position, includes the added zeros.
        num = FillZeros(num, fillTens, fillHundreds)
        Dim myImage As Bitmap
        Dim tmpColor As Color
        Dim tmpColor2 As Color
        Dim tmpMetafile As System.Drawing.Imaging.Metafile
        Dim tmpGraphics As Graphics
        Dim tmpGraphics2 As Graphics
        Dim l As Integer = num.Length
        Dim fs, fy, fx As Single
        Dim w2, w, x, y As Integer 'xorig
        Dim ox, oy As Integer
        Dim tmpPath As String
        Dim p As Drawing.Pen
        Dim oo As Integer
        Dim i As Single
        Dim wp As Single
        ' Starting font size and position by digit count: more digits get a smaller font placed
        ' further right. For two and three digits, DrawDigits may replace these with the
        ' UpdateParams values when a squeeze mode is chosen.
        If l = 1 Then
            fs = 82
            fy = 36
            fx = 2
        ElseIf l = 2 Then
            fs = 68
            fy = 19
            fx = 14
        Else
            fs = 52
            fy = 13
            fx = 26
        End If
        w2 = MOUSEEVENTF_XDOWN
        w = MOUSEEVENTF_XDOWN
        y = 123
        x = 123
        ox = 2
        oy = 2
        ' A bold circle enlarges the canvas by 2, moves the circle box 2 right and down while
        ' making it 2 smaller, and nudges the text by 1. This widens the margin around the circle
        ' from 3 to 5 pixels for the thicker bold pen.
        If boldCircle Then
            w2 += 2
            w += 2
            ox += 2
            oy += 2
            y -= 2
            x -= 2
            fy += 1
            fx += 1
        End If
        ' In ribbon mode the canvas is enlarged by scaleDpi and the font keeps its size. Otherwise
        ' the canvas stays at base size and only the font is scaled by scaleDpi2. Positions,
        ' offsets and sc are scaled by i in both modes.
        If created4mRibbon Then
            i = scaleDpi
            w2 *= i
            w *= i
        Else
            i = scaleDpi2 'needs adjust but other ways effect too
            fs *= i
        End If
        y *= i
        x *= i
        ox *= i
        oy *= i
        mr *= i
        md *= i
        fy *= i
        fx *= i
        sc *= i
        ' The scaled shrink amount moves the text up and left by sc and makes the circle box 2 *
        ' sc smaller on each axis, so the circle shrinks while its top-left stays at (ox, oy).
        fy -= sc
        fx -= sc
        y -= sc * 2
        x -= sc * 2
        ' w is reduced before w2 so that the ratio w / w2 uses the unreduced width. Outside ribbon
        ' mode the canvas was never scaled, so the reduction is divided back by i. Example in
        ' ribbon mode with i = 1 and sc = 4: w2 = w = 120, and the circle box becomes 115 square.
        If created4mRibbon Then
            w -= sc * 2 * w / w2 '10.5<12 notequal width <height circle
            w2 -= sc * 2
        Else
            w -= sc * 2 * w / w2 / i
            w2 -= sc * 2 / i
        End If
        ' The bitmap only supplies a device context for the metafile constructor. The picture
        ' itself is recorded as an EMF into a temporary file with a w2 by w pixel frame.
        myImage = New Bitmap(w2, w) '10.5<12
        tmpGraphics2 = Graphics.FromImage(myImage)
        tmpPath = System.IO.Path.GetTempFileName
        tmpMetafile = New System.Drawing.Imaging.Metafile(tmpPath, tmpGraphics2.GetHdc, _
            New System.Drawing.Rectangle(0, 0, w2, w), Drawing.Imaging.MetafileFrameUnit.Pixel)
        ' FromArgb on a packed Integer takes alpha from the top byte, so co and co2 need an opaque
        ' alpha byte for visible colours.
        tmpColor = System.Drawing.Color.FromArgb(co)
        tmpColor2 = System.Drawing.Color.FromArgb(co2)
        p = Nothing
        Call FillParams4DoubleCircle(doubleCircle, boldCircle, tmpColor, i, p, oo)
        tmpGraphics = Graphics.FromImage(tmpMetafile)
        tmpGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        tmpGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' Rectangle takes x, y, width, height. For a double circle the inner ellipse is inset by
        ' oo on every side.
        tmpGraphics.DrawEllipse(p, New Rectangle(ox, oy, x, y))
        If doubleCircle Then
            ox += oo
            oy += oo
            x -= 2 * oo
            y -= 2 * oo
            tmpGraphics.DrawEllipse(p, New Rectangle(ox, oy, x, y))
        End If

        ' With noNum set, only the empty circle is recorded. The scale i arrives in DrawDigits as
        ' sd.
        If Not noNum Then
            Call DrawDigits(tmpGraphics, l, num, s2d, s3d, mr, md, fs, fy, fx, i, sc, boldCircle, boldNormal, fontName, tmpColor2)
        End If
        ' The graphics and the metafile are disposed before Word reads the file, because the EMF
        ' file is complete only once recording ends.
        tmpGraphics.Save()
        tmpGraphics.Dispose()
        tmpGraphics2.Dispose()
        tmpMetafile.Dispose()
        myImage.Dispose()
        p.Dispose()
        Dim tmpInlineShape As Word.InlineShape
        Try
            ' With delRng4CircledNum set, the range's content is removed first, so the picture
            ' replaces the text instead of sitting beside it.
            If delRng4CircledNum Then
                rng.Delete()
            End If
            ' LinkToFile False with SaveWithDocument True embeds the picture, so the temporary
            ' file can be deleted in Finally whether or not insertion succeeded. An exception here
            ' still propagates after that cleanup.
            tmpInlineShape = rng.InlineShapes.AddPicture(tmpPath, False, True, rng)
            wp = wdObj.CentimetersToPoints(width)
        Finally
            System.IO.File.Delete(tmpPath)
        End Try
        Try
            ' Sizing failures are swallowed, leaving the picture at its inserted size. Height
            ' keeps the canvas ratio: on a square canvas a width of 0.4 cm (about 11.3 pt) gives
            ' an equal height.
            tmpInlineShape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            tmpInlineShape.Width = wp
            tmpInlineShape.Height = wp * w / w2 '10.5<12
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DrawCircledNumberSuperScriptInv(ByVal num As String, ByVal fontName As String, ByVal width As Single, ByVal mr As Single, ByVal md As Single, _
                                                ByVal s2d As Single, ByVal s3d As Single, ByVal sc As Single, ByVal co As Integer, ByVal co2 As Integer, _
                                                ByVal largeCircle As Boolean, ByVal rng As Word.Range, _
                                                ByVal noNum As Boolean, ByVal fillTens As Boolean, ByVal fillHundreds As Boolean, ByVal boldCircle As Boolean, ByVal boldNormal As Boolean, ByVal superScriptLoc As Integer)
        ' Inverse superscript variant: a circle filled and outlined in colour co, with the digits
        ' in co2, on a canvas 128 wide and 256 tall. The circle's top o is 46 when superScriptLoc
        ' is 0 and 18 otherwise. The text offset fx differs by the same 28 between the two cases,
        ' so the location flag moves circle and digits together within the tall canvas.
        num = FillZeros(num, fillTens, fillHundreds)
        Dim cc As Integer
        Dim txtBrush As SolidBrush
        Dim myImage As Bitmap
        Dim tmpColor As Color
        Dim tmpColor2 As Color
        Dim tmpMetafile As System.Drawing.Imaging.Metafile
        Dim tmpGraphics As Graphics
        Dim tmpGraphics2 As Graphics
        Dim l As Integer = num.Length
        Dim fs, fy, fx As Single, ls As Single
        Dim w2, w, x, y As Integer 'xorig
        Dim tmpPath As String
        Dim p As Drawing.Pen
        Dim o, w3 As Integer
        Dim i As Single
        Dim wp As Single
        If l = 1 Then
            fs = 82
            fy = 36
            fx = IIf(superScriptLoc = 0, 46, 18)
            ls = 1
        ElseIf l = 2 Then
            fs = 68
            fy = 19
            fx = IIf(superScriptLoc = 0, 58, 30)
            ls = 1
        Else
            fs = 52
            fy = 13
            fx = IIf(superScriptLoc = 0, 70, 42)
            ' Only three or more digits with largeCircle enlarge the picture, by ls = 1.3.
            ls = IIf(largeCircle, 1.3, 1)
        End If
        w2 = MOUSEEVENTF_XDOWN
        w3 = 256
        y = 123
        x = 123
        w = 2
        o = IIf(superScriptLoc = 0, 46, 18)

        If boldCircle Then
            w2 += 2
            w3 += 2
            w += 2
            o += 2
            y -= 2
            x -= 2
            fy += 1
            fx += 1
        End If
        If created4mRibbon Then
            i = scaleDpi
            w2 *= i
            w3 *= i
        Else
            i = scaleDpi2
            fs *= i
        End If
        y *= i
        x *= i
        w *= i
        o *= i
        mr *= i
        md *= i
        fy *= i
        fx *= i
        sc *= i
        fy -= sc
        fx -= sc
        y -= sc * 2
        x -= sc * 2
        If created4mRibbon Then
            w3 -= sc * 2 * w3 / w2
            w2 -= sc * 2 '10.5<12 notequal width <height circle
        Else
            w3 -= sc * 2 * w3 / w2 / i
            w2 -= sc * 2 / i '10.5<12 notequal width <height circle
        End If
        ' The canvas height is divided by ls while the inserted width is multiplied by ls, so the
        ' final height stays about the same and only the width grows. Example with w2 = 128, w3 =
        ' 256 and ls = 1.3: w3 becomes 197, and a width of 0.2 cm becomes 0.26 cm wide by about
        ' 0.40 cm tall, against 0.2 by 0.4 without enlargement.
        w3 /= ls
        If ls > 1 Then      '20130212 fix need small top empty in superscript minus for better hyphen
            ' cc lifts the circle and text inside the shorter canvas. For w2 = 128, 128 * 0.3 =
            ' 38.4 is stored as 38, and 38 / 2 - 2 gives 17.
            cc = w2 * (ls - 1)
            cc = cc / 2 - 2
        Else
            cc = 0
        End If
        o -= cc
        fx -= cc
        myImage = New Bitmap(w2, w3)
        tmpGraphics2 = Graphics.FromImage(myImage)
        tmpPath = System.IO.Path.GetTempFileName
        tmpMetafile = New System.Drawing.Imaging.Metafile(tmpPath, tmpGraphics2.GetHdc, _
            New System.Drawing.Rectangle(0, 0, w2, w3), Drawing.Imaging.MetafileFrameUnit.Pixel)
        tmpColor = System.Drawing.Color.FromArgb(co)
        tmpColor2 = System.Drawing.Color.FromArgb(co2)
        ' The FillParams4CircledNum methods set both colours from numberColor, so on that path the
        ' digits are switched to white to stay visible on the filled circle.
        If co = co2 Then tmpColor2 = Drawing.Color.White
        txtBrush = New SolidBrush(tmpColor)
        If boldCircle Then
            p = New Drawing.Pen(tmpColor, 8 * i)
        Else
            p = New Drawing.Pen(tmpColor, 4 * i)
        End If
        tmpGraphics = Graphics.FromImage(tmpMetafile)
        tmpGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        tmpGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' The fill comes before the outline so the pen stroke covers the fill's edge. The
        ' rectangle passes y as width and x as height; both go through identical steps, so the
        ' circle stays round.
        tmpGraphics.FillEllipse(txtBrush, New Rectangle(w, o, y, x))
        tmpGraphics.DrawEllipse(p, New Rectangle(w, o, y, x))
        If Not noNum Then
            Call DrawDigitsSS(tmpGraphics, l, num, cc, s2d, s3d, mr, md, fs, fy, fx, i, sc, boldCircle, boldNormal, superScriptLoc, fontName, tmpColor2)
        End If
        tmpGraphics.Save()
        tmpGraphics.Dispose()
        tmpGraphics2.Dispose()
        tmpMetafile.Dispose()
        myImage.Dispose()
        p.Dispose()
        txtBrush.Dispose()
        Dim tmpInlineShape As Word.InlineShape
        Try
            If delRng4CircledNum Then
                rng.Delete()
            End If
            tmpInlineShape = rng.InlineShapes.AddPicture(tmpPath, False, True, rng)
            ' The width is multiplied by ls to pair with the reduced canvas height computed above.
            wp = wdObj.CentimetersToPoints(width * ls)
        Finally
            System.IO.File.Delete(tmpPath)
        End Try
        Try
            tmpInlineShape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            tmpInlineShape.Width = wp
            tmpInlineShape.Height = wp * w3 / w2 '10.5<12
        Catch ex As Exception
        End Try
    End Sub

    '2014-4-8 increase circle size bigger 1 relative to regular ones without superscript
    Private Sub DrawCircledNumberSuperScript(ByVal num As String, ByVal fontName As String, ByVal width As Single, ByVal mr As Single, ByVal md As Single, _
                                             ByVal s2d As Single, ByVal s3d As Single, ByVal sc As Single, ByVal co As Integer, ByVal co2 As Integer, _
                                             ByVal largeCircle As Boolean, ByVal rng As Word.Range, _
                                             ByVal noNum As Boolean, ByVal fillTens As Boolean, ByVal fillHundreds As Boolean, ByVal doubleCircle As Boolean, ByVal boldCircle As Boolean, ByVal boldNormal As Boolean, ByVal superScriptLoc As Integer)
        ' Outlined superscript variant with the same tall-canvas geometry, largeCircle handling
        ' and superScriptLoc placement as DrawCircledNumberSuperScriptInv. It has no fill, and it
        ' supports a double circle through FillParams4DoubleCircle. co2 is used as given, even
        ' when it equals co.
        num = FillZeros(num, fillTens, fillHundreds)
        Dim cc As Integer
        Dim myImage As Bitmap
        Dim tmpColor As Color
        Dim tmpColor2 As Color
        Dim tmpMetafile As System.Drawing.Imaging.Metafile
        Dim tmpGraphics As Graphics
        Dim tmpGraphics2 As Graphics
        Dim l As Integer = num.Length
        Dim fs, fy, fx As Single, ls As Single
        Dim w2, w, x, y As Integer 'xorig
        Dim tmpPath As String
        Dim p As Drawing.Pen
        Dim o, w3 As Integer
        Dim oo As Integer
        Dim i As Single
        Dim wp As Single
        If l = 1 Then
            fs = 82
            fy = 36
            fx = IIf(superScriptLoc = 0, 46, 18)
            ls = 1
        ElseIf l = 2 Then
            fs = 68
            fy = 19
            fx = IIf(superScriptLoc = 0, 58, 30)
            ls = 1
        Else
            fs = 52
            fy = 13
            fx = IIf(superScriptLoc = 0, 70, 42)
            ls = IIf(largeCircle, 1.3, 1)
        End If
        w2 = MOUSEEVENTF_XDOWN
        w3 = 256
        x = 123
        y = 123
        w = 2
        o = IIf(superScriptLoc = 0, 46, 18)

        If boldCircle Then
            w2 += 2
            w3 += 2
            w += 2
            o += 2
            y -= 2
            x -= 2
            fy += 1
            fx += 1
        End If
        If created4mRibbon Then
            i = scaleDpi
            w2 *= i
            w3 *= i
        Else
            i = scaleDpi2
            fs *= i
        End If
        x *= i
        y *= i
        w *= i
        o *= i
        mr *= i
        md *= i
        fy *= i
        fx *= i
        sc *= i
        fy -= sc
        fx -= sc
        y -= sc * 2
        x -= sc * 2
        If created4mRibbon Then
            w3 -= sc * 2 * w3 / w2
            w2 -= sc * 2 '10.5<12 notequal width <height circle
        Else
            w3 -= sc * 2 * w3 / w2 / i
            w2 -= sc * 2 / i '10.5<12 notequal width <height circle
        End If
        w3 /= ls
        If ls > 1 Then   '20130212 fix need small top empty in superscript minus for better hyphen
            cc = w2 * (ls - 1)
            cc = cc / 2 - 2
        Else
            cc = 0
        End If
        o -= cc
        fx -= cc
        myImage = New Bitmap(w2, w3)
        tmpGraphics2 = Graphics.FromImage(myImage)
        tmpPath = System.IO.Path.GetTempFileName
        tmpMetafile = New System.Drawing.Imaging.Metafile(tmpPath, tmpGraphics2.GetHdc, _
            New System.Drawing.Rectangle(0, 0, w2, w3), Drawing.Imaging.MetafileFrameUnit.Pixel)
        tmpColor = System.Drawing.Color.FromArgb(co)
        tmpColor2 = System.Drawing.Color.FromArgb(co2)
        p = Nothing
        Call FillParams4DoubleCircle(doubleCircle, boldCircle, tmpColor, i, p, oo)

        tmpGraphics = Graphics.FromImage(tmpMetafile)
        tmpGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        tmpGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        tmpGraphics.DrawEllipse(p, New Rectangle(w, o, y, x))
        ' The inner circle is inset by oo from the outer circle's top-left (w, o), and each side
        ' shrinks by 2 * oo.
        If doubleCircle Then
            w += oo
            o += oo
            y -= 2 * oo
            x -= 2 * oo
            tmpGraphics.DrawEllipse(p, New Rectangle(w, o, y, x))
        End If

        If Not noNum Then
            Call DrawDigitsSS(tmpGraphics, l, num, cc, s2d, s3d, mr, md, fs, fy, fx, i, sc, boldCircle, boldNormal, superScriptLoc, fontName, tmpColor2)
        End If
        tmpGraphics.Save()
        tmpGraphics.Dispose()
        tmpGraphics2.Dispose()
        tmpMetafile.Dispose()
        myImage.Dispose()
        p.Dispose()
        Dim tmpInlineShape As Word.InlineShape
        Try
            If delRng4CircledNum Then
                rng.Delete()
            End If
            tmpInlineShape = rng.InlineShapes.AddPicture(tmpPath, False, True, rng)
            wp = wdObj.CentimetersToPoints(width * ls)
        Finally
            System.IO.File.Delete(tmpPath)
        End Try
        Try
            tmpInlineShape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            tmpInlineShape.Width = wp
            tmpInlineShape.Height = wp * w3 / w2 '10.5<12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on three flags: ss selects superscript, inv a filled inverse circle, and
    ''' longCircle the LC variants. The LC calls pass no s2d, s3d or largeCircle, the inverse calls
    ''' pass no doubleCircle, and the non-superscript calls pass neither largeCircle nor
    ''' superScriptLoc, so those settings have no effect on those paths.
    ''' </summary>
    Private Sub DrawCircledNumber(ByVal num As String, ByVal fontName As String, ByVal width As Single, ByVal ss As Boolean, ByVal mr As Single, ByVal md As Single, _
                                            ByVal s2d As Single, ByVal s3d As Single, ByVal sc As Single, ByVal co As Integer, ByVal co2 As Integer, _
                                            ByVal inv As Boolean, ByVal largeCircle As Boolean, _
                                  ByVal longCircle As Boolean, ByVal doubleCircle As Boolean, _
                                  ByVal fillTens As Boolean, ByVal fillHundreds As Boolean, ByVal rng As Word.Range, Optional ByVal noNum As Boolean = False, _
                                            Optional ByVal boldCircle As Boolean = False, Optional ByVal boldNormal As Boolean = False, Optional ByVal superScriptLoc As Integer = 0)
        If ss Then
            If inv Then
                If longCircle Then
                    Call DrawCircledNumberSuperScriptInvLC(num, fontName, width, mr, md, sc, co, co2, rng, noNum, fillTens, fillHundreds, boldCircle, boldNormal, superScriptLoc)
                Else
                    Call DrawCircledNumberSuperScriptInv(num, fontName, width, mr, md, s2d, s3d, sc, co, co2, largeCircle, rng, noNum, fillTens, fillHundreds, boldCircle, boldNormal, superScriptLoc)
                End If
            Else
                If longCircle Then
                    Call DrawCircledNumberSuperScriptLC(num, fontName, width, mr, md, sc, co, co2, rng, noNum, fillTens, fillHundreds, doubleCircle, boldCircle, boldNormal, superScriptLoc)
                Else
                    Call DrawCircledNumberSuperScript(num, fontName, width, mr, md, s2d, s3d, sc, co, co2, largeCircle, rng, noNum, fillTens, fillHundreds, doubleCircle, boldCircle, boldNormal, superScriptLoc)
                End If
            End If
        Else
            If inv Then
                If longCircle Then
                    Call DrawCircledNumberRegularInvLC(num, fontName, width, mr, md, sc, co, co2, rng, noNum, fillTens, fillHundreds, boldCircle, boldNormal)
                Else
                    Call DrawCircledNumberRegularInv(num, fontName, width, mr, md, s2d, s3d, sc, co, co2, rng, noNum, fillTens, fillHundreds, boldCircle, boldNormal)
                End If
            Else
                If longCircle Then
                    Call DrawCircledNumberRegularLC(num, fontName, width, mr, md, sc, co, co2, rng, noNum, fillTens, fillHundreds, doubleCircle, boldCircle, boldNormal)
                Else
                    Call DrawCircledNumberRegular(num, fontName, width, mr, md, s2d, s3d, sc, co, co2, rng, noNum, fillTens, fillHundreds, doubleCircle, boldCircle, boldNormal)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the footnote-number settings of the template into the by-reference arguments
    ''' DrawCircledNumber expects, using the footnote font size and footnote superscript flag. Both
    ''' colour outputs receive numberColor. curTS is only read.
    ''' </summary>
    Private Sub FillParams4CircledNumFootnote(ByRef curTS As ModTypeDef.TemplateSetup, ByRef fontName As String, ByRef width As Single, ByRef ss As Boolean, ByRef mr As Single, ByRef md As Single, _
                                              ByRef s2d As Single, ByRef s3d As Single, ByRef sc As Single, ByRef color As Integer, ByRef color2 As Integer, _
                                              ByRef inverse As Boolean, ByRef largeCicle As Boolean, _
                                              ByRef longCircle As Boolean, ByRef doubleCircle As Boolean, ByRef fillTens As Boolean, ByRef fillHundreds As Boolean, _
                                              ByRef boldCircle As Boolean, ByRef boldNormal As Boolean, ByRef superScriptLoc As Integer)
        Dim fs As Single
        With curTS.thesisFootNotes
            fontName = .fontName
            fs = GetFontSizeAsSingle(.fontSizeFootnote)
            ss = .superScriptFootnote
            mr = .moveRight
            md = .moveDown
            s2d = .shrink2Digits
            s3d = .shrink3Digits
            sc = .shrinkCircle
            color = .numberColor
            color2 = .numberColor
            inverse = .inverse
            largeCicle = .largeCircle
            longCircle = .longCircle
            doubleCircle = .doubleCircle
            fillTens = .fillTens
            fillHundreds = .fillHundreds
            boldCircle = .boldCircle
            boldNormal = .boldNormal
            superScriptLoc = .superScriptLoc
        End With
        ' The picture width in centimetres is 0.2 per 12 pt of font for superscript and 0.4 per 12
        ' pt otherwise, rounded to two decimals; 9 pt gives 0.15 or 0.3. Superscript is half as
        ' wide because its canvas is twice as tall as wide, so at 12 pt both kinds come out 0.4 cm
        ' tall.
        If ss Then width = CSng(Math.Round(0.2F * fs / 12, 2)) Else width = CSng(Math.Round(0.4F * fs / 12, 2))
    End Sub

    ''' <summary>
    ''' Same as FillParams4CircledNumFootnote, but for numbers in body text: the font size comes
    ''' from fontSizeNormal and the superscript flag from superScriptNormal. Every other setting
    ''' still comes from thesisFootNotes, so body and footnote numbers share circle style, colours
    ''' and offsets.
    ''' </summary>
    Private Sub FillParams4CircledNumNormal(ByRef curTS As ModTypeDef.TemplateSetup, ByRef fontName As String, ByRef width As Single, ByRef ss As Boolean, ByRef mr As Single, ByRef md As Single, _
                                              ByRef s2d As Single, ByRef s3d As Single, ByRef sc As Single, ByRef color As Integer, ByRef color2 As Integer, _
                                              ByRef inverse As Boolean, ByRef largeCicle As Boolean, _
                                              ByRef longCircle As Boolean, ByRef doubleCircle As Boolean, ByRef fillTens As Boolean, ByRef fillHundreds As Boolean, _
                                              ByRef boldCircle As Boolean, ByRef boldNormal As Boolean, ByRef superScriptLoc As Integer)
        Dim fs As Single
        With curTS.thesisFootNotes
            fontName = .fontName
            fs = GetFontSizeAsSingle(.fontSizeNormal)
            ss = .superScriptNormal
            mr = .moveRight
            md = .moveDown
            s2d = .shrink2Digits
            s3d = .shrink3Digits
            sc = .shrinkCircle
            color = .numberColor
            color2 = .numberColor
            inverse = .inverse
            largeCicle = .largeCircle
            longCircle = .longCircle
            doubleCircle = .doubleCircle
            fillTens = .fillTens
            fillHundreds = .fillHundreds
            boldCircle = .boldCircle
            boldNormal = .boldNormal
            superScriptLoc = .superScriptLoc
        End With
        If ss Then width = CSng(Math.Round(0.2F * fs / 12, 2)) Else width = CSng(Math.Round(0.4F * fs / 12, 2))
    End Sub

End Class
