' Word stand-in: tables as cells ending in ChrW(7) marks (plus one end-of-row mark a row), rows, columns, cells.
Public Class CellInfo
    Public Table As TableData
    Public Row As Integer
    Public Col As Integer
    Public S As Integer
    Public E As Integer
End Class

Public Class WdTable
    Implements Word.Table
    Friend ReadOnly Data As TableData

    Public Sub New(d As TableData)
        Data = d
    End Sub

    Private ReadOnly Property St As WdStory
        Get
            Return Data.Anchor.St
        End Get
    End Property

    Public Shared Function CellsOf(t As TableData) As List(Of CellInfo)
        Dim r As New List(Of CellInfo)
        Dim st = t.Anchor.St
        If st Is Nothing Then Return r
        Dim row = 1, col = 1, cs = t.Anchor.S
        For i = t.Anchor.S To Math.Min(t.Anchor.E, st.Length) - 1
            If st.Txt(i) <> WdStory.CellMark Then Continue For
            Dim c = TryCast(st.Tag(i), CellTag)
            If c Is Nothing OrElse c.Table IsNot t Then Continue For
            If c.RowEnd Then
                row += 1 : col = 1
            Else
                r.Add(New CellInfo With {.Table = t, .Row = row, .Col = col, .S = cs, .E = i})
                col += 1
            End If
            cs = i + 1
        Next
        Return r
    End Function

    Public Shared Function CellAt(st As WdStory, pos As Integer) As CellInfo
        For Each t In st.Doc.TableList(st)
            If pos >= t.Anchor.S AndAlso pos < t.Anchor.E Then
                Dim cells = CellsOf(t)
                Dim c = cells.FirstOrDefault(Function(x) pos >= x.S AndAlso pos <= x.E)
                If c IsNot Nothing Then Return c
                Return cells.LastOrDefault(Function(x) x.E < pos)
            End If
        Next
        Return Nothing
    End Function

    Public Shared Function CellsIn(st As WdStory, s As Integer, e As Integer) As List(Of CellInfo)
        Dim r As New List(Of CellInfo)
        For Each t In st.Doc.TablesIn(st, s, e, False)
            For Each c In CellsOf(t)
                If c.S < Math.Max(e, s + 1) AndAlso c.E + 1 > s Then r.Add(c)
            Next
        Next
        Return r
    End Function

    ''' <summary>Inserts a table of empty cells at p (split off into its own paragraphs).</summary>
    Public Shared Function Create(st As WdStory, p As Integer, rows As Integer, cols As Integer) As TableData
        If p > 0 AndAlso Not WdStory.IsParEnd(st.Ch(p - 1)) Then
            st.Insert(p, vbCr)
            p += 1
        End If
        Dim t As New TableData
        Dim frag As New Fragment
        Dim f = st.FormatAt(p)
        Dim pf = st.Par(st.ParEndAt(p))
        For r = 1 To rows
            For c = 0 To cols
                frag.Text &= WdStory.CellMark
                frag.Fmt.Add(f)
                frag.Par.Add(pf)
                frag.Tag.Add(New CellTag With {.Table = t, .RowEnd = (c = cols)})
            Next
        Next
        t.Props = t.Props.With("Border-1", 1).With("Border-2", 1).With("Border-3", 1).With("Border-4", 1).With("Border-5", 1).With("Border-6", 1)
        st.InsertFragment(p, frag)
        For i = p To p + frag.Text.Length - 1
            DirectCast(st.Tag(i), CellTag).Table = t
        Next
        t.Anchor.Attach(st, p, p + frag.Text.Length)
        Return t
    End Function

    Public Shared Sub InsertColumn(t As TableData, col As Integer)
        Dim st = t.Anchor.St
        Dim s0 = t.Anchor.S, e0 = t.Anchor.E
        Dim targets = CellsOf(t).Where(Function(c) c.Col = col).OrderByDescending(Function(c) c.S).ToList
        For Each c In targets
            st.Insert(c.S, WdStory.CellMark.ToString)
            st.Tag(c.S) = New CellTag With {.Table = t}
            e0 += 1
        Next
        t.Anchor.SetPos(s0, e0)
    End Sub

    ''' <summary>
    ''' Pastes copied cells over the cells from first on, row by row, each replacing a cell's text, as Word pastes
    ''' cells over cells; returns the start and end of the cells pasted.
    ''' </summary>
    Public Shared Function PasteCells(first As CellInfo, frag As Fragment) As Tuple(Of Integer, Integer)
        Dim rows As New List(Of List(Of Fragment)) From {New List(Of Fragment)}
        Dim a = 0
        For i = 0 To frag.Text.Length - 1
            Dim ct = TryCast(frag.Tag(i), CellTag)
            If frag.Text(i) <> WdStory.CellMark OrElse ct Is Nothing Then Continue For
            If ct.RowEnd Then rows.Add(New List(Of Fragment)) Else rows.Last.Add(frag.Part(a, i))
            a = i + 1
        Next
        Dim t = first.Table, r0 = first.Row, c0 = first.Col
        Dim inPaste = Function(c As CellInfo) c.Row >= r0 AndAlso c.Row - r0 < rows.Count AndAlso c.Col >= c0 AndAlso c.Col - c0 < rows(c.Row - r0).Count
        For Each c In CellsOf(t).Where(inPaste).Reverse.ToList
            t.Anchor.St.Delete(c.S, c.E)
            t.Anchor.St.InsertFragment(c.S, rows(c.Row - r0)(c.Col - c0))
        Next
        Dim done = CellsOf(t).Where(inPaste).ToList
        If done.Count = 0 Then Return Tuple.Create(first.S, first.S)
        Return Tuple.Create(done.First.S, done.Last.E + 1)
    End Function

    ''' <summary>Pastes tab/line separated text into the cells from the selection's first cell on.</summary>
    Public Shared Sub PasteGrid(sel As WdSelection, text As String)
        Dim c0 = CellAt(sel.R.St, sel.R.S)
        If c0 Is Nothing Then Return
        Dim t = c0.Table
        Dim lines = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).TrimEnd(vbLf(0)).Split(vbLf(0))
        For i = lines.Length - 1 To 0 Step -1
            Dim vals = lines(i).Split(vbTab(0))
            For j = vals.Length - 1 To 0 Step -1
                Dim r = c0.Row + i, k = c0.Col + j
                Dim cell = CellsOf(t).FirstOrDefault(Function(c) c.Row = r AndAlso c.Col = k)
                If cell Is Nothing Then Continue For
                t.Anchor.St.Replace(cell.S, cell.E, vals(j))
            Next
        Next
    End Sub

    Public Property Borders As Word.Borders Implements Word.Table.Borders
        Get
            Return New WdBorders(New BagTarget(Function() Data.Props, Sub(b) Data.Props = b))
        End Get
        Set(value As Word.Borders)
            Dim o = TryCast(value, WdBorders)
            If o IsNot Nothing Then o.CopyTo(New BagTarget(Function() Data.Props, Sub(b) Data.Props = b))
        End Set
    End Property

    Public ReadOnly Property Range As Word.Range Implements Word.Table.Range
        Get
            Return New WdRange(St, Data.Anchor.S, Data.Anchor.E)
        End Get
    End Property

    Public Function Cell(Row As Integer, Column As Integer) As Word.Cell Implements Word.Table.Cell
        Dim c = CellsOf(Data).FirstOrDefault(Function(x) x.Row = Row AndAlso x.Col = Column)
        If c Is Nothing Then Throw New Runtime.InteropServices.COMException("集合中所需的成员不存在。")
        Return New WdCell(Data, c.Row, c.Col)
    End Function

    Public Sub [Select]() Implements Word.Table.Select
        St.Doc.App.Sel.SetRange(St, Data.Anchor.S, Data.Anchor.E)
    End Sub

    Public ReadOnly Property Rows As Word.Rows Implements Word.Table.Rows
        Get
            Return New WdRows(Data)
        End Get
    End Property

    Public ReadOnly Property Columns As Word.Columns Implements Word.Table.Columns
        Get
            Return New WdColumns(Data)
        End Get
    End Property

    Private Property PropS(k As String, d As Single) As Single
        Get
            Dim v = Data.Props.Get(k)
            Return If(v Is Nothing, d, CSng(v))
        End Get
        Set(value As Single)
            Data.Props = Data.Props.With(k, value)
        End Set
    End Property

    Public Property AllowAutoFit As Boolean Implements Word.Table.AllowAutoFit
        Get
            Return CBool(If(Data.Props.Get("AllowAutoFit"), True))
        End Get
        Set(value As Boolean)
            Data.Props = Data.Props.With("AllowAutoFit", value)
        End Set
    End Property

    Public Property AllowPageBreaks As Boolean Implements Word.Table.AllowPageBreaks
        Get
            Return CBool(If(Data.Props.Get("AllowPageBreaks"), True))
        End Get
        Set(value As Boolean)
            Data.Props = Data.Props.With("AllowPageBreaks", value)
        End Set
    End Property

    Public Property BottomPadding As Single Implements Word.Table.BottomPadding
        Get
            Return PropS("BottomPadding", 0)
        End Get
        Set(value As Single)
            PropS("BottomPadding", 0) = value
        End Set
    End Property

    Public Property TopPadding As Single Implements Word.Table.TopPadding
        Get
            Return PropS("TopPadding", 0)
        End Get
        Set(value As Single)
            PropS("TopPadding", 0) = value
        End Set
    End Property

    Public Property LeftPadding As Single Implements Word.Table.LeftPadding
        Get
            Return PropS("LeftPadding", 5.4F)
        End Get
        Set(value As Single)
            PropS("LeftPadding", 5.4F) = value
        End Set
    End Property

    Public Property RightPadding As Single Implements Word.Table.RightPadding
        Get
            Return PropS("RightPadding", 5.4F)
        End Get
        Set(value As Single)
            PropS("RightPadding", 5.4F) = value
        End Set
    End Property

    Public Property Spacing As Single Implements Word.Table.Spacing
        Get
            Return PropS("Spacing", 0)
        End Get
        Set(value As Single)
            PropS("Spacing", 0) = value
        End Set
    End Property

    Public Sub AutoFitBehavior(Behavior As Word.WdAutoFitBehavior) Implements Word.Table.AutoFitBehavior
        Data.Props = Data.Props.With("AutoFit", CInt(Behavior))
        If CInt(Behavior) = 0 Then Data.Props = Data.Props.With("AllowAutoFit", False)
    End Sub
