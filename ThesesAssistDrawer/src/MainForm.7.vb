' Inserts endnotes into the active Word document at a position chosen from the state of the
' endnote reference next to the insertion point, and draws numbered circle or stadium badges as
' metafile pictures placed inline in a range. AddEndNote reads the reference-merge fields, which
' must be current before it is called, and may reset refMergeLoc itself. Each drawing routine
' sizes a canvas from the digit count, scales it by a DPI factor, records vector drawing into a
' temporary EMF file, inserts that file as an inline picture and then deletes it. created4mRibbon
' decides which DPI factor applies and whether that factor scales the canvas or the font.
Imports System.IO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Imports Utilities = Tools.Utilities
Imports Office = Microsoft.Office.Core
Imports TAD = ThesesAssistDrawer
Imports Tools

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Fields"
    ''' <summary>
    ''' When True, the drawing routines scale the canvas by scaleDpi; when False they scale the font
    ''' by scaleDpi2 and leave the canvas at its base size.
    ''' </summary>
    Friend created4mRibbon As Boolean
    Friend scaleDpi, scaleDpi2 As Single
    ''' <summary>
    ''' When True, the target range's content is deleted before the badge picture is inserted, so
    ''' the picture replaces the text.
    ''' </summary>
    Private delRng4CircledNum As Boolean
    ''' <summary>
    ''' Chooses where the new reference goes relative to refCappedRng: inside or outside its left or
    ''' right edge, or after the current endnote's entry in the endnote list.
    ''' </summary>
    Private refMergeLoc As TAD.EndnoteRefMergeLoc
    Private refAlreadyMerged As Boolean
    Private refCappedRng As Range
    Private moreThan2RefsMerged As Boolean
    Private addEN94mNormal As Boolean
    ''' <summary>
    ''' Character position where the current endnote's reference ends in the endnote list; insertion
    ''' happens one character after it.
    ''' </summary>
    Private curENrefEndInENlist As Integer
