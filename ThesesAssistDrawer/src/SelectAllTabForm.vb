''' <summary>
''' Asks which tables "select all tables" takes; the answer goes to mf.selAllTabOpt, None when
''' the dialog is cancelled or closed.
''' </summary>
Public Class SelectAllTabForm

    Private Sub SelectAllTabForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text &= IIf(mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        Me.TopMost = True
        Me.CenterToScreen()
        With mf
            ' The option captions are built from the caption labels in use. Figures and tables
            ' each take the entry at their current index in a list, while equations have a single
            ' caption setting. For example, a current figure label 图 gives 含图题注的表格.
            rdoIncludeFigCap.Text = "含" & .CapParsForFig(.CapParsForFigCur).lbl & "题注的表格"
            rdoIncludeTabCap.Text = "含" & .CapParsForTab(.CapParsForTabCur).lbl & "题注的表格"
            rdoIncludeEquCap.Text = "含" & .CapParsForEqu.lbl & "题注的表格"
            ' The option is reset on every load, so closing the dialog any way other than OK
            ' leaves None.
            .selAllTabOpt = TAD.SelectAllTabOption.None
        End With
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If rdoIncludeFigCap.Checked Then
            mf.selAllTabOpt = TAD.SelectAllTabOption.IncludeFigCap
        ElseIf rdoIncludeTabCap.Checked Then
            mf.selAllTabOpt = TAD.SelectAllTabOption.IncludeTabCap
        ElseIf rdoIncludeEquCap.Checked Then
            mf.selAllTabOpt = TAD.SelectAllTabOption.IncludeEquCap
        Else
            ' Any state other than the three caption options maps to All, including no radio
            ' button checked.
            mf.selAllTabOpt = TAD.SelectAllTabOption.All
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The reset is repeated so that a cancel after any earlier OK still yields None.
        mf.selAllTabOpt = TAD.SelectAllTabOption.None
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
