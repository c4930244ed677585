' Renders circled or bar-shaped numbers as metafile pictures and inserts them into a Word range,
' along with helpers that place horizontally compressed digit strings. Each Draw method zero-pads
' the number and picks its canvas, shape and text geometry by digit count. It scales that geometry
' by one of two DPI factors depending on created4mRibbon, then shrinks text and shape by sc. Shape
' and text are recorded into a metafile backed by a temp file, every GDI object is disposed, and
' the file is inserted with InlineShapes.AddPicture, deleted, and sized from width in centimetres.
' DrawDigitsSS picks one of the UpdateParams methods to set font size and position, then
' compresses the Graphics horizontally before drawing.
Imports System.IO

Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Draws a filled circle (one digit) or a filled bar (two or more digits) with the number in a
    ''' contrasting colour, then inserts it at rng. The canvas is 256 pixels tall, so the shape sits
    ''' in a vertical band chosen by superScriptLoc. In this method fx is the font size, while fs
    ''' and fy are the text's x and y offsets.
    ''' </summary>
    Private Sub DrawCircledNumberSuperScriptInvLC(ByVal num As String, ByVal fontName As String, ByVal width As Single, ByVal mr As Single, ByVal md As Single, ByVal sc As Single, ByVal co As Integer, ByVal co2 As Integer, ByVal rng As Word.Range, ByVal noNum As Boolean, ByVal fillTens As Boolean, ByVal fillHundreds As Boolean, ByVal boldCircle As Boolean, ByVal boldNormal As Boolean, ByVal superScriptLoc As Integer)

        '以下是旧的代码
        '填充0到两位数或者三位数，以使得经过这个函数以后，numbers 总是两位或者三位的.[必须先填充0再继续]
        num = FillZeros(num, fillTens, fillHundreds)

        ' Anything longer than two characters falls into the three-digit branch. For one digit q3
        ' stays 0, which is harmless because only a full ellipse is drawn.
        Dim digitLen As Integer = num.Length
        Dim fs, fx, fy As Single

        Dim q2, q4 As Integer
        Dim q3 As Single
        ' q4 is the canvas width, always 128 plus q3, so the right cap drawn at q7+q3 still fits:
        ' 128+40=168 for two digits and 128+90=218 for three.
        If digitLen = 1 Then
            fs = 36
            ' superScriptLoc 0 puts the text 46 pixels down the 256-pixel canvas; any other value
            ' puts it at 18, nearer the top.
            fy = IIf(superScriptLoc = 0, 46, 18)
            q4 = 128
        ElseIf digitLen = 2 Then
            fs = 30
            fy = IIf(superScriptLoc = 0, 46, 18)
            q3 = 40
            q4 = 168
        Else
            fs = 28
            fy = IIf(superScriptLoc = 0, 46, 18)
            q3 = 90
            q4 = 218
        End If
        fx = 82
        q2 = 256
        ' q7,q8 is the top-left of the circle or left cap and q6,q5 its width and height. q8
        ' follows the same superScriptLoc rule as fy, so shape and text move together.
        Dim q5, q6, q7, q8 As Integer
        q6 = 123
        q5 = 123
        q7 = 2
        q8 = IIf(superScriptLoc = 0, 46, 18)

        ' A bold outline uses a pen twice as wide, so the canvas grows by 2 and the circle is
        ' moved in by 2 and shrunk by 2 to keep the thicker stroke on the canvas; the text shifts
        ' by 1.
        If boldCircle Then
            q4 += 2
            q2 += 2
            q7 += 2
            q8 += 2
            q6 -= 2
            q5 -= 2
            fs += 1
            fy += 1
        End If

        Dim scale As Single
        ' With created4mRibbon the canvas itself is multiplied by scaleDpi. Otherwise the canvas
        ' keeps its base pixel size and only the font size is multiplied by scaleDpi2. Shape
        ' coordinates and offsets are scaled in both cases.
        If Me.created4mRibbon Then  '4m
            scale = Me.scaleDpi
            q4 = q4 * scale
            q2 = q2 * scale
        Else    '  2010及以下
            scale = Me.scaleDpi2
            fx = fx * scale 'Image will be resized in WinWord
        End If
        q6 = q6 * scale
        q5 = q5 * scale
        q7 = q7 * scale
        q8 = q8 * scale

        md = md * scale
        mr = mr * scale
        fs = fs * scale
        fy = fy * scale
        q3 = q3 * scale
        sc = sc * scale

        '用于缩小文本大小，使其不超过空心圆
        fs = fs - sc
        fy = fy - sc

        '用于缩小圆的大小，使文本不超过空心圆，[解释：将圆的大小减少一点，这样文本被从下方推得偏小一点，就更加不容易超出边界]
        q6 = q6 - (sc * 2)
        q5 = q5 - (sc * 2)
        If Me.created4mRibbon Then  '4m
            ' q2 is reduced using the old q4, so the height loses the same proportion as the
            ' width. Example with scale 1 and sc 2 on a one-digit canvas: q2 = 256 - 2*2*256/128 =
            ' 248, then q4 = 128 - 4 = 124. Assigning to Integer rounds the results.
            q2 = q2 - (2 * sc * q2 / q4)
            q4 = q4 - (2 * sc) 'this should be after q2 changing!
        Else    '  2010及以下
            ' In this branch the canvas was never multiplied by scale, so the already scaled sc is
            ' divided by scale again to subtract base-pixel amounts.
            q2 = q2 - (2 * sc * q2 / q4 / scale)
            q4 = q4 - (2 * sc / scale) 'this should be after q2 changing!
        End If

        ' The bitmap only serves as a reference device whose HDC gives the metafile its
        ' resolution; all drawing goes into the metafile, which records into the temp file.
        Dim cb As New Bitmap(q4, q2)
        Dim dc As Graphics = Graphics.FromImage(cb)
        ' GetTempFileName creates an empty file on disk, which the metafile constructor then
        ' writes into.
        Dim tempPath4ImgFile As String = System.IO.Path.GetTempFileName()
        Dim mf As New Imaging.Metafile(tempPath4ImgFile, dc.GetHdc, New Rectangle(0, 0, q4, q2), Imaging.MetafileFrameUnit.Pixel)

        Dim foreC As Color = Color.FromArgb(co)
        Dim foreC2 As Color = Color.FromArgb(co2)
        ' When fill and text colours are equal, the text is switched to white so it stays visible
        ' on the filled shape.
        If co = co2 Then
            foreC2 = Color.White
        End If

        Dim br As New SolidBrush(foreC)
        Dim br2 As New SolidBrush(foreC2)
        Dim f As Font
        If boldNormal Then
            f = New Font(fontName, fx, FontStyle.Bold)
        Else
            f = New Font(fontName, fx, FontStyle.Regular)
        End If

        ' The outline is 4 pixels wide times scale, or 8 for a bold circle.
        Dim p As Pen
        If boldCircle Then
            p = New Pen(foreC, 8 * scale)
        Else
            p = New Pen(foreC, 4 * scale)
        End If

        Dim g As Graphics
        g = Graphics.FromImage(mf)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' Longer numbers get a bar: a left half-disc swept from 90 through 270 degrees, a
        ' rectangle between the two cap centres, and a right half-disc offset by q3. The rectangle
        ' and straight edges reach scale pixels past each centre, so they overlap the caps without
        ' a seam.
        If digitLen = 1 Then
            g.FillEllipse(br, New Rectangle(q7, q8, q6, q5))
            g.DrawEllipse(p, New Rectangle(q7, q8, q6, q5))

            If Not noNum Then
                ' GenericTypographic drops the default GDI+ text padding, so (fs+mr, fy+md) is
                ' where the glyphs start; mr and md are the caller's shifts, scaled above.
                g.DrawString(num, f, br2, New PointF(fs + mr, fy + md), StringFormat.GenericTypographic)
            End If
        Else
            g.FillPie(br, New Rectangle(q7, q8, q6, q5), 90, 180)
            g.FillRectangle(br, q7 + q6 / 2.0F - scale, q8, q3 + (2 * scale), q5)
            g.FillPie(br, New Rectangle(q7 + q3, q8, q6, q5), 270, 180)


            g.DrawArc(p, New Rectangle(q7, q8, q6, q5), 90, 180)
            g.DrawLine(p, q7 + q6 / 2.0F - scale, q8, q7 + q6 / 2.0F + q3 + scale, q8)
            g.DrawArc(p, New Rectangle(q7 + q3, q8, q6, q5), 270, 180)
            g.DrawLine(p, q7 + q6 / 2.0F + q3 + scale, q8 + q5, q7 + q6 / 2.0F - scale, q8 + q5)

            If Not noNum Then
                g.DrawString(num, f, br2, New PointF(fs + mr, fy + md), StringFormat.GenericTypographic)
            End If
        End If
        ' All GDI objects, including the metafile, are disposed before the file goes to Word, so
        ' the recording is finished and the file is no longer held open.
        g.Save()
        g.Dispose()
        dc.Dispose()
        mf.Dispose()
        cb.Dispose()
        br.Dispose()
        br2.Dispose()
        f.Dispose()
        p.Dispose()

        Dim inshp As Word.InlineShape
        Dim size As Single
        Try
            ' The Finally deletes the temp file whether or not insertion succeeds. An exception
            ' from AddPicture still propagates, and the sizing block below is then skipped.
            If delRng4CircledNum Then rng.Delete()
            ' AddPicture embeds the picture instead of linking it, which is why the temp file can
            ' be removed straight away.
            inshp = rng.InlineShapes.AddPicture(tempPath4ImgFile, False, True, rng)
            ' The height in centimetres is twice width, matching the 2:1 height-to-width ratio of
            ' the 128 by 256 one-digit canvas.
            size = wdObj.CentimetersToPoints(width * 2) '1.07pt=0.037674175203748
        Finally
            File.Delete(tempPath4ImgFile)
        End Try
        Try
            ' Width follows the final canvas ratio q4/q2, so wider two- and three-digit bars keep
            ' their proportions. Any failure while sizing is ignored, and the picture stays as
            ' inserted.
            inshp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            inshp.Height = size
            'To solve that part of the image may be "cutted"? 
            inshp.Width = size * q4 / q2
        Catch ex As Exception
            ' do nothing...          
        End Try
    End Sub

    ''' <summary>
    ''' Outline-only counterpart of DrawCircledNumberSuperScriptInvLC with the same geometry,
    ''' scaling and insertion. Nothing is filled, the text uses co2 unchanged, and doubleCircle adds
    ''' a second outline inside the first.
    ''' </summary>
    Private Sub DrawCircledNumberSuperScriptLC(ByVal num As String, ByVal fontName As String, ByVal width As Single, ByVal mr As Single, ByVal md As Single, ByVal sc As Single, ByVal co As Integer, ByVal co2 As Integer, ByVal rng As Word.Range, ByVal noNum As Boolean, ByVal fillTens As Boolean, ByVal fillHundreds As Boolean, ByVal doubleCircle As Boolean, ByVal boldCircle As Boolean, ByVal boldNormal As Boolean, ByVal superScriptLoc As Integer)
        '以下是旧的代码
        '填充0到两位数或者三位数，以使得经过这个函数以后，numbers 总是两位或者三位的.[必须先填充0再继续]
        num = FillZeros(num, fillTens, fillHundreds)

        Dim digitLen As Integer = num.Length
        Dim fs, fx, fy As Single

        Dim q2, q4 As Integer
        Dim q3 As Single
        If digitLen = 1 Then
            fs = 36
            fy = IIf(superScriptLoc = 0, 46, 18)
            q4 = 128
        ElseIf digitLen = 2 Then
            fs = 30
            fy = IIf(superScriptLoc = 0, 46, 18)
            q3 = 40
            q4 = 168
        Else
            fs = 28
            fy = IIf(superScriptLoc = 0, 46, 18)
            q3 = 90
            q4 = 218
        End If
        fx = 82
        q2 = 256
        Dim q5, q6, q7, q8 As Integer
        q6 = 123
        q5 = 123
        q7 = 2
        q8 = IIf(superScriptLoc = 0, 46, 18)

        If boldCircle Then
            q4 += 2
            q2 += 2
            q7 += 2
            q8 += 2
            q6 -= 2
            q5 -= 2
            fs += 1
            fy += 1
        End If

        Dim scale As Single
        If Me.created4mRibbon Then  '4m
            scale = Me.scaleDpi
            q4 = q4 * scale
            q2 = q2 * scale
        Else    '  2010及以下
            scale = Me.scaleDpi2
            fx = fx * scale 'Image will be resized in WinWord
        End If
        q6 = q6 * scale
        q5 = q5 * scale
        q7 = q7 * scale
        q8 = q8 * scale

        md = md * scale
        mr = mr * scale
        fs = fs * scale
        fy = fy * scale
        q3 = q3 * scale
        sc = sc * scale

        '用于缩小文本大小，使其不超过空心圆
        fs = fs - sc
        fy = fy - sc

        '用于缩小圆的大小，使文本不超过空心圆，[解释：将圆的大小减少一点，这样文本被从下方推得偏小一点，就更加不容易超出边界]
        q6 = q6 - (sc * 2)
        q5 = q5 - (sc * 2)
        If Me.created4mRibbon Then  '4m
            q2 = q2 - (2 * sc * q2 / q4)
            q4 = q4 - (2 * sc) 'this should be after q2 changing!
        Else    '  2010及以下
            q2 = q2 - (2 * sc * q2 / q4 / scale)
            q4 = q4 - (2 * sc / scale) 'this should be after q2 changing!
        End If

        Dim cb As New Bitmap(q4, q2)
        Dim dc As Graphics = Graphics.FromImage(cb)
        Dim tempPath4ImgFile As String = System.IO.Path.GetTempFileName()
        Dim mf As New Imaging.Metafile(tempPath4ImgFile, dc.GetHdc, New Rectangle(0, 0, q4, q2), Imaging.MetafileFrameUnit.Pixel)

        Dim foreC As Color = Color.FromArgb(co)
        Dim foreC2 As Color = Color.FromArgb(co2)
        ' p starts as Nothing, so the drawing calls below rely on FillParams4DoubleCircle
        ' supplying the pen. q9 is the inset used for the inner outline.
        Dim q9 As Integer
        Dim br2 As New SolidBrush(foreC2)
        Dim p As Pen = Nothing
        Dim f As Font
        If boldNormal Then
            f = New Font(fontName, fx, FontStyle.Bold)
        Else
            f = New Font(fontName, fx, FontStyle.Regular)
        End If

        FillParams4DoubleCircle(doubleCircle, boldCircle, foreC, scale, p, q9)

        Dim g As Graphics
        g = Graphics.FromImage(mf)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        If digitLen = 1 Then
            g.DrawEllipse(p, New Rectangle(q7, q8, q6, q5))
            ' The inner circle is inset by q9 on every side. Unscaled, with q9 = 10 and a
            ' 123-pixel circle at (2,46), the inner one is drawn at (12,56) with size 103. q7, q8,
            ' q6 and q5 change in place, but q4 and q2, used later for sizing, do not.
            If doubleCircle Then
                q7 += q9
                q8 += q9
                q6 -= (2 * q9)
                q5 -= (2 * q9)
                g.DrawEllipse(p, New Rectangle(q7, q8, q6, q5))
            End If

            If Not noNum Then
                g.DrawString(num, f, br2, New PointF(fs + mr, fy + md), StringFormat.GenericTypographic)
            End If
        Else
            g.DrawArc(p, New Rectangle(q7, q8, q6, q5), 90, 180)
            g.DrawLine(p, q7 + q6 / 2.0F - scale, q8, q7 + q6 / 2.0F + q3 + scale, q8)
            g.DrawArc(p, New Rectangle(q7 + q3, q8, q6, q5), 270, 180)
            g.DrawLine(p, q7 + q6 / 2.0F + q3 + scale, q8 + q5, q7 + q6 / 2.0F - scale, q8 + q5)
            ' The inner bar reuses q3, so both caps move inward by q9 while the distance between
            ' them stays the same.
            If doubleCircle Then
                q7 += q9
                q8 += q9
                q6 -= (2 * q9)
                q5 -= (2 * q9)
                g.DrawArc(p, New Rectangle(q7, q8, q6, q5), 90, 180)
                g.DrawLine(p, q7 + q6 / 2.0F - scale, q8, q7 + q6 / 2.0F + q3 + scale, q8)
                g.DrawArc(p, New Rectangle(q7 + q3, q8, q6, q5), 270, 180)
                g.DrawLine(p, q7 + q6 / 2.0F + q3 + scale, q8 + q5, q7 + q6 / 2.0F - scale, q8 + q5)
            End If

            If Not noNum Then
                g.DrawString(num, f, br2, New PointF(fs + mr, fy + md), StringFormat.GenericTypographic)
            End If
        End If
        g.Save()
        g.Dispose()
        dc.Dispose()
        mf.Dispose()
        cb.Dispose()
        f.Dispose()
        p.Dispose()
        br2.Dispose()

        Dim inshp As Word.InlineShape
        Dim size As Single
        Try
            If delRng4CircledNum Then rng.Delete()
            inshp = rng.InlineShapes.AddPicture(tempPath4ImgFile, False, True, rng)
            size = wdObj.CentimetersToPoints(width * 2) '1.07pt=0.037674175203748
        Finally
            File.Delete(tempPath4ImgFile)
        End Try
        Try
            inshp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            inshp.Height = size
            'To solve that part of the image may be "cutted"? 
            inshp.Width = size * q4 / q2
        Catch ex As Exception
            ' do nothing...          
        End Try
    End Sub

    ''' <summary>
    ''' Draws a filled circle on a square 128-pixel canvas with no superscript band, passes the
    ''' digits to DrawDigits, and inserts the picture at rng. Here fs is the font size and fx, fy
    ''' are the text offsets, the reverse of the superscript methods.
    ''' </summary>
    Private Sub DrawCircledNumberRegularInv(ByVal num As String, ByVal fontName As String, ByVal width As Single, ByVal mr As Single, ByVal md As Single, ByVal s2d As Single, ByVal s3d As Single, ByVal sc As Single, ByVal co As Integer, ByVal co2 As Integer, ByVal rng As Word.Range, ByVal noNum As Boolean, ByVal fillTens As Boolean, ByVal fillHundreds As Boolean, ByVal boldCircle As Boolean, ByVal boldNormal As Boolean)
        '以下是旧的代码
        num = FillZeros(num, fillTens, fillHundreds)

        Dim digitLen As Integer = num.Length
        Dim fs, fx, fy As Single
        ' Font size drops as digits are added (82, 68, 52), while the start point moves left and
        ' down so the longer string stays inside the circle.
        If digitLen = 1 Then
            fs = 82
            fx = 36
            fy = 2
        ElseIf digitLen = 2 Then
            fs = 68
            fx = 19
            fy = 14
        Else
            fs = 52
            fx = 13
            fy = 26
        End If
        Dim q2, q4 As Integer
        q4 = 128
        q2 = 128
        Dim q5, q6, q7, q8 As Integer
        q6 = 123
        q5 = 123
        q7 = 2
        q8 = 2

        If boldCircle Then
            q4 += 2
            q2 += 2
            q7 += 2
            q8 += 2
            q6 -= 2
            q5 -= 2
            fx += 1
            fy += 1
        End If

        Dim scale As Single
        If Me.created4mRibbon Then  '4m
            scale = Me.scaleDpi
            q4 = q4 * scale
            q2 = q2 * scale
        Else    '  2010及以下
            ' Without created4mRibbon only the font size is scaled, and the canvas stays 128 by
            ' 128 before the sc reduction.
            scale = Me.scaleDpi2
            fs = fs * scale 'Image will be resized in WinWord
        End If
        q6 = q6 * scale
        q5 = q5 * scale
        q7 = q7 * scale
        q8 = q8 * scale

        mr = mr * scale
        md = md * scale
        fx = fx * scale
        fy = fy * scale
        sc = sc * scale

        '用于缩小文本大小，使其不超过空心圆
        fx = fx - sc
        fy = fy - sc

        '用于缩小圆的大小，使文本不超过空心圆，[解释：将圆的大小减少一点，这样文本被从下方推得偏小一点，就更加不容易超出边界]
        q6 = q6 - (sc * 2)
        q5 = q5 - (sc * 2)
        If Me.created4mRibbon Then  '4m
            q2 = q2 - (2 * sc * q2 / q4)
            q4 = q4 - (2 * sc) 'this should be after q2 changing!
        Else    '  2010及以下
            q2 = q2 - (2 * sc * q2 / q4 / scale)
            q4 = q4 - (2 * sc / scale) 'this should be after q2 changing!
        End If

        Dim cb As New Bitmap(q4, q2)
        Dim dc As Graphics = Graphics.FromImage(cb)
        Dim tempPath4ImgFile As String = System.IO.Path.GetTempFileName()
        Dim mf As New Imaging.Metafile(tempPath4ImgFile, dc.GetHdc, New Rectangle(0, 0, q4, q2), Imaging.MetafileFrameUnit.Pixel)

        Dim foreC As Color = Color.FromArgb(co)
        Dim foreC2 As Color = Color.FromArgb(co2)
        If co = co2 Then
            foreC2 = Color.White
        End If

        Dim br As New SolidBrush(foreC)
        Dim p As Pen
        If boldCircle Then
            p = New Pen(foreC, 8 * scale)
        Else
            p = New Pen(foreC, 4 * scale)
        End If

        Dim g As Graphics
        g = Graphics.FromImage(mf)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        g.FillEllipse(br, New Rectangle(q7, q8, q6, q5))
        g.DrawEllipse(p, New Rectangle(q7, q8, q6, q5))

        ' DrawDigits receives every scaled offset plus s2d and s3d, which it uses to choose how
        ' two- and three-digit strings are laid out.
        If Not noNum Then
            DrawDigits(g, digitLen, num, s2d, s3d, mr, md, fs, fx, fy, scale, sc, boldCircle, boldNormal, fontName, foreC2)
        End If
        g.Save()
        g.Dispose()
        dc.Dispose()
        mf.Dispose()
        cb.Dispose()
        br.Dispose()
        p.Dispose()

        Dim inshp As Word.InlineShape
        Dim size As Single
        Try
            If delRng4CircledNum Then rng.Delete()
            inshp = rng.InlineShapes.AddPicture(tempPath4ImgFile, False, True, rng)

            ' The square canvas is sized by width directly, and the height follows q2/q4 of the
            ' sc-reduced canvas.
            size = wdObj.CentimetersToPoints(width)
        Finally
            File.Delete(tempPath4ImgFile)
        End Try
        Try
            inshp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            inshp.Width = size
            inshp.Height = size * q2 / q4
        Catch ex As Exception
            ' do nothing...          
        End Try
    End Sub

    '最极致的小的时候，有小于1的，而且32个圆围等效果不佳
    Private Sub DrawDigitsSS(ByVal g As Graphics, ByVal len As Integer, ByVal num As String, ByVal aa As Single, ByVal s2d As Single, ByVal s3d As Single, ByVal mr As Single, ByVal md As Single, ByVal fs As Single, ByVal fx As Single, ByVal fy As Single, ByVal sd As Single, ByVal sc As Single, ByVal boldCircle As Boolean, ByVal boldNormal As Boolean, ByVal superScriptLoc As Integer, ByVal fontName As String, ByVal c2 As Color)
        ' Draws num in c2. With s2d = 1, or s3d = 1 or 2, it first overwrites fs, fx and fy
        ' through an UpdateParams method and compresses the Graphics horizontally; otherwise it
        ' draws with the values passed in.
        Dim f As Font
        Dim br As New SolidBrush(c2)
        If len = 2 Then
            If s2d = 1 Then
                UpdateParams2DigitsSS(fs, fx, fy, sd, sc, boldCircle, superScriptLoc, aa)

                f = GetFont(boldNormal, fontName, fs)
                ' ScaleTransform also scales x positions, so fx is expressed in the compressed
                ' space. The transform is still set on g when this method returns.
                g.ScaleTransform(0.8, 1)

                g.DrawString(num, f, br, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
            Else
                f = GetFont(boldNormal, fontName, fs)
                g.DrawString(num, f, br, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
            End If
        ElseIf len = 3 Then
            If s3d = 1 Then
                UpdateParams3Digits1SS(fs, fx, fy, sd, sc, boldCircle, superScriptLoc, aa)

                f = GetFont(boldNormal, fontName, fs)
                g.ScaleTransform(0.6, 1)
                g.DrawString(num, f, br, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
            ElseIf s3d = 2 Then
                UpdateParams3Digits2SS(fs, fx, fy, sd, sc, boldCircle, superScriptLoc, aa)

                f = GetFont(boldNormal, fontName, fs)
                g.ScaleTransform(0.5, 1)
                g.DrawString(num, f, br, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
            Else
                f = GetFont(boldNormal, fontName, fs)
                g.DrawString(num, f, br, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
            End If
        Else
            ' Single digits, and longer strings with other s2d or s3d values, are drawn at the
            ' caller's values without compression.
            f = GetFont(boldNormal, fontName, fs)
            g.DrawString(num, f, br, New PointF(fx + mr, fy + md), StringFormat.GenericTypographic)
        End If
        ' f is assigned on every branch, so it can be disposed here.
        f.Dispose()
        br.Dispose()
    End Sub

    ''' <summary>
    ''' Sets position and font size for a three-digit string drawn at 0.5 horizontal scale; the two
    ''' superScriptLoc y values are 28 apart, as in the callers.
    ''' </summary>
    Private Sub UpdateParams3Digits2SS(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, ByVal sd As Single, ByVal sc As Single, ByVal boldCircle As Boolean, ByVal superScriptLoc As Integer, ByVal aa As Single)
        fs = 80
        fx = 49
        fy = IIf(superScriptLoc = 0, 49, 21)
        If boldCircle Then
            fx += 1
            fy += 1
        End If
        ' Font size follows the callers' rule: it is scaled by sd only without created4mRibbon,
        ' while positions are always scaled.
        If Not Me.created4mRibbon Then
            fs = fs * sd
        End If
        fx = fx * sd
        fy = fy * sd
        '用于缩小文本大小，使其不超过空心圆
        fx = fx - (sc / 0.5F)
        fy = fy - sc

        '文本的下移上移，都是由于上标的存在而导致，及其大小，即aa！！为了使得上标处于最上方，即行高度恒定
        fy = fy - aa
    End Sub

    ''' <summary>
    ''' Variant for the 0.6 scale, with font 68, x 39, and y values 8 lower on the canvas than in
    ''' UpdateParams3Digits2SS.
    ''' </summary>
    Private Sub UpdateParams3Digits1SS(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, ByVal sd As Single, ByVal sc As Single, ByVal boldCircle As Boolean, ByVal superScriptLoc As Integer, ByVal aa As Single)
        fs = 68
        fx = 39
        fy = IIf(superScriptLoc = 0, 57, 29)
        If boldCircle Then
            fx += 1
            fy += 1
        End If
        If Not Me.created4mRibbon Then
            fs = fs * sd
        End If
        fx = fx * sd
        fy = fy * sd
        '用于缩小文本大小，使其不超过空心圆
        fx = fx - (sc / 0.6F)
        fy = fy - sc

        '文本的下移上移，都是由于上标的存在而导致，及其大小，即aa！！为了使得上标处于最上方，即行高度恒定
        fy = fy - aa
    End Sub

    ''' <summary>
    ''' Two-digit variant for the 0.8 x-scale, with font 80, x 26, and y 48 or 20.
    ''' </summary>
    Private Sub UpdateParams2DigitsSS(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, ByVal sd As Single, ByVal sc As Single, ByVal boldCircle As Boolean, ByVal superScriptLoc As Integer, ByVal aa As Single)
        fs = 80
        fx = 26
        fy = IIf(superScriptLoc = 0, 48, 20)
        If boldCircle Then
            fx += 1
            fy += 1
        End If
        If Not Me.created4mRibbon Then
            fs = fs * sd
        End If
        fx = fx * sd
        fy = fy * sd
        '用于缩小文本大小，使其不超过空心圆
        fx = fx - (sc / 0.8F)
        fy = fy - sc

        '文本的下移上移，都是由于上标的存在而导致，及其大小，即aa！！为了使得上标处于最上方，即行高度恒定
        fy = fy - aa
    End Sub

End Class
