' Starts the table auto-switch modes, pastes tab-separated clipboard data into a table block, and
' deletes or normalises reference citations in the active Word or WPS document. Each Commit method
' branches on created4mRibbon: the ribbon path reports through the status bar, and the other path
' uses a floating icon form or a progress form. Merged-citation detection writes the span it
' examined into the shared rngConsec field, which DelRefsEndNote later selects when it refuses a
' deletion. The GetRngOfConsecRefs functions dispatch on RefListPara and wpsVersion to the routine
' for the reference style and host application.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports TaoApp.TaoDialog
Imports CustomControls
Imports TaoApp
Imports TAD = ThesesAssistDrawer.TadParams
Imports Utils = ThesesAssistDrawer.CommonUtils

Partial Public Class MainForm
    Inherits Form

#Region "常量"

#Region "尾注注释"

    ''' <summary>
    ''' Localised style name that DelRefsEndNote compares with each paragraph's Style.NameLocal to
    ''' pick out endnote-text paragraphs.
    ''' </summary>
    Friend snEndnoteText As String

#End Region 'Endnote Text

#End Region '常量

#Region "工程相关"

    ''' <summary>
    ''' Span of a merged run of consecutive citations. Both IsConsecRefsMerged functions assign it,
    ''' and DelRefsEndNote selects it to show which run blocks a deletion. It can be Nothing after
    ''' IsConsecRefsMerged finds no run.
    ''' </summary>
    Private rngConsec As Range

#End Region '工程相关

#Region "自动切换"

    ''' <summary>
    ''' Table unit the auto-switch mode works on. Each CommitSwitchRngTable method sets it together
    ''' with autoRngSwitching and autoSwitchLoc.
    ''' </summary>
    Public autoSwitchType As TAD.AutoRngSwitchType

#End Region '自动切换

    ''' <summary>自动切换表格行列列</summary>
    Private Sub CommitSwitchRngTableColumns()
        ' Ribbon launches only announce the mode in the status bar, and they re-arm it on every
        ' call. The standalone path shows a mouse-following icon form instead.
        If created4mRibbon Then
            wdObj.StatusBar = My.Resources.TadStrings.msgSwitchTblColsOn
            autoRngSwitching = True
            autoSwitchType = TAD.AutoRngSwitchType.SwitchTableColumns
            autoSwitchLoc = wdObj.Selection.Range
        Else
            ' A second request while the icon form exists changes nothing, so the mode type and
            ' start location stay as first set.
            If IsNothing(autoSwitchRngForm) Then
                autoRngSwitching = True
                autoSwitchType = TAD.AutoRngSwitchType.SwitchTableColumns

                autoSwitchRngForm = New FormAlphaChannel
                autoSwitchRngForm.Show()
                autoSwitchRngForm.SetBitmap(My.Resources.z_switch_columns_32, 255, &H20, &H20)
                TadMoveFormWithMouse(autoSwitchRngForm)
                autoSwitchLoc = wdObj.Selection.Range
            End If
        End If
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>自动切换表格行列行</summary>
    Private Sub CommitSwitchRngTableRows()
        ' Same flow as CommitSwitchRngTableColumns; only the mode type, the message and the icon
        ' differ.
        If created4mRibbon Then
            wdObj.StatusBar = My.Resources.TadStrings.msgSwitchTblRowsOn
            autoRngSwitching = True
            autoSwitchType = TAD.AutoRngSwitchType.SwitchTableRows
            autoSwitchLoc = wdObj.Selection.Range
        Else
            If IsNothing(autoSwitchRngForm) Then
                autoRngSwitching = True
                autoSwitchType = TAD.AutoRngSwitchType.SwitchTableRows

                autoSwitchRngForm = New FormAlphaChannel
                autoSwitchRngForm.Show()
                autoSwitchRngForm.SetBitmap(My.Resources.z_switch_rows_32, 255, &H20, &H20)
                TadMoveFormWithMouse(autoSwitchRngForm)
                autoSwitchLoc = wdObj.Selection.Range
            End If
        End If
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>自动切换表格行列单元格</summary>
    Private Sub CommitSwitchRngTableCells()
        ' Same flow as CommitSwitchRngTableColumns, here for single cells.
        If created4mRibbon Then
            wdObj.StatusBar = My.Resources.TadStrings.msgSwitchTblCellsOn
            autoRngSwitching = True
            autoSwitchType = TAD.AutoRngSwitchType.SwitchTableCells
            autoSwitchLoc = wdObj.Selection.Range
        Else
            If IsNothing(autoSwitchRngForm) Then
                autoRngSwitching = True
                autoSwitchType = TAD.AutoRngSwitchType.SwitchTableCells

                autoSwitchRngForm = New FormAlphaChannel
                autoSwitchRngForm.Show()
                autoSwitchRngForm.SetBitmap(My.Resources.z_switch_cells_32, 255, &H20, &H20)
                TadMoveFormWithMouse(autoSwitchRngForm)
                autoSwitchLoc = wdObj.Selection.Range
            End If
        End If
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>
    ''' Pastes clipboard text as a rows by cols block, starting at the first cell of the selection,
    ''' and leaves that block selected.
    ''' </summary>
    Private Sub CommitPasteDataInTable()
        If Not Clipboard.ContainsText Then
            Dim msgPrmtWpsOrWd As String =
                If(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            TadShowMsg(My.Resources.TadStrings.msgCopyTblDataB4Paste, msgPrmtWpsOrWd, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
            Return
        End If

        Dim clpText As String = Clipboard.GetText()
        ' Splitting on CRLF with RemoveEmptyEntries drops the trailing line break and any blank
        ' rows. For example, a<tab>b<CRLF>c<tab>d<CRLF> gives two rows.
        Dim rowsOfdt As String() = clpText.Split(New String() {vbCrLf},
                                                 StringSplitOptions.RemoveEmptyEntries)
        Dim rows As Integer = rowsOfdt.Length
        Dim cols As Integer
        Dim cR As Integer = 0
        Dim modifiedClpText As String = ""
        For Each row As String In rowsOfdt
            ' Cells keep empty entries so that blank cells hold their place. Note that cols ends
            ' up as the cell count of the last row only.
            Dim cellsOfdt As String() = row.Split(New String() {vbTab},
                                                  StringSplitOptions.None)
            cols = cellsOfdt.Length
            Dim cC As Integer = 0
            For Each cell As String In cellsOfdt
                If cC < cols - 1 Then
                    modifiedClpText &= cell & vbTab
                Else
                    modifiedClpText &= cell
                End If
                cC += 1
            Next
            ' The rebuilt text has no trailing CRLF, so the example becomes a<tab>b<CRLF>c<tab>d,
            ' with rows = 2 and cols = 2.
            If cR < rows - 1 Then
                modifiedClpText &= vbCrLf
            End If
            cR += 1
        Next

        ' Stops before the clipboard is touched when the table cannot hold the block.
        If Not CheckTblCapacityAtSelection(rows, cols) Then Return

        ' The user's clipboard content is replaced by the rebuilt text.
        Clipboard.Clear()
        Clipboard.SetText(modifiedClpText)
        With wdObj.Selection
            ' Goes to the line start, then selects the first cell of the selection to anchor the
            ' block. For 2 rows by 3 columns, the selection is then extended right by 2 and down
            ' by 1.
            .HomeKey()
            Dim firstCell As Cell = .Cells.Item(1)
            firstCell.Select()
            If cols > 1 Then .MoveRight(WdUnits.wdCharacter, cols - 1, WdMovementType.wdExtend)
            If rows > 1 Then .MoveDown(WdUnits.wdLine, rows - 1, WdMovementType.wdExtend)
            .Paste()
            ' The same extension is repeated after pasting, so the pasted block ends up selected.
            firstCell.Select()
            If cols > 1 Then .MoveRight(WdUnits.wdCharacter, cols - 1, WdMovementType.wdExtend)
            If rows > 1 Then .MoveDown(WdUnits.wdLine, rows - 1, WdMovementType.wdExtend)
        End With
    End Sub

#Region "调整文献列表条目段落"

    ''' <summary>
    ''' Deletes the endnotes whose text paragraphs lie in the selection, and removes the surrounding
    ''' brackets when a citation stands alone.
    ''' </summary>
    Private Sub DelRefsEndNote()
        Dim arrRngsFNtRefToBeDeleted As New List(Of Endnote)
        Dim eNts As Endnotes
        Dim paragraph As Paragraph
        Dim paragraphs As Paragraphs

        'Text patterns to be used to test range text
        Dim pattern4Blank As Regex = New Regex("^\[" & ChrW(2) & "\]$")

        Dim rng As Range
        Dim sty As Style

        With wdObj.Selection
            paragraphs = .Paragraphs
            For Each paragraph In paragraphs
                sty = paragraph.Style
                ' Only paragraphs in the endnote-text style count, and only the first endnote of
                ' each paragraph is taken.
                If sty.NameLocal = snEndnoteText Then
                    eNts = paragraph.Range.Endnotes
                    If eNts.Count <> 0 Then arrRngsFNtRefToBeDeleted.Add(
                        paragraph.Range.Endnotes.Item(1))
                End If
            Next
        End With
        If arrRngsFNtRefToBeDeleted.Count <> 0 Then
            Dim msgPrmtWpsOrWd As String =
                If(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            Dim statMsg As String = My.Resources.TadStrings.sbarRefsItemDeleting
            If created4mRibbon Then
                wdObj.StatusBar = statMsg
            Else
                ' The progress form is shown only on the standalone path, which is why the loop
                ' below closes it only there.
                ShowPrgsForm(statMsg, 10, True, False)
            End If
            For Each eNt As Endnote In arrRngsFNtRefToBeDeleted
                ' A citation inside a merged run stops the whole deletion. Endnotes already
                ' deleted earlier in this loop stay deleted.
                If CheckEntInMergedConsec(eNt) Then
                    If Not created4mRibbon Then
                        prgsForm.Close()
                        DisposeFormAndEmptySpace(prgsForm)
                    End If
                    rngConsec.Select()
                    TadShowMsg(My.Resources.TadStrings.msgDeletingRefCRinConsec, msgPrmtWpsOrWd, MessageBoxButtons.OK,
                               MessageBoxIcon.Information, Me)
                    Return
                End If
                ' The reference is widened by one character each way. When the three characters
                ' are "[", the mark (ChrW(2)) and "]", the whole range is deleted so the empty
                ' brackets go too; otherwise only the endnote is removed.
                rng = eNt.Reference.Duplicate
                With rng
                    .MoveStart(WdUnits.wdCharacter, -1)
                    .MoveEnd(WdUnits.wdCharacter, 1)
                    If pattern4Blank.IsMatch(rng.Text) Then
                        .Delete()
                    Else
                        eNt.Delete()
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Citations of list entries are set to show the entry number, in superscript unless
    ''' RefStyleNormal, and updated. Merged runs keep their own codes.
    ''' </summary>
    Private Sub CommitRegulateRefCRs()
        If IsWdObjActive() = False Then Exit Sub
        If IsNothing(GetRngRefs()) Then
            TadShowMsg(My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            Exit Sub
        End If
        ' preTad and postTad bracket the run. postTad is reached even after an exception, because
        ' the Try block ends before it.
        preTad("TAD_RegulateRefCRs")
        Try
            ' ActiveDocument.Fields covers the fields of the main text story.
            For Each fld As Word.Field In wdObj.ActiveDocument.Fields
                Dim bmName As String = GetBmName4Fld(fld)
                ' Only REF fields pointing to bookmarks that start with "_TadItm" are handled.
                ' Names starting with "_TadItms" also begin with "_TadItm" and are excluded, so
                ' "_TadItm12" passes and "_TadItms3" is skipped.
                If fld.Type = Word.WdFieldType.wdFieldRef AndAlso bmName.StartsWith("_TadItm") AndAlso Not bmName.StartsWith("_TadItms") Then
                    ' Codes without a \# picture switch are rewritten to show the target's
                    ' paragraph number (\n) as a hyperlink (\h). Codes that contain \# keep their
                    ' text but are still updated.
                    If Not fld.Code.Text.Contains("\#") Then fld.Code.Text = " REF " & bmName & " \n \h "
                    fld.Update()
                    Dim r As Word.Range = fld.Result
                    SetOrUnsetFontSuperscript(r)
                End If
            Next
        Catch ex As Exception
            ' An error ends the loop at the failing field, and fields handled before it keep their
            ' changes.
            TadShowMsg(ex.Message, If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
        End Try
        postTad(True)
    End Sub
#End Region '调整文献列表

    Private Sub CommitDelRefs()
        ' Picks the deletion routine for list-paragraph references or for endnote references.
        If RefListPara Then DelRefsListPara() Else DelRefsEndNote()
    End Sub

    ''' <summary>指定范围是否在合并连续的文献引用</summary>
    Private Function IsConsecRefsMergedB4RefEditing(rng As Range) As Boolean
        ' Stores a copy of the argument in rngConsec as a side effect, so what follows does not
        ' move the caller's range.
        rngConsec = rng.Duplicate

