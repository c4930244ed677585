''' <summary>
''' Holds the shared quickCapToolTip string, which stays Nothing until InitStrings assigns it based
''' on its flag.
''' </summary>
Module strTbl
    Public quickCapToolTip As String
    Public Sub InitStrings(ch As Boolean)
        If ch Then
            quickCapToolTip = "对选择的图片、表格或公式插入快速题注。"
        Else
            quickCapToolTip = "对选择的图片、表格或公式插入快速题注。"
        End If
    End Sub
End Module
