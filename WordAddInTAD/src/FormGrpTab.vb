' Edits the three-line table settings held on a shared MainForm: on load the ThreeLineTab fields
' fill the controls, and OK writes them back and passes ThreeLineTab to
' UpdateMruXmlFileThreeLineTab before closing. The MainForm comes from the two-argument
' constructor or, failing that, from Globals.ThisAddIn at load. A True flag locks the row and
' column counts.
Namespace WordAddIn_TAD
Partial Public Class FormGrpTab

    Private flag As Boolean
    Private mf As ThesesAssistDrawer.MainForm

    Private Sub SetCtrls2Default()
        ' Counts are reset only when flag is False; when it is True, InitCtrls has disabled their
        ' spinners.
        If Not flag Then
            nudRowCnt.Value = 3
            nudColCnt.Value = 2
        End If
        nudThinRowNum.Value = 1
        cboThinWidth.SelectedIndex = 0
        cboThickWidth.SelectedIndex = 4
    End Sub

    Private Sub InitVars()
        ' Must run before InitCtrls, which dereferences mf; the two-argument constructor presets
        ' mf so this lookup is skipped.
        If mf Is Nothing Then mf = Globals.ThisAddIn.mf
    End Sub


    Private Sub InitCtrls()
        nudRowCnt.Value = mf.ThreeLineTab.rowCnt
        nudColCnt.Value = mf.ThreeLineTab.colCnt
        nudThinRowNum.Value = mf.ThreeLineTab.thinRowNum
        cboThinWidth.SelectedIndex = mf.ThreeLineTab.thinWidth
        cboThickWidth.SelectedIndex = mf.ThreeLineTab.thickWidth

        If flag Then
            nudRowCnt.Enabled = False
            nudColCnt.Enabled = False
        End If
    End Sub

    Public Sub New(Optional flag As Boolean = False)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.flag = flag
    End Sub

    ''' <summary>
    ''' For the COM add-in, which has no Globals.ThisAddIn.
    ''' </summary>
    Public Sub New(ByVal mf As ThesesAssistDrawer.MainForm, ByVal flag As Boolean)
        Me.New(flag)
        Me.mf = mf
    End Sub

    Private Sub FormGrpTab_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitVars()
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = mf.BackColor
        Me.CenterToScreen()
        InitCtrls()
    End Sub


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        With mf.ThreeLineTab
            .rowCnt = nudRowCnt.Value
            .colCnt = nudColCnt.Value
            .thinRowNum = nudThinRowNum.Value
            ' The widths are stored as combo indexes, so the defaults 0 and 4 mean the first and
            ' fifth list items.
            .thinWidth = cboThinWidth.SelectedIndex
            .thickWidth = cboThickWidth.SelectedIndex
        End With
        mf.UpdateMruXmlFileThreeLineTab(mf.ThreeLineTab)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        SetCtrls2Default()
    End Sub
End Class
End Namespace
