' Dialog that arranges a group of inline shapes held by TAD.mf into a borderless Word table that
' shares one caption, and then performs that layout. On load it reads the figure count from TAD.mf
' and restores that count's earlier choices from a shared MRU array. It fills the row/column combo
' with every divisor pair of the cell count, which is the figures plus any optional empty cells.
' factorNums and quotientNums are filled while the combo is built, and LayoutTable4Figs reads them
' again to turn the chosen index back into a table shape. DoSeparateFigCap inserts the table,
' moves each figure into a cell while skipping the chosen empty cells, and commits the caption;
' FormClosing stores the choices for the next use with the same count.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Public Class SeparateFigCapForm
    ''' <summary>
    ''' Indexed as (setting, figure count - 1), so each figure count keeps its own choices. Rows 1
    ''' and 6 hold Booleans stored as Integer (True becomes -1, False 0). A 0 in rows 2 to 4 means
    ''' nothing was saved yet. Being Shared, the array outlives each instance of the form.
    ''' </summary>
    Private Shared separateFigCapMru(6, 1) As Integer '一行7列，每列存了：组合框类型选择(0)、加数(0、-1)、三个空位(1、2、3)、下拉框的类型(0、1、2)、占位符(0/-1)，它们在数字组列中所在的行、刚好对应combobox相应的itemindex
    ''' <summary>
    ''' Shared last placeholder text; InitCtrls restores it only when it is not empty.
    ''' </summary>
    Private Shared capPlaceHolder As String
    Private numOfFigs4ShareCap As Integer
    ''' <summary>
    ''' Divisor pairs of the cell count, in ascending order of the smaller divisor. factorNums holds
    ''' the smaller divisor (at most the square root) and quotientNums the matching larger one. Both
    ''' must stay in step with the combo items, because LayoutTable4Figs maps an item index back
    ''' into them.
    ''' </summary>
    Private factorNums() As Integer
    Private quotientNums() As Integer
    Private comboColRowSelectItems As New List(Of String)
    Private Sub SeparateFigCapForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        InitPrivateVars()
        InitCtrls()
        Me.Icon = My.Resources.AppIcon
        Me.Text = Me.Text & IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        Me.CenterToScreen()
        Me.BackColor = Color.FromArgb(TAD.mf.FormColor)
    End Sub
    ''' <summary>
    ''' Runs after both OK and Cancel, so the current choices are remembered either way, under this
    ''' figure count's column.
    ''' </summary>
    Private Sub SeparateFigCapForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        separateFigCapMru(0, numOfFigs4ShareCap - 1) = comboColRowSelect.SelectedIndex
        separateFigCapMru(1, numOfFigs4ShareCap - 1) = chkPlusNum.Checked
        separateFigCapMru(2, numOfFigs4ShareCap - 1) = nudEmptyLoc1.Value
        separateFigCapMru(3, numOfFigs4ShareCap - 1) = nudEmptyLoc2.Value
        separateFigCapMru(4, numOfFigs4ShareCap - 1) = nudEmptyLoc3.Value
        separateFigCapMru(5, numOfFigs4ShareCap - 1) = cboPlusNum.SelectedIndex
        separateFigCapMru(6, numOfFigs4ShareCap - 1) = chkCapPlaceHolder.Checked
        capPlaceHolder = txtCapPlaceHolder.Text.Trim
    End Sub
    Private Sub InitPrivateVars()
        numOfFigs4ShareCap = TAD.mf.NumOfFigs4MultiFigCap
        ' Every MRU access uses count - 1, so the count must be at least 1. ReDim Preserve may
        ' only grow the last dimension, which here is the figure count, so the settings of other
        ' counts survive.
        If separateFigCapMru.GetUpperBound(1) < numOfFigs4ShareCap Then
            ReDim Preserve separateFigCapMru(6, numOfFigs4ShareCap - 1)
        End If
    End Sub
    ''' <summary>
    ''' Total cell count when empty cells are wanted: index 0, 1 or any other adds 1, 2 or 3 cells
    ''' to the figures. For example, 5 figures with index 1 gives 7 cells.
    ''' </summary>
    Private Sub UpdateComboColRowSelectInfos4mPlusNum()
        Const plusOneInPlusNumText As Integer = 2
        Select Case cboPlusNum.SelectedIndex
            Case 0
                UpdateComboColRowSelectInfos(numOfFigs4ShareCap + plusOneInPlusNumText - 1, True)
            Case 1
                UpdateComboColRowSelectInfos(numOfFigs4ShareCap + plusOneInPlusNumText, True)
            Case Else
                UpdateComboColRowSelectInfos(numOfFigs4ShareCap + plusOneInPlusNumText + 1, True)
        End Select
    End Sub
    Private Sub Update4PlusNum()
        If chkPlusNum.Checked Then
            UpdateComboColRowSelectInfos4mPlusNum()
            ShowCtrlsCboLblNuds()
        Else
            UpdateComboColRowSelectInfos(numOfFigs4ShareCap, True)
            HideCtrlsCboLblNuds()
        End If
    End Sub
    ''' <summary>
    ''' Lists the table shapes whose cell count is exactly numFigs. For 6: rows 1 and 2 divide it,
    ''' giving pairs (1,6) and (2,3), and the items become 6x1, 3x2, 2x3, 1x6 (rows x columns). For
    ''' a prime such as 7 only (1,7) exists, giving 7x1 and 1x7.
    ''' </summary>
    Private Sub UpdateComboColRowSelectInfos(ByVal numFigs As Integer, ByVal bSelect As Boolean)
        Const firstColMaxNum As Integer = 63
        Dim firstRowMaxNum As Integer = Math.Floor(Math.Sqrt(numFigs)) '需要注意的是，就wps(ver. 10.1.0.5092)而言，有一个乌龙：行、列数致少有一个要小于3时(无论是1、2、3)，如选择1、9，只会得到1、8！所以，总的列数必须大于等于4时，如选择、3、12才能得到3含12！
        Dim allFitNum2RowColumnPackCount As Integer = 0
        Dim row As Integer = 1
        Dim col As Integer
        Dim j As Integer
        For row = 1 To firstRowMaxNum
            ' Only matters from 4096 cells upward, since row never exceeds the square root.
            If row > firstColMaxNum Then Exit For
            If numFigs Mod row = 0 Then
                col = numFigs / row
                If col <= Short.MaxValue Then '防止溢出
                    ReDim Preserve factorNums(allFitNum2RowColumnPackCount), quotientNums(allFitNum2RowColumnPackCount)
                    factorNums(allFitNum2RowColumnPackCount) = row
                    quotientNums(allFitNum2RowColumnPackCount) = col
                    allFitNum2RowColumnPackCount += 1
                End If
            Else
                Continue For
            End If
        Next row
        comboColRowSelectItems.Clear()
        ' From here the variable holds the last index, not the count; the pair closest to square
        ' sits there.
        allFitNum2RowColumnPackCount -= 1
        ' Tall shapes first: quotient rows by factor columns, for every pair but the last.
        For j = 0 To allFitNum2RowColumnPackCount - 1 '列数(quotientNums)从少到多
            comboColRowSelectItems.Add(quotientNums(j) & My.Resources.TadStrings.cboTextRow & factorNums(j) & My.Resources.TadStrings.cboTextCol)
        Next j
        '对于整数，值会是这样的：当有一个数平方等于numfigs时，必然只有一个这样的数。这样，快要循环完前，数值都是单调增的，到了最后那个数，再下一个数必是单调增的，因为已找不到更小的数与之配对了，所以从最后一数往头循环就会是单调减！
        '先添加最后行的1-2个
        If factorNums(allFitNum2RowColumnPackCount) = quotientNums(allFitNum2RowColumnPackCount) Then
            ' A square closest pair gives one item; otherwise both orientations are added, and the
            ' wide one only when its column count is at most 63.
            comboColRowSelectItems.Add(quotientNums(allFitNum2RowColumnPackCount) & My.Resources.TadStrings.cboTextRow & factorNums(allFitNum2RowColumnPackCount) & My.Resources.TadStrings.cboTextCol)
        Else
            comboColRowSelectItems.Add(quotientNums(allFitNum2RowColumnPackCount) & My.Resources.TadStrings.cboTextRow & factorNums(allFitNum2RowColumnPackCount) & My.Resources.TadStrings.cboTextCol)
            If quotientNums(allFitNum2RowColumnPackCount) <= firstColMaxNum Then
                comboColRowSelectItems.Add(factorNums(allFitNum2RowColumnPackCount) & My.Resources.TadStrings.cboTextRow & quotientNums(allFitNum2RowColumnPackCount) & My.Resources.TadStrings.cboTextCol)
            End If
        End If
        '再添加最后之前的行
        If allFitNum2RowColumnPackCount > 0 Then
            ' Remaining pairs in reverse as factor rows by quotient columns, so the list ends with
            ' the widest shape.
            For j = allFitNum2RowColumnPackCount - 1 To 0 Step -1
                If quotientNums(j) <= firstColMaxNum Then '防止溢出
                    comboColRowSelectItems.Add(factorNums(j) & My.Resources.TadStrings.cboTextRow & quotientNums(j) & My.Resources.TadStrings.cboTextCol)
                End If
            Next j
        End If
        Dim cbo As ComboBox = comboColRowSelect
        cbo.Items.Clear()
        For Each choice As String In comboColRowSelectItems
            cbo.Items.Add(choice)
        Next
        If bSelect Then
            Try
                ' The saved index may not exist for the current cell count, and the first item is
                ' then chosen.
                cbo.SelectedIndex = separateFigCapMru(0, numOfFigs4ShareCap - 1)
            Catch ex As ArgumentOutOfRangeException
                cbo.SelectedIndex = 0
            End Try
        End If
        cbo = Nothing
    End Sub

    Private Sub UpdateTxtLbl()
        ' English builds keep the label from resources; only the Chinese text is switched by the
        ' number of empty cells.
        If MainForm.enVersion Then Return
        Select Case cboPlusNum.SelectedIndex()
            Case 0
                lblEmptyLocs.Text = "1 个留空的单元格编号"
            Case 1
                lblEmptyLocs.Text = "2 个留空的单元格编号"
            Case 2
                lblEmptyLocs.Text = "3 个留空的单元格编号"
        End Select
    End Sub

    ''' <summary>
    ''' One spinner per empty cell: index 0 shows one, 1 shows two, 2 shows three.
    ''' </summary>
    Private Sub UpdateVisNuds()
        Select Case cboPlusNum.SelectedIndex()
            Case 0
                nudEmptyLoc1.Visible = True
                nudEmptyLoc2.Visible = False
                nudEmptyLoc3.Visible = False
            Case 1
                nudEmptyLoc1.Visible = True
                nudEmptyLoc2.Visible = True
                nudEmptyLoc3.Visible = False
            Case 2
                nudEmptyLoc1.Visible = True
                nudEmptyLoc2.Visible = True
                nudEmptyLoc3.Visible = True
        End Select
    End Sub
    Private Sub HideCtrlsCboLblNuds()
        cboPlusNum.Visible = False
        lblEmptyLocs.Visible = False
        nudEmptyLoc1.Visible = False
        nudEmptyLoc2.Visible = False
        nudEmptyLoc3.Visible = False
    End Sub

    Private Sub ShowCtrlsCboLblNuds()
        cboPlusNum.Visible = True
        lblEmptyLocs.Visible = True
        UpdateVisNuds()
        UpdateTxtLbl()
    End Sub

    Private Sub InitCtrls()
        lblFigsCount.Text = My.Resources.TadStrings.lblTextYouAlreadySelected & numOfFigs4ShareCap & My.Resources.TadStrings.lblTextInlineFigures
        ' Fills the combo for the bare figure count without selecting. The branches below either
        ' rebuild it for extra cells or select the saved index.
        UpdateComboColRowSelectInfos(numOfFigs4ShareCap, False)
        If separateFigCapMru(1, numOfFigs4ShareCap - 1) Then
            ' When this changes Checked, chkPlusNum_CheckedChanged rebuilds the combo for the
            ' extra cells and selects the saved index.
            chkPlusNum.Checked = True
            ShowCtrlsCboLblNuds()
        Else
            chkPlusNum.Checked = False
            HideCtrlsCboLblNuds()
            comboColRowSelect.SelectedIndex = separateFigCapMru(0, numOfFigs4ShareCap - 1)
        End If
        ' Minimums 1, 2, 3 and maximums n+1, n+2, n+3 leave room for three strictly increasing
        ' positions. They also let the ValueChanged handlers shift a neighbour by one without
        ' leaving its range.
        nudEmptyLoc1.Minimum = 1
        nudEmptyLoc2.Minimum = 2
        nudEmptyLoc3.Minimum = 3
        nudEmptyLoc1.Maximum = numOfFigs4ShareCap + 1
        nudEmptyLoc2.Maximum = numOfFigs4ShareCap + 2
        nudEmptyLoc3.Maximum = numOfFigs4ShareCap + 3
        Dim nud1, nud2, nud3, defaultCboPlusNumItemIndex As Integer
        nud1 = separateFigCapMru(2, numOfFigs4ShareCap - 1)
        nud2 = separateFigCapMru(3, numOfFigs4ShareCap - 1)
        nud3 = separateFigCapMru(4, numOfFigs4ShareCap - 1)
        ' A stored 0 means nothing was saved for this count, so the spinner starts at its maximum,
        ' which puts the empty cells at the end. Each assignment fires the ordering handlers.
        If nud1 > 0 Then
            nudEmptyLoc1.Value = nud1
        Else
            nudEmptyLoc1.Value = nudEmptyLoc1.Maximum
        End If
        If nud2 > 0 Then
            nudEmptyLoc2.Value = nud2
        Else
            nudEmptyLoc2.Value = nudEmptyLoc2.Maximum
        End If
        If nud3 > 0 Then
            nudEmptyLoc3.Value = nud3
        Else
            nudEmptyLoc3.Value = nudEmptyLoc3.Maximum
        End If
        defaultCboPlusNumItemIndex = separateFigCapMru(5, numOfFigs4ShareCap - 1)
        If defaultCboPlusNumItemIndex > 0 Then
            ' This fires cboPlusNum_SelectedIndexChanged. When extra cells are on, that handler
            ' rebuilds the combo for the final cell count and replaces the earlier build made with
            ' the default index.
            cboPlusNum.SelectedIndex = defaultCboPlusNumItemIndex
        Else
            cboPlusNum.SelectedIndex = 0
        End If
        ' Saved as -1 or 0, so any nonzero value means checked.
        If separateFigCapMru(6, numOfFigs4ShareCap - 1) Then
            chkCapPlaceHolder.Checked = True
        Else
            chkCapPlaceHolder.Checked = False
        End If
        If capPlaceHolder <> "" Then
            txtCapPlaceHolder.Text = capPlaceHolder
        Else
            txtCapPlaceHolder.Text = My.Resources.TadStrings.txtCapPlaceHolder
        End If
    End Sub
    ''' <summary>
    ''' Turns the chosen combo index back into a table shape by mirroring the item order built in
    ''' UpdateComboColRowSelectInfos. It then inserts a borderless, padding-free table at the
    ''' selection and moves the figures into it. Tables.Add takes rows before columns, so the
    ''' variable named col is the row count.
    ''' </summary>
    Private Function LayoutTable4Figs() As Microsoft.Office.Interop.Word.Table
        Dim FillWiths As Microsoft.Office.Interop.Word.Cell
        Dim cellWidth As Single
        Dim tblColRowSelectIndex As Integer = comboColRowSelect.SelectedIndex
        Dim col, row As Integer
        Dim firstRowIndex, lastRowIndex As Integer
        Dim indexDiff As Integer
        Dim selTable As Microsoft.Office.Interop.Word.Table
        Dim sel As Word.Selection = TAD.mf.wdObj.Selection
        firstRowIndex = factorNums.GetUpperBound(0)
        ' Indices 0 to L (L being the last pair index) are the tall items, read straight from the
        ' arrays: quotientNums rows by factorNums columns.
        If tblColRowSelectIndex < firstRowIndex + 1 Then
            row = factorNums(tblColRowSelectIndex)
            col = quotientNums(tblColRowSelectIndex)
            selTable = sel.Tables.Add(sel.Range, col, row, _
                       Word.WdDefaultTableBehavior.wdWord9TableBehavior, _
                       Word.WdAutoFitBehavior.wdAutoFitFixed)
        Else
            ' Other items count back from the end of the list. There are 2(L+1)-1 items for a
            ' square closest pair, else 2(L+1), and indexDiff = total - index - 1. With 6 cells, L
            ' = 1 and total is 4: index 2 gives indexDiff 1, a 2-row by 3-column table, and index
            ' 3 gives 0, a 1-row by 6-column table.
            If factorNums(firstRowIndex) = quotientNums(firstRowIndex) Then
                lastRowIndex = 2 * (firstRowIndex + 1) - 1
            Else
                lastRowIndex = 2 * (firstRowIndex + 1)
            End If
            indexDiff = lastRowIndex - tblColRowSelectIndex - 1
            row = quotientNums(indexDiff)
            col = factorNums(indexDiff)
            selTable = sel.Tables.Add(sel.Range, col, row, _
                       Word.WdDefaultTableBehavior.wdWord9TableBehavior, _
                       Word.WdAutoFitBehavior.wdAutoFitFixed)
        End If
        ClearTableBorders(selTable)
        With selTable
            .TopPadding = TAD.mf.wdObj.CentimetersToPoints(0)
            .BottomPadding = TAD.mf.wdObj.CentimetersToPoints(0)
            .LeftPadding = TAD.mf.wdObj.CentimetersToPoints(0)
            .RightPadding = TAD.mf.wdObj.CentimetersToPoints(0)
            .Spacing = 0
            ' AllowPageBreaks is set only when the host is not WPS.
            If Not TAD.mf.wpsVersion Then .AllowPageBreaks = True
            .AllowAutoFit = False
        End With
        With selTable.Range
            .ParagraphFormat.Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphCenter
            ' Bottom alignment lines up figures of different heights along their lower edges
            ' within a row.
            .Cells.VerticalAlignment = Microsoft.Office.Interop.Word.WdCellVerticalAlignment.wdCellAlignVerticalBottom
            ' The first cell's width becomes the size cap for every figure.
            FillWiths = .Cells(1)
            cellWidth = FillWiths.Width
        End With
        FillFigsIntoTable(TAD.mf.NumOfFigs4MultiFigCap, FillWiths, cellWidth)
        sel = Nothing
        Return selTable
    End Function
    ''' <summary>
    ''' Places figure i in the next free cell, skipping the cells chosen to stay empty. The cell
    ''' argument is advanced in place.
    ''' </summary>
    Private Sub FillFigsIntoTable(ByVal numOfFigs4ShareCap As Integer, ByRef cell As Word.Cell, ByVal cellWidth As Single)
        Dim i As Integer
        Dim plusSpace1Idx, plusSpace2Idx, plusSpace3Idx As Integer
        ' Spinner values become 0-based cell indices. -1 marks an unused slot, which no index
        ' comparison below can match.
        If chkPlusNum.Checked Then
            Select Case cboPlusNum.SelectedIndex
                Case 0
                    plusSpace1Idx = CInt(nudEmptyLoc1.Value) - 1
                    plusSpace2Idx = -1
                    plusSpace3Idx = -1
                Case 1
                    plusSpace1Idx = CInt(nudEmptyLoc1.Value) - 1
                    plusSpace2Idx = CInt(nudEmptyLoc2.Value) - 1
                    plusSpace3Idx = -1
                Case Else
                    plusSpace1Idx = CInt(nudEmptyLoc1.Value) - 1
                    plusSpace2Idx = CInt(nudEmptyLoc2.Value) - 1
                    plusSpace3Idx = CInt(nudEmptyLoc3.Value) - 1
            End Select
        Else
            plusSpace1Idx = -1
            plusSpace2Idx = -1
            plusSpace3Idx = -1
        End If
        ' Empty cells at the very start are skipped before any figure is placed. Because the
        ' spinners stay in increasing order, the k-th empty cell can only be at index k-1 here.
        If plusSpace1Idx = 0 Then cell = cell.Next
        If plusSpace2Idx = 1 Then cell = cell.Next
        If plusSpace3Idx = 2 Then cell = cell.Next
        For i = 0 To numOfFigs4ShareCap - 1
            With TAD.mf.InlineShapes4MultiFigCap(i)
                .LockAspectRatio = MsoTriState.msoTrue
                Dim picWidth As Single = cellWidth * 0.9
                ' Only shrinks: a figure narrower than 90% of the cell keeps its size, and the
                ' locked aspect ratio scales the height along with the width.
                If .Width > picWidth Then .Width = picWidth
                ' Copying the formatted text puts the figure into the cell, and the original is
                ' then deleted from its old place.
                cell.Range.FormattedText = .Range.FormattedText
                .Range.Delete()
                cell = cell.Next
                ' After figure i, the next cell index is i+1 plus the number of empties already
                ' passed: 0 before the first empty, 1 before the second and 2 before the third,
                ' hence the +1, +2, +3 offsets. Example: 3 figures with empties at cells 2 and 4.
                ' Figure 0 goes into cell 1, cell 2 is skipped (index 1 = 0+1), figure 1 goes into
                ' cell 3, cell 4 is skipped (index 3 = 1+2), and figure 2 goes into cell 5.
                If plusSpace1Idx = i + 1 Then cell = cell.Next
                If plusSpace2Idx = i + 2 Then cell = cell.Next
                If plusSpace3Idx = i + 3 Then cell = cell.Next
            End With
        Next
    End Sub

    ''' <summary>
    ''' Sets every border type, including both diagonals, to no line.
    ''' </summary>
    Private Sub ClearTableBorders(ByRef tbl As Microsoft.Office.Interop.Word.Table)
        Const theWdLineStyle As Microsoft.Office.Interop.Word.WdLineStyle = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleNone
        With tbl
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderTop).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderLeft).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderBottom).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderRight).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderHorizontal).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderVertical).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderVertical).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderDiagonalDown).LineStyle = theWdLineStyle
            .Borders(Microsoft.Office.Interop.Word.WdBorderType.wdBorderDiagonalUp).LineStyle = theWdLineStyle
        End With
    End Sub
    ''' <summary>
    ''' Feedback goes to Word's status bar when started from the ribbon, otherwise to a progress
    ''' form. A layout exception is caught and shown in the same place rather than propagated.
    ''' </summary>
    Friend Sub DoSeparateFigCap()
        Dim tbl As Microsoft.Office.Interop.Word.Table
        Dim layoutError As Exception = Nothing
        With TAD.mf
            If .created4mRibbon Then
                .wdObj.StatusBar = My.Resources.TadStrings.msgSeparateFigCapOn
            Else
                .ShowPrgsForm(My.Resources.TadStrings.msgSeparateFigCapOn, 20, True, False)
            End If
        End With
        With TAD.mf
            Try
                .preTadNoOle("TAD_SeparateFigCap")
                With .wdObj.Selection
                    ' Moving left, typing a paragraph mark and moving up a line leaves the
                    ' selection on a new paragraph, and LayoutTable4Figs inserts the table at that
                    ' selection's range.
                    .MoveLeft(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, 1)
                    .TypeParagraph()
                    .MoveUp(Microsoft.Office.Interop.Word.WdUnits.wdLine, 1)
                End With
                tbl = LayoutTable4Figs()
                tbl.Select()
                ' The flag is true only while the caption is committed, and the Catch clears it so
                ' that a failure does not leave it set.
                .MultiFigLayouting = True
                .CommitFigCaptionNoUndo()
                .MultiFigLayouting = False
            Catch ex As Exception
                .MultiFigLayouting = False
                layoutError = ex
            Finally
                ' postTadNoOle runs even when layout fails, and any exception ends here. The
                ' message below reports either completion or the error.
                .postTadNoOle(False)
            End Try
            ' Cleared whether or not the layout succeeded.
            .InlineShapes4MultiFigCap = Nothing
            If .created4mRibbon Then
                .wdObj.StatusBar = If(layoutError Is Nothing, My.Resources.TadStrings.msgSeparateFigCapComplete, layoutError.Message)
            Else
                .prgsForm.Close()
                .DisposeFormAndEmptySpace(.prgsForm)
                Dim msgTitle As String = IIf(.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                If layoutError Is Nothing Then
                    .TadShowMsg(My.Resources.TadStrings.msgSeparateFigCapComplete, msgTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, TAD.mf)
                Else
                    .TadShowMsg(layoutError.Message, msgTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, TAD.mf)
                End If
            End If
            ' Hands focus back to the word processor window.
            .ActivateWdObj(.wdObj)
        End With
    End Sub

    ''' <summary>
    ''' Only OK hands the placeholder to TAD.mf, as an empty string when the box is unchecked. Close
    ''' then runs FormClosing, which saves the MRU.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        With TAD.mf
            If chkCapPlaceHolder.Checked Then
                .capPlaceHolder = txtCapPlaceHolder.Text.Trim
                .wsFormDefaultSrchTxt = .capPlaceHolder
            Else
                .capPlaceHolder = ""
                .wsFormDefaultSrchTxt = ""
            End If

        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkPlusNum_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPlusNum.CheckedChanged
        Update4PlusNum()
    End Sub

    ''' <summary>
    ''' The combo is rebuilt only while extra cells are on, because otherwise the cell count does
    ''' not depend on this choice.
    ''' </summary>
    Private Sub cboPlusNum_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPlusNum.SelectedIndexChanged
        If chkPlusNum.Checked Then
            UpdateComboColRowSelectInfos4mPlusNum()
            UpdateVisNuds()
            UpdateTxtLbl()
        End If
    End Sub

    ''' <summary>
    ''' The three handlers keep loc1 &lt; loc2 &lt; loc3. Raising one pushes the later ones up and
    ''' lowering one pulls the earlier ones down, and each assignment fires the neighbour's handler,
    ''' which continues the chain. Example: with 2, 3, 4, raising loc1 to 3 makes loc2 4 and then
    ''' loc3 5.
    ''' </summary>
    Private Sub nudEmptyLoc1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudEmptyLoc1.ValueChanged
        If nudEmptyLoc2.Value <= nudEmptyLoc1.Value Then
            nudEmptyLoc2.Value = nudEmptyLoc1.Value + 1
            If nudEmptyLoc3.Value <= nudEmptyLoc2.Value Then
                nudEmptyLoc3.Value = nudEmptyLoc2.Value + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lowering loc2 can only clash with loc1 and raising it only with loc3, so one branch per
    ''' change is enough.
    ''' </summary>
    Private Sub nudEmptyLoc2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudEmptyLoc2.ValueChanged
        If nudEmptyLoc1.Value >= nudEmptyLoc2.Value Then
            nudEmptyLoc1.Value = nudEmptyLoc2.Value - 1
        ElseIf nudEmptyLoc3.Value <= nudEmptyLoc2.Value Then
            nudEmptyLoc3.Value = nudEmptyLoc2.Value + 1
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the loc1 handler: lowering loc3 pulls loc2 down, and loc1 follows when needed.
    ''' </summary>
    Private Sub nudEmptyLoc3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudEmptyLoc3.ValueChanged
        If nudEmptyLoc2.Value >= nudEmptyLoc3.Value Then
            nudEmptyLoc2.Value = nudEmptyLoc3.Value - 1
            If nudEmptyLoc1.Value >= nudEmptyLoc2.Value Then
                nudEmptyLoc1.Value = nudEmptyLoc2.Value - 1
            End If
        End If
    End Sub

    Private Sub chkCapPlaceHolder_CheckedChanged(sender As Object, e As EventArgs) Handles chkCapPlaceHolder.CheckedChanged
        If chkCapPlaceHolder.Checked Then
            txtCapPlaceHolder.Visible = True
        Else
            txtCapPlaceHolder.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The box never stays empty: clearing it restores the default text, which fires this handler
    ''' once more with a non-empty value.
    ''' </summary>
    Private Sub txtCapPlaceHolder_TextChanged(sender As Object, e As EventArgs) Handles txtCapPlaceHolder.TextChanged
        If txtCapPlaceHolder.Text = "" Then
            txtCapPlaceHolder.Text = My.Resources.TadStrings.txtCapPlaceHolder
        End If
    End Sub

    ''' <summary>
    ''' The UI culture is set before InitializeComponent so that localized resources load in the
    ''' chosen language.
    ''' </summary>
    Public Sub New()

        If MainForm.enVersion Then
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        Else
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("zh-CN")
        End If
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
End Class
