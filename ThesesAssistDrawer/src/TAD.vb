''' <summary>
''' 全局对象：抽屉主窗体、设置窗体，以及各处共用的枚举。WordAddInTAD 的加载项也经由本模块访问它们。
''' </summary>
Public Module TAD

    ''' <summary>
    ''' Shared main drawer form, reached from other code as TAD.mf. It stays Nothing until assigned,
    ''' which is why UsrCtrl_Planet checks it before reading dicKeyCode.
    ''' </summary>
    Public mf As MainForm
    Public sf As SetUpForm

    ''' <summary>
    ''' 表格自动切换方式。加载项里的别名取同值。
    ''' </summary>
    Public Enum AutoRngSwitchType
        SwitchTableRows = 0
        SwitchTableColumns = 1
        SwitchTableCells = 2
        ''' <summary>
        ''' The aliases reuse the three base values, so RowOnly, SwitchTableRows and
        ''' AutoRngSwitchRows are the same integer 0. Comparisons match whichever name the caller
        ''' used.
        ''' </summary>
        RowOnly = SwitchTableRows
        ColumnOnly = SwitchTableColumns
        Cell = SwitchTableCells
        AutoRngSwitchRows = SwitchTableRows
        AutoRngSwitchColumns = SwitchTableColumns
        AutoRngSwitchCell = SwitchTableCells
    End Enum

    ''' <summary>
    ''' 多图统一尺寸方式。加载项里的别名取同值。
    ''' </summary>
    Public Enum MakeSameDimension
        MakeSameHeight = 0
        MakeSameWidth = 1
        MakeSameSize = 2
        MakeSameScale = 3
        ''' <summary>
        ''' Each alias equals its MakeSame* member, so for example Scale and MakeSameScale are both
        ''' 3 and compare equal.
        ''' </summary>
        Height = MakeSameHeight
        Width = MakeSameWidth
        Size = MakeSameSize
        Scale = MakeSameScale
    End Enum

    ''' <summary>
    ''' InvalidSel is 0, which is also the value of an unassigned variable of this type, so an unset
    ''' selection reads as invalid.
    ''' </summary>
    Public Enum MultiFigLayoutSelInfo
        InvalidSel = 0
        InlineShapes2toInfinity = 1
        ShapeRanges2toInfinity = 2
    End Enum

    ''' <summary>
    ''' 尾注引用合并位置
    ''' </summary>
    Public Enum EndnoteRefMergeLoc
        LeftInside = 0
        LeftOutside = 1
        RightInside = 2
        RightOutside = 3
        AfterCurENinENlist = 4
    End Enum

    ''' <summary>
    ''' 圈码编号方式，取值同 Word 的 WdNumberingRule。
    ''' </summary>
    Public Enum NumberingRule
        RestartContinuous = 0
        RestartSection = 1
        RestartPage = 2
    End Enum

    ''' <summary>
    ''' 全选图片的范围，None 表示取消。
    ''' </summary>
    Public Enum SelectAllFigOption
        ''' <summary>
        ''' None is 0, so a variable of this type that was never set already means cancel.
        ''' </summary>
        None = 0
        All = 1
        InsideTable = 2
        OutsideTable = 3
    End Enum

    ''' <summary>
    ''' 全选表格的范围，None 表示取消。
    ''' </summary>
    Public Enum SelectAllTabOption
        None = 0
        All = 1
        IncludeFigCap = 2
        IncludeTabCap = 3
        IncludeEquCap = 4
    End Enum

End Module
