' Lets the user choose how reference entries are ordered, either a regular sort or a custom order
' built in a grid, and hands that choice back through fields on mf before closing with OK. The
' constructor stores the bookmark list and a dictionary whose keys are the names shown in the grid
' and whose values are the original bookmark names. Load fills the grid from the dictionary keys
' and splits those keys into Chinese and foreign lists. Refresh, Import and Copy rebuild the grid
' or pass it through the clipboard. Sort maps each grid row back through the dictionary to an
' original name and compares the result with the stored list.
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Office.Interop

Public Class SortRefsForm

#Region "窗体初始化"

    Private wdObj As Word.Application

    Private refAllList As List(Of String)
    Private refChList As List(Of String)
    Private refEnList As List(Of String)

    ''' <summary>
    ''' Original bookmark order; btnSort compares the user's order against it position by position.
    ''' </summary>
    Private _bmList As List(Of String)
    ''' <summary>
    ''' Keys are the display names used in the grid and clipboard; values are the original bookmark
    ''' names they map back to.
    ''' </summary>
    Private _bmDict As Dictionary(Of String, String)

    ''' <summary>
    ''' 初始化三个参考文献list。refAllList包含所有参考文献书签名称，用于model的外部调用。
    ''' refChList为所有中文参考文献；refEnList为所有外文参考文献。
    ''' </summary>
    Private Sub InitRefLists()
        refAllList = New List(Of String)
        refChList = New List(Of String)
        refEnList = New List(Of String)
        Dim bmName As String
        ' A key starting with an ASCII letter or digit counts as foreign and anything else as
        ' Chinese, so "Smith2010" goes to refEnList and "张三2010" to refChList; each list keeps the
        ' dictionary's enumeration order.
        Dim regexLatin As Regex = New Regex("^[a-zA-Z0-9]")

        For Each bmName In _bmDict.Keys
            refAllList.Add(bmName)
            If regexLatin.IsMatch(bmName) Then
                refEnList.Add(bmName)
            Else
                refChList.Add(bmName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 检查剪贴板文献列表是否有效，包括数目是否与文档中文献数一致，以及各文献名称是否与文档中文献名一一对应。
    ''' </summary>
    ''' <returns>如果有效，返回文献列表；如果无效，返回Nothing</returns>
    Private Function GetRefList4mCB() As List(Of String)
        Dim refList4mCB As New List(Of String)

        If Clipboard.ContainsText() Then
            Dim cb_str As String = Clipboard.GetText
            ' Only CRLF separates entries, matching what btnCopy writes, and blank lines are
            ' dropped, so "A\r\nB\r\n\r\nC" yields three entries.
            Dim cbArr() As String = cb_str.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)

            ' The line count must equal the number of entries in the document, and each trimmed
            ' line must be a distinct key. When the clipboard holds no text, Nothing is returned.
            If cbArr.Length <> _bmDict.Count Then
                Return Nothing
            End If

            Dim refstr4mCb As String
            Dim refstrValid As String

            ' The count check runs before trimming, so a whitespace-only line still counts toward
            ' the length and then fails the key lookup below.
            For Each refstr4mCb In cbArr
                refstrValid = refstr4mCb.Trim
                If _bmDict.Keys.Contains(refstrValid) AndAlso Not refList4mCB.Contains(refstrValid) Then
                    refList4mCB.Add(refstrValid)
                Else
                    Return Nothing
                End If
            Next
        Else
            Return Nothing
        End If

        Return refList4mCB

    End Function

    ''' <summary>
    ''' 更新dgvRefs的RowHeader序号
    ''' </summary>
    Private Sub UpdateDgvRowHeaderNum()
        Dim rowsCount As Integer

        ' Runs on every RowsAdded event, so each row added by LoadDgvRefs renumbers the whole grid
        ' with 1-based headers.
        With dgvRefs.Rows
            rowsCount = .Count
            For ri As Integer = 0 To rowsCount - 1
                .Item(ri).HeaderCell.Value = (ri + 1).ToString
            Next
        End With
    End Sub

    Private Sub SetTooltips4Ctrls()
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 1000
        ToolTip1.ReshowDelay = 500
        ToolTip1.ShowAlways = True

        ToolTip1.SetToolTip(btnRefresh, My.Resources.TadStrings.tttSrFormBtnRefresh)
        ToolTip1.SetToolTip(btnCopy, My.Resources.TadStrings.tttSrFormBtnCopy)
        ToolTip1.SetToolTip(btnImport, My.Resources.TadStrings.tttSrFormBtnImport)
    End Sub

    Private Sub InitDgvRefs()
        Dim col0_txt = IIf(MainForm.enVersion = True, "Reference Name", "文献名称")
        Dim col1_txt = IIf(MainForm.enVersion = True, "Seq.", "序号")
        dgvRefs.Columns.Add("col1", col0_txt)
        dgvRefs.RowHeadersWidth = 60 * mf.scaleDpi
        dgvRefs.TopLeftHeaderCell.Value = col1_txt
        dgvRefs.Columns(0).Width = 10 * dgvRefs.Width
        ' Header-click sorting is turned off so the row order stays exactly what Refresh or Import
        ' produced, since btnSort reads that order.
        dgvRefs.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

        ' The grid starts with the dictionary keys in their enumeration order, the same order
        ' refAllList gets.
        Dim refList As List(Of String) = GetRefList4mBmDict()
        LoadDgvRefs(refList)
    End Sub

    Private Function GetRefList4mBmDict() As List(Of String)
        Dim refList4mBmDict As New List(Of String)
        For Each refName As String In _bmDict.Keys
            refList4mBmDict.Add(refName)
        Next
        Return refList4mBmDict
    End Function

    Private Sub LoadDgvRefs(ByVal refList As List(Of String))
        With dgvRefs
            ' Replaces every existing row; callers pass a complete ordered list rather than
            ' appending.
            .Rows.Clear()
            For Each ref In refList
                .Rows.Add({ref})
            Next
        End With

    End Sub

