''' <summary>
''' A dialog that renames the caption label for figures, tables or equations in the settings held by
''' mf.setUpForm. The caller sets SelNameType before showing it. On OK, a non-empty name goes into
''' the current caption parameter set, and the settings form's combos are reloaded. Figures and
''' tables each have two parameter sets. If the new name matches the other set's label, the user can
''' swap the two sets instead of giving both the same label.
''' </summary>
Public Class InputLblNameForm
    ''' <summary>
    ''' Holds the text box content captured at load, so it can be put back when the user submits an
    ''' empty name.
    ''' </summary>
    Private oriText As String
    Const dlgOK As Integer = 1

    Enum NameType
        Fig
        Tab
        Equ
    End Enum

    Private _SelNameType As NameType
    Public Property SelNameType() As NameType
        Get
            Return _SelNameType
        End Get
        Set(ByVal value As NameType)
            _SelNameType = value
        End Set
    End Property

    ''' <summary>
    ''' Cancel closes the dialog without changing any caption settings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub InputLblNameForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtNewName.Focus()
        Me.Icon = My.Resources.AppIcon
        ' Opens the dialog at the mouse pointer rather than at a fixed position.
        Me.Location = MousePosition
        Me.BackColor = Color.FromArgb(mf.FormColor)

        Me.oriText = txtNewName.Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strPmt = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        ' Rejects an empty name: it shows a message, restores the text from load time and keeps
        ' the dialog open.
        If txtNewName.Text = "" Then
            mf.TadShowMsg(My.Resources.TadStrings.msgLblNameEmpty, strPmt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            txtNewName.Text = oriText
            txtNewName.Focus()
            Exit Sub
        End If

        Dim SetUpForm = mf.setUpForm

        Select Case SelNameType
            Case NameType.Fig
                ' If the other set has a different label, the name is written to the current set.
                ' Otherwise OK swaps the two sets, so the current index then points at the set
                ' that already has this label and nothing is written. Cancel exits and leaves the
                ' dialog open.
                If CheckForDiffLbl(SetUpForm.CapParsForFig, SetUpForm.CapParsForFigCur) Then
                    SetUpForm.CapParsForFig(SetUpForm.CapParsForFigCur).lbl = txtNewName.Text
                Else
                    If mf.TadShowMsg(My.Resources.TadStrings.msgSameCapLblName, _
                                  strPmt & "（图片题注）", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, Nothing) = DialogResult.OK Then
                        SwitchCapParsForCapLbls(SetUpForm.CapParsForFig)
                    Else
                        Exit Sub
                    End If
                End If
                ' Reloads the figure combos and check boxes so the settings form shows the new or
                ' swapped label.
                SetUpForm.LoadItemsForFigCapLblCombo()
                SetUpForm.LoadAndSelItemsForFigCapBilinCombos()
                SetUpForm.SelItemForFigCapCombosAndChks()
            Case NameType.Tab
                If CheckForDiffLbl(SetUpForm.CapParsForTab, SetUpForm.CapParsForTabCur) Then
                    SetUpForm.CapParsForTab(SetUpForm.CapParsForTabCur).lbl = txtNewName.Text
                Else
                    If mf.TadShowMsg(My.Resources.TadStrings.msgSameCapLblName, _
                                  strPmt & "（表格题注）", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, Nothing) = DialogResult.OK Then
                        SwitchCapParsForCapLbls(SetUpForm.CapParsForTab)
                    Else
                        Exit Sub
                    End If
                End If
                SetUpForm.LoadItemsForTabCapLblCombo()
                SetUpForm.LoadAndSelItemsForTabCapBilinCombos()
                SetUpForm.SelItemForTabCapCombosAndChks()
            Case NameType.Equ
                ' Equations have a single parameter set, so there is no duplicate check.
                SetUpForm.CapParsForEqu.lbl = txtNewName.Text
                SetUpForm.LoadItemsForEqCapLblCombo()
                SetUpForm.SelItemForEqCapComboAndChks()
        End Select
        SetUpForm = Nothing
        Me.Close()
    End Sub

    Private Function CheckForDiffLbl(ByVal capPars() As CaptionParamsForFigAndTab, ByVal cpCur As Integer) As Boolean
        ' Assumes a two-element array: a cpCur of 0 gives 1 and a cpCur of 1 gives 0.
        Dim iCp = (cpCur + 1) Mod 2
        If capPars(iCp).lbl = txtNewName.Text Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub txtNewName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewName.KeyPress
        ' Enter triggers OK, so it goes through the same validation.
        If e.KeyChar.Equals(Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            btnOK.PerformClick()
        End If
    End Sub

    Private Sub SwitchCapParsForCapLbls(capPars() As CaptionParamsForFigAndTab)
        ' Exchanges the two array slots, so index 0 and index 1 trade their whole parameter sets.
        Dim capPar = capPars(0)
        capPars(0) = capPars(1)
        capPars(1) = capPar
    End Sub

End Class
