''' <summary>
''' Shows the quick styles of Word's active document as a checked list and lets the user tick them,
''' with a select-all box that clears the built-in and user-defined boxes. The Word instance comes
''' from MainForm at load time and is used to fill the list. On close, the drawer is shown again
''' when another form had hidden it, and Word gets focus back.
''' </summary>
Public Class StyleClearForm

    Private wdObj As Microsoft.Office.Interop.Word.Application

    Private Sub InitVars()
        ' This must run before InitCtrls, because LoadClbStyles reads ActiveDocument from this
        ' shared instance.
        Me.wdObj = MainForm.wdObj
    End Sub


    Private Sub InitCtrls()
        LoadClbStyles()
    End Sub


    Private Sub LoadClbStyles()
        Me.clbStyles.Items.Clear()
        Dim wdStyles As Microsoft.Office.Interop.Word.Styles = Me.wdObj.ActiveDocument.Styles
        For Each style As Microsoft.Office.Interop.Word.Style In wdStyles
            ' Only styles flagged QuickStyle are added, by their localized name, so list positions
            ' do not match positions in the Styles collection.
            If style.QuickStyle Then
                Me.clbStyles.Items.Add(style.NameLocal)
            End If
        Next
    End Sub

    Private Sub CheckAll()
        Dim iCount = Me.clbStyles.Items.Count
        For i = 0 To iCount - 1
            Me.clbStyles.SetItemChecked(i, True)
        Next
    End Sub
    Private Sub StyleClearForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(MainForm.FormColor)
        Me.TopMost = True
        InitVars()
        InitCtrls()
        Me.CenterToScreen()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BookMarkAddForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        With MainForm
            ' The drawer is restored only if another form hid it and bmForm is Nothing, so an open
            ' bookmark form keeps it hidden.
            If .isDrawerHide4mOtherForm AndAlso IsNothing(.bmForm) Then
                .isDrawerHide4mOtherForm = False
                .DrawerShowHideSwitch(.isDrawerGuiVisible)
            End If

            If Not IsNothing(.wdObj) Then
                .ActivateWdObj(.wdObj)
            End If
        End With
    End Sub

    ''' <summary>
    ''' This flag is True while chkSelectAll clears the other two boxes, so that any CheckedChanged
    ''' raised during that reset leaves chkSelectAll_CheckedChanged at once.
    ''' </summary>
    Private bUncheckedByOther As Boolean

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        If bUncheckedByOther = True Then
            Exit Sub
        End If
        With CType(sender, CheckBox)
            If .Checked = True Then
                Me.bUncheckedByOther = True
                Me.chkSelectBuiltIn.Checked = False
                Me.chkSelectUserDefined.Checked = False
                Me.bUncheckedByOther = False
                ' Every item is ticked only after the flag is reset, and only when the box becomes
                ' checked; unchecking it leaves the items as they are.
                CheckAll()
            End If
        End With
    End Sub
End Class
