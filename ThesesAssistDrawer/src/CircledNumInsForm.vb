''' <summary>
''' A dialog for inserting circled numbers, footnotes and endnotes into the host document, and for
''' running sort, jump, delete and field-code commands on them. At load, the controls are filled
''' from the shared settings in mf.CircleNum. Each button reads the controls and hands the work to a
''' method on mf, and the insert buttons can then advance the number box. OK writes the controls
''' back to mf.CircleNum and saves them through UpdateMruXmlFileCircleNum. On close, the form either
''' disposes itself or restores the drawer and the document window, depending on how it was opened.
''' </summary>
Public Class CircledNumInsForm

    ''' <summary>
    ''' Tooltip texts come from the resource strings. The two circle-note buttons are hidden here,
    ''' so they stay out of view whatever the designer sets.
    ''' </summary>
    Private Sub SetTooltip4Ctrls()
        ToolTip1.SetToolTip(Me.chkSuperScript, My.Resources.TadStrings.tttChkSuperScript)
        ToolTip1.SetToolTip(Me.chkAutoIncre, My.Resources.TadStrings.tttChkAutoIncre)
        ToolTip1.SetToolTip(Me.chkNoNum, My.Resources.TadStrings.tttChkNoNum)
        ToolTip1.SetToolTip(Me.chkSeqField, My.Resources.TadStrings.tttChkSeqField)
        ToolTip1.SetToolTip(Me.txtSeqName, My.Resources.TadStrings.tttTxtSeqName)
        ToolTip1.SetToolTip(Me.btnSortCircledNumFN, My.Resources.TadStrings.tttBtnSortFntCircledNum)
        ToolTip1.SetToolTip(Me.btnSortCircledNumEN, My.Resources.TadStrings.tttBtnSortEntCircledNum)
        ToolTip1.SetToolTip(Me.btnSortSeqNum, My.Resources.TadStrings.tttBtnSortSeqCircledNum)
        Me.btnCircleFootnotes.Visible = False
        Me.btnCircleEndnotes.Visible = False
        ToolTip1.SetToolTip(Me.btnInsertCircledNum, My.Resources.TadStrings.tttBtnInsertCircledNum)
        ToolTip1.SetToolTip(Me.btnInsertFootnote, My.Resources.TadStrings.tttBtnInsertFootnote)
        ToolTip1.SetToolTip(Me.btnInsertEndnote, My.Resources.TadStrings.tttBtnInsertEndnote)
        ToolTip1.SetToolTip(Me.btnNoteJump, My.Resources.TadStrings.tttBtnNoteJump)
        ToolTip1.SetToolTip(Me.btnToggleFieldCodes, My.Resources.TadStrings.tttBtnToggleFieldCodes)
        ToolTip1.SetToolTip(Me.btnDelNote, My.Resources.TadStrings.tttBtnDelNote)
    End Sub


    ''' <summary>
    ''' Called from Load after the tooltips are set. Assigning the check boxes and the text box here
    ''' raises their CheckedChanged and TextChanged handlers, so the sequence-name box gets its
    ''' enabled state and its "CirNum" fallback during this step.
    ''' </summary>
    Private Sub InitCtrls()
        SetTooltip4Ctrls()

        ' mf.CircleNum holds the last settings saved with OK, so the dialog reopens with them.
        With mf.CircleNum
            nudNumber.Value = .num
            chkSuperScript.Checked = .superScript
            chkAutoIncre.Checked = .autoIncre
            chkNoNum.Checked = .noNum
            chkSeqField.Checked = .seqField
            txtSeqName.Text = .seqName
        End With

        Me.nudNumber.Focus()
    End Sub


    ''' <summary>
    ''' Adds one to the number box but stops at 999: 998 becomes 999, and 999 stays 999.
    ''' </summary>
    Private Sub IncreNum()
        Dim num As Integer = CType(Me.nudNumber.Value, Integer)
        If num < 999 Then
            num += 1
            Me.nudNumber.Value = Decimal.Parse(num.ToString)
        End If
    End Sub

    ''' <summary>
    ''' A form created from the ribbon disposes itself and clears mf.cniForm, so the next open
    ''' builds a new instance. Otherwise the form is kept, and the drawer and document focus are
    ''' restored.
    ''' </summary>
    Private Sub CircledNumInsForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        With mf
            If .created4mRibbon Then
                Me.Dispose()
                .cniForm = Nothing
            Else
                ' The drawer is shown again only if another form hid it and the switch is allowed
                ' for this form. The flag is cleared before the switch back to isDrawerGuiVisible.
                If .isDrawerHide4mOtherForm AndAlso .IsDrawerShowHideSwitchAllowed(Me) Then
                    .isDrawerHide4mOtherForm = False
                    .DrawerShowHideSwitch(.isDrawerGuiVisible)
                End If
                ' Gives focus back to the document object when one exists.
                If Not IsNothing(.wdObj) Then .ActivateWdObj(.wdObj)
            End If

        End With

    End Sub

    Private Sub CircledNumInsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' The title gets a suffix for the host, choosing the WPS text when mf.wpsVersion is set
        ' and the Word text otherwise.
        Me.Text = Me.Text & IIf(mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, _
                            My.Resources.TadStrings.Ver4Word)

        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        ' TopMost keeps the dialog above the host's document window while the user works in both.
        Me.TopMost = True
        Me.CenterToScreen()
        InitCtrls()

    End Sub

    Private Sub btnInsertCircledNum_Click(sender As System.Object, e As System.EventArgs) Handles btnInsertCircledNum.Click

        Dim num As Integer = CInt(Me.nudNumber.Value)
        ' Insertion stops here when mf rejects the number.
        If Not mf.CheckValid4CircledNumInsertion(num) Then
            Exit Sub
        End If

        Dim isSuper, noNum, isSeqField As Boolean
        Dim seqFieldName As String

        isSuper = chkSuperScript.Checked
        noNum = chkNoNum.Checked
        isSeqField = chkSeqField.Checked
        seqFieldName = txtSeqName.Text.Trim

        With mf
            Dim isMultiParas As Boolean = .IsMultiParasSelected

            ' Across several paragraphs the batch path is used, which ignores the sequence-field
            ' settings and never auto-increments.
            If isMultiParas Then
                .BatchInsertCircledNumWrapper(num, isSuper, noNum)
            Else
                ' Only a collapsed caret takes the sequence-field options and advances the number.
                ' A non-collapsed selection is wrapped by InsertCircleWithSelWrapper instead.
                If .IsSelCollapsed Then
                    .InsertCircledNumWrapper(num, isSuper, noNum, isSeqField, seqFieldName)
                    If chkAutoIncre.Checked Then IncreNum()
                Else
                    'If the selection is not all in one paragraph and has _
                    'multiple sentences, there is no way to control the ole alignment, even via VBA.
                    .InsertCircleWithSelWrapper(num, isSuper, True)
                End If
            End If
        End With

    End Sub

    Private Sub btnInsertFootnote_Click(sender As System.Object, e As System.EventArgs) Handles btnInsertFootnote.Click

        Dim num As Integer = CInt(Me.nudNumber.Value)

        ' The number is advanced afterwards whenever auto-increment is checked; the result of the
        ' commit is not checked.
        mf.CommitInsertFootNote2(num)

        If chkAutoIncre.Checked Then Me.IncreNum()

    End Sub


    Private Sub btnInsertEndnote_Click(sender As System.Object, e As System.EventArgs) Handles btnInsertEndnote.Click
        Dim num As Integer = CInt(Me.nudNumber.Value)
        mf.CommitInsertEndNote(num)
        If chkAutoIncre.Checked Then Me.IncreNum()
    End Sub

    Private Sub btnToggleFieldCodes_Click(sender As System.Object, e As System.EventArgs) Handles btnToggleFieldCodes.Click
        mf.CommitToggleFieldCodes()
    End Sub

    ''' <summary>
    ''' Sorting is blocked unless the copy is registered or RegWhileTryIt is set. The message gets
    ''' WPS or Word info text depending on the host.
    ''' </summary>
    Private Sub btnSortCircledNumEN_Click(sender As System.Object, e As System.EventArgs) Handles btnSortCircledNumEN.Click

        With mf
            If Not .Registered AndAlso Not .RegWhileTryIt Then
                Dim info As Object = IIf(.wpsVersion, _
                            My.Resources.TadStrings.msgInfoWPS, _
                            My.Resources.TadStrings.msgInfoWord)
                .TadShowMsg(My.Resources.TadStrings.msgFunctionActiveAfterRegistered, info, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If

            ' False here, against True in the footnote sort, chooses the endnote variant. The form
            ' is kept in mf.cnsForm while shown, the sort is committed only on OK, and the form is
            ' always disposed afterwards.
            .cnsForm = New CircledNumSortForm(False)
            If DialogResult.OK = .TadShowDialog(.cnsForm, Me, True) Then
                mf.CommitSortEntCircledNumbers()
            End If

            .DisposeFormAndEmptySpace(.cnsForm)
        End With

    End Sub

    Private Sub btnCircleEndnotes_Click(sender As System.Object, e As System.EventArgs) Handles btnCircleEndnotes.Click
        mf.CommitCircleEndnotes()
    End Sub

    Private Sub btnOptions_Click(sender As System.Object, e As System.EventArgs) Handles btnOptions.Click
        ' Modal options dialog, disposed through mf once it closes.
        Dim cnForm As CircledNumberForm = New CircledNumberForm
        cnForm.ShowDialog(Me)
        mf.DisposeFormAndEmptySpace(cnForm)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same gate and flow as the endnote sort, but it passes True and commits the footnote sort.
    ''' </summary>
    Private Sub btnSortCircledNumFN_Click(sender As System.Object, e As System.EventArgs) Handles btnSortCircledNumFN.Click
        With mf
            If Not .Registered AndAlso Not .RegWhileTryIt Then
                Dim info As Object = IIf(.wpsVersion, _
                            My.Resources.TadStrings.msgInfoWPS, _
                            My.Resources.TadStrings.msgInfoWord)
                .TadShowMsg(My.Resources.TadStrings.msgFunctionActiveAfterRegistered, info, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If

            .cnsForm = New CircledNumSortForm(True)
            If DialogResult.OK = .TadShowDialog(.cnsForm, Me, True) Then
                mf.CommitSortFntCircledNumbers()
            End If

            .DisposeFormAndEmptySpace(.cnsForm)
        End With

    End Sub

    Private Sub btnCircleFootnotes_Click(sender As System.Object, e As System.EventArgs) Handles btnCircleFootnotes.Click
        mf.CommitCircleFootnotes()
    End Sub

    ''' <summary>
    ''' Resets only the controls and leaves the sequence name alone. mf.CircleNum changes only if OK
    ''' is pressed afterwards.
    ''' </summary>
    Private Sub btnDefault_Click(sender As System.Object, e As System.EventArgs) Handles btnDefault.Click
        Me.nudNumber.Value = 1
        chkSuperScript.Checked = False
        chkAutoIncre.Checked = True
        chkNoNum.Checked = False
        chkSeqField.Checked = False
    End Sub

    ''' <summary>
    ''' Copies every control into the shared settings, saves them to the settings file, then closes.
    ''' The decimal from the number box is converted on assignment to .num.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        With mf.CircleNum
            .num = Me.nudNumber.Value
            .superScript = chkSuperScript.Checked
            .autoIncre = chkAutoIncre.Checked
            .noNum = chkNoNum.Checked
            .seqField = chkSeqField.Checked
            .seqName = txtSeqName.Text.Trim
        End With
        mf.UpdateMruXmlFileCircleNum(mf.CircleNum)
        Me.Close()
    End Sub

    Private Sub txtSeqName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSeqName.TextChanged
        ' An emptied box is refilled with "CirNum" at once, so the box never stays empty. Text
        ' made only of spaces is kept as typed.
        If Me.txtSeqName.Text = "" Then
            Me.txtSeqName.Text = "CirNum"
        End If
    End Sub

    Private Sub chkSeqField_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSeqField.CheckedChanged
        ' The name box is editable only while the sequence-field option is checked.
        If chkSeqField.Checked Then
            txtSeqName.Enabled = True
        Else
            txtSeqName.Enabled = False
        End If
    End Sub

    Private Sub btnSortSeqNum_Click(sender As System.Object, e As System.EventArgs) Handles btnSortSeqNum.Click
        With mf
            ' The current name is copied into the shared settings before sorting, so the sort uses
            ' what is typed even without OK. It is saved to the file only when OK is pressed.
            .CircleNum.seqName = txtSeqName.Text.Trim
            .CommitSortSeqCircledNumbers()
        End With
    End Sub


    Private Sub btnNoteJump_Click(sender As System.Object, e As System.EventArgs) Handles btnNoteJump.Click
        mf.CommitNoteJump()
    End Sub

    Private Sub btnDelNote_Click(sender As System.Object, e As System.EventArgs) Handles btnDelNote.Click
        mf.CommitNoteDel()
    End Sub

End Class