#Region "尾注引用集合表域"

        ' Any empty-type field in the span counts as a merged run, and separators are then not
        ' checked.
        Dim fields As Fields = rngConsec.Fields
        If fields.Count <> 0 Then
            For Each field As Field In fields
                If field.Type = WdFieldType.wdFieldEmpty Then
                    Return True
                End If
            Next
        End If

#End Region '尾注引用集合表域

        ' Searching a duplicate matters because a successful Find.Execute redefines the searched
        ' range to the match, which would otherwise shrink rngConsec.
        Dim rngNew As Range = rngConsec.Duplicate

        ' WPS is searched for each separator in turn as literal text. Word gets the same four
        ' characters (comma, hyphen, full-width comma, em dash) in one wildcard class. With no
        ' match, the function falls through and returns the Boolean default, False.
        If wpsVersion Then
            With rngNew.Find
                .MatchByte = True
                .MatchWildcards = False
                .Text = ","
                If .Execute() Then
                    Return True
                Else
                    .Text = "-"
                    If .Execute() Then
                        Return True
                    Else
                        .Text = "，"
                        If .Execute() Then
                            Return True
                        Else
                            .Text = "—"
                            If .Execute() Then
                                Return True
                            End If
                        End If
                    End If
                End If
            End With
        Else
            With rngNew.Find
                .Text = "[,\-，—]"
                .MatchByte = False
                .MatchWildcards = True
                If .Execute Then
                    Return True
                End If
            End With
        End If
    End Function

    ''' <summary>指定范围是否在合并连续的文献引用</summary>
    Private Function IsConsecRefsMerged() As Boolean
        ' A cursor in endnote or footnote text is never treated as part of a merged run.
        If IsSelInEndnoteText() OrElse IsSelInFootnoteText() Then
            Return False
        Else
            ' Unlike the B4RefEditing variant, the span here comes from the selection, and
            ' rngConsec is overwritten even when the lookup returns Nothing.
            rngConsec = GetRngOfConsecRefs()
            If IsNothing(rngConsec) Then Return False
        End If

#Region "尾注引用集合表域"

        Dim fields As Fields = rngConsec.Fields
        If fields.Count <> 0 Then
            For Each field As Field In fields
                If field.Type = WdFieldType.wdFieldEmpty Then
                    Return True
                End If
            Next
        End If

#End Region '尾注引用集合表域

        Dim rngNew As Range = rngConsec.Duplicate

        If wpsVersion Then
            With rngNew.Find
                .MatchByte = True
                .MatchWildcards = False
                .Text = ","
                If .Execute() Then
                    Return True
                Else
                    .Text = "-"
                    If .Execute() Then
                        Return True
                    Else
                        .Text = "，"
                        If .Execute() Then
                            Return True
                        Else
                            .Text = "—"
                            If .Execute() Then
                                Return True
                            End If
                        End If
                    End If
                End If
            End With
        Else
            With rngNew.Find
                .Text = "[,\-，—]"
                .MatchByte = False
                .MatchWildcards = True
                If .Execute Then
                    Return True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Declared As Object, but each branch returns the Range from the routine for the matching
    ''' reference style and host.
    ''' </summary>
    Private Function GetRngOfConsecRefs4mRng(rng2 As Range) As Object
        If RefListPara Then
            Return GetRngOfConsecRefsListPara(rng2)
        Else
            If wpsVersion Then
                Return GetRngOfConsecRefsEndnoteWPS(rng2)
            Else
                Return GetRngOfConsecRefsEndnoteWord(rng2)
            End If
        End If
    End Function

    ''' <summary>
    ''' Same dispatch as GetRngOfConsecRefs4mRng, starting from the selection.
    ''' </summary>
    Private Function GetRngOfConsecRefs() As Range
        If RefListPara Then
            Return GetRngOfConsecRefsListPara(Nothing)
        Else
            If wpsVersion Then
                Return GetRngOfConsecRefsEndnoteWPS(Nothing)
            Else
                Return GetRngOfConsecRefsEndnoteWord(Nothing)
            End If
        End If
    End Function

    ''' <summary>获得连续的引文的范围(WPS Write)</summary>
    Private Function GetRngOfConsecRefsEndnoteWPS(Optional rng2 As Range = Nothing) As Range
        ' Seed-character tests: a single bracket, separator or mark (ChrW(2)); marks followed by a
        ' separator or bracket; or marks only.
        Dim pattern1Comma As Regex =
                New Regex("^[,\-，—\[\]" & ChrW(2) & "]$")
        Dim pattern2Comma As Regex =
                New Regex("^" & ChrW(2) & "*[,\-，—\[\]]$")
        Dim pattern3RefN As Regex =
                New Regex("^" & ChrW(2) & "+$")

        ' Growth tests for the span. comma has the separator first, dash has it last, comma2 has
        ' one separator with brackets or marks on both sides, and dash2 has no separator at all.
        Dim comma, dash, comma2, dash2 As Regex
        comma = New Regex("^[,\-，—][\[\]" & ChrW(2) & "]*$")
        dash = New Regex("^[\[\]" & ChrW(2) & "]*[,\-，—]$")
        comma2 = New Regex(
            "^[\[\]" & ChrW(2) & "]+[,\-，—][\[\]" & ChrW(2) & "]+$")
        dash2 = New Regex("^[\[\]" & ChrW(2) & "]+$")

        ' Final check: the span must open with "[" and close with "]".
        Dim patternRngOfOneRef As Regex = New Regex("^\[.+\]$")

        Dim rng As Range

        Dim getStart As Boolean = True
        Dim getEnd As Boolean = True

        Dim gotComma As Boolean
        Dim gotDash As Boolean
        Dim gotComma2 As Boolean

        Dim selText As String

        ' A passed-in range is reshaped in place. Selection.Range yields a separate object, so the
        ' selection itself does not move.
        If IsNothing(rng2) Then
            rng = wdObj.Selection.Range
        Else
            rng = rng2
        End If

        ' The search seeds on the single character after the start point.
        rng.Collapse(WdCollapseDirection.wdCollapseStart)
        rng.MoveEnd(WdUnits.wdCharacter, 1)

        selText = rng.Text
        If pattern1Comma.IsMatch(selText) OrElse pattern2Comma.IsMatch(
            selText) OrElse pattern3RefN.IsMatch(selText) Then
        Else
            Return Nothing
        End If

        ' Both ends grow by one character per pass. A side stops, and takes back its last step,
        ' once the text fails the test for its current state, so the span holds at most one
        ' separator. With m for ChrW(2), seeding on "," in a[m,m]. goes like this: "m," matches
        ' dash, and "m,m" matches comma2. Then "[m,m" and "[m,m]" still match, while "a[m,m]" and
        ' "[m,m]." fail, leaving "[m,m]".
        Do While getStart OrElse getEnd
            ' The start side also stops when it cannot move past the beginning of the story, which
            ' MoveStart signals by returning 0.
            If getStart AndAlso rng.MoveStart(WdUnits.wdCharacter, -1) = 0 Then getStart = False
            If getStart Then
                selText = rng.Text
                If gotComma2 Then
                    If Not comma2.IsMatch(selText) Then
                        getStart = False
                        rng.MoveStart(WdUnits.wdCharacter, 1)
                    End If
                ElseIf gotComma Then
                    If comma2.IsMatch(selText) Then
                        gotComma2 = True
                    Else
                        getStart = False
                        rng.MoveStart(WdUnits.wdCharacter, 1)
                    End If
                ElseIf gotDash Then
                    If Not dash.IsMatch(selText) Then
                        getStart = False
                        rng.MoveStart(WdUnits.wdCharacter, 1)
                    End If
                ElseIf comma.IsMatch(selText) Then
                    gotComma = True
                ElseIf dash.IsMatch(selText) Then
                    gotDash = True
                ElseIf Not dash2.IsMatch(selText) Then
                    getStart = False
                    rng.MoveStart(WdUnits.wdCharacter, 1)
                End If
            End If
            If getEnd Then
                rng.MoveEnd(WdUnits.wdCharacter, 1)
                selText = rng.Text
                If gotComma2 Then
                    If Not comma2.IsMatch(selText) Then
                        getEnd = False
                        rng.MoveEnd(WdUnits.wdCharacter, -1)
                    End If
                ElseIf gotDash Then
                    If comma2.IsMatch(selText) Then
                        gotComma2 = True
                    Else
                        getEnd = False
                        rng.MoveEnd(WdUnits.wdCharacter, -1)
                    End If
                ElseIf gotComma Then
                    If Not comma.IsMatch(selText) Then
                        getEnd = False
                        rng.MoveEnd(WdUnits.wdCharacter, -1)
                    End If
                ElseIf dash.IsMatch(selText) Then
                    gotDash = True
                ElseIf comma.IsMatch(selText) Then
                    gotComma = True
                ElseIf Not dash2.IsMatch(selText) Then
                    getEnd = False
                    rng.MoveEnd(WdUnits.wdCharacter, -1)
                End If
            End If
        Loop

        selText = rng.Text

        If Not patternRngOfOneRef.IsMatch(selText) Then Return Nothing

        ' A run needs two or more endnotes, so "[m]" alone gives Nothing.
        If rng.Endnotes.Count < 2 Then
            Return Nothing
        Else
            Return rng
        End If
    End Function
End Class
