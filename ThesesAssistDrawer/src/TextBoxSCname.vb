' Edits a shortcut's name either inside the planet-wheel panel, when AttachedLvSubItem is Nothing,
' or as an in-place editor over a list-view sub-item. Enter commits the trimmed text, either to
' the main form together with the current keys and repeat values or to the sub-item. Escape hides
' the editor without saving.
Imports System.Windows.Forms

Public Class TextBoxSCname
    Inherits System.Windows.Forms.TextBox

    Friend Property AttachedLvSubItem As ListViewItem.ListViewSubItem

    Private Sub CancelSCnameEditing()
        If IsNothing(AttachedLvSubItem) Then
            With TAD.mf.ucPlanetWheel
                .SetCursorBack2Center()
                .UnhighlightThePlanet()
            End With
            Me.Parent.Visible = False
        Else : Me.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' In panel mode the keys and repeat values are sent as well, so all three fields update
    ''' together.
    ''' </summary>
    Private Sub DoneSCnameEditing()
        If IsNothing(AttachedLvSubItem) Then
            With TAD.mf
                .UpdateInfoSCkeys(.ucPlanetWheel.txtSCkeys.scKeys)
                .UpdateInfoSCname(Trim(Me.Text))
                .UpdateInfoSCrepeat(Trim(.ucPlanetWheel.txtSCrepeat.Text)) ' {因为原 txtSCrepeat 可能打开后没有焦点，故其值会留到下次打开时显示，必须更新其内容以防止重复操作被漏掉}
                With .ucPlanetWheel
                    .SetCursorBack2Center()
                    .UnhighlightThePlanet()
                End With
            End With
            Me.Parent.Visible = False
        Else : AttachedLvSubItem.Text = Trim(Me.Text) : Me.Visible = False
        End If
    End Sub

    Friend Sub InitializeComponent()
        BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Multiline = True : WordWrap = True : Visible = False
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        ' All text is selected on focus so that typing replaces the old name.
        SelectAll() : MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        ' In list mode, losing focus hides the editor without saving.
        If Not IsNothing(AttachedLvSubItem) Then : Me.Visible = False
        End If
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        If Not IsNothing(AttachedLvSubItem) Then : Visible = False
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' Keys are ignored unless the main form is editing shortcuts or the setup form exists.
        If Not TAD.mf.isEditingSCkeys AndAlso IsNothing(TAD.mf.setUpForm) Then Return
        If e.KeyCode = Keys.Escape Then : CancelSCnameEditing()
        ElseIf e.KeyCode = Keys.Enter Then : DoneSCnameEditing()
        End If
        MyBase.OnKeyDown(e)
    End Sub

End Class
