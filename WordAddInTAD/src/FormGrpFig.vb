' Edits the figure-size settings kept on a shared main form. On load, the settings are copied into
' the controls. OK copies the controls back and passes the settings to UpdateMruXmlFileFigureSize.
' The main form and Word application come either from the two-argument constructor (COM add-in) or
' from Globals.ThisAddIn. The import button reads the selected figure's size through the main
' form.
Imports Word = Microsoft.Office.Interop.Word


Namespace WordAddIn_TAD
Partial Public Class FormGrpFig

    Private mf As ThesesAssistDrawer.MainForm
    Private wdObj As Word.Application

    Public Sub New()
        InitializeComponent()
        ' Wired here rather than with Handles, so the COM constructor gets it too by chaining to
        ' this one.
        AddHandler btnImportPicSize.Click, AddressOf btnImportPicSize_Click
    End Sub

    ''' <summary>
    ''' For the COM add-in, which has no Globals.ThisAddIn.
    ''' </summary>
    Public Sub New(ByVal mf As ThesesAssistDrawer.MainForm, ByVal app As Word.Application)
        ' Chaining runs InitializeComponent first. Setting mf afterwards makes InitVars skip the
        ' Globals lookup.
        Me.New()
        Me.mf = mf
        wdObj = app
    End Sub


#Region " Helper Functions - Click-Event depending "

    Private Sub SetTooltip4Ctrls()
        ''配置按钮
        ToolTip1.SetToolTip(btnImportPicSize, My.Resources.TadStrings.tttImportPicSizeWord)
    End Sub

    ''' <summary>
    ''' Resets only the controls. The main form is changed only when OK is clicked.
    ''' </summary>
    Private Sub SetCtrls2Default()
        nudHeight.Value = 9
        nudWidth.Value = 12
        chkAutoChangePicSize.Checked = False
        chkChangePicHeight.Checked = True
        chkChangePicWidth.Checked = True
    End Sub

#End Region

#Region " Helper Functions - General "

    Private Sub InitVars()
        ' A non-null mf means the COM constructor already supplied both references.
        If mf IsNot Nothing Then Return
        mf = Globals.ThisAddIn.mf
        wdObj = Globals.ThisAddIn.Application
    End Sub

    Private Sub InitCtrls()
        SetCtrls4mProps()
        SetTooltip4Ctrls()
    End Sub

    ''' <summary>
    ''' Called only from OK, so Cancel discards edits made in the controls.
    ''' </summary>
    Private Sub SetProps4mCtrls()
        With mf
            .PicSize.height = nudHeight.Value
            .PicSize.width = nudWidth.Value
            .ChangePicHeight = chkChangePicHeight.Checked
            .ChangePicWidth = chkChangePicWidth.Checked
            .AutoChangePicSize = chkAutoChangePicSize.Checked
        End With
    End Sub

    ''' <summary>
    ''' A stored size outside a NumericUpDown's Minimum–Maximum range would throw here.
    ''' </summary>
    Private Sub SetCtrls4mProps()
        With mf
            nudHeight.Value = .PicSize.height
            nudWidth.Value = .PicSize.width
            chkChangePicHeight.Checked = .ChangePicHeight
            chkChangePicWidth.Checked = .ChangePicWidth
            chkAutoChangePicSize.Checked = .AutoChangePicSize
        End With
    End Sub

#End Region

#Region " Form Events "

    Private Sub FormGrpFig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitVars must come first, because InitCtrls and the BackColor line both dereference mf.
        InitVars()
        InitCtrls()
        Icon = My.Resources.Resources.AppIcon
        me.BackColor = mf.BackColor
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Takes the size of the selected figure into the settings, then shows it.
    ''' </summary>
    Private Sub btnImportPicSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mf.AddinImportFigSize()
        ' Only the size boxes are refreshed. The checkboxes keep their current state.
        nudHeight.Value = mf.PicSize.height
        nudWidth.Value = mf.PicSize.width
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        SetCtrls2Default()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Copying the controls first means the save call receives the edited values.
        SetProps4mCtrls()
        mf.UpdateMruXmlFileFigureSize(mf.PicSize, mf.ChangePicHeight, mf.ChangePicWidth, mf.AutoChangePicSize)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
