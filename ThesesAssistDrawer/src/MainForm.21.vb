' Finishes two-step table and cross-reference operations in a Word or WPS document: a first step
' records a position, and these wrappers act on it once the user has moved the selection. Each
' wrapper calls preTadNoOle with an operation name and resets its in-progress flag. It then
' refreshes the matching ribbon buttons on whichever ribbon object is in use, does the work,
' disposes the floating prompt form when no ribbon is in use, and ends with postTadNoOle(True).
' The swap routines compare the position held in autoSwitchLoc with the current selection. They
' refuse when both point at the same column, row or cell, or when the cell counts differ, and
' otherwise exchange contents through the clipboard. Document errors are caught and shown to the
' user with their message.
Imports System.Windows.Forms
Imports IniParser
Imports IniParser.Model
Imports Microsoft.Office.Core
Imports Microsoft.Office.Core.MsoDiagramType
Imports Microsoft.Office.Core.MsoExtrusionColorType
Imports Microsoft.Office.Core.MsoTextEffectAlignment
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.CompilerServices
Imports System.Management

Imports ThesesAssistDrawer.Tools
Imports ThesesAssistDrawer.ZhtCalendarW2

Imports ThesesAssistDrawer.Tools.RichTextBoxTools
Imports ThesesAssistDrawer.Tools.TextBoxTools
Imports ThesesAssistDrawer.Tools.StringTools
Imports ThesesAssistDrawer.Tools.XmlTools
Imports ThesesAssistDrawer.Tools.MathTools
Imports ThesesAssistDrawer.Tools.IniTools
Imports ThesesAssistDrawer.Tools.DatabaseTools
Imports ThesesAssistDrawer.Tools.WordTools
Imports ThesesAssistDrawer.Tools.WordTools.WordTable
Imports ThesesAssistDrawer.Tools.WordTools.WordDoc
Imports ThesesAssistDrawer.Tools.WordTools.WordTable.WordTableColor
Imports ThesesAssistDrawer.Tools.OfficeTools
Imports wordConst = Microsoft.Office.Interop.Word.Constants
Imports stdole
Imports office = Microsoft.Office.Core
Imports ToolsMenuW7 = ThesesAssistDrawer.Tools.OfficeTools.ToolsMenuW7
Imports ToolsMenuW10 = ThesesAssistDrawer.Tools.OfficeTools.ToolsMenuW10
Imports ToolBarButtonIR = ThesesAssistDrawer.Tools.OfficeTools.ToolBarButtonIR

Partial Public Class MainForm
    Inherits Form
#Region "非组件的变量。"

    '用于第N次执行程序时，作为是立即继续还是重新布局的标志。

    '初始化所用到的一些变量
    Private wpsRibbon As Object
    ''' <summary>
    ''' Both ribbons are held as Object, so the InvalidateControl calls below are late-bound; only
    ''' the ribbon matching the created4mWordRibbon or created4mWpsRibbon flag is used.
    ''' </summary>
    Private wordRibbon As Object

    '判断操作系统上当前配置的默认文件打开方式是Word还是WPS

    '标示是否正在切换表格

    '存储自动切换时的行列所在位置
    Private autoSwitchLoc As Word.Range
    ''' <summary>
    ''' Pane that was active when an insertion started. The insert wrappers switch back to it when
    ''' the window is split and focus has moved to another pane.
    ''' </summary>
    Private prevPane As Word.Pane

    '标示是否正在插入图表

    '标示是否正在插入交叉引用

    '自动插入图表时用到的窗口
    Private autoInsertRngForm As FormAlphaChannel

    '自动切换图表列时用到的窗口

    Friend WithEvents NotifyIcon1 As NotifyIcon
#End Region

