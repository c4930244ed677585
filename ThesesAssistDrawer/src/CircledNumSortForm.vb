''' <summary>
''' Dialog that collects the options for renumbering circled footnote or endnote numbers and passes
''' them to the main form. The constructor's fnSort flag selects footnote or endnote mode. Load uses
''' that flag to build the title, fill the range combo and decide whether per-page restarting is
''' offered. The last choices live in the shared cnsFormMru array: InitCtrls reads it on Load, and
''' FormClosing writes it back on every close, whether OK or Cancel, so the next dialog in the same
''' process starts from them. Only btnOK copies the choices into the main form's sorting fields and
''' returns OK.
''' </summary>
Public Class CircledNumSortForm
    ''' <summary>
    ''' Slots in order are start number, range combo index, restart rule (0 continuous, 1 section, 2
    ''' page) and the remove-circles flag (0 off, any other value on).
    ''' </summary>
    Private Shared cnsFormMru() As Integer = {1, 0, 0, 0}     ' 开始编号、章节分隔方式、编号规则、去除批注中的圆圈编号
    Private Sub InitCtrls()
        LoadCombos()    ' 编号所在页当成区域选项填充列表
        nudStartNum.Value = cnsFormMru(0)      ' 开始编号
        cboSortRangeType.SelectedIndex = cnsFormMru(1)     ' 编号所在页当成区域选项
        ' Footnotes support all three rules, and a saved rule of 2 selects the per-page option.
        If fnSort Then  ' 脚注排序，允许单页编号
            rdoRestartPage.Visible = True     ' 恢复页面编号
            If cnsFormMru(2) = 0 Then
                rdoRestartContinuous.Checked = True
            ElseIf cnsFormMru(2) = 1 Then
                rdoRestartSection.Checked = True
            Else
                rdoRestartPage.Checked = True
            End If
        Else    ' 尾注排序
            ' Endnotes hide the per-page option, so a saved rule of 2 left from footnote mode
            ' falls back to continuous numbering.
            rdoRestartPage.Visible = False      ' 恢复页面编号
            If cnsFormMru(2) = 1 Then
                rdoRestartSection.Checked = True
            Else
                rdoRestartContinuous.Checked = True
            End If
        End If
        ' The test is against 0 rather than 1 because FormClosing stores CInt(True), which is -1.
        If cnsFormMru(3) = 0 Then
            chkRemoveCirclesInBatch.Checked = False
        Else
            chkRemoveCirclesInBatch.Checked = True
        End If
    End Sub

    Private Sub LoadCombos()
        Dim frNoteList, scNoteList, slNoteList As Object
        ' The same note word is appended to all three range names, so combo indices 0, 1 and 2
        ' mean document, section and selection in both modes.
        Dim noteStr As Object = IIf(fnSort, My.Resources.TadStrings.txtFootNote, My.Resources.TadStrings.txtEndNote)
        frNoteList = My.Resources.TadStrings.txtDocument & noteStr
        scNoteList = My.Resources.TadStrings.txtSection & noteStr
        slNoteList = My.Resources.TadStrings.txtSelected & noteStr
        ' Items are appended, so this runs once per form instance, and it runs before
        ' SelectedIndex is restored because that index needs the items to exist.
        Me.cboSortRangeType.Items.AddRange(New Object() {frNoteList, scNoteList, slNoteList})
    End Sub

    Private fnSort As Boolean

    Public Sub New(ByVal fnSort As Boolean)
        InitializeComponent()
        ' fnSort must be set here, before Load fires, because Load, InitCtrls and LoadCombos all
        ' read it.
        Me.fnSort = fnSort
    End Sub

    Private Sub CircledNumSortForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cnsFormMru(0) = Convert.ToInt32(nudStartNum.Value)  ' 开始编号
        cnsFormMru(1) = cboSortRangeType.SelectedIndex      ' 编号所在页当成区域选项
        If rdoRestartContinuous.Checked Then       ' 连续编号
            cnsFormMru(2) = 0
        ElseIf rdoRestartSection.Checked Then   ' 章内编号
            cnsFormMru(2) = 1
        Else
            cnsFormMru(2) = 2
        End If
        ' CInt on a Boolean gives -1 when checked and 0 when unchecked.
        cnsFormMru(3) = CInt(chkRemoveCirclesInBatch.Checked)
    End Sub

    Private Sub CircledNumSortForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The version text is appended first and the note word is prepended next, so the title
        ' reads note word, then original title, then version text.
        Me.Text &= IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        Me.Text = IIf(fnSort, My.Resources.TadStrings.txtFootNote, My.Resources.TadStrings.txtEndNote) & Me.Text
        Me.Icon = My.Resources.Resources.AppIcon
        Me.BackColor = Color.FromArgb(TAD.mf.FormColor)
        Me.TopMost = True
        Me.CenterToParent()
        InitCtrls()
    End Sub

    ''' <summary>
    ''' Maps the radio choice onto TAD.NumberingRule and writes all four settings into the main
    ''' form; Close then also raises FormClosing, which saves the same values to the shared array.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim mf As MainForm = TAD.mf
        If rdoRestartContinuous.Checked Then       ' 连续编号
            mf.numRule4Sorting = TAD.NumberingRule.RestartContinuous
        ElseIf rdoRestartSection.Checked Then      ' 章节内编号
            mf.numRule4Sorting = TAD.NumberingRule.RestartSection
        Else
            mf.numRule4Sorting = TAD.NumberingRule.RestartPage
        End If
        mf.removeCirclesInBatch = chkRemoveCirclesInBatch.Checked
        mf.startNum4Sorting = Convert.ToInt32(nudStartNum.Value)  ' 开始编号
        mf.rngType4Sorting = cboSortRangeType.SelectedIndex  ' 编号所在页当成区域选项
        mf = Nothing
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub nudStartNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudStartNum.ValueChanged
        Dim i As Integer = Convert.ToInt32(nudStartNum.Value)
        ' Any start number other than 1 forces continuous numbering and locks out the section and
        ' page rules. For example, setting 5 checks rdoRestartContinuous and disables the other
        ' two, and going back to 1 re-enables them without changing the selection.
        If i = 1 Then
            rdoRestartPage.Enabled = True
            rdoRestartSection.Enabled = True
        Else
            rdoRestartContinuous.Checked = True
            rdoRestartPage.Enabled = False
            rdoRestartSection.Enabled = False
        End If
    End Sub

End Class
