''' <summary>
''' 交叉引用的对象类型，决定所找书签的前缀。
''' </summary>
Public Enum CrossRefType
    Text = 0
    Caption = 1
    Heading = 2
    NumberedItem = 3
End Enum

''' <summary>
''' 自动题注的准备状态：光标前一字符是图、表还是公式。
''' </summary>
Public Enum AutoCapPrepStat
    AcNonPrepared = 0
    AcFigPrepared = 1
    AcTabPrepared = 2
    AcEquPrepared = 3
End Enum

''' <summary>
''' 更新域的范围，None 表示取消。
''' </summary>
Public Enum FieldsUpdateLoc
    None = 0
    All = 1
    CursorAfter = 2
    CursorBefore = 3
End Enum