End Class

Public Class WdTables
    Implements Word.Tables
    Private ReadOnly R As WdRange
    Private ReadOnly items As List(Of TableData)

    Public Sub New(r As WdRange)
        Me.R = r
        items = r.St.Doc.TableList(r.St).Where(Function(t) r.St.Doc.TablesIn(r.St, r.S, r.E, False).Contains(t)).ToList
    End Sub

    Public Sub New(doc As WdDocument)
        R = New WdRange(doc.Main, 0, doc.Main.Length)
        items = doc.TableList(doc.Main)
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.Tables.Count
        Get
            Return items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As Word.Table Implements Word.Tables.Item
        Get
            If Index < 1 OrElse Index > items.Count Then Throw New Runtime.InteropServices.COMException("集合中所需的成员不存在。")
            Return New WdTable(items(Index - 1))
        End Get
    End Property

    ''' <summary>
    ''' DefaultTableBehavior is never read in this stub, so every new table keeps AllowAutoFit on
    ''' until AutoFitBehavior is given; Word instead uses DefaultTableBehavior to choose whether the
    ''' table auto-fits (wdWord8TableBehavior leaves AutoFit off).
    ''' </summary>
    Public Function Add(Range As Word.Range, NumRows As Integer, NumColumns As Integer, Optional ByRef DefaultTableBehavior As Object = Nothing, Optional ByRef AutoFitBehavior As Object = Nothing) As Word.Table Implements Word.Tables.Add
        Dim rr = DirectCast(Range, Span)
        If rr.E > rr.S Then rr.St.Delete(rr.S, rr.E)
        Dim t = WdTable.Create(rr.St, rr.S, NumRows, NumColumns)
        If Has(AutoFitBehavior) Then t.Props = t.Props.With("AutoFit", CInt(AutoFitBehavior))
        Return New WdTable(t)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.Tables.GetEnumerator, IEnumerable.GetEnumerator
        Return items.Select(Function(t) DirectCast(New WdTable(t), Word.Table)).GetEnumerator
    End Function
End Class

Public Class WdCell
    Implements Word.Cell
    Private ReadOnly T As TableData
    Private ReadOnly RowIdx As Integer
    Private ReadOnly ColIdx As Integer

    Public Sub New(t As TableData, row As Integer, col As Integer)
        Me.T = t
        RowIdx = row
        ColIdx = col
    End Sub

    Private Function Info() As CellInfo
        Dim c = WdTable.CellsOf(T).FirstOrDefault(Function(x) x.Row = RowIdx AndAlso x.Col = ColIdx)
        If c Is Nothing Then Throw New Runtime.InteropServices.COMException("无法访问此集合中单独的行，因为表格有纵向合并的单元格。")
        Return c
    End Function

    Public ReadOnly Property Range As Word.Range Implements Word.Cell.Range
        Get
            Dim c = Info()
            Return New WdRange(T.Anchor.St, c.S, c.E + 1)
        End Get
    End Property

    Public ReadOnly Property [Next] As Word.Cell Implements Word.Cell.Next
        Get
            Dim cells = WdTable.CellsOf(T)
            Dim i = cells.FindIndex(Function(x) x.Row = RowIdx AndAlso x.Col = ColIdx)
            If i < 0 OrElse i + 1 >= cells.Count Then Return Nothing
            Return New WdCell(T, cells(i + 1).Row, cells(i + 1).Col)
        End Get
    End Property

    Public Sub [Select]() Implements Word.Cell.Select
        Dim c = Info()
        T.Anchor.St.Doc.App.Sel.SetRange(T.Anchor.St, c.S, c.E + 1)
    End Sub

    Public ReadOnly Property Column As Word.Column Implements Word.Cell.Column
        Get
            Return New WdColumn(T, ColIdx)
        End Get
    End Property

    Public ReadOnly Property Row As Word.Row Implements Word.Cell.Row
        Get
            Return New WdRow(T, RowIdx)
        End Get
    End Property

    Public Property Width As Single Implements Word.Cell.Width
        Get
            Dim c = Info()
            Dim v = T.Anchor.St.Par(c.E).Get("CellWidth")
            If v IsNot Nothing Then Return CSng(v)
            Dim n = WdTable.CellsOf(T).Where(Function(x) x.Row = RowIdx).Count
            Dim su = T.Anchor.St.Doc.LastSection.Setup
            Return (CSng(su("PageWidth")) - CSng(su("LeftMargin")) - CSng(su("RightMargin"))) / Math.Max(1, n)
        End Get
        Set(value As Single)
            Dim c = Info()
            T.Anchor.St.Par(c.E) = T.Anchor.St.Par(c.E).With("CellWidth", value)
        End Set
    End Property

    Public ReadOnly Property Borders As Word.Borders Implements Word.Cell.Borders
        Get
            Return New WdBorders(New CellBorderTarget(Me))
        End Get
    End Property

    ''' <summary>Cell borders sit on the cell mark as "Cell" + border key; an unset one shows the table's border on that edge.</summary>
    Private Class CellBorderTarget
        Inherits PropTarget
        Private ReadOnly C As WdCell

        Public Sub New(c As WdCell)
            Me.C = c
        End Sub

        Public Overrides Function GetProp(k As String) As Object
            Dim st = C.T.Anchor.St
            Dim v = st.Par(C.Info().E).Get("Cell" & k)
            If v IsNot Nothing Then Return v
            Dim n = If(k.StartsWith("BorderW"), "BorderW", "Border")
            Dim edge = CInt(k.Substring(n.Length))
            Dim cells = WdTable.CellsOf(C.T)
            Select Case edge
                Case -1 : edge = If(C.RowIdx = 1, -1, -5)
                Case -3 : edge = If(C.RowIdx = cells.Max(Function(x) x.Row), -3, -5)
                Case -2 : edge = If(C.ColIdx = 1, -2, -6)
                Case -4 : edge = If(C.ColIdx = cells.Where(Function(x) x.Row = C.RowIdx).Max(Function(x) x.Col), -4, -6)
                Case Else : Return Nothing
            End Select
            Return C.T.Props.Get(n & edge)
        End Function

        Public Overrides Sub SetProp(k As String, v As Object)
            Dim st = C.T.Anchor.St
            Dim m = C.Info().E
            st.Par(m) = st.Par(m).With("Cell" & k, v)
        End Sub
    End Class

    Public ReadOnly Property ColumnIndex As Integer Implements Word.Cell.ColumnIndex
        Get
            Return ColIdx
        End Get
    End Property

    Public ReadOnly Property RowIndex As Integer Implements Word.Cell.RowIndex
        Get
            Return RowIdx
        End Get
    End Property

    Friend Property VAlign As Integer
        Get
            Return CInt(If(T.Anchor.St.Par(Info().E).Get("CellVAlign"), 0))
        End Get
        Set(value As Integer)
            Dim c = Info()
            T.Anchor.St.Par(c.E) = T.Anchor.St.Par(c.E).With("CellVAlign", value)
        End Set
    End Property