#Region "改变窗口宽度"


    Private Sub ShrinkMe()
        ' The compact size shows only the sort options; the width depends on the interface
        ' language. With mf.scaleDpi at 1.5 the English form becomes 1014 by 195.
        Dim shrinkForm_width = IIf(MainForm.enVersion = True, 676, 528)
        Dim shrinkForm_height As Integer = 130

        shrinkForm_width *= mf.scaleDpi
        shrinkForm_height = shrinkForm_height * mf.scaleDpi

        ' A maximized or minimized window is left alone. MinimumSize is set before Size so that
        ' shrinking from the expanded height is not clamped by the older, larger minimum.
        If Me.WindowState = FormWindowState.Normal Then
            Me.MinimumSize = New Size(shrinkForm_width, shrinkForm_height)
            Me.Size = New Size(shrinkForm_width, shrinkForm_height)
        End If
    End Sub

    ''' <summary>
    ''' Same as ShrinkMe but with the taller height that shows the grid and its buttons.
    ''' </summary>
    Private Sub ExpandMe()
        Dim expandForm_width = IIf(MainForm.enVersion = True, 676, 528)
        Dim expandForm_height As Integer = 414

        expandForm_width *= mf.scaleDpi
        expandForm_height = expandForm_height * mf.scaleDpi

        If Me.WindowState = FormWindowState.Normal Then
            Me.MinimumSize = New Size(expandForm_width, expandForm_height)
            Me.Size = New Size(expandForm_width, expandForm_height)
        End If
    End Sub

    ''' <summary>
    ''' Applies the expanded minimum whatever the window state; Load calls ShrinkMe right after
    ''' this, which lowers it again in the normal state.
    ''' </summary>
    Private Sub SetMyMinWidth()
        Dim expandForm_width = IIf(MainForm.enVersion = True, 676, 528)
        Dim expandForm_height As Integer = 414

        expandForm_width *= mf.scaleDpi
        expandForm_height = expandForm_height * mf.scaleDpi

        Me.MinimumSize = New Size(expandForm_width, expandForm_height)

    End Sub

#End Region

    ''' <summary>
    ''' Must run before InitCtrls so the three lists used by Refresh exist once the controls are
    ''' live.
    ''' </summary>
    Private Sub InitVars()
        wdObj = mf.wdObj
        InitRefLists()
    End Sub

    Private Sub InitCtrls()
        rdoRegularSort.Checked = True

        rdoAllOriginal.Checked = True
        rdoChOriginal.Checked = True
        rdoEnOriginal.Checked = True

        InitDgvRefs()
        SetTooltips4Ctrls()
        SetMyMinWidth()
    End Sub

#End Region

    Public Sub New(bmList As List(Of String), bmDict As Dictionary(Of String, String))

        ' 此调用是设计器所必需的。
        If MainForm.enVersion = True Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        Else
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("zh-CN")
        End If

        ' 在 InitializeComponent() 调用之前添加任何初始化。
        InitializeComponent()

        _bmList = bmList
        _bmDict = bmDict

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub SortRefsForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        With mf
            ' Shows the drawer again only when it was hidden for another form and the switch is
            ' allowed for this one, then clears that flag.
            If .isDrawerHide4mOtherForm = True AndAlso .IsDrawerShowHideSwitchAllowed(Me) Then
                .isDrawerHide4mOtherForm = False
                .DrawerShowHideSwitch(.isDrawerGuiVisible)
            End If

            If Not IsNothing(.wdObj) Then .ActivateWdObj(.wdObj)
        End With
    End Sub

    Private Sub SortRefsForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.Text &= IIf(mf.wpsVersion = True, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        Me.TopMost = True
        CenterToScreen()

        InitVars()
        InitCtrls()
        ShrinkMe()

        ' Set last so dgvRefs_SizeChanged does not touch Columns(0) before InitDgvRefs has added
        ' it.
        isFormLoaded = True
    End Sub

    Private Sub dgvRefs_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvRefs.RowsAdded
        UpdateDgvRowHeaderNum()
    End Sub

    Private Sub rdoUserSort_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoUserSort.CheckedChanged
        If rdoUserSort.Checked = True Then
            ' The user-sort group is visible only while this option is checked, and the form
            ' resizes to match.
            grpUserSort.Visible = True
            ExpandMe()
        Else
            grpUserSort.Visible = False
            ShrinkMe()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        Dim rowsCount As Integer
        Dim strRefsList As String = ""

        With dgvRefs.Rows
            rowsCount = .Count
            For ri As Integer = 0 To rowsCount - 1
                ' Entries are joined with CRLF and no trailing line break, the format
                ' GetRefList4mCB expects when the list is imported back.
                If ri = rowsCount - 1 Then
                    strRefsList += .Item(ri).Cells(0).Value.ToString
                Else
                    strRefsList += .Item(ri).Cells(0).Value.ToString + vbCrLf
                End If
            Next
        End With

        Clipboard.Clear()
        Clipboard.SetText(strRefsList)

        Dim msgPrompt = IIf(mf.wpsVersion = True, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        mf.TadShowMsg(My.Resources.TadStrings.msgCopyRefs, msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

    End Sub

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        Dim refList As List(Of String) = GetRefList4mCB()

        ' An invalid clipboard list leaves the grid unchanged and only shows a message.
        If IsNothing(refList) Then
            Dim msgPrompt = IIf(mf.wpsVersion = True, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(My.Resources.TadStrings.msgRefListInvalidInCB, msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Exit Sub
        Else
            LoadDgvRefs(refList)
        End If

    End Sub

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Dim refChOrdered, refEnOrdered, refOrdered As List(Of String)

        ' Every ordering is rebuilt from the lists made at load, so an imported order is replaced.
        ' Example: Chinese keys [乙, 甲] ascending, foreign keys [b, a] kept as they are, Chinese
        ' first, gives [甲, 乙, b, a] under the default string comparer.
        If rdoAllOriginal.Checked = True Then
            refOrdered = New List(Of String)(refAllList)
        Else
            '以下代码生成排序后的中文和英文参考文献list
            If rdoChOriginal.Checked = True Then
                refChOrdered = New List(Of String)(refChList)
            ElseIf rdoChIncrease.Checked Then
                refChOrdered = refChList.OrderBy(Function(x) x).ToList
            Else
                refChOrdered = refChList.OrderByDescending(Function(x) x).ToList
            End If

            If rdoEnOriginal.Checked = True Then
                refEnOrdered = New List(Of String)(refEnList)
            ElseIf rdoEnIncrease.Checked Then
                refEnOrdered = refEnList.OrderBy(Function(x) x).ToList
            Else
                refEnOrdered = refEnList.OrderByDescending(Function(x) x).ToList
            End If

            '以下代码基于中英文参考文献list生成最终参考文献list
            If rdoAllChAhead.Checked = True Then
                ' Whichever group is chosen to go first is concatenated ahead of the other.
                refOrdered = refChOrdered.Concat(refEnOrdered).ToList
            Else
                refOrdered = refEnOrdered.Concat(refChOrdered).ToList
            End If
        End If

        LoadDgvRefs(refOrdered)

    End Sub

    Private Sub rdoAllOriginal_CheckedChanged(sender As Object, e As System.EventArgs) Handles rdoAllOriginal.CheckedChanged
        If rdoAllOriginal.Checked = True Then
            ' The per-language groups are disabled while the original order is chosen because
            ' Refresh ignores their settings in that case.
            grpSortRefCh.Enabled = False
            grpSortRefEn.Enabled = False
        Else
            grpSortRefCh.Enabled = True
            grpSortRefEn.Enabled = True
        End If
    End Sub

    Private Sub tsmiCopy_Click(sender As System.Object, e As System.EventArgs) Handles tsmiCopy.Click
        ' Copies the selected cells in the grid's own clipboard format, unlike btnCopy, which
        ' always copies every row.
        Dim mClipboard As DataObject = dgvRefs.GetClipboardContent
        Clipboard.Clear()
        Clipboard.SetDataObject(mClipboard)
    End Sub

    Private Sub btnSort_Click(sender As System.Object, e As System.EventArgs) Handles btnSort.Click
        ' A regular sort needs no grid order; it only sets the flag and closes with OK.
        If rdoRegularSort.Checked = True Then
            mf.bRegularSort = True

            DialogResult = Windows.Forms.DialogResult.OK
            Close()
            Exit Sub
        End If

        Dim bmNameOrdered As List(Of String) = New List(Of String)
        Dim bmName_ori, bmName_new As String
        Dim isUserSortOrderEqual2CrrtOrder As Boolean = True
        Dim idx As Integer = 0
        For Each Row As DataGridViewRow In dgvRefs.Rows
            bmName_new = Row.Cells(0).Value.ToString
            ' Converts the displayed name back to its original bookmark name; keys reach the grid
            ' only from the dictionary or from a validated clipboard list.
            bmName_ori = _bmDict.Item(bmName_new)
            bmNameOrdered.Add(bmName_ori)

            If isUserSortOrderEqual2CrrtOrder = True Then
                ' Comparison stops at the first mismatch. With _bmList [b1, b2] and rows mapping
                ' to [b2, b1], it fails at index 0 and the new order is published.
                If _bmList(idx) <> bmName_ori Then isUserSortOrderEqual2CrrtOrder = False
            End If

            idx += 1
        Next

        ' An order identical to the current one keeps the form open with a message instead of
        ' returning OK.
        If isUserSortOrderEqual2CrrtOrder = True Then
            Dim msgPrompt = IIf(mf.wpsVersion = True, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(My.Resources.TadStrings.msgSortRefsSameOrder2Ori, msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Exit Sub
        Else
            mf.bRegularSort = False
            ' Sets the regular-sort flag to False first, then publishes the original names in the
            ' user's row order, then closes with OK.
            mf.bmListOrdered = bmNameOrdered

            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub SortRefsForm_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown

    End Sub

    Private isFormLoaded As Boolean

    Private Sub dgvRefs_SizeChanged(sender As System.Object, e As System.EventArgs) Handles dgvRefs.SizeChanged
        If isFormLoaded = True Then
            ' After load, the first column width is recomputed from the grid width whenever the
            ' grid is resized.
            dgvRefs.Columns(0).Width = 10 * dgvRefs.Width
        End If

    End Sub

End Class
