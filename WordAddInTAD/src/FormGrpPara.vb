' Dialog for editing the paragraph cleanup settings held on a MainForm object: which kinds of
' space to delete, the options for spaces, empty paragraphs, punctuation and alphanumerics, and a
' replacement text for paragraph marks. On load it copies those settings into the controls. OK
' copies the controls back and saves both setting groups to the MRU XML file through MainForm.
' Cancel closes without saving, and Default only resets the controls.
Namespace WordAddIn_TAD
Public Class FormGrpPara

    Private mf As ThesesAssistDrawer.MainForm

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' For the COM add-in, which has no Globals.ThisAddIn.
    ''' </summary>
    Public Sub New(ByVal mf As ThesesAssistDrawer.MainForm)
        ' Me.New() runs InitializeComponent first, so the controls exist before the form is used.
        Me.New()
        Me.mf = mf
    End Sub

    Private Sub SetTooltip4Ctrls()
        ' 临时
        ToolTip1.SetToolTip(txtParaSign4Replace, My.Resources.TadStrings.tttParaSign4Replace)
    End Sub

    Private Sub InitVars()
        ' This fills mf only when the parameterless constructor was used. Load calls it first
        ' because the BackColor line and InitCtrls both read mf.
        If mf Is Nothing Then mf = Globals.ThisAddIn.mf ' Meta对象

    End Sub

    Private Sub SetCtrls2Default()
        chkHalfWidthSpace.Checked = True
        chkFullWidthSpace.Checked = True
        chkNonBreakSpace.Checked = True
        ' The settings store these combo boxes' item positions, so changing the item order changes
        ' what saved values mean.
        cboSpace.SelectedIndex = 0
        cboEmptyPara.SelectedIndex = 0
        ' The default punctuation option is the second item, not the first.
        cboPunc.SelectedIndex = 1
        cboAlphaNumeric.SelectedIndex = 0
        txtParaSign4Replace.Text = "[Enter]"
    End Sub

    ''' <summary>
    ''' Set Properties of MetaData Object by the values of controls
    ''' </summary>
    Private Sub SetProps4mCtrls()
        With mf.ParaDelSpaces
            .halfWidthSpace = chkHalfWidthSpace.Checked
            .fullWidthSpace = chkFullWidthSpace.Checked
            .nonBreakSpace = chkNonBreakSpace.Checked
        End With

        With mf.ParaClear
            .space = cboSpace.SelectedIndex
            .emptyPara = cboEmptyPara.SelectedIndex
            .punc = cboPunc.SelectedIndex
            .alphaNumeric = cboAlphaNumeric.SelectedIndex
            .paraSign4Replace = txtParaSign4Replace.Text
        End With
    End Sub

    ''' <summary>
    ''' Set Ctrls by the values of Properties of MetaData Object
    ''' </summary>
    Private Sub SetCtrls4mProps()
        With mf.ParaDelSpaces
            chkHalfWidthSpace.Checked = .halfWidthSpace
            chkFullWidthSpace.Checked = .fullWidthSpace
            chkNonBreakSpace.Checked = .nonBreakSpace
        End With

        With mf.ParaClear
            cboSpace.SelectedIndex = .space
            cboEmptyPara.SelectedIndex = .emptyPara
            cboPunc.SelectedIndex = .punc
            cboAlphaNumeric.SelectedIndex = .alphaNumeric
            txtParaSign4Replace.Text = .paraSign4Replace
        End With
    End Sub

    Private Sub InitCtrls()
        SetCtrls4mProps()

        ' 设置tooltip
        SetTooltip4Ctrls()
    End Sub

    Private Sub FormGrpPara_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 初始化全局变量
        InitVars()

        Icon = My.Resources.AppIcon
        BackColor = mf.BackColor ' 设置窗体背景色

        CenterToScreen() '窗体在屏幕中央居中

        ' 初始化控制
        InitCtrls()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The controls must be copied into mf before the XML update, because the update calls are
        ' passed mf's own setting objects.
        SetProps4mCtrls()

        ' ----- 更新XMl文件中的节点
        mf.UpdateMruXmlFileParaDelSpaces(mf.ParaDelSpaces)
        mf.UpdateMruXmlFileParaClear(mf.ParaClear)

        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Edits are discarded, since only OK copies the controls into mf.
        Close()
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' This resets only the controls; nothing is stored until OK is pressed.
        SetCtrls2Default()
    End Sub
End Class
End Namespace
