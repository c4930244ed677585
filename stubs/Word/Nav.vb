' Word stand-in: unit boundaries (character, word, sentence, paragraph, line, story, section, cell, row, table) and moves.
Public Module Nav
    Public Const UCharacter = 1, UWord = 2, USentence = 3, UParagraph = 4, ULine = 5, UStory = 6
    Public Const USection = 8, UColumn = 9, URow = 10, UCell = 12, UTable = 15

    Public Function Has(o As Object) As Boolean
        Return o IsNot Nothing AndAlso Not TypeOf o Is Reflection.Missing
    End Function

    Public Function IntArg(o As Object, dflt As Integer) As Integer
        If Not Has(o) Then Return dflt
        Return CInt(o)
    End Function

    ''' <summary>
    ''' Lines of the main story come from the document's layout. Every other story is cut at a fixed
    ''' width of 39 units, with CJK characters counting 1 and others counting 0.5, where Word breaks
    ''' lines by the real page and font widths. For example, 78 Latin letters fill exactly one line,
    ''' and the 79th starts a new one.
    ''' </summary>
    Public Function LineStarts(st As WdStory) As List(Of Integer)
        If st Is st.Doc.Main Then Return st.Doc.Layout().LineStarts
        Dim r As New List(Of Integer) From {0}
        Dim units = 0.0
        For i = 0 To st.Length - 1
            Dim c = st.Txt(i)
            If WdStory.IsParEnd(c) OrElse c = ChrW(11) Then
                If i + 1 < st.Length Then r.Add(i + 1)
                units = 0
            Else
                Dim w = If(AscW(c) >= &H2E80, 1.0, 0.5)
                If units + w > 39 Then
                    r.Add(i) : units = 0
                End If
                units += w
            End If
        Next
        Return r
    End Function

    ''' <summary>Sorted unit start positions of a story (always holding 0 and the story length).</summary>
    Public Function Bounds(st As WdStory, unit As Integer, pos As Integer) As List(Of Integer)
        Dim r As New List(Of Integer)
        Select Case unit
            Case UWord
                Dim i = 0
                While i < st.Length
                    r.Add(i)
                    i = st.WordEnd(i)
                End While
            Case USentence
                r.Add(0)
                For i = 0 To st.Length - 1
                    Dim c = st.Txt(i)
                    If WdStory.IsParEnd(c) Then
                        r.Add(i + 1)
                    ElseIf "。！？.!?".IndexOf(c) >= 0 Then
                        Dim j = i + 1
                        While j < st.Length AndAlso (st.Txt(j) = " "c OrElse st.Txt(j) = ChrW(&H3000))
                            j += 1
                        End While
                        If j < st.Length AndAlso Not WdStory.IsParEnd(st.Txt(j)) Then r.Add(j)
                    End If
                Next
            Case UParagraph
                r.Add(0)
                For Each m In st.AllParMarks()
                    r.Add(m + 1)
                Next
            Case ULine
                r.AddRange(LineStarts(st))
            Case USection
                If st Is st.Doc.Main Then
                    For Each s In st.Doc.SectionSpans()
                        r.Add(s.Item2)
                    Next
                End If
            Case UCell, URow, UColumn
                Dim cell = WdTable.CellAt(st, pos)
                If cell IsNot Nothing Then
                    Dim t = cell.Table
                    For Each c In WdTable.CellsOf(t)
                        If unit = URow AndAlso c.Col <> 1 Then Continue For
                        r.Add(c.S)
                    Next
                    r.Add(t.Anchor.E)
                End If
            Case UTable
                r.Add(0)
                For Each t In st.Doc.TableList(st)
                    r.Add(t.Anchor.S) : r.Add(t.Anchor.E)
                Next
            Case UStory
            Case Else
                Return Nothing
        End Select
        r.Add(0) : r.Add(st.Length)
        Return r.Distinct.OrderBy(Function(x) x).ToList
    End Function

    Public Function NextBound(st As WdStory, unit As Integer, pos As Integer) As Integer
        If unit = UCharacter Then Return If(pos < st.Length, pos + 1, -1)
        For Each b In Bounds(st, unit, pos)
            If b > pos Then Return b
        Next
        Return -1
    End Function

    Public Function PrevBound(st As WdStory, unit As Integer, pos As Integer) As Integer
        If unit = UCharacter Then Return If(pos > 0, pos - 1, -1)
        Dim r = -1
        For Each b In Bounds(st, unit, pos)
            If b < pos Then r = b
        Next
        Return r
    End Function

    Public Function StartOfUnit(st As WdStory, unit As Integer, pos As Integer) As Integer
        If unit = UCharacter Then Return pos
        Dim r = 0
        For Each b In Bounds(st, unit, pos)
            If b <= pos Then r = b
        Next
        Return r
    End Function

    Public Function EndOfUnit(st As WdStory, unit As Integer, pos As Integer, strict As Boolean) As Integer
        If unit = UCharacter Then Return Math.Min(st.Length, If(strict, pos + 1, pos))
        For Each b In Bounds(st, unit, pos)
            If b > pos OrElse (Not strict AndAlso b = pos) Then Return b
        Next
        Return st.Length
    End Function

    ''' <summary>Moves a position by count units; returns the number of units moved.</summary>
    Public Function MovePos(st As WdStory, ByRef p As Integer, unit As Integer, count As Integer, visible As Boolean) As Integer
        If unit = UCharacter AndAlso visible Then Return st.StepVisible(p, count)
        Dim moved = 0
        For k = 1 To Math.Abs(count)
            Dim q = If(count > 0, NextBound(st, unit, p), PrevBound(st, unit, p))
            If q < 0 Then Exit For
            p = q
            moved += 1
        Next
        Return If(count > 0, moved, -moved)
    End Function

    ''' <summary>Range/Selection.Move: collapse (counting as one unit when it changes anything) then move.</summary>
    Public Function MoveRange(st As WdStory, ByRef s As Integer, ByRef e As Integer, unit As Integer, count As Integer, visible As Boolean) As Integer
        If count = 0 Then Return 0
        Dim p = If(count > 0, e, s)
        Dim moved = 0
        Dim rest = count
        If s <> e Then
            moved = Math.Sign(count)
            rest -= Math.Sign(count)
            If unit <> UCharacter Then
                Dim q = If(count > 0, EndOfUnit(st, unit, p, False), StartOfUnit(st, unit, p))
                p = q
            End If
        ElseIf unit <> UCharacter AndAlso unit <> UStory Then
            Dim q = If(count > 0, EndOfUnit(st, unit, p, True), StartOfUnit(st, unit, p))
            If count < 0 AndAlso q < p Then
                p = q : moved = -1 : rest += 1
            End If
        End If
        moved += MovePos(st, p, unit, rest, visible)
        s = p : e = p
        Return moved
    End Function

    Public Function Expand(st As WdStory, ByRef s As Integer, ByRef e As Integer, unit As Integer) As Integer
        Dim n0 = e - s
        If unit = UStory Then
            s = 0 : e = st.Length
        ElseIf unit = UTable OrElse unit = URow OrElse unit = UCell Then
            Dim c = WdTable.CellAt(st, s)
            If c Is Nothing Then Return 0
            Select Case unit
                Case UTable : s = c.Table.Anchor.S : e = c.Table.Anchor.E
                Case UCell : s = c.S : e = Math.Max(e, c.E)
                Case Else
                    Dim cells = WdTable.CellsOf(c.Table).Where(Function(x) x.Row = c.Row).ToList
                    s = cells.First.S : e = cells.Last.E + 1
            End Select
        Else
            Dim ns = StartOfUnit(st, unit, s)
            Dim ne = If(e = s, EndOfUnit(st, unit, s, True), EndOfUnit(st, unit, e, False))
            s = ns : e = ne
        End If
        Return (e - s) - n0
    End Function
End Module