#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns Nothing when the selection is in a reference range but refMergeLoc matches no
    ''' handled case for the current merge state.
    ''' </summary>
    Private Function AddEndNote() As Endnote

        Dim en As Endnote
        Dim st As Integer
        Dim sRng As Selection = wdObj.Selection
        Dim doc = sRng.Application.ActiveDocument
        Dim rng As Range, n As Object

        '根据当前插入点在（尾注引用）域的前中后位置，以及是否为连续引用（是的话是否已合并过），确定最佳插入位置
        If IsSelLocateInEndnoteRefRng() Then
            ' Merging places the new reference inside or beside the existing capped reference
            ' group instead of wrapping it in a group of its own.
            If AutoMergeConsecRefs Then
                If refAlreadyMerged Then
                    ' With exactly two references already merged, the character two positions
                    ' after the group start is overwritten with a hyphen, so the pair reads as a
                    ' span once a third is added.
                    If Not moreThan2RefsMerged Then
                        doc.Range(refCappedRng.Start + 2,
                            refCappedRng.Start + 3).Text = "-"
                    End If
                    ' Field codes are shown while the character at curENrefEndInENlist is read,
                    ' because the code view exposes the field's end mark there. The display is
                    ' toggled back before anything is inserted.
                    If addEN94mNormal Then
                        refCappedRng.Fields.ToggleShowCodes()
                        doc.Range(curENrefEndInENlist,
                                  curENrefEndInENlist).Select()
                        ' WPS shows the field end as a literal "}", while Word uses the field end
                        ' mark ChrW(21); either means the position sits right after a field, so
                        ' the note goes after the current endnote's list entry.
                        If wpsVersion Then

                            If sRng.Text = "}" Then
                                refMergeLoc = TAD.EndnoteRefMergeLoc.AfterCurENinENlist
                            End If
                        ElseIf sRng.Text = ChrW(21) Then
                            refMergeLoc = TAD.EndnoteRefMergeLoc.AfterCurENinENlist
                        End If
                        refCappedRng.Fields.ToggleShowCodes()
                    End If
                    Select Case refMergeLoc
                        Case TAD.EndnoteRefMergeLoc.RightOutside
                            ' The note is inserted one character before the group end, and the
                            ' character just before the new reference is passed to
                            ' AddBracedField4EndnoteRef.
                            st = refCappedRng.End - 1
                            en = sRng.Endnotes.Add(doc.Range(st, st))
                            st = en.Reference.Start
                            rng = doc.Range(st - 1, st)
                            AddBracedField4EndnoteRef(rng)
                        Case TAD.EndnoteRefMergeLoc.RightInside
                            ' Two characters before the group end, inside the closing edge; the
                            ' new reference itself is wrapped.
                            st = refCappedRng.End - 2
                            en = sRng.Endnotes.Add(doc.Range(st, st))
                            rng = en.Reference
                            AddBracedField4EndnoteRef(rng)
                        Case TAD.EndnoteRefMergeLoc.LeftInside
                            ' Two characters after the group start, inside the opening edge.
                            st = refCappedRng.Start + 2
                            en = sRng.Endnotes.Add(doc.Range(st, st))
                            rng = en.Reference
                            AddBracedField4EndnoteRef(rng)
                        Case TAD.EndnoteRefMergeLoc.LeftOutside
                            ' One character after the group start; the character just after the
                            ' new reference is passed for wrapping, mirroring the RightOutside
                            ' case.
                            st = refCappedRng.Start + 1
                            en = sRng.Endnotes.Add(doc.Range(st, st))
                            st = en.Reference.End
                            rng = doc.Range(st, st + 1)
                            AddBracedField4EndnoteRef(rng)
                        Case TAD.EndnoteRefMergeLoc.AfterCurENinENlist
                            ' Codes are shown while inserting so curENrefEndInENlist + 1 refers to
                            ' the same positions measured when codes were visible.
                            refCappedRng.Fields.ToggleShowCodes()
                            st = curENrefEndInENlist + 1
                            en = sRng.Endnotes.Add(doc.Range(st, st))
                            rng = en.Reference
                            refCappedRng.Fields.ToggleShowCodes()
                            AddBracedField4EndnoteRef(rng)
                        Case Else
                            en = Nothing
                    End Select
                Else
                    ' With no earlier merge, a comma separator is inserted into the group first,
                    ' and the reference is then added on the side that refMergeLoc names.
                    ' refCappedRng.End is read after the comma goes in.
                    Select Case refMergeLoc
                        Case TAD.EndnoteRefMergeLoc.RightOutside
                            doc.Range(refCappedRng.Start + 2,
                                refCappedRng.Start + 2).Text = ","
                            st = refCappedRng.End - 1
                            en = sRng.Endnotes.Add(doc.Range(st, st))
                        Case TAD.EndnoteRefMergeLoc.LeftOutside
                            doc.Range(refCappedRng.Start + 1,
                                refCappedRng.Start + 1).Text = ","
                            ' The reference is added at the comma's own position, so it lands
                            ' before the comma and the order becomes new reference, comma, old
                            ' content.
                            st = refCappedRng.Start + 1
                            en = sRng.Endnotes.Add(doc.Range(st, st))
                        Case Else
                            en = Nothing
                    End Select
                End If
            ElseIf addEN94mNormal Then
                ' Without merging, the note still goes after the current endnote's list entry, but
                ' it gets its own cap from AddCap4EndnoteRef.
                st = curENrefEndInENlist + 1
                en = sRng.Endnotes.Add(doc.Range(st, st))
                AddCap4EndnoteRef(en)
            Else
                en = sRng.Endnotes.Add(sRng.Range)
                AddCap4EndnoteRef(en)
            End If

        Else
            en = sRng.Endnotes.Add(sRng.Range)
            AddCap4EndnoteRef(en)
        End If

        ' Drops the local reference to the Selection object before returning.
        sRng = Nothing

        Return en

    End Function

    ''' <summary>
    ''' Draws a filled badge with the number cut out in a second colour. One digit gives a circle;
    ''' two or more give a stadium with a straight middle section. The param width sets the picture
    ''' height in centimetres.
    ''' </summary>
    Private Sub DrawCircledNumberRegularInvLC(ByVal num As String, ByVal fontName As String, ByVal width As Single,
                                        ByVal mr As Single, ByVal md As Single, ByVal sc As Single,
                                        ByVal co As Integer, ByVal co2 As Integer, ByVal rng As Range,
                                        ByVal noNum As Boolean, ByVal fillTens As Boolean,
                                        ByVal fillHundreds As Boolean, ByVal boldCircle As Boolean,
                                        ByVal boldNormal As Boolean)

        num = FillZeros(num, fillTens, fillHundreds)
        Dim l As Integer = num.Length
        Dim FontSize As Single, textTop As Single, midW As Single, bmWidth As Integer

        ' The canvas width is the 128-pixel circle cell plus the middle width: 128, 128 + 40 = 168
        ' or 128 + 90 = 218. FontSize and textTop are the text's x and y offsets, not its size;
        ' the glyph size is fontSize2.
        If l = 1 Then
            FontSize = 36
            textTop = 2
            bmWidth = 128
        ElseIf l = 2 Then
            FontSize = 30
            textTop = 3
            midW = 40
            bmWidth = 168
        Else
            FontSize = 28
            textTop = 3
            midW = 90
            bmWidth = 218
        End If

        Dim fontSize2 As Single = 82, cY As Integer = 128
        Dim diaW As Integer = 123, diaH As Integer = 123, left As Integer = 2, toP As Integer = 2

        ' A bold circle uses an 8-wide pen instead of 4. The canvas grows and the diameter shrinks
        ' by 2 pixels, with the ellipse shifted inward by 2, so the thicker stroke is not clipped.
        If boldCircle Then
            bmWidth += 2 : cY += 2 : left += 2 : toP += 2 : diaW -= 2 : diaH -= 2 : FontSize += 1 : textTop += 1
        End If

        Dim scaleF As Single

        If created4mRibbon Then
            scaleF = scaleDpi
            bmWidth = bmWidth * scaleF
            cY = cY * scaleF
        Else
            scaleF = scaleDpi2
            fontSize2 *= scaleF
        End If

        diaW = diaW * scaleF
        diaH = diaH * scaleF
        left = left * scaleF
        toP = toP * scaleF
        mr *= scaleF
        md *= scaleF
        FontSize *= scaleF
        textTop *= scaleF
        midW *= scaleF
        sc *= scaleF
        ' sc shrinks the badge: the text moves up-left by sc, and the diameter loses sc on each
        ' side.
        FontSize -= sc
        textTop -= sc
        diaW -= sc * 2
        diaH -= sc * 2

        ' The canvas loses 2*sc in width, and its height is cut in the same proportion. For one
        ' digit, ribbon, scaleF 1, sc 2: cY = 128 - 4*128/128 = 124 and bmWidth = 124. Assigning
        ' to Integer rounds the result.
        If created4mRibbon Then
            cY = cY - sc * 2 * cY / bmWidth
            bmWidth = bmWidth - sc * 2
        Else
            cY = cY - sc * 2 * cY / bmWidth / scaleF
            bmWidth = bmWidth - sc * 2 / scaleF
        End If

        Dim bm As Bitmap, g As Graphics, tmpFn As String

        ' The bitmap only supplies a device context as the metafile reference. The drawing goes
        ' into the EMF file at tmpFn, framed in pixels.
        bm = New Bitmap(bmWidth, cY)
        g = Graphics.FromImage(bm)

        tmpFn = Path.GetTempFileName

        Dim mf As New System.Drawing.Imaging.Metafile(tmpFn, g.GetHdc,
                                                      New System.Drawing.Rectangle(0, 0, bmWidth, cY),
                                                      System.Drawing.Imaging.MetafileFrameUnit.Pixel)

        Dim clr As Color = Color.FromArgb(co)
        Dim clr2 As Color = Color.FromArgb(co2)
        ' When both colours match, the number is drawn in white so it stays visible on the fill.
        If co = co2 Then clr2 = Color.White
        Dim brush As New SolidBrush(clr)
        Dim brush2 As New SolidBrush(clr2)
        Dim font As System.Drawing.Font

        If boldNormal Then
            font = New System.Drawing.Font(fontName, fontSize2, FontStyle.Bold)
        Else
            font = New System.Drawing.Font(fontName, fontSize2, FontStyle.Regular)
        End If

        Dim pen As Pen

        If boldCircle Then
            pen = New Pen(clr, 8 * scaleF)
        Else
            pen = New Pen(clr, 4 * scaleF)
        End If

        Dim mg As Graphics = Graphics.FromImage(mf)

        mg.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        mg.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        If l = 1 Then
            mg.FillEllipse(brush, New System.Drawing.Rectangle(left, toP, diaW, diaH))
            mg.DrawEllipse(pen, New System.Drawing.Rectangle(left, toP, diaW, diaH))
            If Not noNum Then mg.DrawString(num, font, brush2,
                                    FontSize + mr, textTop + md, StringFormat.GenericTypographic)
        Else
            ' The stadium is built from a left half-disc (90 to 270 degrees), a bar between the
            ' two centres and a right half-disc. The bar is widened by scaleF at each end to
            ' overlap the curves and avoid a seam.
            mg.FillPie(brush, New System.Drawing.Rectangle(left, toP, diaW, diaH), 90, 180)
            mg.FillRectangle(brush, left + diaW / 2.0F - scaleF, toP, midW + 2 * scaleF, diaH)
            mg.FillPie(brush, New System.Drawing.Rectangle(left + midW, toP, diaW, diaH), 270, 180)

            mg.DrawArc(pen, New System.Drawing.Rectangle(left, toP, diaW, diaH), 90, 180)
            ' The top and bottom edges also overrun by scaleF at each end so they meet the arcs.
            mg.DrawLine(pen, left + diaW / 2.0F - scaleF, toP, left + diaW / 2.0F + midW + scaleF, toP)
            mg.DrawArc(pen, New System.Drawing.Rectangle(left + midW, toP, diaW, diaH), 270, 180)
            mg.DrawLine(pen, left + diaW / 2.0F + midW + scaleF, toP + diaH, left + diaW / 2.0F - scaleF, toP + diaH)

            If Not noNum Then mg.DrawString(num, font, brush2,
                                    FontSize + mr, textTop + md, StringFormat.GenericTypographic)
        End If

        mg.Save()

        ' The metafile is disposed before insertion so its recording ends and the temporary file
        ' can be read by Word.
        mg.Dispose()
        g.Dispose()
        mf.Dispose()
        bm.Dispose()
        brush.Dispose()
        brush2.Dispose()
        font.Dispose()
        pen.Dispose()

        Dim inlineShape As InlineShape
        Dim curWidthPoint As Single
        ' Finally removes the temporary file whether or not AddPicture succeeds. On failure the
        ' exception still propagates, so the sizing block below only runs after a picture was
        ' inserted.
        Try
            If delRng4CircledNum Then
                rng.Delete()
            End If

            ' Not linked to the file and saved with the document, so deleting the temporary file
            ' afterwards does not affect the picture.
            inlineShape = rng.InlineShapes.AddPicture(tmpFn, False, True, rng)

            curWidthPoint = wdObj.CentimetersToPoints(width)
        Finally
            File.Delete(tmpFn)
        End Try

        Try
            ' Height is set from the centimetre width, and width follows the canvas ratio. For two
            ' digits, 0.5 cm is about 14.17 pt high and about 14.17 * 164/125 pt wide. Sizing
            ' errors are ignored, so the picture stays at its inserted size.
            inlineShape.LockAspectRatio = MsoTriState.msoTrue
            inlineShape.Height = curWidthPoint
            inlineShape.Width = curWidthPoint * bmWidth / cY
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Draws an outline-only badge with the number in co2 and the outline pen in co. Layout,
    ''' scaling and insertion follow DrawCircledNumberRegularInvLC, with no fill and no white
    ''' fallback for matching colours.
    ''' </summary>
    Private Sub DrawCircledNumberRegularLC(ByVal num As String, ByVal fontName As String, ByVal width As Single,
                                        ByVal mr As Single, ByVal md As Single, ByVal sc As Single,
                                        ByVal co As Integer, ByVal co2 As Integer, ByVal rng As Range,
                                        ByVal noNum As Boolean, ByVal fillTens As Boolean,
                                        ByVal fillHundreds As Boolean, ByVal doubleCircle As Boolean,
                                        ByVal boldCircle As Boolean, ByVal boldNormal As Boolean)

        num = FillZeros(num, fillTens, fillHundreds)
        Dim l As Integer = num.Length
        Dim FontSize As Single, textTop As Single, midW As Single, bmWidth As Integer

        If l = 1 Then
            FontSize = 36
            textTop = 2
            bmWidth = 128
        ElseIf l = 2 Then
            FontSize = 30
            textTop = 3
            midW = 40
            bmWidth = 168
        Else
            FontSize = 28
            textTop = 3
            midW = 90
            bmWidth = 218
        End If

        Dim fontSize2 As Single = 82, cY As Integer = 128
        Dim diaH As Integer = 123, diaW As Integer = 123, toP As Integer = 2, left As Integer = 2

        If boldCircle Then
            bmWidth += 2 : cY += 2 : toP += 2 : left += 2 : diaH -= 2 : diaW -= 2 : FontSize += 1 : textTop += 1
        End If

        Dim scaleF As Single

        If created4mRibbon Then
            scaleF = scaleDpi
            bmWidth = bmWidth * scaleF
            cY = cY * scaleF
        Else
            scaleF = scaleDpi2
            fontSize2 *= scaleF
        End If

        diaH = diaH * scaleF
        diaW = diaW * scaleF
        toP = toP * scaleF
        left = left * scaleF
        mr *= scaleF
        md *= scaleF
        FontSize *= scaleF
        textTop *= scaleF
        midW *= scaleF
        sc *= scaleF
        FontSize -= sc
        textTop -= sc
        diaH -= sc * 2
        diaW -= sc * 2

        If created4mRibbon Then
            cY = cY - sc * 2 * cY / bmWidth
            bmWidth = bmWidth - sc * 2
        Else
            cY = cY - sc * 2 * cY / bmWidth / scaleF
            bmWidth = bmWidth - sc * 2 / scaleF
        End If

        Dim bm As Bitmap, g As Graphics, tmpFn As String

        bm = New Bitmap(bmWidth, cY)
        g = Graphics.FromImage(bm)

        tmpFn = Path.GetTempFileName

        Dim mf As New System.Drawing.Imaging.Metafile(tmpFn, g.GetHdc,
                                                      New System.Drawing.Rectangle(0, 0, bmWidth, cY),
                                                      System.Drawing.Imaging.MetafileFrameUnit.Pixel)

        Dim clr As Color = Color.FromArgb(co)
        Dim clr2 As Color = Color.FromArgb(co2)
        Dim brush2 As New SolidBrush(clr2)
        Dim pen As Pen = Nothing, margin As Integer
        Dim font As System.Drawing.Font

        If boldNormal Then
            font = New System.Drawing.Font(fontName, fontSize2, FontStyle.Bold)
        Else
            font = New System.Drawing.Font(fontName, fontSize2, FontStyle.Regular)
        End If

        ' pen starts as Nothing and is only set here, together with margin, the inset of the inner
        ' outline; both are used for every outline below.
        FillParams4DoubleCircle(doubleCircle, boldCircle, clr, scaleF, pen, margin)

        Dim mg As Graphics = Graphics.FromImage(mf)

        mg.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        mg.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        If l = 1 Then
            mg.DrawEllipse(pen, New System.Drawing.Rectangle(left, toP, diaW, diaH))
            ' The inner circle is inset by margin on every side. Its position moves by margin and
            ' its diameter shrinks by 2*margin, so both outlines stay concentric.
            If doubleCircle Then
                left += margin
                toP += margin
                diaW -= 2 * margin
                diaH -= 2 * margin
                mg.DrawEllipse(pen, New System.Drawing.Rectangle(left, toP, diaW, diaH))
            End If
            If Not noNum Then mg.DrawString(num, font, brush2,
                                        FontSize + mr, textTop + md, StringFormat.GenericTypographic)
        Else
            mg.DrawArc(pen, New System.Drawing.Rectangle(left, toP, diaW, diaH), 90, 180)
            mg.DrawLine(pen, left + diaW / 2.0F - scaleF, toP, left + diaW / 2.0F + midW + scaleF, toP)
            mg.DrawArc(pen, New System.Drawing.Rectangle(left + midW, toP, diaW, diaH), 270, 180)
            mg.DrawLine(pen, left + diaW / 2.0F + midW + scaleF, toP + diaH, left + diaW / 2.0F - scaleF, toP + diaH)

            ' The inner stadium reuses the same midW, so its straight edges stay parallel to the
            ' outer ones, margin apart.
            If doubleCircle Then
                left += margin
                toP += margin
                diaW -= 2 * margin
                diaH -= 2 * margin
                mg.DrawArc(pen, New System.Drawing.Rectangle(left, toP, diaW, diaH), 90, 180)
                mg.DrawLine(pen, left + diaW / 2.0F - scaleF, toP, left + diaW / 2.0F + midW + scaleF, toP)
                mg.DrawArc(pen, New System.Drawing.Rectangle(left + midW, toP, diaW, diaH), 270, 180)
                mg.DrawLine(pen, left + diaW / 2.0F + midW + scaleF, toP + diaH, left + diaW / 2.0F - scaleF, toP + diaH)
            End If

            If Not noNum Then mg.DrawString(num, font, brush2,
                                    FontSize + mr, textTop + md, StringFormat.GenericTypographic)
        End If

        mg.Save()

        mg.Dispose()
        g.Dispose()
        mf.Dispose()
        bm.Dispose()
        brush2.Dispose()
        font.Dispose()
        ' pen is disposed unconditionally, so FillParams4DoubleCircle must have supplied one.
        pen.Dispose()

        Dim inlineShape As InlineShape
        Dim curWidthPoint As Single
        Try
            If delRng4CircledNum Then
                rng.Delete()
            End If

            inlineShape = rng.InlineShapes.AddPicture(tmpFn, False, True, rng)

            curWidthPoint = wdObj.CentimetersToPoints(width)
        Finally
            File.Delete(tmpFn)
        End Try

        ' As in the filled variant, the height comes from the centimetre width and the width keeps
        ' the canvas ratio bmWidth to cY. Any error while sizing is discarded.
        Try
            inlineShape.LockAspectRatio = MsoTriState.msoTrue
            inlineShape.Height = curWidthPoint
            inlineShape.Width = curWidthPoint * bmWidth / cY
        Catch ex As Exception
        End Try

    End Sub
#End Region

End Class
