''' <summary>
''' A settings dialog for a circled footnote number that also draws a live preview of it in
''' picCircledNum. On Load, InitProps takes the settings object from GetCurTS and copies its two
''' colours into properties, and InitCtrls fills the controls from the same object. Most control
''' changes invalidate the preview; the Paint handler waits until isFormLoaded is set in Shown, then
''' DrawCircledNumber chooses one of four routines from the inverse and long-circle checkboxes. Each
''' routine reads the controls, pads the number with FillZeros, picks geometry by digit count,
''' scales it by mf.scaleDpi and draws. OK writes every control back into TS.thesisFootNotes and
''' calls mf.UpdateMruXmlFile; Cancel closes without writing.
''' </summary>
Public Class CircledNumberForm

    ''' <summary>
    ''' Set once by InitProps. InitCtrls reads its thesisFootNotes and SaveSettings4mCtrls writes to
    ''' them, so it must be assigned before either of those runs.
    ''' </summary>
    Public Property TS As TemplateSetup
    ''' <summary>
    ''' These are ARGB integers that act as working copies of the stored colours. The colour buttons
    ''' and Restore2Default change only these properties, and the values reach TS.thesisFootNotes
    ''' only in SaveSettings4mCtrls, so Cancel discards colour edits.
    ''' </summary>
    Public Property NumberColor As Integer
    Public Property CircleColor As Integer

    Private Sub SetTooltip4Ctrls()
        ToolTip1.SetToolTip(Me.chkLargeCircle, My.Resources.TadStrings.tttLargeCircle)
        ToolTip1.SetToolTip(Me.chkLongCircle, My.Resources.TadStrings.tttLongCircle)
    End Sub

    ''' <summary>
    ''' Returns sf.GetCurTS only when sf exists and is visible; in every other case it returns
    ''' mf.GetCurTS.
    ''' </summary>
    Private Function GetCurTS() As TemplateSetup
        If Not IsNothing(sf) AndAlso sf.Visible Then
            Return sf.GetCurTS
        Else
            Return mf.GetCurTS
        End If
    End Function

    ''' <summary>
    ''' Draws the inverse long-circle style: a filled shape in CircleColor with the number drawn on
    ''' top of it. One digit gives a plain filled circle. Two or three digits give a stadium made of
    ''' two half-ellipses joined by a filled band. The font stays at 82 for every length, so the
    ''' shape grows wider instead of the text getting smaller.
    ''' </summary>
    Private Sub DrawCircledNumberInverseLC(ByVal g As Graphics)
        Dim s As Single = mf.scaleDpi

        Dim fontName As String = Me.cboFontNameNormal.Text
        Dim num As String = System.Convert.ToInt32(Me.nudNumberDisplay.Value).ToString()
        Dim moveRight, moveDown As Single
        moveRight = System.Convert.ToSingle(Me.nudMoveRight.Value)
        moveDown = System.Convert.ToSingle(Me.nudMoveDown.Value)
        Dim shrinkCircle As Single = System.Convert.ToSingle(Me.nudShrinkCircle.Value)
        Dim boldTypeCircle As Boolean = Me.chkBoldCircle.Checked
        Dim boldNormal As Boolean = Me.chkBoldNormal.Checked
        Dim fillTens As Boolean = Me.chkFillTens.Checked
        Dim fillHundreds As Boolean = Me.chkFillHundreds.Checked
        ' Base box for a 100% DPI scale is a 123 x 123 circle whose top-left corner is at (2, 2).
        ' The inset, bold and shrink steps below adjust these values.
        Dim circleX As Integer = 123
        Dim circleY As Integer = 123
        Dim circleOffsetX As Integer = 2
        Dim circleOffsetY As Integer = 2
        ' Padding has to happen before numLen is taken, so that a padded "07" is laid out as a
        ' two-digit number.
        num = FillZeros(num, fillTens, fillHundreds)

        Dim fontSize As Single
        Dim numLen As Integer = num.Length
        Dim posX, posY, posY1_99 As Single
        ' posY1_99 is the width of the straight band between the two half-ellipses: 40 for two
        ' digits, 90 for three. For one digit it stays 0, and the single-digit path does not read
        ' it.
        If numLen = 1 Then
            posX = 36
            posY = 2
        ElseIf numLen = 2 Then
            posX = 30
            posY = 3
            posY1_99 = 40
        Else
            posX = 28
            posY = 3
            posY1_99 = 90
        End If

        fontSize = 82.0F
        ' A bold ring moves the top-left corner in by 2 and reduces the size by 2, so the right
        ' and bottom edges stay where they were (2+123 = 4+121 = 125) while the thicker pen gains
        ' room. The text moves 1 unit to follow the ring.
        If boldTypeCircle Then
            circleOffsetX += 2
            circleOffsetY += 2
            circleX -= 2
            circleY -= 2
            posX += 1
            posY += 1
        End If

        ' Every layout value is multiplied by the DPI factor. The circle values are Integers, so
        ' they are rounded to whole pixels; for example, 123 at s = 1.25 gives 154.
        circleX = CInt(circleX * s)
        circleY = CInt(circleY * s)
        circleOffsetX = CInt(circleOffsetX * s)
        circleOffsetY = CInt(circleOffsetY * s)
        posX *= s
        posY *= s
        posY1_99 *= s

        moveRight *= s
        moveDown *= s
        shrinkCircle *= s
        ' Shrinking moves the corner in by shrinkCircle and reduces the size by twice that amount,
        ' which keeps the centre fixed. For example, shrink 5 at s = 1 gives a 113 x 113 box at
        ' (7, 7).
        circleOffsetX += shrinkCircle
        circleOffsetY += shrinkCircle
        circleX -= shrinkCircle * 2.0F
        circleY -= shrinkCircle * 2.0F

        Dim cColor As Color = System.Drawing.Color.FromArgb(Me.CircleColor)
        Dim numColor As Color = System.Drawing.Color.FromArgb(Me.NumberColor)
        ' In the inverse styles the number sits on a filled area of CircleColor. If both colours
        ' match, the text would vanish, so it is drawn in the form's background colour instead.
        If Me.NumberColor = Me.CircleColor Then
            numColor = System.Drawing.Color.FromArgb(mf.FormColor)
        End If
        Dim bBrush As New System.Drawing.SolidBrush(cColor)
        Dim numBrush As New System.Drawing.SolidBrush(numColor)
        Dim numFont As Drawing.Font
        If boldNormal Then
            numFont = New System.Drawing.Font(fontName, fontSize, Drawing.FontStyle.Bold)
        Else
            numFont = New System.Drawing.Font(fontName, fontSize, Drawing.FontStyle.Regular)
        End If

        ' A bold ring uses an 8-unit pen and a normal ring a 4-unit pen, both scaled by s.
        Dim p As Pen
        If boldTypeCircle Then
            p = New Pen(cColor, 8.0F * s)
        Else
            p = New Pen(cColor, 4.0F * s)
        End If

        'draw
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' One digit: fill the ellipse, then outline it with the same colour, so the anti-aliased
        ' edge matches the width of the non-inverse ring.
        If numLen = 1 Then
            g.FillEllipse(bBrush, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY))
            g.DrawEllipse(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY))
            g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
        Else
            ' The left half-pie covers 90° to 270°. The band starts at the circle's centre x and
            ' is posY1_99 wide. The right half-pie is the same box moved right by posY1_99. At s =
            ' 1 with two digits, the band spans x 63.5 to 103.5 and the whole shape spans x 2 to
            ' 165.
            g.FillPie(bBrush, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY), 90.0F, 180.0F)
            g.FillRectangle(bBrush, circleOffsetX + circleX / 2.0F, circleOffsetY, posY1_99, circleY)
            g.FillPie(bBrush, New Rectangle(circleOffsetX + posY1_99, circleOffsetY, circleX, circleY), 270.0F, 180.0F)
            ' The outline is traced in the same order: left arc, top line, right arc, then bottom
            ' line from right to left. This closes the stadium without crossing the filled band.
            g.DrawArc(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY), 90.0F, 180.0F)
            g.DrawLine(p, circleOffsetX + circleX / 2.0F, circleOffsetY, circleOffsetX + circleX / 2.0F + posY1_99, circleOffsetY)
            g.DrawArc(p, New Rectangle(circleOffsetX + posY1_99, circleOffsetY, circleX, circleY), 270.0F, 180.0F)
            g.DrawLine(p, circleOffsetX + circleX / 2.0F + posY1_99, circleOffsetY + circleY, circleOffsetX + circleX / 2.0F, circleOffsetY + circleY)
            g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
        End If
        numBrush.Dispose()
        bBrush.Dispose()
        numFont.Dispose()
        p.Dispose()

    End Sub


    ''' <summary>
    ''' Draws the inverse round style: a filled circle with the number on top. Longer numbers get a
    ''' smaller font, and the shrink-digits settings can switch to a taller font that is compressed
    ''' horizontally.
    ''' </summary>
    Private Sub DrawCircledNumberInverse(ByVal g As Graphics)
        Dim s As Single = mf.scaleDpi


        Dim fontName As String = Me.cboFontNameNormal.Text
        Dim num As String = System.Convert.ToInt32(Me.nudNumberDisplay.Value).ToString()
        Dim moveRight, moveDown As Single
        moveRight = System.Convert.ToSingle(Me.nudMoveRight.Value)
        moveDown = System.Convert.ToSingle(Me.nudMoveDown.Value)
        Dim shrink2Digits, shrink3Digits As Single
        shrink2Digits = System.Convert.ToSingle(Me.nudShrink2Digits.Value)
        shrink3Digits = System.Convert.ToSingle(Me.nudShrink3Digits.Value)
        Dim shrinkCircle As Single = System.Convert.ToSingle(Me.nudShrinkCircle.Value)

        Dim boldTypeCircle As Boolean = Me.chkBoldCircle.Checked
        Dim boldNormal As Boolean = Me.chkBoldNormal.Checked
        Dim fillTens As Boolean = Me.chkFillTens.Checked
        Dim fillHundreds As Boolean = Me.chkFillHundreds.Checked
        Dim circleX As Integer = 123
        Dim circleY As Integer = 123
        Dim circleOffsetX As Integer = 2
        Dim circleOffsetY As Integer = 2

        num = FillZeros(num, fillTens, fillHundreds)

        ' Font size and text position depend on digit count: 82 for one digit, 68 for two, 52 for
        ' three. Each smaller size is placed lower and further left to stay centred in the same
        ' circle.
        Dim fontSize, posX, posY As Single
        Dim numLen As Integer = num.Length
        If numLen = 1 Then
            fontSize = 82.0F
            posX = 36
            posY = 2
        ElseIf numLen = 2 Then
            fontSize = 68.0F
            posX = 19.0F
            posY = 14.0F
        Else
            fontSize = 52.0F
            posX = 13.0F
            posY = 26.0F
        End If

        If boldTypeCircle Then
            circleOffsetX += 2
            circleOffsetY += 2
            circleX -= 2
            circleY -= 2
            posX += 1
            posY += 1
        End If

        ' These are multiplied in place. Because the variables are Integers, each product is
        ' rounded back to a whole number.
        circleX *= s
        circleY *= s
        circleOffsetX *= s
        circleOffsetY *= s
        posX *= s
        posY *= s

        moveRight *= s
        moveDown *= s
        shrinkCircle *= s

        Dim cColor As Color = System.Drawing.Color.FromArgb(Me.CircleColor)
        Dim numColor As Color = System.Drawing.Color.FromArgb(Me.NumberColor)
        If Me.NumberColor = Me.CircleColor Then
            numColor = System.Drawing.Color.FromArgb(mf.FormColor)
        End If
        Dim bBrush As New System.Drawing.SolidBrush(cColor)
        Dim numBrush As New System.Drawing.SolidBrush(numColor)


        Dim numFont As Drawing.Font
        Dim p As Pen
        If boldTypeCircle Then
            p = New Pen(cColor, 8.0F * s)
        Else
            p = New Pen(cColor, 4.0F * s)
        End If

        'draw
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' Here the shrink is applied inside the Rectangle arguments rather than folded into the
        ' circle variables. The effect is the same: the corner moves in by shrinkCircle and the
        ' size drops by twice that amount.
        g.FillEllipse(bBrush, New Rectangle(circleOffsetX + shrinkCircle, circleOffsetY + shrinkCircle, circleX - 2.0F * shrinkCircle, circleY - 2.0F * shrinkCircle))
        g.DrawEllipse(p, New Rectangle(circleOffsetX + shrinkCircle, circleOffsetY + shrinkCircle, circleX - 2.0F * shrinkCircle, circleY - 2.0F * shrinkCircle))
        Dim f As Single
        ' Only the exact values 1 and 2 pick a compressed layout. Any other value, including the
        ' default 0 set by Restore2Default, draws at the size chosen by digit count.
        If numLen = 2 Then
            If shrink2Digits = 1.0F Then
                ' This replaces fontSize, posX and posY completely, including the +1 bold shift
                ' added earlier; only the DPI factor is applied again.
                Me.UpdateParams2Digits(fontSize, posX, posY, s)
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                f = Me.GetScale2Digits(numFont, g)
                ' The horizontal scale also affects the drawing point. At s = 1 the two-digit text
                ' is laid out at x = 26 but lands at 26 × 0.8 = 20.8, and moveRight is compressed
                ' in the same way.
                g.ScaleTransform(f, 1.0F)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            Else
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            End If
        ElseIf numLen = 3 Then
            If shrink3Digits = 1.0F Then
                Me.UpdateParams3Digits1(fontSize, posX, posY, s)
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                f = Me.GetScale3Digits1(numFont, g)
                g.ScaleTransform(f, 1.0F)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            ElseIf shrink3Digits = 2.0F Then
                Me.UpdateParams3Digits2(fontSize, posX, posY, s)
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                f = Me.GetScale3Digits2(numFont, g)
                g.ScaleTransform(f, 1.0F)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            Else
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            End If
        Else
            numFont = Me.GetFont(boldNormal, fontName, fontSize)
            g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
        End If
        ' Every brush, font and pen created for this paint is released here; g itself belongs to
        ' the Paint event.
        numBrush.Dispose()
        bBrush.Dispose()
        numFont.Dispose()
        p.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the outlined long-circle style: the same stadium as the inverse long style, but
    ''' stroked only, so the number keeps its own colour. It can add an inner ring inset by dIncr
    ''' when double circle is checked.
    ''' </summary>
    Private Sub DrawCircledNumberNotInverseLC(ByVal g As Graphics)
        Dim s As Single = mf.scaleDpi

        Dim fontName As String = Me.cboFontNameNormal.Text
        Dim num As String = System.Convert.ToInt32(Me.nudNumberDisplay.Value).ToString()
        Dim moveRight, moveDown As Single
        moveRight = System.Convert.ToSingle(Me.nudMoveRight.Value)
        moveDown = System.Convert.ToSingle(Me.nudMoveDown.Value)
        Dim shrinkCircle As Single = System.Convert.ToSingle(Me.nudShrinkCircle.Value)

        Dim boldTypeCircle As Boolean = Me.chkBoldCircle.Checked
        Dim boldNormal As Boolean = Me.chkBoldNormal.Checked
        Dim doubleCircle As Boolean = Me.chkDoubleCircle.Checked
        Dim fillTens As Boolean = Me.chkFillTens.Checked
        Dim fillHundreds As Boolean = Me.chkFillHundreds.Checked

        Dim circleX As Integer = 123
        Dim circleY As Integer = 123
        Dim circleOffsetX As Integer = 2
        Dim circleOffsetY As Integer = 2
        num = FillZeros(num, fillTens, fillHundreds)

        Dim fontSize As Single
        Dim numLen As Integer = num.Length
        Dim posX, posY, posY1_99 As Single
        If numLen = 1 Then
            posX = 36
            posY = 2
        ElseIf numLen = 2 Then
            posX = 30
            posY = 3
            posY1_99 = 40
        Else
            posX = 28
            posY = 3
            posY1_99 = 90
        End If


        ' The font size is fixed at 82 for every digit count; the shape widens instead.
        fontSize = 82.0F
        If boldTypeCircle Then
            circleOffsetX += 2
            circleOffsetY += 2
            circleX -= 2
            circleY -= 2
            posX += 1
            posY += 1
        End If

        circleX *= s
        circleY *= s
        circleOffsetX *= s
        circleOffsetY *= s
        posX *= s
        posY *= s
        posY1_99 *= s
        moveRight *= s
        moveDown *= s
        shrinkCircle *= s

        circleOffsetX += shrinkCircle
        circleOffsetY += shrinkCircle
        circleX -= shrinkCircle * 2.0F
        circleY -= shrinkCircle * 2.0F

        ' Nothing is filled here, so the number needs no colour swap when it matches the circle.
        Dim cColor As Color = System.Drawing.Color.FromArgb(Me.CircleColor)
        Dim numColor As Color = System.Drawing.Color.FromArgb(Me.NumberColor)
        Dim p As Pen = Nothing
        Dim numFont As Drawing.Font
        Dim dIncr As Integer
        If boldNormal Then
            numFont = New System.Drawing.Font(fontName, fontSize, Drawing.FontStyle.Bold)
        Else
            numFont = New System.Drawing.Font(fontName, fontSize, Drawing.FontStyle.Regular)
        End If

        ' This supplies the pen and the inner-ring inset. With doubleCircle off, dIncr stays at
        ' its default of 0 and is not used.
        Me.FillParams4DoubleCircle(doubleCircle, boldTypeCircle, cColor, s, p, dIncr)
        Dim numBrush As New System.Drawing.SolidBrush(numColor)
        'draw
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        If numLen = 1 Then
            ' The outer ring is drawn first. The inner ring then shrinks the same variables, so
            ' the order of these steps matters.
            g.DrawEllipse(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY))
            If doubleCircle Then
                circleOffsetX += dIncr
                circleOffsetY += dIncr
                circleX -= 2 * dIncr
                circleY -= 2 * dIncr
                g.DrawEllipse(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY))
            End If
            g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
        Else
            ' Outer stadium: left half-arc, top line, right half-arc, bottom line. The geometry is
            ' the same as the inverse long style.
            g.DrawArc(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY), 90.0F, 180.0F)
            g.DrawLine(p, circleOffsetX + circleX / 2.0F, circleOffsetY, circleOffsetX + circleX / 2.0F + posY1_99, circleOffsetY)
            g.DrawArc(p, New Rectangle(circleOffsetX + posY1_99, circleOffsetY, circleX, circleY), 270.0F, 180.0F)
            g.DrawLine(p, circleOffsetX + circleX / 2.0F + posY1_99, circleOffsetY + circleY, circleOffsetX + circleX / 2.0F, circleOffsetY + circleY)
            ' The inner stadium moves the corner in by dIncr and narrows by 2 × dIncr. Its arc
            ' centre, (offset + dIncr) + (circleX − 2·dIncr)/2, equals the outer offset +
            ' circleX/2, so the straight lines and arcs stay concentric with the outer ones.
            If doubleCircle Then
                circleOffsetX += dIncr
                circleOffsetY += dIncr
                circleX -= 2 * dIncr
                circleY -= 2 * dIncr
                g.DrawArc(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY), 90.0F, 180.0F)
                g.DrawLine(p, circleOffsetX + circleX / 2.0F, circleOffsetY, circleOffsetX + circleX / 2.0F + posY1_99, circleOffsetY)
                g.DrawArc(p, New Rectangle(circleOffsetX + posY1_99, circleOffsetY, circleX, circleY), 270.0F, 180.0F)
                g.DrawLine(p, circleOffsetX + circleX / 2.0F + posY1_99, circleOffsetY + circleY, circleOffsetX + circleX / 2.0F, circleOffsetY + circleY)
            End If

            g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
        End If
        numBrush.Dispose()
        numFont.Dispose()
        p.Dispose()

    End Sub

    ''' <summary>
    ''' Chooses the ring pen and the inner-ring inset. A double ring uses thinner pens (6 bold, 3
    ''' normal) so that two rings fit, with insets of 10 or 8. A single ring uses 8 or 4 and leaves
    ''' oo untouched. For example, at s = 1.5 with a normal double ring, the pen is 4.5 wide and oo
    ''' = 12.
    ''' </summary>
    Private Sub FillParams4DoubleCircle(doubleCircle As Boolean, boldCircle As Boolean, c As Color, s As Single, ByRef p As Pen, ByRef oo As Integer)
        If doubleCircle Then
            If boldCircle Then
                p = New Pen(c, 6.0F * s)
                oo = CInt(10.0F * s)
            Else
                p = New Pen(c, 3.0F * s)
                oo = CInt(8.0F * s)
            End If
        Else
            If boldCircle Then
                p = New Pen(c, 8.0F * s)
            Else
                p = New Pen(c, 4.0F * s)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads with leading zeros according to the two checkboxes. For example, "7" becomes "007" with
    ''' both checked and "07" with tens only, while "42" becomes "042" with hundreds. If only
    ''' hundreds is set, "7" stays unchanged, because the one-digit case requires fillTens.
    ''' </summary>
    Private Function FillZeros(num As String, fillTens As Boolean, fillHundreds As Boolean) As String
        Dim zeros As String
        Dim lenNum As Integer = num.Length
        Select Case lenNum
            Case 1
                If fillTens AndAlso fillHundreds Then
                    zeros = "00"
                    num = zeros + num
                ElseIf fillTens AndAlso Not fillHundreds Then
                    zeros = "0"
                    num = zeros + num
                End If
            Case 2
                If fillHundreds Then
                    zeros = "0"
                    num = zeros + num
                End If
            ' Three or more digits are returned as given.
            Case Else
                'pass
        End Select

        Return num
    End Function

    ''' <summary>
    ''' Draws the outlined round style: one ring, or two concentric rings, around the number. It
    ''' uses the same digit-count fonts and compressed layouts as the inverse round style.
    ''' </summary>
    Private Sub DrawCircledNumberNotInverse(ByVal g As Graphics)
        Dim s As Single = mf.scaleDpi

        Dim fontName As String = Me.cboFontNameNormal.Text
        Dim num As String = System.Convert.ToInt32(Me.nudNumberDisplay.Value).ToString()
        Dim moveRight, moveDown As Single
        moveRight = System.Convert.ToSingle(Me.nudMoveRight.Value)
        moveDown = System.Convert.ToSingle(Me.nudMoveDown.Value)
        Dim shrink2Digits, shrink3Digits As Single
        shrink2Digits = System.Convert.ToSingle(Me.nudShrink2Digits.Value)
        shrink3Digits = System.Convert.ToSingle(Me.nudShrink3Digits.Value)
        Dim shrinkCircle As Single = System.Convert.ToSingle(Me.nudShrinkCircle.Value)

        Dim boldTypeCircle As Boolean = Me.chkBoldCircle.Checked
        Dim boldNormal As Boolean = Me.chkBoldNormal.Checked
        Dim doubleCircle As Boolean = Me.chkDoubleCircle.Checked
        Dim fillTens As Boolean = Me.chkFillTens.Checked
        Dim fillHundreds As Boolean = Me.chkFillHundreds.Checked

        Dim circleX As Integer = 123
        Dim circleY As Integer = 123
        Dim circleOffsetX As Integer = 2
        Dim circleOffsetY As Integer = 2
        num = FillZeros(num, fillTens, fillHundreds)

        Dim fontSize, posX, posY As Single
        Dim numLen As Integer = num.Length
        If numLen = 1 Then
            fontSize = 82.0F
            posX = 36
            posY = 2
        ElseIf numLen = 2 Then
            fontSize = 68.0F
            posX = 19.0F
            posY = 14.0F
        Else
            fontSize = 52.0F
            posX = 13.0F
            posY = 26.0F
        End If

        If boldTypeCircle Then
            circleOffsetX += 2
            circleOffsetY += 2
            circleX -= 2
            circleY -= 2
            posX += 1
            posY += 1
        End If

        circleX *= s
        circleY *= s
        circleOffsetX *= s
        circleOffsetY *= s
        posX *= s
        posY *= s
        moveRight *= s
        moveDown *= s
        shrinkCircle *= s

        ' Unlike the inverse round style, the shrink is folded into the circle variables here. The
        ' inner ring therefore shrinks from the already-shrunk box.
        circleOffsetX += shrinkCircle
        circleOffsetY += shrinkCircle
        circleX -= shrinkCircle * 2.0F
        circleY -= shrinkCircle * 2.0F

        Dim cColor As Color = System.Drawing.Color.FromArgb(Me.CircleColor)
        Dim numColor As Color = System.Drawing.Color.FromArgb(Me.NumberColor)
        Dim p As Pen = Nothing
        Dim dIncr As Integer
        FillParams4DoubleCircle(doubleCircle, boldTypeCircle, cColor, s, p, dIncr)
        Dim numBrush As New System.Drawing.SolidBrush(numColor)

        'draw
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        g.DrawEllipse(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY))
        ' The inner ring moves the corner in by dIncr and reduces the size by 2 × dIncr. For
        ' example, at s = 1 and normal weight, the box at (2, 2, 123, 123) gives an inner box at
        ' (10, 10, 107, 107).
        If doubleCircle Then
            circleOffsetX += dIncr
            circleOffsetY += dIncr
            circleX -= 2 * dIncr
            circleY -= 2 * dIncr
            g.DrawEllipse(p, New Rectangle(circleOffsetX, circleOffsetY, circleX, circleY))
        End If

        Dim numFont As Drawing.Font
        Dim f As Single
        ' The branching is the same as in DrawCircledNumberInverse: exact values 1 or 2 select a
        ' compressed layout, and anything else keeps the digit-count size.
        If numLen = 2 Then
            If shrink2Digits = 1.0F Then
                Me.UpdateParams2Digits(fontSize, posX, posY, s)
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                f = Me.GetScale2Digits(numFont, g)
                g.ScaleTransform(f, 1.0F)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            Else
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            End If
        ElseIf numLen = 3 Then
            If shrink3Digits = 1.0F Then
                Me.UpdateParams3Digits1(fontSize, posX, posY, s)
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                f = Me.GetScale3Digits1(numFont, g)
                g.ScaleTransform(f, 1.0F)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            ElseIf shrink3Digits = 2.0F Then
                Me.UpdateParams3Digits2(fontSize, posX, posY, s)
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                f = Me.GetScale3Digits2(numFont, g)
                g.ScaleTransform(f, 1.0F)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            Else
                numFont = Me.GetFont(boldNormal, fontName, fontSize)
                g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
            End If
        Else
            numFont = Me.GetFont(boldNormal, fontName, fontSize)
            g.DrawString(num, numFont, numBrush, New PointF(posX + moveRight, posY + moveDown), StringFormat.GenericTypographic)
        End If
        p.Dispose()
        numFont.Dispose()
        numBrush.Dispose()


    End Sub

    ''' <summary>
    ''' Each of these scale helpers returns a fixed horizontal factor and ignores its font and
    ''' Graphics arguments: 0.5 for the second three-digit layout, 0.6 for the first, and 0.8 for
    ''' two digits.
    ''' </summary>
    Private Function GetScale3Digits2(f As Drawing.Font, g As Graphics) As Single
        Return 0.5F
    End Function

    Private Function GetScale3Digits1(f As Drawing.Font, g As Graphics) As Single
        Return 0.6F
    End Function

    Private Function GetScale2Digits(f As Drawing.Font, g As Graphics) As Single
        Return 0.8F
    End Function

    ''' <summary>
    ''' The layout paired with the 0.5 scale uses a large 80-point font. x is set at 49 so that
    ''' after compression the text starts near 24.5 at s = 1.
    ''' </summary>
    Private Sub UpdateParams3Digits2(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, s As Single)
        fs = 80.0F
        fx = 49.0F
        fy = 5.0F
        fx *= s
        fy *= s
    End Sub

    ''' <summary>
    ''' The layout paired with the 0.6 scale uses a 68-point font at x = 39, which lands near 23.4
    ''' once compressed at s = 1.
    ''' </summary>
    Private Sub UpdateParams3Digits1(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, s As Single)
        fs = 68.0F
        fx = 39.0F
        fy = 13.0F
        fx *= s
        fy *= s
    End Sub

    ''' <summary>
    ''' The layout paired with the 0.8 scale uses an 80-point font at x = 26. The font size is not
    ''' multiplied by s; only the position is.
    ''' </summary>
    Private Sub UpdateParams2Digits(ByRef fs As Single, ByRef fx As Single, ByRef fy As Single, s As Single)
        fs = 80.0F
        fx = 26.0F
        fy = 4.0F
        fx *= s
        fy *= s
    End Sub

    ''' <summary>
    ''' The caller owns the returned Font and must dispose it.
    ''' </summary>
    Private Function GetFont(boldNormal As Boolean, fontName As String, fs As Single) As Drawing.Font
        If boldNormal Then
            Return New System.Drawing.Font(fontName, fs, Drawing.FontStyle.Bold)
        Else
            Return New System.Drawing.Font(fontName, fs, Drawing.FontStyle.Regular)
        End If
    End Function

    ''' <summary>
    ''' Two checkboxes choose among four routines: inverse means filled and otherwise outlined, and
    ''' long circle means stadium and otherwise round.
    ''' </summary>
    Private Sub DrawCircledNumber(ByVal g As Graphics)
        If Me.chkInverse.Checked Then
            'the inverse case
            If Me.chkLongCircle.Checked Then
                Me.DrawCircledNumberInverseLC(g)
            Else
                Me.DrawCircledNumberInverse(g)
            End If
        Else
            'the non-inverse case
            If Me.chkLongCircle.Checked Then
                Me.DrawCircledNumberNotInverseLC(g)
            Else
                Me.DrawCircledNumberNotInverse(g)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This must run before InitCtrls, which reads TS.
    ''' </summary>
    Private Sub InitProps()
        Me.TS = GetCurTS()
        Me.NumberColor = TS.thesisFootNotes.numberColor
        Me.CircleColor = TS.thesisFootNotes.circleColor
    End Sub


    ''' <summary>
    ''' The lists are cleared first so that reopening or reloading the form does not append
    ''' duplicate items.
    ''' </summary>
    Private Sub LoadItems4Cbos()
        Me.cboFontNameNormal.Items.Clear()
        Me.cboFontSizeNormal.Items.Clear()
        Me.cboFontSizeFootnote.Items.Clear()

        ' The font name and size arrays on sf are built once, on first use, from mf.dicFontSize.
        ' Later forms reuse the cached arrays.
        With sf
            If IsNothing(.fontNames) Then
                .dicFontSize = mf.dicFontSize
                .fontNames = .GetFontNamesAsArray()
                .fontSizes = .GetFontSizesAsArray()
            End If
        End With

        Me.cboFontNameNormal.Items.AddRange(sf.fontNames)
        Me.cboFontSizeNormal.Items.AddRange(sf.fontSizes)
        Me.cboFontSizeFootnote.Items.AddRange(sf.fontSizes)

    End Sub

    ''' <summary>
    ''' Copies every setting control and the two working colours into TS.thesisFootNotes. The font
    ''' name comes from the normal combo; the footnote combo only mirrors it through
    ''' cboFontNameNormal_TextChanged.
    ''' </summary>
    Private Sub SaveSettings4mCtrls()
        With TS.thesisFootNotes
            .fontName = cboFontNameNormal.Text
            .fontSizeNormal = cboFontSizeNormal.Text
            .superScriptNormal = chkSuperScriptNormal.Checked
            .fontSizeFootnote = cboFontSizeFootnote.Text
            .superScriptFootnote = chkSuperScriptFootnote.Checked

            .circleColor = Me.CircleColor
            .numberColor = Me.NumberColor
            .numberDisplay = nudNumberDisplay.Value
            .moveRight = nudMoveRight.Value
            .moveDown = nudMoveDown.Value
            .shrink2Digits = nudShrink2Digits.Value
            .shrink3Digits = nudShrink3Digits.Value
            .shrinkCircle = nudShrinkCircle.Value
            .inverse = chkInverse.Checked
            .largeCircle = chkLargeCircle.Checked
            .longCircle = chkLongCircle.Checked
            .doubleCircle = chkDoubleCircle.Checked
            .fillTens = chkFillTens.Checked
            .fillHundreds = chkFillHundreds.Checked
            .boldCircle = chkBoldCircle.Checked
            .boldNormal = chkBoldNormal.Checked
            .superScriptLoc = cboSuperScriptLoc.SelectedIndex
        End With
    End Sub

    ''' <summary>
    ''' Resets the controls and working colours to defaults. Nothing reaches TS until OK is pressed.
    ''' </summary>
    Private Sub Restore2Default()
        cboFontNameNormal.Text = My.Resources.TadStrings.mruFontNameEquCap
        cboFontNameFootnote.Text = My.Resources.TadStrings.mruFontNameEquCap
        cboFontSizeNormal.Text = My.Resources.TadStrings.mruNormalFontSize
        cboFontSizeFootnote.Text = My.Resources.TadStrings.mruFooterFontSize
        chkSuperScriptNormal.Checked = True
        chkSuperScriptFootnote.Checked = False
        ' The default preview number is 88, a two-digit sample.
        nudNumberDisplay.Value = 88
        nudMoveRight.Value = 0.0
        nudMoveDown.Value = 0.0
        nudShrink2Digits.Value = 0.0
        nudShrink3Digits.Value = 0.0
        nudShrinkCircle.Value = 0.0
        chkInverse.Checked = False
        chkLargeCircle.Checked = True
        chkLongCircle.Checked = False
        chkBoldCircle.Checked = False
        chkBoldNormal.Checked = False
        chkDoubleCircle.Checked = False
        chkFillTens.Checked = False
        chkFillHundreds.Checked = False
        cboSuperScriptLoc.SelectedIndex = 0
        Me.NumberColor = Color.Black.ToArgb
        Me.CircleColor = Color.Black.ToArgb
        ' The colour properties raise no control event, so the preview is invalidated explicitly.
        Me.picCircledNum.Invalidate()
    End Sub

    ''' <summary>
    ''' The combos are filled before their Text is set from the stored values. Setting controls here
    ''' fires their change handlers, but they do not repaint because isFormLoaded is still False.
    ''' </summary>
    Private Sub InitCtrls()
        LoadItems4Cbos()
        SetTooltip4Ctrls()
        With TS.thesisFootNotes
            ' A stored font name is applied only if sf still reports it as existing. Otherwise the
            ' combos keep the text they had when the form was built.
            If sf.CheckFontNameExist(.fontName) Then
                cboFontNameNormal.Text = .fontName
                cboFontNameFootnote.Text = .fontName
            End If

            cboFontSizeNormal.Text = .fontSizeNormal
            chkSuperScriptNormal.Checked = .superScriptNormal
            cboFontSizeFootnote.Text = .fontSizeFootnote
            chkSuperScriptFootnote.Checked = .superScriptFootnote

            ' Assigning NumericUpDown values raises ValueChanged, which invalidates the preview.
            ' The Paint handler's isFormLoaded check stops drawing until Shown.
            nudNumberDisplay.Value = .numberDisplay
            nudMoveRight.Value = .moveRight
            nudMoveDown.Value = .moveDown
            nudShrink2Digits.Value = .shrink2Digits
            nudShrink3Digits.Value = .shrink3Digits
            nudShrinkCircle.Value = .shrinkCircle
            chkInverse.Checked = .inverse
            chkLargeCircle.Checked = .largeCircle
            chkLongCircle.Checked = .longCircle
            chkDoubleCircle.Checked = .doubleCircle
            chkFillTens.Checked = .fillTens
            chkFillHundreds.Checked = .fillHundreds
            chkBoldCircle.Checked = .boldCircle
            chkBoldNormal.Checked = .boldNormal
            cboSuperScriptLoc.SelectedIndex = .superScriptLoc
        End With

    End Sub

    ''' <summary>
    ''' The title gets a suffix chosen by mf.wpsVersion. Settings are loaded after the form's colour
    ''' and position are set, with InitProps before InitCtrls.
    ''' </summary>
    Private Sub CircledNumberForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text &= IIf(mf.wpsVersion, My.Resources.TadStrings.Ver4WPS,
                                      My.Resources.TadStrings.Ver4Word)
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = System.Drawing.Color.FromArgb(mf.FormColor)
        Me.CenterToParent()
        InitProps()
        InitCtrls()
    End Sub

    ''' <summary>
    ''' These hold the combo text from when the control gained focus, or from the last list
    ''' selection for sizes. The Leave handlers restore them when input is rejected.
    ''' </summary>
    Private fontNamePrev As String
    Private fontSizePrev As String
    Private Sub cboFontNameNormal_Enter(sender As Object, e As EventArgs) Handles cboFontNameNormal.Enter
        Dim cbo As ComboBox = CType(sender, ComboBox)
        fontNamePrev = cbo.Text
    End Sub

    ''' <summary>
    ''' A typed name is accepted only if it appears in sf.fontNames. Otherwise a message is shown
    ''' and the text is restored, and the restore also raises TextChanged, which repaints the
    ''' preview.
    ''' </summary>
    Private Sub cboFontNameNormal_Leave(sender As Object, e As EventArgs) Handles cboFontNameNormal.Leave
        Dim cbo As ComboBox = CType(sender, ComboBox)
        Dim fontName As String = cbo.Text
        If Not sf.fontNames.Contains(fontName) Then
            Dim msgPrompt = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS,
                                            My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(My.Resources.TadStrings.msgInvalidFontName,
                          msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)

            cbo.Text = fontNamePrev  'resume the previous fontName or the default setting to avoid invalid font names
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both size combos. They share fontSizePrev, which is safe because only the
    ''' focused combo can be left.
    ''' </summary>
    Private Sub cboFontSizeNormal_Enter(sender As Object, e As EventArgs) Handles cboFontSizeNormal.Enter, cboFontSizeFootnote.Enter
        Dim cbo As ComboBox = CType(sender, ComboBox)
        fontSizePrev = cbo.Text
    End Sub

    ''' <summary>
    ''' Text that matches a list item after trimming passes without checks. Other text must parse as
    ''' a number from 1 to 1638. For example, "12.5" is kept, "0.5" is restored after a range
    ''' message, and "abc" makes CSng throw InvalidCastException and is restored.
    ''' </summary>
    Private Sub cboFontSizeNormal_Leave(sender As Object, e As EventArgs) Handles cboFontSizeNormal.Leave, cboFontSizeFootnote.Leave
        Dim cbo As ComboBox = CType(sender, ComboBox)
        If Not cbo.Items.Contains(Trim(cbo.Text)) Then
            Try
                Dim fontSize As Single = CSng(Trim(cbo.Text))
                If fontSize < 1.0F OrElse fontSize > 1638.0F Then
                    mf.TadShowMsg(My.Resources.TadStrings.msgFontSizeRange,
                                  My.Resources.TadStrings.msgError,
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cbo.Text = fontSizePrev  'resume the previous font size to avoid invalid font sizes
                End If
            Catch ex As InvalidCastException
                mf.TadShowMsg(My.Resources.TadStrings.msgFontSizeWrongInput,
                              My.Resources.TadStrings.msgError,
                              MessageBoxButtons.OK, MessageBoxIcon.Error)

                cbo.Text = fontSizePrev  'resume the previous font size to avoid invalid font sizes
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Picking from the list makes that choice the new fallback, even without a fresh Enter.
    ''' </summary>
    Private Sub cboFontSizeNormal_SelectedValueChanged(sender As Object, e As EventArgs) _
                                            Handles cboFontSizeNormal.SelectedValueChanged,
                                                    cboFontSizeFootnote.SelectedValueChanged
        Dim cbo As ComboBox = CType(sender, ComboBox)
        fontSizePrev = cbo.Text
    End Sub

    ''' <summary>
    ''' The settings are written into TS before the file is updated, so the update includes this
    ''' form's changes.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SaveSettings4mCtrls()
        mf.UpdateMruXmlFile()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing without calling SaveSettings4mCtrls leaves TS and the stored colours unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The footnote font combo always follows the normal one, which is why SaveSettings4mCtrls
    ''' saves only the normal combo's text.
    ''' </summary>
    Private Sub cboFontNameNormal_TextChanged(sender As Object, e As EventArgs) Handles cboFontNameNormal.TextChanged
        Me.cboFontNameFootnote.Text = Me.cboFontNameNormal.Text
        Me.picCircledNum.Invalidate()
    End Sub

    ''' <summary>
    ''' Stays False through Load so that painting and the CheckedChanged repaints are suppressed
    ''' while InitCtrls sets control values. It becomes True in Shown.
    ''' </summary>
    Private isFormLoaded As Boolean
    Private Sub picCircledNum_Paint(sender As Object, e As PaintEventArgs) Handles picCircledNum.Paint
        If Me.isFormLoaded Then
            Me.DrawCircledNumber(e.Graphics)
        End If
    End Sub

    Private Sub cboFontNameNormal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFontNameNormal.SelectedIndexChanged

        Me.picCircledNum.Invalidate()
    End Sub

    Private Sub nudNumberDisplay_ValueChanged(sender As Object, e As EventArgs) Handles nudNumberDisplay.ValueChanged,
        nudMoveRight.ValueChanged, nudMoveDown.ValueChanged, nudShrinkCircle.ValueChanged,
        nudShrink2Digits.ValueChanged, nudShrink3Digits.ValueChanged

        Me.picCircledNum.Invalidate()
    End Sub

    ''' <summary>
    ''' Once the form is visible and fully initialised, drawing is enabled and one repaint is
    ''' forced.
    ''' </summary>
    Private Sub CircledNumberForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.isFormLoaded = True
        Me.picCircledNum.Invalidate()
    End Sub

    ''' <summary>
    ''' The dialog opens on the current working colour. Only OK updates NumberColor, and the change
    ''' is not saved until the form's OK button.
    ''' </summary>
    Private Sub btnNumberColor_Click(sender As Object, e As EventArgs) Handles btnNumberColor.Click
        ColorDialog1.Color = System.Drawing.Color.FromArgb(Me.NumberColor)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.NumberColor = ColorDialog1.Color.ToArgb
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both inverse and large circle. The inverse routines never read
    ''' chkDoubleCircle, so double circle is cleared and locked while inverse is on.
    ''' </summary>
    Private Sub chkInverse_CheckedChanged(sender As Object, e As EventArgs) Handles chkInverse.CheckedChanged, chkLargeCircle.CheckedChanged
        If chkInverse.Checked Then
            chkDoubleCircle.Checked = False
            chkDoubleCircle.Enabled = False
        Else
            chkDoubleCircle.Enabled = True
        End If

        If isFormLoaded Then
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' The long-circle routines read neither shrink-digits setting, so both are zeroed and locked
    ''' and large circle is cleared. Unchecking long circle unlocks them but does not restore their
    ''' earlier values.
    ''' </summary>
    Private Sub chkLongCircle_CheckedChanged(sender As Object, e As EventArgs) Handles chkLongCircle.CheckedChanged
        If chkLongCircle.Checked Then
            chkLargeCircle.Checked = False
            nudShrink2Digits.Value = 0.0F
            nudShrink3Digits.Value = 0.0F
            chkLargeCircle.Enabled = False
            nudShrink2Digits.Enabled = False
            nudShrink3Digits.Enabled = False
        Else
            chkLargeCircle.Enabled = True
            nudShrink2Digits.Enabled = True
            nudShrink3Digits.Enabled = True
        End If
        If isFormLoaded Then
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' chkBoldFootnote always mirrors chkBoldNormal.
    ''' </summary>
    Private Sub chkBoldNormal_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoldNormal.CheckedChanged
        If chkBoldNormal.Checked Then
            chkBoldFootnote.Checked = True
        Else
            chkBoldFootnote.Checked = False
        End If
        If isFormLoaded Then
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    Private Sub chkBoldCircle_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoldCircle.CheckedChanged
        If isFormLoaded Then
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        Restore2Default()

    End Sub

    Private Sub chkDoubleCircle_CheckedChanged(sender As Object, e As EventArgs) Handles chkDoubleCircle.CheckedChanged
        If isFormLoaded Then
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Together with the hundreds handler, this keeps the rule that hundreds padding implies tens
    ''' padding. Unchecking tens also clears hundreds, which fires that handler without further
    ''' changes.
    ''' </summary>
    Private Sub chkFillTens_CheckedChanged(sender As Object, e As EventArgs) Handles chkFillTens.CheckedChanged
        If chkFillTens.Checked = False Then
            If chkFillHundreds.Checked Then
                chkFillHundreds.Checked = False
            End If
        End If

        If isFormLoaded Then
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Checking hundreds forces tens on. The tens handler then sees it checked and leaves hundreds
    ''' alone, so the two handlers do not loop.
    ''' </summary>
    Private Sub chkFillHundreds_CheckedChanged(sender As Object, e As EventArgs) Handles chkFillHundreds.CheckedChanged
        If chkFillHundreds.Checked Then
            If chkFillTens.Checked = False Then
                chkFillTens.Checked = True
            End If
        End If

        If isFormLoaded Then
            Me.picCircledNum.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' The flow is the same as the number colour button: CircleColor changes only when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub btnCircleColor_Click(sender As Object, e As EventArgs) Handles btnCircleColor.Click
        ColorDialog1.Color = System.Drawing.Color.FromArgb(Me.CircleColor)

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.CircleColor = ColorDialog1.Color.ToArgb
            Me.picCircledNum.Invalidate()
        End If
    End Sub


    ''' <summary>
    ''' Index 0 places Label10 at y = 205, and any other index places it 3 pixels higher.
    ''' </summary>
    Private Sub cboSuperScriptLoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSuperScriptLoc.SelectedIndexChanged
        If cboSuperScriptLoc.SelectedIndex = 0 Then
            Label10.Location = New System.Drawing.Point(369, 205)
        Else
            Label10.Location = New System.Drawing.Point(369, 202)
        End If
    End Sub
End Class
