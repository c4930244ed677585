' Edits a shortcut's repeat count, which is accepted only as a whole number of 0 or more, in the
' planet-wheel panel or over a list-view sub-item. The text at show time is kept in oriText and
' restored whenever validation fails. isInputValid records the result of the last check; in list
' mode the editor hides on focus loss only while it is True. Enter validates before committing,
' and Escape hides without saving.
Imports System.Windows.Forms

Public Class TextBoxSCrepeat
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' Last accepted text, restored after a failed check.
    ''' </summary>
    Private oriText As String
    Private isInputValid As Boolean

    Public Sub New()
        isInputValid = True
    End Sub

    Friend Property AttachedLvSubItem As ListViewItem.ListViewSubItem

    ''' <summary>
    ''' Trims before parsing: " 3 " and "0" pass, while "-1", "abc" and an empty box fail.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Dim tempInt As Integer
        If Int32.TryParse(Trim(Me.Text), tempInt) AndAlso tempInt > -1 Then : Return True
        Else : Return False
        End If
    End Function

    Private Sub CancelSCrepeatEditing()
        If IsNothing(AttachedLvSubItem) Then
            With TAD.mf.ucPlanetWheel
                .SetCursorBack2Center()
                .UnhighlightThePlanet()
            End With
            Me.Parent.Visible = False
        Else : Me.Visible = False
        End If
    End Sub

    Private Sub DoneSCrepeatEditing()
        If IsNothing(AttachedLvSubItem) Then
            With TAD.mf
                .UpdateInfoSCkeys(.ucPlanetWheel.txtSCkeys.scKeys)
                .UpdateInfoSCname(Trim(.ucPlanetWheel.txtSCname.Text)) ' {因为原 txtSCname 可能打开后没有焦点，故其值会留到下次打开时显示，必须更新其内容以防止重复操作被漏掉}
                .UpdateInfoSCrepeat(Trim(Me.Text))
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

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        ' Takes a new snapshot each time the editor is shown.
        If Visible Then : oriText = Text
        End If
        MyBase.OnVisibleChanged(e)
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        SelectAll() : MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        ' In panel mode the value is checked when focus is lost. On failure the old text comes
        ' back, a message is shown, and focus is taken back.
        If Not IsNothing(AttachedLvSubItem) Then : If isInputValid Then : Me.Visible = False
            End If
        ElseIf Not ValidateInput() Then
            isInputValid = False
            Text = oriText
            MessageBox.Show("请输入大于等于 0 的整数！", My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus() ' {MessageBox 被点击时弹窗会自动激活主窗口而窗口里的原有焦点（和鼠标点击的位置无关）会丢失，故点击后该值仍有焦点，但输出窗却置前}
        Else : isInputValid = True : oriText = Text
        End If
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        If Not IsNothing(AttachedLvSubItem) Then : If isInputValid Then : Visible = False
            End If
        ElseIf Not ValidateInput() Then
            isInputValid = False
            Text = oriText
            MessageBox.Show("请输入大于等于 0 的整数！", My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
        Else : isInputValid = True : oriText = Text
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If Not TAD.mf.isEditingSCkeys AndAlso IsNothing(TAD.mf.setUpForm) Then Return
        If e.KeyCode = Keys.Escape Then : CancelSCrepeatEditing()
        ElseIf e.KeyCode = Keys.Enter Then
            If Not ValidateInput() Then
                isInputValid = False
                Text = oriText
                MessageBox.Show("请输入大于等于 0 的整数！", My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Reset right after the message so list mode can still hide; Return also skips the
                ' base handler.
                isInputValid = True
                Return
            Else : isInputValid = True
            End If
            ' Only a value that passed the check reaches the commit.
            DoneSCrepeatEditing()
        End If
        MyBase.OnKeyDown(e)
    End Sub

End Class
