''' <summary>
''' Asks which figures "select all figures" takes; the answer goes to mf.selAllFigOpt, None when
''' the dialog is cancelled or closed.
''' </summary>
Public Class SelectAllFigForm

    Private Sub SelectAllFigForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text &= IIf(mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        Me.TopMost = True
        Me.CenterToScreen()
        ' The option is reset on every load, so closing the dialog any way other than OK leaves
        ' None.
        mf.selAllFigOpt = TAD.SelectAllFigOption.None
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If rdoInsideTable.Checked Then
            mf.selAllFigOpt = TAD.SelectAllFigOption.InsideTable
        ElseIf rdoOutsideTable.Checked Then
            mf.selAllFigOpt = TAD.SelectAllFigOption.OutsideTable
        Else
            ' Any state other than the two table options maps to All, including no radio button
            ' checked.
            mf.selAllFigOpt = TAD.SelectAllFigOption.All
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The reset is repeated so that a cancel after any earlier OK still yields None.
        mf.selAllFigOpt = TAD.SelectAllFigOption.None
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
