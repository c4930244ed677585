' Inserts numbered captions next to figures, tables and equations in the active Word or WPS
' document, driven by the current selection. InsertFigCaption and InsertTabCaption branch on what
' the selection holds: inline pictures, floating shapes, tables or just a cursor. For each object
' they select it, format its paragraph, set spacing through SetSpacingForFig or SetSpacingForTab,
' then call CreateCaptionForFigAndTab once, or twice through the CreateDoubleCaptions helpers for
' bilingual captions. Those helpers rely on the selection moving between calls, so they re-select
' the object before the second caption and then call DelSpaceBtwBilinCap on the paragraph left
' under the cursor. InsertEquCaption handles caret-only cases first and otherwise walks the
' selected paragraphs one by one.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Text.RegularExpressions

Partial Public Class MainForm
    Inherits Form

    '是否使用WPS版
    '自动插入图表的序号和标题
    Private autoCapInserting As Boolean
    '由“图或表两个题注连续插入”更名为“原位插入题注”
    Private tabCapContiInserting As Boolean
    ''' <summary>
    ''' Captions every picture, floating shape or layout table in the selection using the figure
    ''' parameters CapParsForFig, CapParsForFigCur and BilinForFig; with no such object it inserts a
    ''' caption at the cursor.
    ''' </summary>
    Private Sub InsertFigCaption()
        ' Does nothing at all when IsWdObjActive reports false.
        If Not IsWdObjActive() Then
            Exit Sub
        End If
        With wdObj.Selection
            ' The range is taken before any object is selected, because each fig.Select() and
            ' caption call below moves the selection while the loops still walk the objects of
            ' this range.
            Dim selRng As Word.Range = .Range
            ' Branches are tried in order, so a selection holding inline pictures is handled only
            ' as pictures even if it also contains shapes or tables.
            If selRng.InlineShapes.Count <> 0 Then
                With selRng.InlineShapes
                    Dim spacingAfter As Single
                    For Each fig As Word.InlineShape In selRng.InlineShapes
                        ' Resizing happens only when AutoChangePicSize is set: with both flags the
                        ' aspect ratio is unlocked and both sides are forced; with one flag the
                        ' ratio stays locked so the other side scales. For example, a height of 5
                        ' cm becomes about 141.7 points through CentimetersToPoints. With neither
                        ' flag, the size is left as is.
                        If AutoChangePicSize Then
                            If ChangePicHeight AndAlso ChangePicWidth Then
                                fig.LockAspectRatio = MsoTriState.msoFalse
                                fig.Height = wdObj.CentimetersToPoints(CSng(PicSize.height))
                                fig.Width = wdObj.CentimetersToPoints(CSng(PicSize.width))
                            ElseIf ChangePicHeight AndAlso Not ChangePicWidth Then
                                fig.LockAspectRatio = MsoTriState.msoTrue
                                fig.Height = wdObj.CentimetersToPoints(CSng(PicSize.height))
                            ElseIf Not ChangePicHeight AndAlso ChangePicWidth Then
                                fig.LockAspectRatio = MsoTriState.msoTrue
                                fig.Width = wdObj.CentimetersToPoints(CSng(PicSize.width))
                            End If
                        End If
                        ' The picture is selected so the paragraph format below and the caption
                        ' helpers act on the picture's own paragraph.
                        fig.Select()
                        With wdObj.Selection.ParagraphFormat
                            .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                            .CharacterUnitFirstLineIndent = 0
                            .FirstLineIndent = wdObj.CentimetersToPoints(0)
                            ' The current line spacing is read and written back under the "at
                            ' least" rule, so the line can grow to the picture's height while
                            ' keeping the same minimum value.
                            spacingAfter = .LineSpacing
                            .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceAtLeast
                            .LineSpacing = spacingAfter
                        End With
                        If BilinForFig.isBilin Then
                            ' In bilingual mode, spacing is set only when both captions sit on the
                            ' same side of the picture and the picture is not part of a
                            ' multi-figure layout.
                            If (Not MultiFigLayouting) AndAlso CheckDoubleCaptionsOnSameSide(CapParsForFig) Then
                                SetSpacingForFig(CapParsForFig, CapParsForFigCur)
                            End If
                            CreateDoubleCaptionsForFig(CapParsForFig, BilinForFig, fig)
                        Else
                            If Not MultiFigLayouting Then
                                SetSpacingForFig(CapParsForFig, CapParsForFigCur)
                            End If
                            CreateCaptionForFigAndTab(CapParsForFig, CapParsForFigCur)
                        End If
                        ' In a multi-figure layout the picture lies in a table, so the spacing is
                        ' applied to that table, and the cursor is collapsed past it and moved
                        ' back two characters. Any exception here, for example when the selection
                        ' has no table, is swallowed and the loop continues.
                        If MultiFigLayouting Then
                            Try
                                With wdObj.Selection
                                    .Tables(1).Select()
                                    SetSpacingForTab(CapParsForFig, CapParsForFigCur)
                                    .Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                                    .MoveLeft(Word.WdUnits.wdCharacter, 2)
                                End With
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                End With
            ElseIf selRng.ShapeRange.Count <> 0 AndAlso Not wpsVersion Then
                Dim shapeCol As New List(Of Word.Shape)
                Dim captionShapes As New List(Of Word.Shape)
                With selRng.ShapeRange
                    For Each fig As Word.Shape In selRng.ShapeRange
                        If AutoChangePicSize Then
                            If ChangePicHeight AndAlso ChangePicWidth Then
                                fig.LockAspectRatio = MsoTriState.msoFalse
                                fig.Height = wdObj.CentimetersToPoints(CSng(PicSize.height))
                                fig.Width = wdObj.CentimetersToPoints(CSng(PicSize.width))
                            ElseIf ChangePicHeight AndAlso Not ChangePicWidth Then
                                fig.LockAspectRatio = MsoTriState.msoTrue
                                fig.Height = wdObj.CentimetersToPoints(CSng(PicSize.height))
                            ElseIf Not ChangePicHeight AndAlso ChangePicWidth Then
                                fig.LockAspectRatio = MsoTriState.msoTrue
                                fig.Width = wdObj.CentimetersToPoints(CSng(PicSize.width))
                            End If
                        End If
                        shapeCol.Add(fig)
                        fig.Select()
                        If BilinForFig.isBilin Then
                            CreateDoubleCaptionsForShaWord(CapParsForFig, BilinForFig, captionShapes)
                        Else
                            CreateCaptionsForShaWord(CapParsForFig, CapParsForFigCur, captionShapes)
                        End If
                    Next
                End With
                ' shapeCol and captionShapes are paired by index. captionShapes must hold one caption shape
                ' for each entry of shapeCol, in the same order, or a shape gets grouped with the
                ' wrong caption or the index runs past the list. Select(True) starts a new
                ' selection and Select(False) adds the caption to it, so each group holds exactly
                ' one shape and its caption.
                Dim shaNum = shapeCol.Count
                Dim i As Integer
                With wdObj.Selection
                    For i = 0 To shaNum - 1
                        shapeCol(i).Select(True)
                        captionShapes(i).Select(False)
                        .ShapeRange.Group()
                    Next
                End With
            ElseIf selRng.Tables.Count <> 0 AndAlso MultiFigLayouting Then
                With selRng.Tables
                    For Each tbl As Word.Table In selRng.Tables
                        tbl.Select()
                        tbl.Rows.Alignment = Word.WdRowAlignment.wdAlignRowCenter
                        If BilinForFig.isBilin Then
                            If CheckDoubleCaptionsOnSameSide(CapParsForFig) Then
                                SetSpacingForTab(CapParsForFig, CapParsForFigCur)
                            End If
                            ' WPS and Word get different helpers because they order the two
                            ' captions differently.
                            If wpsVersion Then
                                CreateDoubleCaptionsForTabWPS(CapParsForFig, BilinForFig, tbl)
                            Else
                                CreateDoubleCaptionsForTabWord(CapParsForFig, BilinForFig, tbl)
                            End If
                        Else
                            SetSpacingForTab(CapParsForFig, CapParsForFigCur)
                            CreateCaptionForFigAndTab(CapParsForFig, CapParsForFigCur)
                        End If
                    Next
                End With
            Else
                With wdObj.Selection
                    ' At a bare cursor, a caption is inserted only when the selection touches no
                    ' table and no equation; otherwise nothing happens.
                    If .Tables.Count = 0 AndAlso .OMaths.Count = 0 Then
                        If BilinForFig.isBilin Then
                            CreateDoubleCaptionsAtCursor(CapParsForFig, BilinForFig)
                        Else
                            CreateCaptionForFigAndTab(CapParsForFig, CapParsForFigCur)
                        End If
                    End If
                End With
            End If
        End With
    End Sub

    Private Sub btnTabCaption_Click(sender As Object, e As EventArgs) Handles btnTabCaption.Click
        CommitTabCaption()
    End Sub
    ''' <summary>
    ''' Mirrors InsertFigCaption with the table parameters CapParsForTab, CapParsForTabCur and
    ''' BilinForTab, but without resizing pictures and without the multi-figure layout branches.
    ''' </summary>
    Friend Sub InsertTabCaption()
        If Not IsWdObjActive() Then
            Exit Sub
        End If
        With wdObj.Selection
            Dim selRng As Word.Range = .Range
            ' Tables and inline pictures are handled by two independent Ifs, so a selection
            ' holding both gets captions for each kind in one call.
            If selRng.Tables.Count <> 0 OrElse selRng.InlineShapes.Count <> 0 Then
                If selRng.Tables.Count <> 0 Then
                    With selRng.Tables
                        For Each tbl As Word.Table In selRng.Tables
                            tbl.Select()
                            tbl.Rows.Alignment = Word.WdRowAlignment.wdAlignRowCenter
                            If BilinForTab.isBilin Then
                                If CheckDoubleCaptionsOnSameSide(CapParsForTab) Then
                                    SetSpacingForTab(CapParsForTab, CapParsForTabCur)
                                End If
                                If wpsVersion Then
                                    CreateDoubleCaptionsForTabWPS(CapParsForTab, BilinForTab, tbl)
                                Else
                                    CreateDoubleCaptionsForTabWord(CapParsForTab, BilinForTab, tbl)
                                End If
                            Else
                                ' Unlike the figure path, single table captions always get their
                                ' spacing set.
                                SetSpacingForTab(CapParsForTab, CapParsForTabCur)
                                CreateCaptionForFigAndTab(CapParsForTab, CapParsForTabCur)
                            End If
                        Next
                    End With
                End If
                If selRng.InlineShapes.Count <> 0 Then
                    With selRng.InlineShapes
                        Dim spacingAfter As Single
                        For Each pic As Word.InlineShape In selRng.InlineShapes
                            ' Inline pictures here receive table captions, with the same centring
                            ' and "at least" line spacing as in InsertFigCaption.
                            pic.Select()
                            With wdObj.Selection.ParagraphFormat
                                .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                                .CharacterUnitFirstLineIndent = 0
                                .FirstLineIndent = wdObj.CentimetersToPoints(0)
                                spacingAfter = .LineSpacing
                                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceAtLeast
                                .LineSpacing = spacingAfter
                            End With
                            If BilinForTab.isBilin Then
                                If CheckDoubleCaptionsOnSameSide(CapParsForTab) Then
                                    SetSpacingForFig(CapParsForTab, CapParsForTabCur)
                                End If
                                CreateDoubleCaptionsForFig(CapParsForTab, BilinForTab, pic)
                            Else
                                SetSpacingForFig(CapParsForTab, CapParsForTabCur)
                                CreateCaptionForFigAndTab(CapParsForTab, CapParsForTabCur)
                            End If
                        Next
                    End With
                End If
            Else
                With wdObj.Selection
                    ' This branch is reached only when the selection holds no table, so only an
                    ' equation in the selection prevents a caption here.
                    If .OMaths.Count = 0 Then
                        If BilinForTab.isBilin Then
                            CreateDoubleCaptionsAtCursor(CapParsForTab, BilinForTab)
                        Else
                            CreateCaptionForFigAndTab(CapParsForTab, CapParsForTabCur)
                        End If
                    End If
                End With
            End If
        End With
    End Sub

    Private Sub btnEquCaption_Click(sender As Object, e As EventArgs) Handles btnEquCaption.Click
        CommitEquCaption()
    End Sub
    ''' <summary>
    ''' Handles caret-only selections in the If chain below, each case ending the method; a range
    ''' selection, or a caret matching no case, is captioned paragraph by paragraph in the loop.
    ''' </summary>
    Friend Sub InsertEquCaption()
        If Not IsWdObjActive() Then
            Exit Sub
        End If

        Dim eachPara As Word.Paragraph
        With wdObj.Selection
            ' Caret in a non-empty paragraph that holds an equation gets the standard equation
            ' caption.
            If .Start = .End AndAlso Not CheckEmptyPara(.Paragraphs(1)) AndAlso .OMaths.Count <> 0 Then
                CreateCaptionForEqu(CapParsForEqu)
                Exit Sub
            ' Caret in a non-empty paragraph with no equation (the previous case failed) and no
            ' table uses CreateCaptionForEqu3.
            ElseIf .Start = .End AndAlso Not CheckEmptyPara(.Paragraphs(1)) AndAlso .Tables.Count = 0 Then
                CreateCaptionForEqu3(CapParsForEqu)
                Exit Sub
            ' Any caret inside a table not caught above goes to CreateCaptionForEqu2, whether or
            ' not its paragraph is empty.
            ElseIf .Start = .End AndAlso .Tables.Count <> 0 Then
                CreateCaptionForEqu2(CapParsForEqu)
                Exit Sub
            ElseIf .Start = .End AndAlso CheckEmptyPara(.Paragraphs(1)) AndAlso .OMaths.Count <> 0 Then
                Dim delSignleOMaChar As Boolean = False
                ' When the next paragraph is in a table, a paragraph mark is added first; the flag
                ' makes sure the single character Delete after captioning removes it again.
                If CheckNextParaInTbl() Then
                    InsertParaSignAtCurParaEnd()
                    delSignleOMaChar = True
                End If
                CreateCaptionForEqu(CapParsForEqu)
                If delSignleOMaChar Then
                    .Delete(Word.WdUnits.wdCharacter, 1)
                End If
                Exit Sub
            ElseIf .Start = .End AndAlso CheckEmptyPara(.Paragraphs(1)) AndAlso .OMaths.Count = 0 AndAlso .Tables.Count <> 0 Then
                CreateCaptionForEqu3(CapParsForEqu)
                Exit Sub
            End If
            ' The paragraphs are taken before the collapse, so they still cover the whole
            ' selection.
            Dim selParas As Word.Paragraphs = .Range.Paragraphs
            '将选择光标移到选区末尾，防止创建公式题注行应用列表模板时，光标所在位置如果处于列表中会自动把前面的编号也选中
            .Collapse(Word.WdCollapseDirection.wdCollapseEnd)
            Dim paraNum As Integer = selParas.Count()
            ' idxOfPara counts every visited paragraph, empty ones included, so it equals paraNum
            ' only on the last paragraph.
            Dim idxOfPara As Integer = 0
            Dim stOfEqu As Word.Style
            Dim selRng As Word.Range
            For Each eachPara In selParas
                stOfEqu = eachPara.Style
                selRng = eachPara.Range
                ' A paragraph holding only its mark is skipped without a caption.
                If selRng.Text = Chr(13) Then
                    idxOfPara = idxOfPara + 1
                    Continue For
                End If
                ' Outline level 10 is Word's body-text level. A heading paragraph stops the whole
                ' loop with a message, and captions already made for earlier paragraphs stay.
                If eachPara.OutlineLevel <> 10 Then
                    TadShowMsg(My.Resources.TadStrings.msgInsertEquCapOutlineLvlLt10, My.Resources.TadStrings.msgNoteWord, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
                    Exit Sub
                End If
                ' A paragraph inside a table of more than one cell also stops the loop; a
                ' single-cell table is accepted.
                If Not CheckSelNotInMultiCellsTbl(selRng) Then
                    TadShowMsg(My.Resources.TadStrings.msgInsertEquCapInTable, My.Resources.TadStrings.msgNoteWord, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
                    Exit Sub
                End If
                eachPara.Range.Select()
                idxOfPara = idxOfPara + 1
                Dim postInsertMaths As Boolean = False
                ' Only the last selected paragraph gets the temporary paragraph mark, and only
                ' when the paragraph after it is in a table.
                If idxOfPara = paraNum AndAlso CheckNextParaInTbl() Then
                    InsertParaSignAtCurParaEnd()
                    postInsertMaths = True
                End If
                CreateCaptionForEqu(CapParsForEqu)
                If postInsertMaths Then
                    .Delete(Word.WdUnits.wdCharacter, 1)
                End If
                ' With autoCapInserting set in Word, the first equation of the previous table from
                ' the cursor is reselected after captioning.
                If autoCapInserting AndAlso Not wpsVersion Then
                    .Previous(Word.WdUnits.wdTable).OMaths(1).Range.Select()
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the range has no table or its first table has a single cell. A 1×1 table
    ''' gives True; a 2×3 table has 6 cells and gives False.
    ''' </summary>
    Private Function CheckSelNotInMultiCellsTbl(rng As Word.Range) As Boolean
        If rng.Tables.Count <> 0 Then
            Dim TblContainSelRng As Word.Table = rng.Tables(1)
            If TblContainSelRng.Range.Cells.Count > 1 Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Acts on the paragraph holding the selection and the one after it, so callers must leave the
    ''' cursor on the upper caption. Both spacings are zeroed only when bilin.delSpace is set.
    ''' </summary>
    Private Sub DelSpaceBtwBilinCap(bilin As ModTypeDef.BilinForFigAndTab)
        Dim firstPara As Word.Paragraph = wdObj.Selection.Paragraphs(1)
        Dim nextPara As Word.Paragraph = firstPara.Next()
        If bilin.delSpace Then
            firstPara.SpaceAfter = 0
            nextPara.SpaceBefore = 0
        End If
    End Sub
    ''' <summary>
    ''' (idx+1) Mod 2 picks the other label, so 0 gives 1 and 1 gives 0. The second label's caption
    ''' is made first; then a paragraph break is typed at line start and the cursor moves up onto
    ''' the new empty line, so the first label ends above the second.
    ''' </summary>
    Private Sub CreateDoubleCaptionsAtCursor(capPars() As ModTypeDef.CaptionParamsForFigAndTab, bilin As ModTypeDef.BilinForFigAndTab)
        Dim idxOfLabel1 As Integer = bilin.idxLbl1
        Dim idxOfLabel2 As Integer = (idxOfLabel1 + 1) Mod 2
        With wdObj.Selection
            CreateCaptionForFigAndTab(capPars, idxOfLabel2)
            ' In in-place mode, a space is typed after each caption.
            If tabCapContiInserting Then .TypeText(" ")
            .HomeKey(Word.WdUnits.wdLine)
            .TypeParagraph()
            .MoveUp(Word.WdUnits.wdLine, 1)
            CreateCaptionForFigAndTab(capPars, idxOfLabel1)
            If tabCapContiInserting Then .TypeText(" ")
        End With
        DelSpaceBtwBilinCap(bilin)
    End Sub

    'NOTE: 允许图片双题注在不同位置，能适应上下型环绕，但是上下型环绕没有保存间距设置
    Private Sub CreateDoubleCaptionsForTabWPS(capPars() As ModTypeDef.CaptionParamsForFigAndTab, bilin As ModTypeDef.BilinForFigAndTab, tbl As Word.Table)
        With wdObj.Selection
            Dim sameSide As Boolean
            ' GetIndicesCapLbl returns two label indices and fills sameSide.
            Dim idxOfLabel() As Integer = GetIndicesCapLbl(capPars, bilin, sameSide)
            ' On the same side, label 1 is created before label 0; otherwise label 0 goes first.
            ' The table is re-selected in between because creating a caption moves the selection
            ' off it.
            If sameSide Then
                CreateCaptionForFigAndTab(capPars, idxOfLabel(1))
                tbl.Select()
                CreateCaptionForFigAndTab(capPars, idxOfLabel(0))
            Else
                CreateCaptionForFigAndTab(capPars, idxOfLabel(0))
                tbl.Select()
                CreateCaptionForFigAndTab(capPars, idxOfLabel(1))
            End If
        End With
        DelSpaceBtwBilinCap(bilin)
    End Sub
    ''' <summary>
    ''' Always creates label 0, re-selects the table, then creates label 1.
    ''' </summary>
    Private Sub CreateDoubleCaptionsForTabWord(capPars() As ModTypeDef.CaptionParamsForFigAndTab, bilin As ModTypeDef.BilinForFigAndTab, tbl As Word.Table)
        Dim sameSide As Boolean
        Dim idxOfLabel() As Integer = GetIndicesCapLbl(capPars, bilin, sameSide)

        CreateCaptionForFigAndTab(capPars, idxOfLabel(0))
        tbl.Select()
        CreateCaptionForFigAndTab(capPars, idxOfLabel(1))
        ' When both captions share a side, the cursor moves to the end of the line above, so
        ' DelSpaceBtwBilinCap works on the first of the two caption paragraphs.
        If sameSide Then
            With wdObj.Selection
                .MoveUp(Word.WdUnits.wdLine, 1)
                .EndKey(Word.WdUnits.wdLine)
            End With
        End If
        DelSpaceBtwBilinCap(bilin)
    End Sub
    ''' <summary>
    ''' Same sequence as CreateDoubleCaptionsForTabWord, but re-selects an inline picture between
    ''' the two captions.
    ''' </summary>
    Private Sub CreateDoubleCaptionsForFig(capPars() As ModTypeDef.CaptionParamsForFigAndTab, bilin As ModTypeDef.BilinForFigAndTab, fig As Word.InlineShape)
        Dim sameSide As Boolean
        Dim idxOfLabel() As Integer = GetIndicesCapLbl(capPars, bilin, sameSide)
        CreateCaptionForFigAndTab(capPars, idxOfLabel(0))
        fig.Select()
        CreateCaptionForFigAndTab(capPars, idxOfLabel(1))
        If sameSide Then
            With wdObj.Selection
                .MoveUp(Word.WdUnits.wdLine, 1)
                .EndKey(Word.WdUnits.wdLine)
            End With
        End If
        DelSpaceBtwBilinCap(bilin)
    End Sub
    ''' <summary>
    ''' When both captions are above (pos 1), the paragraph before the table gets 12 pt space after;
    ''' when both are below (pos 0), the paragraph after it gets 12 pt space before; mixed sides
    ''' change nothing.
    ''' </summary>
    Private Sub AdjustSpaceForFigAndTab4Bilin(capPars() As ModTypeDef.CaptionParamsForFigAndTab, tbl As Word.Table)
        With tbl.Range.Paragraphs
            If capPars(0).pos = 1 AndAlso capPars(1).pos = 1 Then
                '原先此处用的是Paragraphs(1).Previous()
                '存在问题，应该是.Paragraphs(1)定位到表格所在段落之后的段落，修改之
                .First.Previous().SpaceAfter = 12
            ElseIf capPars(0).pos = 0 AndAlso capPars(1).pos = 0 Then
                .Last.Next.SpaceBefore = 12
            End If
        End With
    End Sub
    ''' <summary>
    ''' Selection-based form of the overload above: it sets 12 pt before or after the selection's
    ''' paragraph by the same pos rules.
    ''' </summary>
    Private Sub AdjustSpaceForFigAndTab4Bilin(capPars() As ModTypeDef.CaptionParamsForFigAndTab)
        With wdObj.Selection.Paragraphs(1)
            If capPars(0).pos = 1 AndAlso capPars(1).pos = 1 Then
                .SpaceBefore = 12
            ElseIf capPars(0).pos = 0 AndAlso capPars(1).pos = 0 Then
                .SpaceAfter = 12
            End If
        End With
    End Sub
    ''' <summary>
    ''' Single-caption form: any nonzero pos puts 12 pt after the paragraph before the table, and
    ''' pos 0 puts 12 pt before the paragraph after it.
    ''' </summary>
    Private Sub AdjustSpaceForFigAndTab(capPars() As ModTypeDef.CaptionParamsForFigAndTab, capParsCur As Integer, tbl As Word.Table)
        With tbl.Range.Paragraphs
            If capPars(capParsCur).pos <> 0 Then
                '参上
                .First.Previous().SpaceAfter = 12
            Else
                '参下
                .Last.Next.SpaceBefore = 12
            End If
        End With

    End Sub
    ''' <summary>
    ''' Selection-based single-caption form: a nonzero pos sets 12 pt before and pos 0 sets 12 pt
    ''' after on the selection's paragraph.
    ''' </summary>
    Private Sub AdjustSpaceForFigAndTab(capPars() As ModTypeDef.CaptionParamsForFigAndTab, capParsCur As Integer)
        With wdObj.Selection.Paragraphs(1)
            If capPars(capParsCur).pos <> 0 Then
                '参上
                .SpaceBefore = 12
            Else
                '参下
                .SpaceAfter = 12
            End If
        End With
    End Sub
    Private Sub AdjustCursorLocAfterFigCapBilin()
        If CapParsForFig(0).pos <> CapParsForFig(1).pos Then
            Exit Sub
        End If
    End Sub

    '将题注正则表达式格式的脚注转换为标准脚注格式：###*20+1*10一>VbTab*20+#*10
    Private Function ConvertTrailing(trailing As String) As String
        ' Accepts four whole-string forms built from the textSpace and textTab resource tokens:
        ' one token with a count, or space then tab, or tab then space, joined by "+". Example: a
        ' spec of the space token with count 2, "+", then the tab token with count 1 yields two
        ' spaces followed by one tab. A string matching no form is returned unchanged.
        Dim singleSpaceNum As Integer
        Dim singleTabNum As Integer
        Dim spaceStr() As String
        Dim spaceNum As Integer
        Dim tabNum As Integer
        Dim tabStr() As String

        ' The patterns are anchored at both ends, so extra text anywhere makes the input fall
        ' through unchanged.
        Dim singleSpaceExpression As New Regex("^" & My.Resources.TadStrings.textSpace & "\*\d+$")
        Dim singleTabExpression As New Regex("^" & My.Resources.TadStrings.textTab & "\*\d+$")
        Dim spaceTabExpression As New Regex("^" & My.Resources.TadStrings.textSpace & "\*\d+\+" & My.Resources.TadStrings.textTab & "\*\d+$")
        Dim tabSpaceExpression As New Regex("^" & My.Resources.TadStrings.textTab & "\*\d+\+" & My.Resources.TadStrings.textSpace & "\*\d+$")
        Dim idx As Integer
        Dim trailStart As String = ""
        If singleSpaceExpression.IsMatch(trailing) Then
            ' Splitting on "*" gives the token then the count, so element 1 is the count.
            Dim singleSpaceNumArr() As String = trailing.Split(New String() {"*"}, StringSplitOptions.RemoveEmptyEntries)
            ' A count written exactly as "1" returns the cboTextSpace resource text instead of a
            ' single space; "01" skips this check and yields one literal space.
            If singleSpaceNumArr(1) = "1" Then
                Return My.Resources.TadStrings.cboTextSpace
            End If
            ' Integer.Parse throws OverflowException for a digit string beyond Integer range; a
            ' count of 0 gives an empty result.
            singleSpaceNum = Integer.Parse(singleSpaceNumArr(1))
            For idx = 1 To singleSpaceNum
                trailStart = trailStart & " "
            Next
        ElseIf singleTabExpression.IsMatch(trailing) Then
            Dim singleTabNumArr() As String = trailing.Split(New String() {"*"}, StringSplitOptions.RemoveEmptyEntries)
            If singleTabNumArr(1) = "1" Then
                Return My.Resources.TadStrings.cboTextTab
            End If
            singleTabNum = Integer.Parse(singleTabNumArr(1))
            For idx = 1 To singleTabNum
                trailStart = trailStart & vbTab
            Next
        ElseIf spaceTabExpression.IsMatch(trailing) Then
            ' The "+" split separates the two parts, then each part is split on "*" to get its
            ' count.
            Dim spaceTabArr() As String = trailing.Split(New String() {"+"}, StringSplitOptions.RemoveEmptyEntries)
            spaceStr = spaceTabArr(0).Split(New String() {"*"}, StringSplitOptions.RemoveEmptyEntries)
            tabStr = spaceTabArr(1).Split(New String() {"*"}, StringSplitOptions.RemoveEmptyEntries)
            spaceNum = Integer.Parse(spaceStr(1))
            tabNum = Integer.Parse(tabStr(1))
            For idx = 1 To spaceNum
                trailStart = trailStart & " "
            Next
            For idx = 1 To tabNum
                trailStart = trailStart & vbTab
            Next
        ElseIf tabSpaceExpression.IsMatch(trailing) Then
            Dim tabSpaceArr() As String = trailing.Split(New String() {"+"}, StringSplitOptions.RemoveEmptyEntries)
            tabStr = tabSpaceArr(0).Split(New String() {"*"}, StringSplitOptions.RemoveEmptyEntries)
            spaceStr = tabSpaceArr(1).Split(New String() {"*"}, StringSplitOptions.RemoveEmptyEntries)
            tabNum = Integer.Parse(tabStr(1))
            spaceNum = Integer.Parse(spaceStr(1))
            For idx = 1 To tabNum
                trailStart = trailStart & vbTab
            Next
            For idx = 1 To spaceNum
                trailStart = trailStart & " "
            Next
        Else
            trailStart = trailing
        End If
        Return trailStart
    End Function

    '检查双题注是否在同一侧
    Private Function CheckDoubleCaptionsOnSameSide(capPars() As ModTypeDef.CaptionParamsForFigAndTab) As Boolean
        ' Compares only the first two entries, so capPars must hold at least two.
        If capPars(0).pos = capPars(1).pos Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Spacing is put on the neighbouring paragraph: with pos 0 the next paragraph gets
    ''' spaceBefore; otherwise the previous paragraph gets spaceAfter.
    ''' </summary>
    Private Sub SetSpacingForTab(capPars() As ModTypeDef.CaptionParamsForFigAndTab, capParsCur As Integer)
        Dim nextPara As Word.Range
        With capPars(capParsCur)
            If .pos = 0 Then
                '要在对象之后插入表格标题，最后一个段落标记中的格式即为对象/表格的新格式，但为了方便，
                '插入表格标题时需要移到下一段落(下段的标题已位于表格上方，故需调整与上段的间距)，故应该设置下段的格式
                nextPara = wdObj.Selection.Next(Word.WdUnits.wdParagraph, 1)
                ' Next and Previous return Nothing at the edge of the document, in which case no
                ' spacing is set.
                If Not IsNothing(nextPara) Then
                    SetSpacingBefore(nextPara.ParagraphFormat, .spaceBeforeValue, .spaceBeforeUnit)
                End If
            Else
                '要在对象之前插入标题，原先第一个段落标记中的格式即为对象/表格的新格式，但前移后该第一个段落标记
                '位于对象下面，非对象的新格式，故应设置上段的段后间距
                nextPara = wdObj.Selection.Previous(Word.WdUnits.wdParagraph, 1)
                If Not IsNothing(nextPara) Then
                    SetSpacingAfter(nextPara.ParagraphFormat, .spaceAfterValue, .spaceAfterUnit)
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Unlike SetSpacingForTab, this writes to the selection's own paragraph and crosses the
    ''' values: with pos 0 the spaceBefore settings become space after, and otherwise the spaceAfter
    ''' settings become space before.
    ''' </summary>
    Private Sub SetSpacingForFig(capPars() As ModTypeDef.CaptionParamsForFigAndTab, capParsCur As Integer)
        With capPars(capParsCur)
            If .pos = 0 Then
                '要在对象之后插入表格标题，最后一个段落标记中的格式即为对象/表格的新格式，但为了方便，
                '插入表格标题时需要移到下一段落(下段的标题已位于表格上方，故需调整与上段的间距)，故应该设置下段的格式
                SetSpacingAfter(wdObj.Selection.ParagraphFormat, .spaceBeforeValue, .spaceBeforeUnit)
            Else
                '要在对象之前插入标题，原先第一个段落标记中的格式即为对象/表格的新格式，但前移后该第一个段落标记
                '位于对象下面，非对象的新格式，故应设置上段的段后间距
                SetSpacingBefore(wdObj.Selection.ParagraphFormat, .spaceAfterValue, .spaceAfterUnit)
            End If
        End With
    End Sub
    '挪用MainForm(Module)的CreateStyle4Caption成员过程，设置所需的参数，调用之
    Private Sub CreateStyle4Caption(doc As Word.Document, styleName As String, capPars As ModTypeDef.CaptionParams, afn As String, wfn As String)
        ' A fresh ThesisParaStyle2 is filled from capPars and passed on to ModifyStyle4Caption,
        ' with wfn given before afn.
        Dim pS2 As New ModTypeDef.ThesisParaStyle2
        UpdateStyle4TpsCaption(pS2, capPars)
        ModifyStyle4Caption(doc, styleName, wfn, afn, pS2)
    End Sub
End Class
