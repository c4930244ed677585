' Word stand-in: the Selection of a window, a range that moves by shown characters, lines, paragraphs and cells.
Public Class WdSelection
    Implements Word.Selection
    Friend ReadOnly Win As WdWindow
    Friend R As WdRange
    Friend ReadOnly Parts As New List(Of WdRange)
    Friend ReadOnly SelectedShapes As New List(Of WdShape)
    Friend PendingFmt As FmtBag
    Private startActive As Boolean
    Private findObj As WdFind
    Friend Block As Tuple(Of TableData, Integer, Integer, Integer, Integer)
    Friend HfSection As SectionData
    Friend HfIsHeader As Boolean
    Friend HfIndex As Integer = 1
    Friend MainPos As Integer

    Public Sub New(win As WdWindow)
        Me.Win = win
        R = New WdRange(win.Doc.Main, 0, 0)
    End Sub

    Private ReadOnly Property Doc As WdDocument
        Get
            Return Win.Doc
        End Get
    End Property

    Friend Sub SetRange(st As WdStory, s As Integer, e As Integer)
        If st Is Doc.Main AndAlso R.St IsNot Doc.Main Then HfSection = Nothing
        Dim moved = st IsNot R.St OrElse s <> R.S OrElse e <> R.E
        R.Attach(st, s, e)
        Parts.Clear()
        SelectedShapes.Clear()
        Block = Nothing
        PendingFmt = Nothing
        startActive = False
        If moved Then Doc.App.OnSelectionChange(Me)
    End Sub

    ''' <summary>Moves one end of the selection in place, as extending does.</summary>
    Private Sub SetPos(s As Integer, e As Integer)
        Dim moved = s <> R.S OrElse e <> R.E
        R.SetPos(s, e)
        If moved Then Doc.App.OnSelectionChange(Me)
    End Sub

    Public ReadOnly Property Range As Word.Range Implements Word.Selection.Range
        Get
            Return New WdRange(R.St, R.S, R.E)
        End Get
    End Property

    Public Property Start As Integer Implements Word.Selection.Start
        Get
            Return R.S
        End Get
        Set(value As Integer)
            SetPos(value, Math.Max(value, R.E))
        End Set
    End Property

    Public Property [End] As Integer Implements Word.Selection.End
        Get
            Return R.E
        End Get
        Set(value As Integer)
            SetPos(Math.Min(R.S, value), value)
        End Set
    End Property

    Public Property Text As String Implements Word.Selection.Text
        Get
            If R.S = R.E Then Return R.St.RawText(R.S, R.S + 1)
            Return R.Text
        End Get
        Set(value As String)
            R.SetText(value)
        End Set
    End Property

    Public Sub TypeText(Text As String) Implements Word.Selection.TypeText
        Text = If(Text, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
        If R.E > R.S Then R.St.Delete(R.S, R.E)
        Dim p = Math.Min(R.S, R.St.Length - 1)
        Dim f = R.St.FormatAt(p)
        If PendingFmt IsNot Nothing Then f = f.Merge(PendingFmt)
        R.St.Insert(p, Text, f)
        SetRange(R.St, p + Text.Length, p + Text.Length)
    End Sub

    ''' <summary>A new paragraph after a heading or caption gets 正文, as Word's next-paragraph style does.</summary>
    Public Sub TypeParagraph() Implements Word.Selection.TypeParagraph
        Dim st = R.St
        Dim atEnd = R.E >= st.Length - 1 OrElse WdStory.IsParEnd(st.Ch(R.E))
        Dim sn = st.ParStyleName(R.E)
        TypeText(vbCr)
        If atEnd AndAlso (sn.StartsWith("标题 ") OrElse sn = "题注") Then
            Dim m = st.ParEndAt(R.S)
            st.Par(m) = st.Par(m).With("Style", WdDocument.NormalStyleName).With("OutlineLevel", Nothing)
        End If
    End Sub

    Public Sub TypeBackspace() Implements Word.Selection.TypeBackspace
        If R.E > R.S Then
            R.St.Delete(R.S, R.E)
            SetRange(R.St, R.S, R.S)
        Else
            R.DeleteIn(Nav.UCharacter, -1, True)
        End If
    End Sub

    Public Function Delete(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer Implements Word.Selection.Delete
        If Parts.Count > 1 Then
            ' A selection of several parts loses them all, as Word deletes every part.
            For Each p In Parts.Where(Function(x) x.E > x.S)
                p.Delete()
            Next
            SetRange(R.St, R.S, R.S)
            Return 1
        End If
        Return R.DeleteIn(IntArg(Unit, 1), IntArg(Count, 1), True)
    End Function

    Public ReadOnly Property Fields As Word.Fields Implements Word.Selection.Fields
        Get
            Return New WdFields(R.St, R)
        End Get
    End Property

    Public ReadOnly Property Document As Word.Document Implements Word.Selection.Document
        Get
            Return Doc
        End Get
    End Property

    Public ReadOnly Property Application As Word.Application Implements Word.Selection.Application
        Get
            Return Doc.App
        End Get
    End Property

    Public ReadOnly Property Paragraphs As Word.Paragraphs Implements Word.Selection.Paragraphs
        Get
            Return New WdParagraphs(R.St, R.S, R.E)
        End Get
    End Property

    Public ReadOnly Property HeaderFooter As Word.HeaderFooter Implements Word.Selection.HeaderFooter
        Get
            If HfSection Is Nothing Then
                Dim hf = Doc.HeaderFooterDataOf(R.St)
                If hf Is Nothing Then Throw New Runtime.InteropServices.COMException("该对象不在页眉或页脚中。")
                Return New WdHeaderFooter(Doc, Doc.SectionOfStory(R.St), hf.IsHeader, hf.Index)
            End If
            Return New WdHeaderFooter(Doc, HfSection, HfIsHeader, HfIndex)
        End Get
    End Property

#Region "Movement"
    Private Function Move(unit As Integer, count As Integer, extend As Boolean) As Integer
        If unit = Nav.ULine Then Return MoveLines(count, extend)
        If Block IsNot Nothing OrElse (extend AndAlso WdTable.CellAt(R.St, R.S) IsNot Nothing AndAlso IsWholeCells()) Then
            If extend AndAlso unit = Nav.UCharacter Then Return ExtendBlock(0, count)
        End If
        If extend Then
            Dim p = If(startActive, R.S, R.E)
            If R.S = R.E AndAlso count < 0 Then startActive = True
            If R.S = R.E AndAlso count > 0 Then startActive = False
            p = If(startActive, R.S, R.E)
            Dim n = Nav.MovePos(R.St, p, unit, count, True)
            If startActive Then SetPos(p, R.E) Else SetPos(R.S, p)
            If R.S = R.E Then startActive = False
            Return n
        End If
        Dim a = R.S, b = R.E
        Dim moved = Nav.MoveRange(R.St, a, b, unit, count, True)
        SetRange(R.St, a, b)
        Return moved
    End Function

    Private Function IsWholeCells() As Boolean
        Dim c1 = WdTable.CellAt(R.St, R.S)
        Dim c2 = WdTable.CellAt(R.St, Math.Max(R.S, R.E - 1))
        Return c1 IsNot Nothing AndAlso c2 IsNot Nothing AndAlso R.S = c1.S AndAlso R.E = c2.E + 1
    End Function

    ''' <summary>Extends a selection of whole cells by rows and columns, as arrow keys do in a table.</summary>
    Private Function ExtendBlock(dRows As Integer, dCols As Integer) As Integer
        Dim c1 = WdTable.CellAt(R.St, R.S)
        If c1 Is Nothing Then Return 0
        If Block Is Nothing Then
            Dim c2 = WdTable.CellAt(R.St, Math.Max(R.S, R.E - 1))
            Block = Tuple.Create(c1.Table, c1.Row, c1.Col, c2.Row, c2.Col)
        End If
        Dim cells = WdTable.CellsOf(Block.Item1)
        Dim r2 = Block.Item4 + dRows, c2n = Block.Item5 + dCols
        Dim target = cells.FirstOrDefault(Function(c) c.Row = r2 AndAlso c.Col = c2n)
        If target Is Nothing Then Return 0
        Dim first = cells.First(Function(c) c.Row = Block.Item2 AndAlso c.Col = Block.Item3)
        SetPos(first.S, target.E + 1)
        Block = Tuple.Create(Block.Item1, Block.Item2, Block.Item3, r2, c2n)
        Return If(dRows <> 0, dRows, dCols)
    End Function

    Private Function MoveLines(count As Integer, extend As Boolean) As Integer
        Dim cell = WdTable.CellAt(R.St, R.S)
        If cell IsNot Nothing AndAlso extend AndAlso (Block IsNot Nothing OrElse IsWholeCells()) Then Return ExtendBlock(count, 0)
        Dim ls = Nav.LineStarts(R.St)
        Dim p = If(extend AndAlso Not startActive, R.E, R.S)
        Dim li = ls.FindLastIndex(Function(x) x <= p)
        Dim col = p - ls(Math.Max(0, li))
        Dim ti = Math.Max(0, Math.Min(ls.Count - 1, li + count))
        Dim lineEnd = If(ti + 1 < ls.Count, ls(ti + 1) - 1, R.St.Length - 1)
        Dim q = Math.Min(ls(ti) + col, lineEnd)
        If extend Then
            If q >= R.S Then SetPos(R.S, q) Else SetPos(q, R.E)
        Else
            SetRange(R.St, q, q)
        End If
        Return ti - li
    End Function

    Public Function MoveRight(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer Implements Word.Selection.MoveRight
        Return Move(IntArg(Unit, 1), IntArg(Count, 1), IntArg(Extend, 0) = Word.WdMovementType.wdExtend)
    End Function

    Public Function MoveLeft(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer Implements Word.Selection.MoveLeft
        Return -Move(IntArg(Unit, 1), -IntArg(Count, 1), IntArg(Extend, 0) = Word.WdMovementType.wdExtend)
    End Function

    Public Function MoveUp(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer Implements Word.Selection.MoveUp
        Dim u = IntArg(Unit, Nav.ULine)
        If u = Nav.ULine Then Return -MoveLines(-IntArg(Count, 1), IntArg(Extend, 0) = Word.WdMovementType.wdExtend)
        Return -Move(u, -IntArg(Count, 1), IntArg(Extend, 0) = Word.WdMovementType.wdExtend)
    End Function

    Public Function MoveDown(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer Implements Word.Selection.MoveDown
        Dim u = IntArg(Unit, Nav.ULine)
        If u = Nav.ULine Then Return MoveLines(IntArg(Count, 1), IntArg(Extend, 0) = Word.WdMovementType.wdExtend)
        Return Move(u, IntArg(Count, 1), IntArg(Extend, 0) = Word.WdMovementType.wdExtend)
    End Function

    Public Function MoveEnd(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer Implements Word.Selection.MoveEnd
        Return R.MoveEnd(Unit, Count)
    End Function

    Private Function KeyTarget(unit As Integer, toEnd As Boolean) As Integer
        Dim p = If(toEnd, R.E, R.S)
        Select Case unit
            Case Nav.UStory
                Return If(toEnd, R.St.Length - 1, 0)
            Case Nav.URow, Nav.UColumn
                Dim c = WdTable.CellAt(R.St, p)
                If c Is Nothing Then Return p
                Dim cells = WdTable.CellsOf(c.Table).Where(Function(x) If(unit = Nav.URow, x.Row = c.Row, x.Col = c.Col)).ToList
                Return If(toEnd, cells.Last.E, cells.First.S)
            Case Nav.UParagraph
                Return If(toEnd, R.St.ParEndAt(p), R.St.ParStartAt(p))
            Case Else
                Dim ls = Nav.LineStarts(R.St)
                Dim li = ls.FindLastIndex(Function(x) x <= p)
                If Not toEnd Then Return ls(Math.Max(0, li))
                Dim nx = If(li + 1 < ls.Count, ls(li + 1), R.St.Length)
                Dim c0 = R.St.Ch(nx - 1)
                If WdStory.IsParEnd(c0) OrElse c0 = ChrW(11) OrElse c0 = ChrW(12) Then nx -= 1
                Return Math.Max(ls(Math.Max(0, li)), nx)
        End Select
    End Function

    Public Function HomeKey(Optional ByRef Unit As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer Implements Word.Selection.HomeKey
        Dim q = KeyTarget(IntArg(Unit, Nav.ULine), False)
        ' Gives only 1 or 0 in this stub, whatever the distance; Word's HomeKey returns the number
        ' of characters the selection moved.
        Dim n = If(q <> R.S, 1, 0)
        If IntArg(Extend, 0) = Word.WdMovementType.wdExtend Then SetPos(q, R.E) Else SetRange(R.St, q, q)
        Return n
    End Function

    Public Function EndKey(Optional ByRef Unit As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer Implements Word.Selection.EndKey
        Dim q = KeyTarget(IntArg(Unit, Nav.ULine), True)
        ' As in HomeKey, this gives only 1 or 0 here, where Word returns the number of characters
        ' moved.
        Dim n = If(q <> R.E, 1, 0)
        If IntArg(Extend, 0) = Word.WdMovementType.wdExtend Then SetPos(R.S, q) Else SetRange(R.St, q, q)
        Return n
    End Function

    Public Sub Collapse(Optional ByRef Direction As Object = Nothing) Implements Word.Selection.Collapse
        Dim s0 = R.S, e0 = R.E
        R.Collapse(Direction)
        Parts.Clear()
        Block = Nothing
        If R.S <> s0 OrElse R.E <> e0 Then Doc.App.OnSelectionChange(Me)
    End Sub

    Public Function [Next](Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Word.Range Implements Word.Selection.Next
        Return WdRange.NextOf(R.St, R.S, R.E, IntArg(Unit, 1), IntArg(Count, 1))
    End Function

    Public Function Previous(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Word.Range Implements Word.Selection.Previous
        Return WdRange.NextOf(R.St, R.S, R.E, IntArg(Unit, 1), -IntArg(Count, 1))
    End Function
#End Region

#Region "Insertions"
    Public Sub InsertBreak(Optional ByRef Type As Object = Nothing) Implements Word.Selection.InsertBreak
        Dim kind = IntArg(Type, Word.WdBreakType.wdPageBreak)
        ' A section break goes just before the selection, which it keeps; other breaks replace it.
        Dim keep = If(kind >= 2 AndAlso kind <= 5, R.E - R.S, 0)
        If R.E > R.S AndAlso keep = 0 Then R.St.Delete(R.S, R.E)
        Dim st = R.St
        Dim p = Math.Min(R.S, st.Length - 1)
        If kind = 6 OrElse kind = 8 OrElse kind = 9 OrElse kind = 11 Then
            st.Insert(p, If(kind = 8, ChrW(14), ChrW(11)).ToString)
            SetRange(st, p + 1, p + 1)
            Return
        End If
        Dim tag As New BreakTag With {.Kind = kind}
        If kind <> Word.WdBreakType.wdPageBreak AndAlso st Is Doc.Main Then
            Dim secs = Doc.SectionSpans()
            Dim idx = Doc.SectionIndexOf(p) - 1
            Dim cur = secs(idx).Item1
            Dim after = cur.Clone
            tag.Section = cur
            If idx = secs.Count - 1 Then
                Doc.LastSection = after
            Else
                Dim b = TryCast(st.Tag(secs(idx).Item3 - 1), BreakTag)
                If b IsNot Nothing Then b.Section = after
            End If
        End If
        st.Insert(p, ChrW(12).ToString)
        st.Tag(p) = tag
        SetRange(st, p + 1, p + 1 + keep)
    End Sub

    ''' <summary>
    ''' Unicode and Bias are ignored in this stub, and CharacterNumber is always taken as a
    ''' character code cut to its low 16 bits; in Word, Unicode chooses whether the number is read
    ''' as a Unicode value or as an ANSI character code.
    ''' </summary>
    Public Sub InsertSymbol(CharacterNumber As Integer, Optional ByRef Font As Object = Nothing, Optional ByRef Unicode As Object = Nothing, Optional ByRef Bias As Object = Nothing) Implements Word.Selection.InsertSymbol
        Dim c = ChrW(CharacterNumber And &HFFFF)
        Dim p = R.S
        TypeText(c.ToString)
        If Has(Font) AndAlso CStr(Font) <> "" Then
            R.St.SetCharProp(p, p + 1, "Name", CStr(Font))
            R.St.SetCharProp(p, p + 1, "NameFarEast", CStr(Font))
        End If
    End Sub

    Public Sub InsertColumns() Implements Word.Selection.InsertColumns
        Dim c = WdTable.CellAt(R.St, R.S)
        If c Is Nothing Then Throw New Runtime.InteropServices.COMException("此命令无效，因为插入点不在表格中。")
        ' One column is inserted however many columns the selection spans, while Word inserts as
        ' many columns as are selected.
        WdTable.InsertColumn(c.Table, c.Col)
    End Sub

    Public Sub Copy() Implements Word.Selection.Copy
        If Block Is Nothing Then
            R.Copy()
            Return
        End If
        ' A block of cells (a column) is copied without the cells beside it, its rows parted by end-of-row marks.
        Dim frag As New Fragment, text = ""
        Dim cells = BlockCells()
        For Each c In cells
            If c IsNot cells(0) AndAlso c.Row <> cells(cells.IndexOf(c) - 1).Row Then
                frag.Text &= WdStory.CellMark : frag.Fmt.Add(FmtBag.Empty) : frag.Par.Add(FmtBag.Empty)
                frag.Tag.Add(New CellTag With {.Table = c.Table, .RowEnd = True})
            End If
            Dim p = R.St.Copy(c.S, c.E + 1)
            frag.Text &= p.Text : frag.Fmt.AddRange(p.Fmt) : frag.Par.AddRange(p.Par) : frag.Tag.AddRange(p.Tag)
            text &= R.St.TextOf(c.S, c.E + 1)
        Next
        If WholeColumns() Then frag.Columns = Math.Abs(Block.Item5 - Block.Item3) + 1
        Doc.App.SetClipboard(frag, text)
    End Sub

    ''' <summary>The block of cells runs from the first row to the last: whole columns.</summary>
    Private Function WholeColumns() As Boolean
        Return Block.Item2 = 1 AndAlso Block.Item4 = WdTable.CellsOf(Block.Item1).Max(Function(c) c.Row)
    End Function

    Public Sub Cut() Implements Word.Selection.Cut
        R.Cut()
        SetRange(R.St, R.S, R.S)
    End Sub

    Public Sub Paste() Implements Word.Selection.Paste
        Dim app = Doc.App
        Dim sysText = app.SystemClipboardText()
        If sysText IsNot Nothing AndAlso sysText <> app.ClipText Then
            If Block IsNot Nothing OrElse (WdTable.CellAt(R.St, R.S) IsNot Nothing AndAlso (sysText.Contains(vbTab) OrElse sysText.TrimEnd(vbCr, vbLf).Contains(vbLf))) Then
                WdTable.PasteGrid(Me, sysText)
                Return
            End If
            app.SetClipboard(Nothing, sysText)
        End If
        If app.Clip Is Nothing Then Return
        If Block IsNot Nothing AndAlso app.Clip.Columns > 0 AndAlso WholeColumns() Then
            ' Whole columns pasted on whole columns go in as new columns before them, as Word inserts them.
            Dim col = Math.Min(Block.Item3, Block.Item5)
            For k = 1 To app.Clip.Columns
                WdTable.InsertColumn(Block.Item1, col)
            Next
            Dim c0 = WdTable.CellsOf(Block.Item1).First(Function(c) c.Col = col)
            R.SetPos(c0.S, c0.S)
        End If
        R.Paste()
        SetRange(R.St, R.E, R.E)
    End Sub

    ''' <summary>
    ''' The Type argument is ignored, so every recovery type does a plain Paste here; in Word, Type
    ''' chooses how the pasted content is formatted.
    ''' </summary>
    Public Sub PasteAndFormat(Type As Word.WdRecoveryType) Implements Word.Selection.PasteAndFormat
        Paste()
    End Sub
#End Region

    Public Property ParagraphFormat As Word.ParagraphFormat Implements Word.Selection.ParagraphFormat
        Get
            Return R.ParagraphFormat
        End Get
        Set(value As Word.ParagraphFormat)
            R.ParagraphFormat = value
        End Set
    End Property

    Public Property Font As Word.Font Implements Word.Selection.Font
        Get
            If R.S = R.E Then
                Return New WdFont(New BagTarget(Function() If(PendingFmt, FmtBag.Empty), Sub(b) PendingFmt = b,
                                                Function(k) R.St.CharProp(If(R.S > 0 AndAlso Not WdStory.IsParEnd(R.St.Ch(R.S - 1)), R.S - 1, R.S), k)))
            End If
            Return R.Font
        End Get
        Set(value As Word.Font)
            R.Font = value
        End Set
    End Property

    Public Property Style As Object Implements Word.Selection.Style
        Get
            Return R.Style
        End Get
        Set(value As Object)
            R.Style = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning PageSetup does nothing in this stub; in Word the property can be set and applies
    ''' the assigned page setup.
    ''' </summary>
    Public Property PageSetup As Word.PageSetup Implements Word.Selection.PageSetup
        Get
            Dim sec = If(HfSection, Doc.SectionOfStory(R.St))
            If sec Is Nothing Then
                Dim p = If(R.St Is Doc.Main, R.S, 0)
                sec = Doc.SectionSpans()(Doc.SectionIndexOf(p) - 1).Item1
            End If
            Return New WdPageSetup(sec)
        End Get
        Set(value As Word.PageSetup)
        End Set
    End Property

    Public ReadOnly Property Endnotes As Word.Endnotes Implements Word.Selection.Endnotes
        Get
            Return New WdEndnotes(Doc, R)
        End Get
    End Property

    Public ReadOnly Property Footnotes As Word.Footnotes Implements Word.Selection.Footnotes
        Get
            Return New WdFootnotes(Doc, R)
        End Get
    End Property

    Public Property EndnoteOptions As Word.EndnoteOptions Implements Word.Selection.EndnoteOptions
        Get
            Return New WdNoteOptions(Doc.EndOpts)
        End Get
        Set(value As Word.EndnoteOptions)
        End Set
    End Property

    Public Property FootnoteOptions As Word.FootnoteOptions Implements Word.Selection.FootnoteOptions
        Get
            Return New WdNoteOptions(Doc.FootOpts)
        End Get
        Set(value As Word.FootnoteOptions)
        End Set
    End Property

    Public ReadOnly Property InlineShapes As Word.InlineShapes Implements Word.Selection.InlineShapes
        Get
            Return R.InlineShapes
        End Get
    End Property

    Public ReadOnly Property Tables As Word.Tables Implements Word.Selection.Tables
        Get
            Return R.Tables
        End Get
    End Property

    Public ReadOnly Property Bookmarks As Word.Bookmarks Implements Word.Selection.Bookmarks
        Get
            Return R.Bookmarks
        End Get
    End Property

    Public ReadOnly Property ShapeRange As Word.ShapeRange Implements Word.Selection.ShapeRange
        Get
            If SelectedShapes.Count > 0 Then Return New WdShapeRange(SelectedShapes.ToList)
            Return R.ShapeRange
        End Get
    End Property

    Public ReadOnly Property OMaths As Word.OMaths Implements Word.Selection.OMaths
        Get
            Return R.OMaths
        End Get
    End Property

    Public ReadOnly Property Cells As Word.Cells Implements Word.Selection.Cells
        Get
            If Block IsNot Nothing Then Return New WdCells(BlockCells())
            Return R.Cells
        End Get
    End Property

    Private Function BlockCells() As List(Of CellInfo)
        Return WdTable.CellsOf(Block.Item1).Where(Function(c) c.Row >= Block.Item2 AndAlso c.Row <= Block.Item4 AndAlso
                                                      c.Col >= Math.Min(Block.Item3, Block.Item5) AndAlso c.Col <= Math.Max(Block.Item3, Block.Item5)).ToList
    End Function

    Public ReadOnly Property Sections As Word.Sections Implements Word.Selection.Sections
        Get
            Return New WdSections(Doc, R)
        End Get
    End Property
End Class
