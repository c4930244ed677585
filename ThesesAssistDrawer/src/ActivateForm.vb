''' <summary>
''' Shows the URL given to the constructor in a topmost, screen-centred window painted with the
''' shared form colour, and lets the user copy it. The load handler clears the status label. A
''' failed clipboard copy reports the failure and selects the whole text box, so the user can press
''' Ctrl+C instead.
''' </summary>
Public Class ActivateForm

    ''' <summary>
    ''' 需要激活的页面 URL
    ''' </summary>
    Dim url As String


    ''' <summary>
    ''' ActivateForm 的构造函数
    ''' </summary>
    ''' <param name="url">需要激活的页面 URL</param>
    Public Sub New(ByVal url As String)
        InitializeComponent()
        Me.url = url
    End Sub

    Private Sub ActivateForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        Me.TopMost = True
        Me.CenterToScreen()
        txtUrl.Text = url
        Label2.Text = ""
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Try
            Clipboard.Clear()
            Clipboard.SetText(txtUrl.Text)
            Label2.Text = "复制成功"
        Catch ex As Exception
            Label2.Text = "复制失败，请重试或按 Ctrl+C 手动复制！"
            txtUrl.Focus()
            txtUrl.SelectAll()
        End Try
    End Sub

End Class
