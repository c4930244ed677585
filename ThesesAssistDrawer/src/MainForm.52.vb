Imports Microsoft.Office.Interop

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '自动插入交叉引用、图表或自动切换表格行列时，等待Word中下一次选定变化
    Private Sub wdObj_WindowSelectionChange(Sel As Word.Selection) Handles wdObj.WindowSelectionChange
        ' The flags are tested in order, so only the first active auto mode handles this change.
        ' Navigation selection runs only when no auto mode is active and the cursor is collapsed
        ' in a heading paragraph.
        If autoRefInserting Then
            AutoInsertReferenceWrapper()
        ElseIf autoRngInserting Then
            AutoInsertRangeWrapper()
        ElseIf autoRngSwitching Then
            ' Any switch type other than rows or columns falls to the cell-switching wrapper.
            Select Case autoSwitchType
                Case TAD.AutoRngSwitchType.SwitchTableRows : AutoSwitchRngTableRowsWrapper()
                Case TAD.AutoRngSwitchType.SwitchTableColumns : AutoSwitchRngTableColumnsWrapper()
                Case Else : AutoSwitchRngTableCellsWrapper()
            End Select
        ElseIf NavSelectOn AndAlso Sel.Start = Sel.End AndAlso Sel.Paragraphs(1).OutlineLevel <> Word.WdOutlineLevel.wdOutlineLevelBodyText Then
            '导航选择：光标置于标题时选中其章节
            CommitSelectChapSec()
        End If
        '选定一个域时，由timerShowCms弹出文献类型或载体标识菜单
        If AutoPopRefTypeOptions AndAlso Sel.Range.Fields.Count = 1 Then
            ' This runs whichever branch above was taken, and only when the selection holds
            ' exactly one field.
            isOneFieldSelected = True
            timerShowCms.Start()
        End If
        '选定图片时，由timerAutoChangeFigSize自动调整其大小
        If AutoChangePicSize AndAlso Sel.Range.InlineShapes.Count > 0 Then timerAutoChangeFigSize.Start()
    End Sub
End Class