End Class

Public Class WdCells
    Implements Word.Cells
    Private ReadOnly items As List(Of CellInfo)

    Public Sub New(items As List(Of CellInfo))
        Me.items = items
    End Sub

    Private Function Wrap(c As CellInfo) As WdCell
        Return New WdCell(c.Table, c.Row, c.Col)
    End Function

    Default Public ReadOnly Property Item(Index As Integer) As Word.Cell Implements Word.Cells.Item
        Get
            If Index < 1 OrElse Index > items.Count Then Throw New Runtime.InteropServices.COMException("集合中所需的成员不存在。")
            Return Wrap(items(Index - 1))
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements Word.Cells.Count
        Get
            Return items.Count
        End Get
    End Property

    Public Property VerticalAlignment As Word.WdCellVerticalAlignment Implements Word.Cells.VerticalAlignment
        Get
            If items.Count = 0 Then Return Word.WdCellVerticalAlignment.wdCellAlignVerticalTop
            Dim v = Wrap(items(0)).VAlign
            Return CType(If(items.All(Function(c) Wrap(c).VAlign = v), v, PropTarget.Undefined), Word.WdCellVerticalAlignment)
        End Get
        Set(value As Word.WdCellVerticalAlignment)
            For Each c In items
                Wrap(c).VAlign = CInt(value)
            Next
        End Set
    End Property

    Public Function GetEnumerator() As IEnumerator Implements Word.Cells.GetEnumerator, IEnumerable.GetEnumerator
        Return items.Select(Function(c) DirectCast(Wrap(c), Word.Cell)).GetEnumerator
    End Function
