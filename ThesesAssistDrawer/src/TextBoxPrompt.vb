''' <summary>
''' Text box that shows a grey prompt while empty and keeps the real entry in Value. Entering the
''' box clears a displayed prompt, and leaving it empty shows the prompt again. Each text change
''' then sets Value and the colour by comparing Text with Prompt.
''' </summary>
Public Class TextBoxPrompt
    Inherits TextBox
    ' 在系统设置窗体中，批注作者名称、页眉页脚内容、邮件地址，都需要判断为默认提示文字
    ' 邮件地址需验证地址格式是否规范，其余两者是所允许字符串选项解析为文本占位符
    ' 处理流程：载入系统设置窗体时显示提示（含提前判断文本框是否已经获取有效输入），
    ' 文本框获得键盘焦点时，如果是提示，则清空提示并调整选择状态，失去焦点时，如果没有任何字符，则重新显示提示文字。
    Public Property Prompt As String = "Prompt"    ' 初始化一个默认的提示文字以免被调用出错
    Public Property Value As String = ""  ' 有效的作者名称、邮件地址，页脚文字

    Friend Sub ShowPrompt()
        Me.ForeColor = Color.FromKnownColor(KnownColor.ControlDark)
        Me.Text = Me.Prompt
    End Sub

    Private Sub HidePrompt()
        Me.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        Me.Text = ""
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        If Me.Text = Prompt Then
            HidePrompt()
        End If
        MyBase.OnEnter(e)
    End Sub
    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        If Me.Text = "" Then
            ShowPrompt()
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        ' Any text equal to Prompt, including text the user types, counts as the prompt and leaves
        ' Value empty.
        If Me.Text = Me.Prompt Then
            Me.Value = ""
            Me.ForeColor = Color.FromKnownColor(KnownColor.ControlDark)
        Else
            Me.Value = Me.Text
            Me.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        End If
        MyBase.OnTextChanged(e)
    End Sub
End Class
