''' <summary>
''' Asks for a new thesis template name and passes it to mf.setUpForm.AddThesisTemplateByUser once
''' the trimmed name is non-empty and not already a caption in ThesisTemplateSetups. The load
''' handler records the box's starting text so that an empty entry can be put back. Pressing Enter
''' in the box runs the OK handler. Cancel closes the form without adding anything.
''' </summary>
Public Class AddTemplateForm

#Region "成员"

    '输入新模板之前的原始文本
    Private oriText As String

#End Region

#Region "常量"
    '收到对话框返回值
    Private Const dlgOK As Integer = 1
#End Region

#Region "函数"

    ''' <summary>检查对话框内模板名称与原有模板名称是否冲突</summary>
    ''' <param name="listTS">论文模板列表</param>
    ''' <returns>布尔值，表明模板名称是否冲突</returns>
    Private Function CheckForDiffTemplate(ByVal listTS As List(Of ModTypeDef.TemplateSetup)) As Boolean
        ' The trimmed name is compared exactly and case-sensitively, so " Draft " conflicts with
        ' an existing "Draft", while "draft" does not.
        Dim newName As String = Trim(Me.txtNewName.Text)
        For Each ts As ModTypeDef.TemplateSetup In listTS
            If ts.caption = newName Then
                Return False
            End If
        Next
        ' This is reached only when no caption matched, so True means the name is free. An empty
        ' list also gives True.
        CheckForDiffTemplate = True
    End Function

#End Region

#Region "事件处理"

    Private Sub AddTemplateForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.txtNewName.Focus()
        Me.Icon = My.Resources.AppIcon
        Me.Location = Control.MousePosition
        Me.BackColor = Color.FromArgb(mf.FormColor)
        '记录模板名原始文本
        Me.oriText = Me.txtNewName.Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' IIf evaluates both resource strings before choosing one, and it returns an Object, which
        ' is why CStr is applied below.
        Dim msgPrompt As Object = IIf(mf.wpsVersion,
                                      My.Resources.TadStrings.msgPromptWPS,
                                      My.Resources.TadStrings.msgPromptWord)

        ' Input made only of spaces counts as empty.
        If Trim(Me.txtNewName.Text) = "" Then
            mf.TadShowMsg(My.Resources.TadStrings.msgTemplateNameEmpty, CStr(msgPrompt), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            '恢复原文本
            Me.txtNewName.Text = Me.oriText
            Me.txtNewName.Focus()
            Exit Sub
        End If

        '这里会判断名称是否冲突
        With mf.setUpForm
            If CheckForDiffTemplate(.ThesisTemplateSetups) Then
                '对话框内模板名称与原有模板名称不冲突时添加新模板
                .AddThesisTemplateByUser(Trim(txtNewName.Text))
            Else
                mf.TadShowMsg(My.Resources.TadStrings.msgTemplateNameAlreadyExist, CStr(msgPrompt), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                ' Exiting here keeps the dialog open so the user can edit the duplicate name; only
                ' a successful add reaches Close.
                Exit Sub
            End If
        End With

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtNewName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewName.KeyPress
        If e.KeyChar.Equals(ChrW(Keys.Enter)) Then
            Me.btnOK.PerformClick()
        End If
    End Sub

#End Region

End Class
