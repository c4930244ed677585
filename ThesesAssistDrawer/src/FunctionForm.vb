''' <summary>
''' Sets the caption buttons' tooltips from string resources when the centred window loads, and
''' hands figure-caption insertion to MainForm.
''' </summary>
Public Class FunctionForm

    ''' <summary>
    ''' 初始化控件信息
    ''' </summary>
    Private Sub InitCtrl()
        With Me
            .rbQuickCap.ToolTip = My.Resources.TadStrings.ttt4QuickCaptionWord
            .rbFigCap.ToolTip = My.Resources.TadStrings.ttt4FigCaption
            .rbTabCap.ToolTip = My.Resources.TadStrings.ttt4TabCaption
            .rbEquCap.ToolTip = My.Resources.TadStrings.ttt4EquCaption
        End With
    End Sub

    ''' <summary>
    ''' 窗体加载
    ''' </summary>
    Private Sub FunctionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        InitCtrl()
    End Sub

    Private Sub KryptonRibbonGroupButton3_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' 插入图片题注
    ''' </summary>
    Private Sub rbFigCap_Click(sender As Object, e As EventArgs) Handles rbFigCap.Click
        ' This window closes before MainForm.CommitFigCaption runs, so it is gone while the
        ' caption is inserted.
        Me.Close()
        MainForm.CommitFigCaption()

    End Sub

End Class
