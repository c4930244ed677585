''' <summary>
''' The prize rules opened from the prize badge's menu; the prize names follow PrizeForm.DrawPrize.
''' </summary>
Public Class PrizeRulesForm
    ''' <summary>
    ''' Index 0 is left empty so that a prize type from 1 to 7 picks its name directly; the rules
    ''' text joins only entries 1 onward, so the empty entry never shows.
    ''' </summary>
    Private Shared ReadOnly prizeNames() As String = {"", "183 天会员", "365 天会员", "730 天会员", "20000 天会员",
                                                      "5 元红包", "50 元红包", "500 元红包"}

    Private Sub PrizeRulesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        Me.TopMost = True
        Me.CenterToScreen()
        Dim cur As Integer = mf.PrizeType
        ' A PrizeType of 0, a negative one, or 8 and up falls outside 1 to 7 and shows 无 instead
        ' of a name; for example, PrizeType 5 shows 5 元红包.
        txtRules.Text = "1. 奖项：" & String.Join("、", prizeNames, 1, prizeNames.Length - 1) & "。" & vbCrLf &
                        "2. 每次只显示一个奖项，本次奖项：" &
                        If(cur > 0 AndAlso cur < prizeNames.Length, prizeNames(cur), "无") & "。" & vbCrLf &
                        "3. 打开抽屉时显示中奖提示；关闭抽屉或右键单击提示选择""关闭""可将其隐藏。"
        ' Puts the caret at the start with nothing selected, so the rules are not shown
        ' highlighted.
        txtRules.Select(0, 0)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