End Class

Public Class WdRow
    Implements Word.Row
    Private ReadOnly T As TableData
    ''' <summary>At its end-of-row mark: a row stays itself when rows are added or removed before it, as Word's does.</summary>
    Private ReadOnly Mark As New Span

    Public Sub New(t As TableData, idx As Integer)
        Me.T = t
        Dim c = WdTable.CellsOf(t).LastOrDefault(Function(x) x.Row = idx)
        If c IsNot Nothing Then Mark.Attach(t.Anchor.St, c.E + 1, c.E + 1)
    End Sub

    Private ReadOnly Property Idx As Integer
        Get
            Return WdColumn.CellOf(T, Mark).Row
        End Get
    End Property

    Friend Function Cells0() As List(Of CellInfo)
        Return WdTable.CellsOf(T).Where(Function(c) c.Row = Idx).ToList
    End Function

    Public ReadOnly Property Range As Word.Range Implements Word.Row.Range
        Get
            Dim c = Cells0()
            If c.Count = 0 Then Throw New Runtime.InteropServices.COMException("集合中所需的成员不存在。")
            Return New WdRange(T.Anchor.St, c.First.S, c.Last.E + 2)
        End Get
    End Property

    Public ReadOnly Property Cells As Word.Cells Implements Word.Row.Cells
        Get
            Return New WdCells(Cells0())
        End Get
    End Property

    Public ReadOnly Property Index As Integer Implements Word.Row.Index
        Get
            Return Idx
        End Get
    End Property

    Public Sub Delete() Implements Word.Row.Delete
        Dim c = Cells0()
        If c.Count = 0 Then Return
        Dim a = c.First.S, b = c.Last.E + 2
        Dim s0 = T.Anchor.S, e0 = T.Anchor.E
        RemoveAll(T.Anchor.St, a, b)
        T.Anchor.SetPos(s0, e0 - (b - a))
    End Sub

    Friend Shared Sub RemoveAll(st As WdStory, a As Integer, b As Integer)
        For i = b - 1 To a Step -1
            If st.Txt(i) = WdStory.CellMark Then st.Txt(i) = "x"c
        Next
        st.Delete(a, b)
    End Sub
End Class

Public Class WdRows
    Implements Word.Rows
    Private ReadOnly T As TableData

    Public Sub New(t As TableData)
        Me.T = t
    End Sub

    Public Property Alignment As Word.WdRowAlignment Implements Word.Rows.Alignment
        Get
            Return CType(CInt(If(T.Props.Get("RowAlignment"), 0)), Word.WdRowAlignment)
        End Get
        Set(value As Word.WdRowAlignment)
            T.Props = T.Props.With("RowAlignment", CInt(value))
        End Set
    End Property

    Public ReadOnly Property Count As Integer Implements Word.Rows.Count
        Get
            Dim cells = WdTable.CellsOf(T)
            Return If(cells.Count = 0, 0, cells.Max(Function(c) c.Row))
        End Get
    End Property

    Public Function Add(Optional ByRef BeforeRow As Object = Nothing) As Word.Row Implements Word.Rows.Add
        Dim st = T.Anchor.St
        Dim before = TryCast(BeforeRow, WdRow)
        Dim cols As Integer, p As Integer, newIdx As Integer
        If before IsNot Nothing Then
            Dim c = before.Cells0()
            cols = c.Count : p = c.First.S : newIdx = before.Index
        Else
            Dim cells = WdTable.CellsOf(T)
            Dim last = cells.Max(Function(x) x.Row)
            cols = cells.Where(Function(x) x.Row = last).Count
            p = T.Anchor.E : newIdx = last + 1
        End If
        Dim s0 = T.Anchor.S, e0 = T.Anchor.E
        Dim text = New String(WdStory.CellMark, cols + 1)
        st.Insert(p, text)
        For i = 0 To cols
            st.Tag(p + i) = New CellTag With {.Table = T, .RowEnd = (i = cols)}
        Next
        T.Anchor.SetPos(s0, e0 + cols + 1)
        Return New WdRow(T, newIdx)
    End Function
End Class

Public Class WdColumn
    Implements Word.Column
    Private ReadOnly T As TableData
    ''' <summary>At its first cell's mark: a column stays itself when columns are added or removed before it, as Word's does.</summary>
    Private ReadOnly Mark As New Span

    Public Sub New(t As TableData, idx As Integer)
        Me.T = t
        Dim c = WdTable.CellsOf(t).FirstOrDefault(Function(x) x.Col = idx)
        If c IsNot Nothing Then Mark.Attach(t.Anchor.St, c.E, c.E)
    End Sub

    Private ReadOnly Property Idx As Integer
        Get
            Return CellOf(T, Mark).Col
        End Get
    End Property

    Friend Shared Function CellOf(t As TableData, mark As Span) As CellInfo
        Dim c = If(mark.St Is Nothing, Nothing, WdTable.CellAt(mark.St, mark.S))
        Return If(c IsNot Nothing AndAlso c.Table Is t, c, New CellInfo)
    End Function

    Private Function Cells0() As List(Of CellInfo)
        Return WdTable.CellsOf(T).Where(Function(c) c.Col = Idx).ToList
    End Function

    Public Sub [Select]() Implements Word.Column.Select
        Dim c = Cells0()
        If c.Count = 0 Then Return
        Dim sel = T.Anchor.St.Doc.App.Sel
        sel.SetRange(T.Anchor.St, c.First.S, c.Last.E + 1)
        sel.Block = Tuple.Create(T, c.First.Row, Idx, c.Last.Row, Idx)
    End Sub

    Public ReadOnly Property Cells As Word.Cells Implements Word.Column.Cells
        Get
            Return New WdCells(Cells0())
        End Get
    End Property

    Public ReadOnly Property Index As Integer Implements Word.Column.Index
        Get
            Return Idx
        End Get
    End Property

    Public Sub Delete() Implements Word.Column.Delete
        Dim st = T.Anchor.St
        Dim s0 = T.Anchor.S, e0 = T.Anchor.E
        For Each c In Cells0().OrderByDescending(Function(x) x.S)
            WdRow.RemoveAll(st, c.S, c.E + 1)
            e0 -= c.E + 1 - c.S
        Next
        T.Anchor.SetPos(s0, e0)
    End Sub

    Public ReadOnly Property [Next] As Word.Column Implements Word.Column.Next
        Get
            Dim n = WdTable.CellsOf(T).Select(Function(c) c.Col).DefaultIfEmpty(0).Max
            Return If(Idx < n, New WdColumn(T, Idx + 1), Nothing)
        End Get
    End Property

    Public ReadOnly Property Previous As Word.Column Implements Word.Column.Previous
        Get
            Return If(Idx > 1, New WdColumn(T, Idx - 1), Nothing)
        End Get
    End Property
End Class

Public Class WdColumns
    Implements Word.Columns
    Private ReadOnly T As TableData

    Public Sub New(t As TableData)
        Me.T = t
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.Columns.Count
        Get
            Return WdTable.CellsOf(T).Select(Function(c) c.Col).DefaultIfEmpty(0).Max
        End Get
    End Property
End Class
