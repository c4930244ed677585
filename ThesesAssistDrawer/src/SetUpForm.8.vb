Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 设置窗体里题注参数和论文模板的工作副本：InitProps 从 mf 复制，确定时写回 mf。
    ''' 图、表各有两套参数，下标 0 和 1。
    ''' </summary>
    Friend CapParsForFig(1) As ModTypeDef.CaptionParamsForFigAndTab
    Friend CapParsForTab(1) As ModTypeDef.CaptionParamsForFigAndTab
    Friend CapParsForEqu As ModTypeDef.CaptionParamsForEqu
    ''' <summary>
    ''' Index, 0 or 1, of the figure set that the caption controls show and edit; CapParsForTabCur
    ''' does the same for tables.
    ''' </summary>
    Friend CapParsForFigCur As Integer
    Friend CapParsForTabCur As Integer
    ''' <summary>
    ''' Copies of mf's templates, in the same order as the items of comboSelectTemplateSetup.
    ''' </summary>
    Friend ThesisTemplateSetups As New List(Of ModTypeDef.TemplateSetup)

End Class