#Region "首次执行需进行的一些动作。"

    ''' <summary>
    ''' 自动插入交叉引用
    ''' </summary>
    Private Sub AutoInsertReferenceWrapper()
        ' preTadNoOle is called first and postTadNoOle(True) last, so each wrapper brackets its
        ' work with the same pair.
        preTadNoOle("TAD_SelInsCR")
        RecordRef()
        If created4mWordRibbon Then
            ' InvalidateControl makes the host re-query the callbacks for the split button and its
            ' inner button, so their displayed state is refreshed after RecordRef runs.
            wordRibbon.InvalidateControl("sbRecInsRef")
            wordRibbon.InvalidateControl("sbRecInsRef__btn")
        ElseIf created4mWpsRibbon Then
            wpsRibbon.InvalidateControl("sbRecInsRef")
            wpsRibbon.InvalidateControl("sbRecInsRef__btn")
        End If
        Dim currentWindow As Word.Window = wdObj.ActiveWindow
        ' The pane is restored only while the insert flag is still set, so the flag is cleared
        ' after this check and not before it. With a single pane, or when the pane has not
        ' changed, nothing is activated.
        If autoRefInserting AndAlso currentWindow.Panes.Count > 1 AndAlso prevPane IsNot currentWindow.ActivePane Then
            Try
                ' Any failure to reactivate the old pane is ignored, and the insertion continues
                ' in the current pane.
                prevPane.Activate()
            Catch ex As Exception
            End Try
        End If
        autoRefInserting = False
        AutoInsertReference()
        ' Without a ribbon, the helper form lives outside the UI thread's normal flow. The
        ' cross-thread check is turned off only around its disposal and turned back on right
        ' after.
        If Not created4mRibbon Then
            CheckForIllegalCrossThreadCalls = False
            DisposeAutoInsertRefForm()
            CheckForIllegalCrossThreadCalls = True
        End If
        '放置一些后续操作。
        currentWindow = Nothing
        postTadNoOle(True)
    End Sub

    ''' <summary>
    ''' 自动插入图表。
    ''' </summary>
    Private Sub AutoInsertRangeWrapper()
        preTadNoOle("TAD_SelInsRng")
        ' Same sequence as the reference wrapper, using the range recording, the range buttons and
        ' the autoRngInserting flag.
        RecordRng()
        If created4mWordRibbon Then
            wordRibbon.InvalidateControl("sbRecInsRng")
            wordRibbon.InvalidateControl("sbRecInsRng__btn")
        ElseIf created4mWpsRibbon Then
            wpsRibbon.InvalidateControl("sbRecInsRng")
            wpsRibbon.InvalidateControl("sbRecInsRng__btn")
        End If
        Dim currentWindow As Word.Window = wdObj.ActiveWindow
        If autoRngInserting AndAlso currentWindow.Panes.Count > 1 AndAlso prevPane IsNot currentWindow.ActivePane Then
            Try
                prevPane.Activate()
            Catch ex As Exception
            End Try
        End If
        autoRngInserting = False
        AutoInsertRange()
        If Not created4mRibbon Then
            CheckForIllegalCrossThreadCalls = False
            ' Disposes the floating form used for range insertion, which exists only when the
            ' command did not come from a ribbon.
            DisposeFormAndEmptySpace(autoInsertRngForm)
            CheckForIllegalCrossThreadCalls = True
        End If
        '放置一些后续操作。
        currentWindow = Nothing
        postTadNoOle(True)
    End Sub

    ''' <summary>
    ''' 自动切换表格列。
    ''' </summary>
    Private Sub AutoSwitchRngTableColumnsWrapper()
        preTadNoOle("TAD_SwitchTableColumns")
        ' The switching flag is cleared before any work, so the ribbon callbacks queried by the
        ' refresh below already see switching as finished.
        autoRngSwitching = False
        If created4mWordRibbon Then
            wordRibbon.InvalidateControl("sbTblSwitch1__btn")
            wordRibbon.InvalidateControl("sbTblSwitch1")
        ElseIf created4mWpsRibbon Then
            wpsRibbon.InvalidateControl("sbTblSwitch1__btn")
            wpsRibbon.InvalidateControl("sbTblSwitch1")
        End If
        ' Columns are swapped by a separate routine for WPS and for Word; rows and cells share one
        ' routine for both.
        If wpsVersion Then
            AutoSwitchRngTableColumnsWPS()
        Else
            AutoSwitchRngTableColumnsWord()
        End If
        If Not created4mRibbon Then
            CheckForIllegalCrossThreadCalls = False
            DisposeFormAndEmptySpace(autoSwitchRngForm)
            CheckForIllegalCrossThreadCalls = True
        End If
        '放置一些后续操作。
        postTadNoOle(True)
    End Sub

    ''' <summary>
    ''' 自动切换表格行。
    ''' </summary>
    Private Sub AutoSwitchRngTableRowsWrapper()
        preTadNoOle("TAD_SwitchTableRows")
        autoRngSwitching = False
        If created4mWordRibbon Then
            wordRibbon.InvalidateControl("sbTblSwitch1__btn")
            wordRibbon.InvalidateControl("sbTblSwitch1")
        ElseIf created4mWpsRibbon Then
            wpsRibbon.InvalidateControl("sbTblSwitch1__btn")
            wpsRibbon.InvalidateControl("sbTblSwitch1")
        End If
        ' Row swap; the guards and the three-way copy are inside AutoSwitchRngTableRows.
        AutoSwitchRngTableRows()
        If Not created4mRibbon Then
            CheckForIllegalCrossThreadCalls = False
            DisposeFormAndEmptySpace(autoSwitchRngForm)
            CheckForIllegalCrossThreadCalls = True
        End If
        '放置一些后续操作。
        postTadNoOle(True)
    End Sub

    ''' <summary>
    ''' 自动切换表格单元格。
    ''' </summary>
    Private Sub AutoSwitchRngTableCellsWrapper()
        preTadNoOle("TAD_SwitchTableCells")
        autoRngSwitching = False
        If created4mWordRibbon Then
            wordRibbon.InvalidateControl("sbTblSwitch1__btn")
            wordRibbon.InvalidateControl("sbTblSwitch1")
        ElseIf created4mWpsRibbon Then
            wpsRibbon.InvalidateControl("sbTblSwitch1__btn")
            wpsRibbon.InvalidateControl("sbTblSwitch1")
        End If
        ' Cell swap, which moves the text of the two paragraphs rather than whole cells.
        AutoSwitchRngTableCells()
        If Not created4mRibbon Then
            CheckForIllegalCrossThreadCalls = False
            DisposeFormAndEmptySpace(autoSwitchRngForm)
            CheckForIllegalCrossThreadCalls = True
        End If
        '放置一些后续操作。
        postTadNoOle(True)
    End Sub

#End Region

#Region "自动切换表格列。"
    ''' <summary>
    ''' 自动切换表格列－－WPS版。
    ''' </summary>
    Private Sub AutoSwitchRngTableColumnsWPS()
        CheckForIllegalCrossThreadCalls = False
        ' If the selection is not inside table cells, the method returns without showing a
        ' message. The cross-thread check is restored on both paths.
        If Not IsSelInTabCells() Then
            CheckForIllegalCrossThreadCalls = True
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = True
        Try
            Dim selection As Word.Selection = wdObj.Selection
            ' The recorded position and the current selection each resolve to the column of their
            ' first cell.
            Dim bookmarkColumn As Word.Column = Me.autoSwitchLoc.Cells(1).Column
            Dim currentColumn As Word.Column = selection.Range.Cells(1).Column
            ' Both the first-cell start and the column index must match to count as the same
            ' column. For example, column 2 of one table against column 2 of another table gives
            ' equal indexes but different starts, so the swap proceeds.
            If bookmarkColumn.Cells(1).Range.Start = currentColumn.Cells(1).Range.Start AndAlso bookmarkColumn.Index = currentColumn.Index Then
                ' IIf returns Object, which is converted to String here; the title is chosen by
                ' whether the host is WPS.
                Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
                If created4mWpsRibbon Then
                    TadShowMsg(My.Resources.TadStrings.msgSwitchColsSameColSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Else
                    CheckForIllegalCrossThreadCalls = False
                    ' Without a ribbon, the floating form is hidden and the tray menu is disabled
                    ' while the modal message is open, so the user cannot start another command
                    ' from them. The menu is re-enabled afterwards; the form stays hidden.
                    autoSwitchRngForm.Visible = False
                    If Not created4mWpsRibbon Then NotifyIcon1.ContextMenuStrip.Enabled = False
                    TadShowMsg(My.Resources.TadStrings.msgSwitchColsSameColSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                    If Not created4mWpsRibbon Then NotifyIcon1.ContextMenuStrip.Enabled = True
                    CheckForIllegalCrossThreadCalls = True
                End If
                Exit Sub
            ElseIf bookmarkColumn.Cells.Count <> currentColumn.Cells.Count Then
                Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
                If created4mWpsRibbon Then
                    TadShowMsg(My.Resources.TadStrings.msgColumnCountNotEqual, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Else
                    CheckForIllegalCrossThreadCalls = False
                    autoSwitchRngForm.Visible = False
                    If Not created4mWpsRibbon Then NotifyIcon1.ContextMenuStrip.Enabled = False
                    TadShowMsg(My.Resources.TadStrings.msgColumnCountNotEqual, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                    If Not created4mWpsRibbon Then NotifyIcon1.ContextMenuStrip.Enabled = True
                    CheckForIllegalCrossThreadCalls = True
                End If
                Exit Sub
            End If
            ' The bookmark column is copied, a new column is inserted at the current column and
            ' the copy is pasted into it with its original formatting.
            bookmarkColumn.Select()
            selection.Copy()
            currentColumn.Select()
            selection.InsertColumns()
            selection.PasteAndFormat(Type:=Word.WdRecoveryType.wdFormatOriginalFormatting)
            ' toTemp keeps the column that is selected at the end. The column after it is then
            ' copied onto the bookmark column and deleted.
            Dim toTemp As Word.Column = currentColumn
            currentColumn = currentColumn.Next
            currentColumn.Select()
            selection.Copy()
            bookmarkColumn.Select()
            selection.PasteAndFormat(Type:=Word.WdRecoveryType.wdFormatOriginalFormatting)
            currentColumn.Delete()
            toTemp.Select()
            selection = Nothing
        Catch ex As Exception
            ' Any error from the document model during the swap ends the method with an error
            ' message. Partial changes already made to the table stay in place.
            Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' 自动切换表格列－－Word版。
    ''' </summary>
    Private Sub AutoSwitchRngTableColumnsWord()
        CheckForIllegalCrossThreadCalls = False
        If Not IsSelInTabCells() Then
            CheckForIllegalCrossThreadCalls = True
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = True
        Try
            Dim selection As Word.Selection = wdObj.Selection
            Dim bookmarkColumn As Word.Column = Me.autoSwitchLoc.Cells(1).Column
            Dim currentColumn As Word.Column = selection.Range.Cells(1).Column
            ' Same guard as the WPS routine: matching first-cell start and matching index mean the
            ' same column.
            If bookmarkColumn.Cells(1).Range.Start = currentColumn.Cells(1).Range.Start AndAlso bookmarkColumn.Index = currentColumn.Index Then
                Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
                ' The Word routine checks the Word ribbon flag, and the WPS routine checks the WPS
                ' flag, to decide whether the floating form and tray menu need handling.
                If created4mWordRibbon Then
                    TadShowMsg(My.Resources.TadStrings.msgSwitchColsSameColSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Else
                    CheckForIllegalCrossThreadCalls = False
                    autoSwitchRngForm.Visible = False
                    NotifyIcon1.ContextMenuStrip.Enabled = False
                    TadShowMsg(My.Resources.TadStrings.msgSwitchColsSameColSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                    NotifyIcon1.ContextMenuStrip.Enabled = True
                    CheckForIllegalCrossThreadCalls = True
                End If
                Exit Sub
            ElseIf bookmarkColumn.Cells.Count <> currentColumn.Cells.Count Then
                Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
                If created4mWordRibbon Then
                    TadShowMsg(My.Resources.TadStrings.msgColumnCountNotEqual, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Else
                    CheckForIllegalCrossThreadCalls = False
                    autoSwitchRngForm.Visible = False
                    NotifyIcon1.ContextMenuStrip.Enabled = False
                    TadShowMsg(My.Resources.TadStrings.msgColumnCountNotEqual, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                    NotifyIcon1.ContextMenuStrip.Enabled = True
                    CheckForIllegalCrossThreadCalls = True
                End If
                Exit Sub
            End If
            '移动列的思路是，先用书签处的列覆盖插入处的列，再把插入处的列删去。
            bookmarkColumn.Select()
            selection.Copy()
            currentColumn.Select()
            ' wdPasteDefault is used here, while the WPS routine pastes with the original
            ' formatting.
            selection.PasteAndFormat(Type:=Word.WdRecoveryType.wdPasteDefault)
            currentColumn.Select()
            selection.Copy()
            bookmarkColumn.Select()
            selection.PasteAndFormat(Type:=Word.WdRecoveryType.wdPasteDefault)
            bookmarkColumn.Delete()
            ' The neighbouring column is taken before currentColumn is deleted, so a column still
            ' exists to be selected afterwards.
            Dim toTemp As Word.Column = currentColumn.Previous
            currentColumn.Delete()
            toTemp.Select()
            selection = Nothing
        Catch ex As Exception
            Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing)
        End Try
    End Sub
#End Region

#Region "自动切换表格行。"
    ''' <summary>
    ''' 自动切换表格行。
    ''' </summary>
    Private Sub AutoSwitchRngTableRows()
        CheckForIllegalCrossThreadCalls = False
        If Not IsSelInTabCells() Then
            CheckForIllegalCrossThreadCalls = True
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = True
        Try
            Dim bookmarkRow As Word.Row = Me.autoSwitchLoc.Cells(1).Row
            ' 当前所在行
            Dim currentRow As Word.Row = wdObj.Selection.Cells(1).Row
            ' Same-row test: the same start offset and the same index.
            If bookmarkRow.Range.Start = currentRow.Range.Start AndAlso bookmarkRow.Index = currentRow.Index Then
                Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
                ' This routine tests the combined created4mRibbon flag instead of a per-host flag.
                If created4mRibbon Then
                    TadShowMsg(My.Resources.TadStrings.msgSwitchRowsSameRowSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Else
                    CheckForIllegalCrossThreadCalls = False
                    autoSwitchRngForm.Visible = False
                    NotifyIcon1.ContextMenuStrip.Enabled = False
                    TadShowMsg(My.Resources.TadStrings.msgSwitchRowsSameRowSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                    NotifyIcon1.ContextMenuStrip.Enabled = True
                    CheckForIllegalCrossThreadCalls = True
                End If
                Exit Sub
            ElseIf bookmarkRow.Cells.Count <> currentRow.Cells.Count Then
                Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
                CheckForIllegalCrossThreadCalls = False
                autoSwitchRngForm.Visible = False
                NotifyIcon1.ContextMenuStrip.Enabled = False
                TadShowMsg(My.Resources.TadStrings.msgRowCountNotEqual, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                NotifyIcon1.ContextMenuStrip.Enabled = True
                CheckForIllegalCrossThreadCalls = True
                Exit Sub
            End If

            ' Despite the names, each pair below copies dstRng and pastes into srcRng.
            Dim dstRng As Word.Range
            Dim srcRng As Word.Range
            Dim tmpRng As Word.Range

            '在所在行之前添加新行
            Dim newRow As Word.Row = wdObj.Selection.Tables(1).Rows.Add(currentRow)

            dstRng = currentRow.Range
            srcRng = newRow.Range

            ' Moving each end back one character leaves the end-of-row mark out. The copy and
            ' paste then carry cell contents only, so no extra row is created.
            dstRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
            srcRng.MoveEnd(Word.WdUnits.wdCharacter, -1)

            '把内容复制到新行
            dstRng.Copy()
            srcRng.Paste()

            '复制书签行到所在行
            dstRng = bookmarkRow.Range
            srcRng = currentRow.Range

            dstRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
            srcRng.MoveEnd(Word.WdUnits.wdCharacter, -1)

            dstRng.Copy()
            srcRng.Paste()

            '把新行的内容复制到书签行
            srcRng = newRow.Range

            srcRng.MoveEnd(Word.WdUnits.wdCharacter, -1)

            dstRng = bookmarkRow.Range

            dstRng.MoveEnd(Word.WdUnits.wdCharacter, -1)

            srcRng.Copy()
            dstRng.Paste()

            '删除新添加的行
            newRow.Delete()

            '选择所在行
            tmpRng = currentRow.Range

            ' The final selection covers the current row's contents without its end mark, which is
            ' now the text that came from the recorded row.
            tmpRng.MoveEnd(Word.WdUnits.wdCharacter, -1)

            tmpRng.[Select]()
        Catch ex As Exception
            Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing)
        End Try
    End Sub
#End Region

#Region "自动切换表格单元格。"
    ''' <summary>
    ''' 自动切换表格单元格。
    ''' </summary>
    Private Sub AutoSwitchRngTableCells()
        CheckForIllegalCrossThreadCalls = False
        If Not IsSelInTabCells() Then
            CheckForIllegalCrossThreadCalls = True
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = True
        Try
            ' The swap works on the first paragraph at each position. dstSelRng and srcRng both
            ' start as the recorded paragraph, and dstRng and srcSelRng both start as the current
            ' paragraph.
            Dim bookmarkParagraph As Word.Paragraph = Me.autoSwitchLoc.Paragraphs(1)
            Dim dstSelRng As Word.Range = bookmarkParagraph.Range
            Dim srcRng As Word.Range = bookmarkParagraph.Range
            bookmarkParagraph = Nothing
            Dim currentParagraph As Word.Paragraph = wdObj.Selection.Paragraphs(1)
            Dim dstRng As Word.Range = currentParagraph.Range
            Dim srcSelRng As Word.Range = currentParagraph.Range
            currentParagraph = Nothing

            ' Identical start and end offsets mean the same paragraph was chosen twice, so nothing
            ' is moved.
            If dstSelRng.Start = dstRng.Start AndAlso dstSelRng.[End] = dstRng.[End] Then
                Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
                If created4mRibbon Then
                    TadShowMsg(My.Resources.TadStrings.msgSwitchCellsSameCellSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Else
                    CheckForIllegalCrossThreadCalls = False
                    autoSwitchRngForm.Visible = False
                    NotifyIcon1.ContextMenuStrip.Enabled = False
                    TadShowMsg(My.Resources.TadStrings.msgSwitchCellsSameCellSelected, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                    NotifyIcon1.ContextMenuStrip.Enabled = True
                    CheckForIllegalCrossThreadCalls = True
                End If
                Exit Sub
            End If

            ' Trimming one character drops each paragraph's closing mark, so only its text is cut
            ' and pasted.
            dstSelRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
            dstRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
            srcRng.MoveEnd(Word.WdUnits.wdCharacter, -1)
            srcSelRng.MoveEnd(Word.WdUnits.wdCharacter, -1)


            ' The two paste targets are collapsed to the end of each paragraph's text. Pasted text
            ' is therefore added after the existing text.
            srcRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
            srcSelRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

            ' Each move runs only when its range holds text, so an empty cell is skipped on that
            ' side. For example, with "A" at the recorded cell and "B" at the current one, the
            ' first move leaves "AB" and an empty current cell. The second move carries "A"
            ' across, giving "B" and "A".
            If dstRng.Start < dstRng.[End] Then
                dstRng.Cut()
                srcRng.Paste()
            End If
            If dstSelRng.Start < dstSelRng.[End] Then
                dstSelRng.Cut()
                srcSelRng.Paste()
            End If

            ' Collapsing again puts the caret after the text moved into the current cell.
            srcSelRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

            srcSelRng.Select()
        Catch ex As Exception
            ' Any error from the document is shown with its message. Text moved before the error
            ' stays where it was pasted.
            Dim mbTitl As String = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(ex.Message, mbTitl, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing)
        End Try
    End Sub
#End Region

End Class
