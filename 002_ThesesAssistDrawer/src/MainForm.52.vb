Imports Microsoft.Office.Interop

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '自动插入交叉引用或图表时，等待Word中下一次选定变化
    Private Sub wdObj_WindowSelectionChange(Sel As Word.Selection) Handles wdObj.WindowSelectionChange
        If autoRefInserting Then
            AutoInsertReferenceWrapper()
        ElseIf autoRngInserting Then
            AutoInsertRangeWrapper()
        End If
    End Sub
End Class
