' Arranges the pictures collected in TAD.mf.InlineShapes4MultiFigCap into a borderless grid table
' at the Word or WPS selection, and can give each picture an automatically numbered sub-caption.
' On Load, InitPrivateVars sizes the shared per-count memory, and InitCtrls then restores the last
' choices made for this same picture count. The control handlers rebuild the rows-by-columns
' choices from the factor pairs of the cell count, which is the picture count plus any chosen
' empty cells. FormClosing saves the choices. DoShareFigCap calls LayoutTableAndShareCap4Figs,
' which calls FillFigsIntoTable, and then commits the caption. The layout reads factorNums and
' quotientNums as left by the most recent combo rebuild, so the combo items and those arrays must
' come from the same call.
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The form's settings are kept in shareFigCapMru with one column per picture count: column n-1
''' holds the ten settings for n pictures. They are stored as Integer, so a checked box is saved as
''' -1, any nonzero value reads back as True, and an unused column is all zeros.
''' </summary>
Public Class ShareFigCapForm
    'VARIABLES
    Private Shared shareFigCapMru(9, 1) As Integer '每个组切片有10参数, 目前最多支持2组切片, 需记住上次的输入和选择
    '（0）combo的选择
    '（1）是否加编号
    '（2）编号格式
    '（3）编号位置
    '（4）是否使用文字加号'+'
    '（5）留空的位置1
    '（6）留空的位置2
    '（7）留空的位置3
    '（8）加号文本的选择
    '（9）是否使用“图片标题占位符”
    Private Shared capPlaceHolder As String      'capPlaceHolder是可以修改的, 这点与shareFigCapMru不同
    ''' <summary>
    ''' Copied from TAD.mf.NumOfFigs4MultiFigCap on Load; it selects the shareFigCapMru column
    ''' (count minus 1) used for every read and write.
    ''' </summary>
    Private numOfFigs4ShareCap As Integer        '含有的图片组数
    ''' <summary>
    ''' Ascending divisors of the cell count, up to its square root; quotientNums holds the matching
    ''' cofactors at the same index.
    ''' </summary>
    Private factorNums() As Integer              '因子数数组
    Private quotientNums() As Integer            '商数数组
    ''' <summary>
    ''' Rebuilt on every UpdateComboColRowSelectInfos call, then copied into comboColRowSelect in
    ''' the same order.
    ''' </summary>
    Private comboColRowSelectItems As New List(Of String) '"c列r行"存储
    Private numTblCols As Integer                '自动布局的共享图片标题表格的总列数

    'FUNCTIONS
    '构造函数
    Public Sub New()

        '界面语言
        If MainForm.enVersion = True Then
            ' The UI culture is set before InitializeComponent so that the designer's localized
            ' resources load in the chosen language.
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-US")   'English
        Else
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("zh-CN")   'Chinese
        End If

        ' 此调用是设计器所必需的。
        Me.InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    '内部函数
    Private Sub ShareFigCapForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        '准备本窗体需要的私有变量
        Call InitPrivateVars()

        '初始化控件
        Call InitCtrls()

        '标题栏
        Me.Text &= IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        '设置icon
        Me.Icon = My.Resources.Resources.AppIcon
        '设置启动屏幕位置
        Me.CenterToScreen()
        '设置背景颜色
        Me.BackColor = System.Drawing.Color.FromArgb(TAD.mf.FormColor)
    End Sub
    ''' <summary>
    ''' Runs on every close, through OK, Cancel or the window's close button, so the choices are
    ''' remembered even when the layout is not carried out.
    ''' </summary>
    Private Sub ShareFigCapForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '记录本次选择(shareFigCapMru)
        '（0）combo的选择
        shareFigCapMru(0, numOfFigs4ShareCap - 1) = comboColRowSelect.SelectedIndex
        '（1）是否加编号
        shareFigCapMru(1, numOfFigs4ShareCap - 1) = chkAppendFigNum.Checked
        '（2）编号格式
        shareFigCapMru(2, numOfFigs4ShareCap - 1) = comboNumStyle.SelectedIndex
        '（3）编号位置
        shareFigCapMru(3, numOfFigs4ShareCap - 1) = comboNumPos.SelectedIndex
        '（4）是否使用文字加号'+'
        shareFigCapMru(4, numOfFigs4ShareCap - 1) = chkPlusNum.Checked
        '（5）留空的位置1
        shareFigCapMru(5, numOfFigs4ShareCap - 1) = nudEmptyLoc1.Value
        '（6）留空的位置2
        shareFigCapMru(6, numOfFigs4ShareCap - 1) = nudEmptyLoc2.Value
        '（7）留空的位置3
        shareFigCapMru(7, numOfFigs4ShareCap - 1) = nudEmptyLoc3.Value
        '（8）加号文本的选择
        shareFigCapMru(8, numOfFigs4ShareCap - 1) = cboPlusNum.SelectedIndex
        '（9）是否使用“图片标题占位符”
        shareFigCapMru(9, numOfFigs4ShareCap - 1) = chkCapPlaceHolder.Checked
        ' The form's shared placeholder is saved whether or not the checkbox is checked; only
        ' btnOK_Click passes it on to TAD.mf. Text made only of spaces trims to "", and InitCtrls
        ' then falls back to the resource default.
        capPlaceHolder = txtCapPlaceHolder.Text.Trim
    End Sub
    ''' <summary>
    ''' Must run before InitCtrls, which indexes shareFigCapMru by numOfFigs4ShareCap - 1.
    ''' </summary>
    Private Sub InitPrivateVars()
        numOfFigs4ShareCap = TAD.mf.NumOfFigs4MultiFigCap
        ' The array is only widened, never shrunk, so columns saved for other counts survive.
        ' ReDim Preserve may change only the last dimension, which is why the count is the second
        ' index. For example, with upper bound 1 and 4 pictures, the array becomes (9, 3).
        If shareFigCapMru.GetUpperBound(1) < numOfFigs4ShareCap Then
            ReDim Preserve shareFigCapMru(9, numOfFigs4ShareCap - 1)
        End If
    End Sub
    ''' <summary>
    ''' cboPlusNum index 0 adds one empty cell, index 1 adds two, and any other index, including -1,
    ''' adds three. The combo is then rebuilt for that larger cell count.
    ''' </summary>
    Private Sub UpdateComboColRowSelectInfos4mPlusNum()
        Dim sel As Integer = cboPlusNum.SelectedIndex

        If sel = 0 Then         '"+1"
            UpdateComboColRowSelectInfos(numOfFigs4ShareCap + 1, True)
        ElseIf sel = 1 Then     '"+2"
            UpdateComboColRowSelectInfos(numOfFigs4ShareCap + 2, True)
        Else                    '"+3"
            UpdateComboColRowSelectInfos(numOfFigs4ShareCap + 3, True)
        End If
    End Sub
    ''' <summary>
    ''' Switches between the grid choices for the bare picture count and those for the count plus
    ''' empty cells, and shows or hides the empty-cell controls to match.
    ''' </summary>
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
    ''' Lists every rows-by-columns grid whose cell count is exactly numFigs. Each label puts the
    ''' row count before cboTextRow and the column count before cboTextCol. With bSelect set, it
    ''' also restores the saved selection. A numFigs of at least 1 is needed, because 1 always
    ''' divides it and so at least one pair exists.
    ''' </summary>
    Private Sub UpdateComboColRowSelectInfos(ByVal numFigs As Integer, ByVal bSelect As Boolean)
        '名词说明（行列表示图片的）
        '行定义：  单个单元从左到右或从右到左称为一行                （横向是行）
        '列定义：  单元各个单元格从上到下或从下到上位于同一起点处    （纵向是列）

        '（1）初始化相关参数
        Dim maxIntegerFactor As Integer = Math.Floor(Math.Sqrt(numFigs))
        ' Counts the pairs found; the arrays are resized to i+1 whenever a pair is added, so they
        ' end with exactly as many entries as pairs and old entries are dropped.
        Dim i As Integer = 0
        Dim quotientNum As Integer

        ' Only divisors up to the square root are scanned, since each larger divisor appears as
        ' the cofactor of a smaller one. For 6 the pairs are (1, 6) and (2, 3).
        For factorNum = 1 To maxIntegerFactor
            ' A column count above 63 is never used, and later factors only grow larger.
            If factorNum > 63 Then
                '因子超过63，后面的因子组也可以忽略了
                Exit For
            End If
            If numFigs Mod factorNum = 0 Then
                '找到一组因子数
                quotientNum = numFigs / factorNum
                ' Pairs whose row count exceeds 32767 are left out.
                If quotientNum <= 32767 Then
                    ReDim Preserve factorNums(i)
                    ReDim Preserve quotientNums(i)

                    factorNums(i) = factorNum
                    quotientNums(i) = quotientNum
                    i += 1
                End If
            End If
        Next

        '（2）填充combo的选项，短的行数在前, 长的列数在前（2行1列排在2列1行的前面, 优先2行）
        Dim j As Integer
        comboColRowSelectItems.Clear()
        ' After the decrement, i is the index of the last pair, the one closest to square.
        i -= 1                          '按理i会比最大index大1，增加点保护动作防越界
        For j = 0 To i - 1              '先把除了最后一组外的所有因子组填进去（这些因子组的行列都不相等）
            ' Each pair except the last is added first as "quotient rows, factor cols", that is,
            ' tall grids first. For 6 this gives "6 rows 1 col".
            comboColRowSelectItems.Add(quotientNums(j) & My.Resources.TadStrings.cboTextRow & factorNums(j) & My.Resources.TadStrings.cboTextCol)
        Next
        ' A square last pair, such as 2x2 for 4 cells, is listed once. An unequal pair adds both
        ' orientations, so 6 gives "3 rows 2 cols" and then "2 rows 3 cols".
        If factorNums(i) = quotientNums(i) Then     '对于行列相等的，只加一个
            comboColRowSelectItems.Add(quotientNums(i) & My.Resources.TadStrings.cboTextRow & factorNums(i) & My.Resources.TadStrings.cboTextCol)
        Else                                        '对于行列不相等的，随短在前，随短可置换
            comboColRowSelectItems.Add(quotientNums(i) & My.Resources.TadStrings.cboTextRow & factorNums(i) & My.Resources.TadStrings.cboTextCol)
            If quotientNums(i) < 64 Then
                comboColRowSelectItems.Add(factorNums(i) & My.Resources.TadStrings.cboTextRow & quotientNums(i) & My.Resources.TadStrings.cboTextCol)
            End If
        End If

        '（3）填充combo的选项，行列置换的因子组（逆序）
        If i > 0 Then  'i代表因子有几组(从索引0开始)
            ' The earlier pairs follow in reverse order, turned on their side. For 6 the full list
            ' is 6x1, 3x2, 2x3, 1x6; for 4 it is 4x1, 2x2, 1x4. LayoutTableAndShareCap4Figs maps
            ' an index back onto the arrays using this order.
            For j = i - 1 To 0 Step -1
                If quotientNums(j) < 64 Then
                    comboColRowSelectItems.Add(factorNums(j) & My.Resources.TadStrings.cboTextRow & quotientNums(j) & My.Resources.TadStrings.cboTextCol)
                End If
            Next
        End If

        '（4）写comboText到COMBO
        With comboColRowSelect
            .Items.Clear()

            For Each item As String In comboColRowSelectItems
                .Items.Add(item)
            Next

            If bSelect Then
                '恢复上次选择
                Try
                    ' An index saved for a different cell count may be past the end of the new
                    ' list. Setting it then throws ArgumentOutOfRangeException, and the first item
                    ' is chosen instead.
                    .SelectedIndex = shareFigCapMru(0, numOfFigs4ShareCap - 1)
                Catch ex As ArgumentOutOfRangeException
                    .SelectedIndex = 0
                End Try
            End If
        End With
    End Sub
    Private Sub UpdateTxtLbl()
        Dim sel As Integer = cboPlusNum.SelectedIndex

        ' Only the Chinese label text is rewritten; the English label keeps its designer text.
        If MainForm.enVersion = False Then
            If sel = 0 Then         '"+1"
                lblEmptyLocs.Text = "1" & " 个留空的单元格编号"
            ElseIf sel = 1 Then     '"+2"
                lblEmptyLocs.Text = "2" & " 个留空的单元格编号"
            ElseIf sel = 2 Then     '"+3"
                lblEmptyLocs.Text = "3" & " 个留空的单元格编号"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows as many spinners as empty cells are chosen. An index outside 0 to 2 leaves their
    ''' visibility unchanged.
    ''' </summary>
    Private Sub UpdateVisNuds()
        Dim sel As Integer = cboPlusNum.SelectedIndex

        If sel = 0 Then         '"+1"
            nudEmptyLoc1.Visible = True
            nudEmptyLoc2.Visible = False
            nudEmptyLoc3.Visible = False
        ElseIf sel = 1 Then     '"+2"
            nudEmptyLoc1.Visible = True
            nudEmptyLoc2.Visible = True
            nudEmptyLoc3.Visible = False
        ElseIf sel = 2 Then     '"+3"
            nudEmptyLoc1.Visible = True
            nudEmptyLoc2.Visible = True
            nudEmptyLoc3.Visible = True
        End If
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
        Call UpdateVisNuds()
        Call UpdateTxtLbl()
    End Sub
    ''' <summary>
    ''' Restores the controls from column numOfFigs4ShareCap - 1. Setting control values here can
    ''' raise their change handlers, so the order of the steps decides which combo list and
    ''' selection are left at the end.
    ''' </summary>
    Private Sub InitCtrls()
        '根据shareFigCapMru(numOfFigs4ShareCap -1)的信息更新窗体控件
        Dim nudV1 As Integer, nudV2 As Integer, nudV3 As Integer
        Dim comboSel0 As Integer

        '控件特殊处理（comboColRowSelect更新, nudEmptyLocs1..3更新）
        '（1）lblFigsCount更新
        lblFigsCount.Text = My.Resources.TadStrings.lblTextYouAlreadySelected & numOfFigs4ShareCap & My.Resources.TadStrings.lblTextInlineFigures
        '（2）comboColRowSelect
        Call UpdateComboColRowSelectInfos(numOfFigs4ShareCap, False)
        ' When chkPlusNum's value changes, its handler rebuilds the combo for the extra cells. The
        ' later setting of cboPlusNum.SelectedIndex in step (4), if it changes the index, rebuilds
        ' the combo again for the saved extra-cell count and restores the saved grid choice.
        If shareFigCapMru(4, numOfFigs4ShareCap - 1) Then
            chkPlusNum.Checked = True
            Call ShowCtrlsCboLblNuds()
        Else
            chkPlusNum.Checked = False
            Call HideCtrlsCboLblNuds()
            comboColRowSelect.SelectedIndex = shareFigCapMru(0, numOfFigs4ShareCap - 1)
        End If
        '（3）nudEmptyLocs更新
        'numberUpDown先设置minimum，再设置maximum       [20100819]
        nudEmptyLoc1.Minimum = 1
        ' The staggered minimums 1, 2 and 3 and maximums N+1, N+2 and N+3 keep the ordering
        ' handlers within range. For N = 4 pictures and one empty cell, the grid has 5 cells and
        ' spinner 1 runs from 1 to 5. If spinner 1 is at its maximum, the cascade sets spinner 2
        ' to N+2 and spinner 3 to N+3, and both still fit.
        nudEmptyLoc2.Minimum = 2
        nudEmptyLoc3.Minimum = 3
        nudEmptyLoc1.Maximum = numOfFigs4ShareCap + 1
        nudEmptyLoc2.Maximum = numOfFigs4ShareCap + 2
        nudEmptyLoc3.Maximum = numOfFigs4ShareCap + 3
        ' A saved value of 0 means nothing was saved for this count, and the spinner then defaults
        ' to its maximum, which is the last cell.
        nudV1 = shareFigCapMru(5, numOfFigs4ShareCap - 1)
        nudV2 = shareFigCapMru(6, numOfFigs4ShareCap - 1)
        nudV3 = shareFigCapMru(7, numOfFigs4ShareCap - 1)
        If nudV1 > 0 Then
            nudEmptyLoc1.Value = nudV1
        Else
            nudEmptyLoc1.Value = nudEmptyLoc1.Maximum
        End If
        If nudV2 > 0 Then
            nudEmptyLoc2.Value = nudV2
        Else
            nudEmptyLoc2.Value = nudEmptyLoc2.Maximum
        End If
        If nudV3 > 0 Then
            nudEmptyLoc3.Value = nudV3
        Else
            nudEmptyLoc3.Value = nudEmptyLoc3.Maximum
        End If
        '（4）cboPlusNum
        comboSel0 = shareFigCapMru(8, numOfFigs4ShareCap - 1)
        ' A saved -1, meaning no selection, and an unsaved 0 both become the first item.
        If comboSel0 > 0 Then
            cboPlusNum.SelectedIndex = comboSel0
        Else
            cboPlusNum.SelectedIndex = 0
        End If


        '常规控件默认初始化
        '1、菜单内容添加
        With comboNumStyle.Items
            ' The order of these items must match the Case numbers in GetModifiedNumberStyle.
            .Add("①, ②, ③, ...")
            .Add("1, 2, 3, ...")
            .Add("1), 2), 3), ...")
            .Add("(1), (2), (3), ...")
            .Add("a, b, c, ...")
            .Add("a), b), c), ...")
            .Add("(a), (b), (c), ...")
            .Add("ⅰ, ⅱ, ⅲ, ...")
            .Add("ⅰ), ⅱ), ⅲ), ...")
            .Add("(ⅰ), (ⅱ), (ⅲ), ...")
        End With

        '2.combo恢复到上次选择
        comboNumStyle.SelectedIndex = shareFigCapMru(2, numOfFigs4ShareCap - 1)
        comboNumPos.SelectedIndex = shareFigCapMru(3, numOfFigs4ShareCap - 1)

        '3.CheckBox恢复到上次选择
        If shareFigCapMru(1, numOfFigs4ShareCap - 1) Then
            chkAppendFigNum.Checked = True
            comboNumPos.Enabled = True
            comboNumStyle.Enabled = True
        Else
            chkAppendFigNum.Checked = False
            comboNumPos.Enabled = False
            comboNumStyle.Enabled = False
        End If

        '设置“使用图片标题占位符”相关控件
        If shareFigCapMru(9, numOfFigs4ShareCap - 1) Then
            chkCapPlaceHolder.Checked = True
        Else
            chkCapPlaceHolder.Checked = False
        End If
        ' The text box is given text even when the checkbox is off, so it already shows a value if
        ' the user turns the option on.
        If capPlaceHolder <> "" Then
            txtCapPlaceHolder.Text = capPlaceHolder
        Else
            txtCapPlaceHolder.Text = My.Resources.TadStrings.txtCapPlaceHolder
        End If
    End Sub
    ''' <summary>
    ''' Inserts a table at the selection in the grid chosen in comboColRowSelect, strips its
    ''' borders, padding and spacing, centers and bottom-aligns the cells, and fills them. It
    ''' returns the new table.
    ''' </summary>
    Private Function LayoutTableAndShareCap4Figs() As Word.Table
        With TAD.mf.wdObj.Selection
            Dim selIndex As Integer = comboColRowSelect.SelectedIndex
            ' Indexes at or below this bound lie in the first half of the combo, where the label's
            ' first number is quotientNums (the rows) and its second is factorNums (the columns).
            Dim upperBoundFactor As Integer = factorNums.GetUpperBound(0)
            '组合数的计算方法：
            '前半段是因子组（列数从小到大），后半段是行列置换后的因子组；如果最后一组行列相等, 组合数是"2倍的因子组个数-1",否则是"2倍的因子组个数"
            Dim combosCount As Integer
            Dim factor4Col As Integer, factor4Row As Integer
            ' For 6 cells, index 1 gives factorNums(1) = 2 columns and quotientNums(1) = 3 rows,
            ' which is a 3x2 table.
            If selIndex <= upperBoundFactor Then                     '在combo的前半段描述的表格
                factor4Col = factorNums(selIndex)
                factor4Row = quotientNums(selIndex)
                LayoutTableAndShareCap4Figs = .Tables.Add(.Range, factor4Row, factor4Col, _
                                                          Word.WdDefaultTableBehavior.wdWord9TableBehavior, Word.WdAutoFitBehavior.wdAutoFitFixed)
            Else                                                     '在combo的后半段描述的表格
                '算出“此方向总共有多少个组合（区分行列不等式）”
                If factorNums(upperBoundFactor) = quotientNums(upperBoundFactor) Then       '最后一组 行 = 列
                    ' A square last pair appears only once in the combo, so the combo has one item
                    ' fewer than twice the pair count. For 4 cells this is 2*2-1 = 3.
                    combosCount = 2 * (upperBoundFactor + 1) - 1
                Else
                    combosCount = 2 * (upperBoundFactor + 1)
                End If
                '反方向地添加图片
                factor4Col = quotientNums(combosCount - selIndex - 1)
                ' The second half lists the pairs in reverse order, so pair index combosCount -
                ' selIndex - 1 is used with rows and columns swapped. For 6 cells (combosCount 4),
                ' index 3 maps to pair 0: 1 row and 6 columns.
                factor4Row = factorNums(combosCount - selIndex - 1)
                LayoutTableAndShareCap4Figs = .Tables.Add(.Range, factor4Row, factor4Col, _
                                                          Word.WdDefaultTableBehavior.wdWord9TableBehavior, Word.WdAutoFitBehavior.wdAutoFitFixed)
            End If


            '清除表格框
            Call ClearTableBorders(LayoutTableAndShareCap4Figs)

            'Padding
            With LayoutTableAndShareCap4Figs
                ' With zero padding and spacing, each picture fills its whole cell and the grid
                ' looks like one block.
                .TopPadding = TAD.mf.wdObj.CentimetersToPoints(0.0#)
                .BottomPadding = TAD.mf.wdObj.CentimetersToPoints(0.0#)
                .LeftPadding = TAD.mf.wdObj.CentimetersToPoints(0.0#)
                .RightPadding = TAD.mf.wdObj.CentimetersToPoints(0.0#)
                '设置Table里的单元格之间的间距为 0 The amount of cell spacing, in points,( = 0 cm)
                .Spacing = 0.0#
                ' AllowPageBreaks is set only under Word.
                If Not TAD.mf.wpsVersion Then
                    .AllowPageBreaks = True
                End If
                ' 不自动调整表格大小（为了跨页）
                .AllowAutoFit = False
            End With

            '对齐格式
            With LayoutTableAndShareCap4Figs.Range
                ' Bottom alignment lines up the lower edges of pictures of different heights
                ' within a row.
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter '段落方式居中
                .Cells.VerticalAlignment = Word.WdCellVerticalAlignment.wdCellAlignVerticalBottom '垂直对齐于下
                Dim cell As Word.Cell = .Cells.Item(1)                          '左上角的单元格
                ' The width of the top-left cell is used for every cell, since the table was
                ' created with fixed column widths; FillFigsIntoTable caps each picture at 90% of
                ' it.
                Dim cellWidth As Single = cell.Width                            '左上角的单元格的宽度（为插入设置图片宽度做铺垫）

                '填充入图片标题到表内
                Call FillFigsIntoTable(TAD.mf.NumOfFigs4MultiFigCap, cell, cellWidth, factor4Col, factor4Row)
            End With
        End With
    End Function
    ''' <summary>
    ''' Moves each picture into its own cell, from left to right and row by row, skipping the chosen
    ''' empty cells. When numbering is on, it adds a numbered caption paragraph above or below the
    ''' picture. The cell passed in is advanced by the method as it works.
    ''' </summary>
    Private Sub FillFigsIntoTable(ByVal numOfFigs4ShareCap As Integer, _
                                  ByRef cell As Word.Cell, _
                                  ByVal cellWidth As Single, _
                                  ByVal numCols As Integer, _
                                  ByVal numRows As Integer)
        Dim plusNumPos As Integer = -1             '1代表标题在图片上面
        Dim needAppendFigNum As Boolean
        Dim i As Integer
        Dim leftModi As String = ""
        Dim rightModi As String = ""
        Dim numStyle As Word.WdListNumberStyle
        Dim firstCapRange As Word.Range = Nothing   'WPS下第一个图片编号段落（后续图片复制它以接续编号）
        Dim spacingLinesHalfLine As Single

        plusNumPos = comboNumPos.SelectedIndex
        needAppendFigNum = chkAppendFigNum.Checked
        '先获得编号样式才能继续进行
        Call GetModifiedNumberStyle(leftModi, rightModi, numStyle)
        ' The empty-cell numbers are turned into 0-based cell indexes. A value of -1 means
        ' "unused". For 4 pictures with +2, spinners 2 and 5 give empty cells 1 and 4.
        Dim figNum4PlusNumLoc1 As Integer = -1, figNum4PlusNumLoc2 As Integer = -1, figNum4PlusNumLoc3 As Integer = -1
        If chkPlusNum.Checked Then
            If cboPlusNum.SelectedIndex = 0 Then
                figNum4PlusNumLoc1 = nudEmptyLoc1.Value - 1
            ElseIf cboPlusNum.SelectedIndex = 1 Then
                figNum4PlusNumLoc1 = nudEmptyLoc1.Value - 1
                figNum4PlusNumLoc2 = nudEmptyLoc2.Value - 1
            Else
                figNum4PlusNumLoc1 = nudEmptyLoc1.Value - 1
                figNum4PlusNumLoc2 = nudEmptyLoc2.Value - 1
                figNum4PlusNumLoc3 = nudEmptyLoc3.Value - 1
            End If
        End If
        ' Empty cells at the very start are skipped before any picture is placed. Because the
        ' spinners keep loc1 < loc2 < loc3, loc2 can only be 1 when loc1 is 0.
        If figNum4PlusNumLoc1 = 0 Then
            cell = cell.Next
        End If
        If figNum4PlusNumLoc2 = 1 Then
            cell = cell.Next
        End If
        If figNum4PlusNumLoc3 = 2 Then
            cell = cell.Next
        End If

        ' After one empty cell, picture i sits in cell i+1, and after two it sits in cell i+2.
        ' That is why the skip tests below compare loc1, loc2 and loc3 with i+1, i+2 and i+3. With
        ' empty cells 1 and 4, pictures go into cells 0, 2, 3 and 5.
        For i = 0 To numOfFigs4ShareCap - 1
            With TAD.mf.InlineShapes4MultiFigCap(i)
                Dim picWidth As Single

                '限定图片的最大宽度为表格宽度的90%
                .LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue '设置图片的大小
                ' Because the aspect ratio is locked, narrowing a picture also scales its height.
                ' Pictures already narrower than this are left at their size.
                picWidth = cellWidth * 0.9
                If .Width > picWidth Then
                    .Width = picWidth
                End If

                '向空白的表格单元格中写入图片
                cell.Range.FormattedText = .Range.FormattedText     '由于cell.range会选择回车，故一次setrange是不正确的
                .Range.Delete()

                '把段落缩进、固定行距都去掉
                If TAD.mf.wpsVersion Then
                    cell.Range.ParagraphFormat.FirstLineIndent = TAD.mf.wdObj.CentimetersToPoints(0.0#)
                End If
                With cell.Range.ParagraphFormat
                    '保留原行距数值，行距规则改为“最小值”
                    spacingLinesHalfLine = .LineSpacing
                    ' The spacing value is kept, but the rule is changed to "at least", so a tall
                    ' picture can make the line grow instead of being clipped.
                    .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceAtLeast
                    .LineSpacing = spacingLinesHalfLine
                End With

                ' Captions are added through the application Selection, so the cell must be
                ' selected first and the selection then moves inside it.
                If needAppendFigNum Then
                    '不能光着选中回车处，因为会去未选择内容时一个字符；不能选中到最后段落尾，因为要补上标题段落格式。 因此要putRange

                    '选择段落
                    cell.Select()
                    With TAD.mf.wdObj.Selection
                        '根据编号位置添加图片编号[20100713]
                        If plusNumPos = 1 Then      '标题在上
                            ' Caption above: a paragraph break at the start of the line moves the
                            ' picture down, and MoveUp puts the insertion point in the new empty
                            ' paragraph. The 6-point spacing separates the caption from the
                            ' content above.
                            .HomeKey(Word.WdUnits.wdLine)
                            .TypeParagraph()
                            '在上排插入一个空段落，并把填写插入点定位于此
                            .MoveUp(Word.WdUnits.wdLine)
                            .ParagraphFormat.SpaceBefore = 6
                        Else                        '标题在下（默认）
                            .EndKey(Word.WdUnits.wdLine)
                            .TypeParagraph()
                            .ParagraphFormat.SpaceAfter = 6
                        End If

                        '格式化题注为图片标题
                        .Font.Size = TAD.mf.CapParsForFig(TAD.mf.CapParsForFigCur).fontSize
                        ' Under WPS, only the first caption gets its numbering applied directly.
                        ' Each later caption is a paste of that first paragraph with continued
                        ' numbering, so firstCapRange must be set at i = 0 before any later
                        ' figure.
                        If TAD.mf.wpsVersion Then
                            '可以直接插入有编号的图片标题，呵呵：）
                            If i = 0 Then           '解决WPS下List Number接续操作中的问题（在第2-4,...个图片段落中插入listnumber会导致编号=1）                                                
                                ' Typing a space, applying the list number and then backspacing
                                ' makes the numbering take effect in WPS.
                                .TypeText(" ")
                                Call InsertListNum4MultiFig(leftModi, rightModi, numStyle, False)
                                .TypeBackspace()    '先按空格再按一下退格，才让ListNumber生效
                                .TypeText(TAD.mf.capPlaceHolder)
                                firstCapRange = .Range.Paragraphs(1).Range
                            Else
                                ' This goes through the clipboard; the cursor moves and edits
                                ' after the paste adjust the pasted text in the new caption
                                ' paragraph.
                                firstCapRange.Copy()
                                .PasteAndFormat(Word.WdRecoveryType.wdListContinueNumbering)
                                .MoveUp(Word.WdUnits.wdLine, 1)
                                .EndKey(Word.WdUnits.wdLine)
                                .TypeText(" ")
                                .Delete(Word.WdUnits.wdCharacter, 1)
                                .TypeBackspace()
                            End If
                        Else
                            '在Word中（WPS下面这种方法不好，覆盖编号混乱），先插入编号，再插入caption里面文字
                            Call InsertListNum4MultiFig(leftModi, rightModi, numStyle, IIf(i = 0, False, True))      '第2-4,...个图片段落要加上"更新列表号"
                            ' Under Word, the first caption starts a new list, and each later one
                            ' passes True to continue the numbering, so the cells read a, b, c and
                            ' so on.
                            .TypeText(TAD.mf.capPlaceHolder)
                        End If
                    End With
                End If

                '选择下一个Cell
                cell = cell.Next
                ' The skip checks run after each picture so that the next picture lands past any
                ' empty cell that follows directly.
                If figNum4PlusNumLoc1 = i + 1 Then
                    cell = cell.Next
                End If
                If figNum4PlusNumLoc2 = i + 2 Then
                    cell = cell.Next
                End If
                If figNum4PlusNumLoc3 = i + 3 Then
                    cell = cell.Next
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Sets every border type, including inner and diagonal lines, to none, leaving a borderless
    ''' grid.
    ''' </summary>
    Private Sub ClearTableBorders(ByRef tbl As Word.Table)
        With tbl
            .Borders(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderLeft).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderRight).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderHorizontal).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderVertical).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderVertical).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderDiagonalDown).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderDiagonalUp).LineStyle = Word.WdLineStyle.wdLineStyleNone
        End With
    End Sub
    ''' <summary>
    ''' Turns the comboNumStyle index into the text around the number and a Word number style. For
    ''' example, index 6 gives "(" and ")" with lowercase letters, which shows as "(a)". Case Else
    ''' covers index 9 and also a missing selection (-1).
    ''' </summary>
    Private Sub GetModifiedNumberStyle(ByRef leftModi As String, ByRef rightModi As String, ByRef numStyle As Word.WdListNumberStyle)
        Dim comboSel As Integer = comboNumStyle.SelectedIndex

        Select Case comboSel
            Case 0                      '“注意顺序唷，数字带圆圈在roman之前头！！”
                leftModi = ""
                rightModi = ""
                numStyle = Word.WdListNumberStyle.wdListNumberStyleNumberInCircle
            Case 1
                leftModi = ""
                rightModi = ""
                numStyle = Word.WdListNumberStyle.wdListNumberStyleArabic
            Case 2
                leftModi = ""
                rightModi = ")"
                numStyle = Word.WdListNumberStyle.wdListNumberStyleArabic
            Case 3
                leftModi = "("
                rightModi = ")"
                numStyle = Word.WdListNumberStyle.wdListNumberStyleArabic
            Case 4
                leftModi = ""
                rightModi = ""
                numStyle = Word.WdListNumberStyle.wdListNumberStyleLowercaseLetter
            Case 5
                leftModi = ""
                rightModi = ")"
                numStyle = Word.WdListNumberStyle.wdListNumberStyleLowercaseLetter
            Case 6
                leftModi = "("
                rightModi = ")"
                numStyle = Word.WdListNumberStyle.wdListNumberStyleLowercaseLetter
            Case 7
                leftModi = ""
                rightModi = ""
                numStyle = Word.WdListNumberStyle.wdListNumberStyleLowercaseRoman
            Case 8
                leftModi = ""
                rightModi = ")"
                numStyle = Word.WdListNumberStyle.wdListNumberStyleLowercaseRoman
            Case Else
                leftModi = "("
                rightModi = ")"
                numStyle = Word.WdListNumberStyle.wdListNumberStyleLowercaseRoman
        End Select
    End Sub
    ''' <summary>
    ''' Numbers the selection's paragraph as a list, e.g. "(a)": the number gallery's first template
    ''' gets the modifiers and style; updateList continues the previous figure's list.
    ''' </summary>
    Private Sub InsertListNum4MultiFig(ByVal leftModi As String, ByVal rightModi As String,
                                       ByVal numStyle As Word.WdListNumberStyle, ByVal updateList As Boolean)
        With TAD.mf.wdObj
            ' Level 1 of the number gallery's first template is rewritten on every call, so its
            ' format always reflects the most recent call.
            Dim lt As Word.ListTemplate = .ListGalleries(Word.WdListGalleryType.wdNumberGallery).ListTemplates(1)
            With lt.ListLevels(1)
                .NumberFormat = leftModi & "%1" & rightModi
                .NumberStyle = numStyle
            End With
            ' The second argument of ApplyListTemplateWithLevel is ContinuePreviousList: False
            ' starts the numbering again at the first value, and True carries on from the previous
            ' list.
            .Selection.Range.ListFormat.ApplyListTemplateWithLevel(lt, updateList)
        End With
    End Sub
    ''' <summary>
    ''' Performs the layout with this form's current control values, shows progress either in the
    ''' status bar or in a progress form, and reports success or the error message in the same way.
    ''' </summary>
    Friend Sub DoShareFigCap()
        '操作
        With TAD.mf
            '显示进度条
            If .created4mRibbon = True Then
                .wdObj.StatusBar = My.Resources.TadStrings.msgShareFigCapOn
            Else
                Call .ShowPrgsForm(My.Resources.TadStrings.msgShareFigCapOn, 20, True, False)
            End If
        End With

        With TAD.mf
            ' The Catch keeps the exception's message, so the code after End Try runs either way.
            Dim errMsg As String = Nothing
            ' preTadNoOle and postTadNoOle wrap the edit, and the Finally block makes sure
            ' postTadNoOle runs even if the layout throws.
            Try
                '开始撤销段落
                Call .preTadNoOle("TAD_ShareFigCap")
                With .wdObj.Selection
                    '如果处于表格内！！  先把整个段落移出表格外插入一个回车在它前面
                    .MoveLeft(Word.WdUnits.wdCharacter, 1)
                    .TypeParagraph()
                    .MoveUp(Word.WdUnits.wdLine, 1)
                End With

                '布局表格并填入图片和图片编号
                Dim newTable As Word.Table = LayoutTableAndShareCap4Figs()

                '光标停留在表格的左上起始位置
                newTable.Select()
                ' With the selection collapsed to the start of the table's first line,
                ' CommitFigCaption begins at the top-left of the grid.
                .wdObj.Selection.HomeKey(Word.WdUnits.wdLine)

                '使能多图编号的标记量
                .MultiFigLayouting = True
                ' MultiFigLayouting is set only around CommitFigCaption, so that method can tell
                ' it is running for a multi-picture layout.
                Call .CommitFigCaption()
                .MultiFigLayouting = False
            Catch ex As Exception
                ' The flag is cleared on failure too, so it is never left set after an exception.
                .MultiFigLayouting = False
                errMsg = ex.Message
            Finally
                ' postTadNoOle runs before the result is reported, whether the edit succeeded or
                ' failed.
                Call .postTadNoOle(False)   '处于cut and paste之前(clipboard必须为空，故tadNoOle要先于ole之前完成)
            End Try

            '清除InlineShapes4MultiFigCap
            .InlineShapes4MultiFigCap = Nothing

            '弹窗通知完成
            If .created4mRibbon = True Then
                ' In the status bar, success shows the completion message and failure shows the
                ' exception's message instead.
                .wdObj.StatusBar = IIf(errMsg Is Nothing, My.Resources.TadStrings.msgShareFigCapComplete, errMsg)
            Else
                ' The progress form opened at the start is closed and disposed before the message
                ' box appears.
                .prgsForm.Close()                                         '关闭进度窗体
                Call .DisposeFormAndEmptySpace(.prgsForm)
                Dim msgInfo = IIf(.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                If errMsg Is Nothing Then
                    Call .TadShowMsg(My.Resources.TadStrings.msgShareFigCapComplete, msgInfo, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Information, TAD.mf)
                Else
                    Call .TadShowMsg(errMsg, msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Error, TAD.mf)
                End If
            End If

            '激活到Word窗体
            Call .ActivateWdObj(.wdObj)
        End With
    End Sub
    ''' <summary>
    ''' Passes the placeholder to TAD.mf only when the option is checked; otherwise it clears both
    ''' the placeholder and wsFormDefaultSrchTxt.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        With TAD.mf
            '设置“使用图片标题占位符”
            If chkCapPlaceHolder.Checked Then
                .capPlaceHolder = txtCapPlaceHolder.Text.Trim
                .wsFormDefaultSrchTxt = .capPlaceHolder
            Else
                .capPlaceHolder = ""
                .wsFormDefaultSrchTxt = ""
            End If
        End With

        ' Me.Close then runs FormClosing, which saves the current choices.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The numbering style and position lists are enabled only while numbering is on.
    ''' </summary>
    Private Sub chkAppendFigNum_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAppendFigNum.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        If chk.Checked Then
            comboNumPos.Enabled = True
            comboNumStyle.Enabled = True
        Else
            comboNumPos.Enabled = False
            comboNumStyle.Enabled = False
        End If
    End Sub
    Private Sub chkPlusNum_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPlusNum.CheckedChanged
        Call Update4PlusNum()
    End Sub
    ''' <summary>
    ''' Changing the number of empty cells rebuilds the grid choices for the new cell count only
    ''' while the empty-cell option is on.
    ''' </summary>
    Private Sub cboPlusNum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPlusNum.SelectedIndexChanged
        If chkPlusNum.Checked Then
            Call UpdateComboColRowSelectInfos4mPlusNum()
            Call UpdateVisNuds()
            Call UpdateTxtLbl()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the three empty-cell positions in strict order loc1 &lt; loc2 &lt; loc3 by pushing the
    ''' later spinners up. A change to another spinner raises that spinner's own handler, so a
    ''' change spreads along the chain. For example, with 3, 3 and 4, spinner 2 becomes 4 and its
    ''' handler moves spinner 3 to 5.
    ''' </summary>
    Private Sub nudEmptyLoc1_ValueChanged(sender As Object, e As EventArgs) Handles nudEmptyLoc1.ValueChanged
        'nudEmptyLoc1的修改，强制带动nudEmptyLoc2和nudEmptyLoc3
        If nudEmptyLoc2.Value <= nudEmptyLoc1.Value Then
            nudEmptyLoc2.Value = nudEmptyLoc1.Value + 1
            If nudEmptyLoc3.Value <= nudEmptyLoc2.Value Then
                nudEmptyLoc3.Value = nudEmptyLoc2.Value + 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the order is broken, spinner 1 is pushed down or spinner 3 is pushed up. Its minimum of
    ''' 2 and maximum of N+2 keep the results within the neighbours' ranges.
    ''' </summary>
    Private Sub nudEmptyLoc2_ValueChanged(sender As Object, e As EventArgs) Handles nudEmptyLoc2.ValueChanged
        'nudEmptyLoc2的修改，强制带动nudEmptyLoc1和nudEmptyLoc3
        If nudEmptyLoc1.Value >= nudEmptyLoc2.Value Then
            nudEmptyLoc1.Value = nudEmptyLoc2.Value - 1
        ElseIf nudEmptyLoc3.Value <= nudEmptyLoc2.Value Then
            nudEmptyLoc3.Value = nudEmptyLoc2.Value + 1
        End If
    End Sub
    ''' <summary>
    ''' When the order is broken, spinners 2 and then 1 are pushed down. The minimums 3, 2 and 1
    ''' keep each new value within range.
    ''' </summary>
    Private Sub nudEmptyLoc3_ValueChanged(sender As Object, e As EventArgs) Handles nudEmptyLoc3.ValueChanged
        'nudEmptyLoc3的修改，强制带动nudEmptyLoc2和nudEmptyLoc1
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
    ''' The placeholder box is never left empty: clearing it puts the resource default back.
    ''' </summary>
    Private Sub txtCapPlaceHolder_TextChanged(sender As Object, e As EventArgs) Handles txtCapPlaceHolder.TextChanged
        If txtCapPlaceHolder.Text = "" Then     '标题占位符的长度为0的情况
            txtCapPlaceHolder.Text = My.Resources.TadStrings.txtCapPlaceHolder
        End If
    End Sub
End Class
