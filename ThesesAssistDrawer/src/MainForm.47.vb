Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Where reference editing began, and the list paragraph added for a new reference (Nothing
    ''' when editing without a new entry).
    ''' </summary>
    Private editRefsLoc As Word.Range
    Private editRefsNewPara As Word.Range
    ''' <summary>
    ''' Note references renumbered by the last circled-number sort, with the numbers drawn for
    ''' them; the cross-reference passes read them.
    ''' </summary>
    Private ReadOnly noteRefs4Sorting As New List(Of Word.Range)
    Private ReadOnly noteNums4Sorting As New List(Of Integer)

#Region "文献编辑状态"
    Private Sub UpdateCtrls4EditRefs()
        Dim tt As String
        If bEditRefsNoNew Then
            tsmiEditRefs.Image = My.Resources.EditRefsNoNew_16
            tt = If(wpsVersion, My.Resources.TadStrings.ttt4EditRefsNoNew_ListParaWPS, My.Resources.TadStrings.ttt4EditRefsNoNew_ListParaWord)
        Else
            tsmiEditRefs.Image = My.Resources.EditRefs_16
            tt = If(wpsVersion, My.Resources.TadStrings.ttt4EditRefs_ListParaWPS, My.Resources.TadStrings.ttt4EditRefs_ListParaWord)
        End If
        SetCtrls4EditRefs(My.Resources.TadStrings.btnTextEditRefs, tt, True, False, False)
    End Sub

    Private Sub UpdateCtrls4EditRefsRestore()
        tsmiEditRefs.Image = If(bEditRefsNoNew, My.Resources.EditRefsNoNewCancel_16, My.Resources.EditRefsCancel_16)
        SetCtrls4EditRefs(My.Resources.TadStrings.btnTextRestore, My.Resources.TadStrings.btnTextRestore, False, True, False)
    End Sub

    Private Sub UpdateCtrls4EditRefsEndnote()
        tsmiEditRefs.Image = My.Resources.EditRefsEndNote_16
        SetCtrls4EditRefs(My.Resources.TadStrings.btnTextEndNote, My.Resources.TadStrings.ttt4EditRefs_Endnote, False, False, True)
    End Sub

    ''' <summary>
    ''' The three flags are what the ribbon's getVisible asks for sbEditRefs, rbEditRefsRestore and
    ''' rbEditRefsEndNote.
    ''' </summary>
    Private Sub SetCtrls4EditRefs(txt As String, tt As String, vis As Boolean, visRestore As Boolean, visEndNote As Boolean)
        visEditRefs = vis
        visEditRefsRestore = visRestore
        visEditRefsEndNote = visEndNote
        btnEditRefs.Text = txt
        ToolTip1.SetToolTip(btnEditRefs, tt)
        tsmiEditRefs.ToolTipText = tt
        Dim rb As Object = If(created4mWordRibbon, wordRibbon, If(created4mWpsRibbon, wpsRibbon, Nothing))
        If IsNothing(rb) Then Exit Sub
        rb.InvalidateControl("sbEditRefs")
        rb.InvalidateControl("rbEditRefsRestore")
        rb.InvalidateControl("rbEditRefsEndNote")
    End Sub

    ''' <summary>
    ''' Enters reference editing: a merged citation at the cursor is unmerged, then the cursor goes
    ''' to the list entry it cites (or the last entry). Unless bEditRefsNoNew, an empty entry is
    ''' added after it for a new reference, which EditRefsParaListRestore cites at the old place.
    ''' </summary>
    Private Sub EditRefsParaList()
        Dim rngRefs As Word.Range = GetRngRefs()
        If IsNothing(rngRefs) Then
            TadShowMsg(My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
            Exit Sub
        End If
        Dim grp As Word.Range = GetRngOfConsecRefsB4RefEditing()
        If Not IsNothing(grp) AndAlso IsConsecRefsMergedB4RefEditing(grp) Then
            consecRefsEditing = True
            ConsecUnmergeListPara()
            consecRefsEditing = False
        End If
        editRefsLoc = wdObj.Selection.Range
        Dim target As Word.Range = Nothing
        Dim pos As Integer = editRefsLoc.Start
        For Each fld As Word.Field In editRefsLoc.Paragraphs(1).Range.Fields
            If fld.Type = Word.WdFieldType.wdFieldRef AndAlso fld.Code.Start <= pos + 1 AndAlso fld.Result.End >= pos - 1 Then
                Dim bmName As String = GetBmName4Fld(fld)
                If CheckBmExist(bmName) Then target = wdObj.ActiveDocument.Bookmarks(bmName).Range.Paragraphs(1).Range
            End If
        Next
        If IsNothing(target) OrElse Not target.InRange(rngRefs) Then target = rngRefs.Paragraphs.Last.Range
        target.MoveEnd(Word.WdUnits.wdCharacter, -1)
        editRefsNewPara = Nothing
        If Not bEditRefsNoNew Then
            target.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
            target.InsertAfter(vbCr)
            target.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
            editRefsNewPara = target
        End If
        target.Select()
        refEditing = True
        UpdateCtrls4EditRefsRestore()
    End Sub

    Private Sub EditRefsParaListRestore()
        If Not IsNothing(editRefsNewPara) Then
            Dim para As Word.Range = editRefsNewPara.Paragraphs(1).Range
            If para.Text = vbCr Then
                para.Delete()
            ElseIf Not IsNothing(editRefsLoc) Then
                para.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                para.Select()
                RecordRef()
                editRefsLoc.Select()
                AddFieldForCrossReference(wdObj.Selection)
            End If
            editRefsNewPara = Nothing
            wdObj.ActiveDocument.Fields.Update()
        ElseIf Not IsNothing(editRefsLoc) Then
            editRefsLoc.Select()
        End If
        editRefsLoc = Nothing
        refEditing = False
        UpdateCtrls4EditRefs()
    End Sub

    ''' <summary>
    ''' Endnote mode: in the endnote text it goes back to the citation; elsewhere it adds a
    ''' bracketed endnote at the cursor (merged into a citation run there) and opens its text.
    ''' </summary>
    Private Sub EditRefsEndNoteWord()
        Dim en As Word.Endnote = AddEndNote4EditRefs()
        If IsNothing(en) Then Exit Sub
        With wdObj.ActiveWindow.View
            If .Type = Word.WdViewType.wdNormalView OrElse .Type = Word.WdViewType.wdOutlineView Then .SplitSpecial = Word.WdSpecialPane.wdPaneEndnotes
        End With
        SelectEndNoteTextEnd(en)
    End Sub

    Private Sub EditRefsEndNoteWPS()
        Dim en As Word.Endnote = AddEndNote4EditRefs()
        If IsNothing(en) Then Exit Sub
        SelectEndNoteTextEnd(en)
    End Sub

    Private Function AddEndNote4EditRefs() As Word.Endnote
        If IsSelInEndnoteText() Then
            ReturnRefCRLocEndNote()
            Return Nothing
        End If
        If IsSelNot4EndNote() Then
            ShowMsgAddEndNoteInWrongPlace()
            Return Nothing
        End If
        wdObj.Selection.EndnoteOptions.NumberStyle = Word.WdNoteNumberStyle.wdNoteNumberStyleArabic
        Return AddEndNote()
    End Function

    Private Sub SelectEndNoteTextEnd(en As Word.Endnote)
        Dim r As Word.Range = en.Range
        r.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        r.Select()
    End Sub
#End Region

#Region "记录与插入交叉引用"
    Private Sub RecordRefWord()
        RecordRef4Bm(GetSelectionParaTadBookmarkWord())
    End Sub

    ''' <summary>
    ''' WPS has no hidden "_Ref" bookmarks of its own, so only "_Tad" bookmarks are taken over.
    ''' </summary>
    Private Sub RecordRefWPS()
        RecordRef4Bm(GetSelectionParaTadBookmarkWPS())
    End Sub

    ''' <summary>
    ''' Sets curBmName and refType for AddFieldForCrossReference. Text selected inside one paragraph
    ''' is a text reference; otherwise the paragraph's own bookmark is taken, or one is added whose
    ''' prefix follows the paragraph: caption (label and number only), heading, numbered list entry,
    ''' author of an author-year entry (with curApaYear), or page of any other paragraph.
    ''' </summary>
    Private Sub RecordRef4Bm(bm As Word.Bookmark)
        Dim sel As Word.Selection = wdObj.Selection
        Dim doc As Word.Document = sel.Document
        Dim para As Word.Range = sel.Paragraphs(1).Range
        curApaYear = ""
        If sel.Start <> sel.End AndAlso sel.Paragraphs.Count = 1 AndAlso (sel.Start > para.Start OrElse sel.End < para.End - 1) Then
            RecordTadTxt(GetBmSerialNum().ToString)
            Exit Sub
        End If
        Dim sty As Word.Style = para.Style
        Dim styName As String = sty.NameLocal
        Dim rngRefs As Word.Range = GetRngRefs()
        Dim pre As String
        If IsStyleCaption(styName) Then
            refType = CrossRefType.Caption
            pre = "_TadCap"
        ElseIf snHeadingUser.Contains(styName) OrElse snHeading.Contains(styName) Then
            refType = CrossRefType.Heading
            pre = "_TadHea"
        ElseIf styName = snRefListUser OrElse (Not IsNothing(rngRefs) AndAlso para.InRange(rngRefs)) Then
            refType = CrossRefType.NumberedItem
            Dim listStr As String = para.ListFormat.ListString
            pre = If(Not String.IsNullOrEmpty(listStr) AndAlso Regex.IsMatch(listStr, "\d"), "_TadItm", "_TadApa")
        Else
            refType = CrossRefType.Text
            pre = "_TadPag"
        End If
        If Not IsNothing(bm) AndAlso Not bm.Name.StartsWith("_TadApa") Then
            curBmName = bm.Name
            If curBmName.StartsWith("_TadCap") Then
                refType = CrossRefType.Caption
            ElseIf curBmName.StartsWith("_TadHea") Then
                refType = CrossRefType.Heading
            ElseIf curBmName.StartsWith("_TadItm") Then
                refType = CrossRefType.NumberedItem
            ElseIf curBmName.StartsWith("_TadPag") Then
                refType = CrossRefType.Text
            End If
            Exit Sub
        End If
        Dim r As Word.Range = para.Duplicate
        r.MoveEnd(Word.WdUnits.wdCharacter, -1)
        If pre = "_TadApa" Then
            ' The citation shows the author, from a text bookmark, followed by the year.
            Dim author As Word.Range = GetRngAndYearOfApa(para)
            If Not IsNothing(author) Then r = author
            refType = CrossRefType.Text
            pre = "_TadTxt"
        ElseIf refType = CrossRefType.Caption AndAlso r.Fields.Count <> 0 Then
            r = doc.Range(para.Start, r.Fields(r.Fields.Count).Result.End + 1)
        End If
        curBmName = GetBmNameRandom(pre)
        doc.Bookmarks.Add(curBmName, r)
    End Sub

    ''' <summary>
    ''' Inserts the cross-reference to curBmName at sel and leaves the cursor after it: "[n]" for a
    ''' list entry (superscript unless RefStyleNormal), the number for a heading, the label and
    ''' number between the head and end texts for a caption, the page for a page bookmark, the
    ''' text otherwise (with ", year" for an author-year entry).
    ''' </summary>
    Private Sub AddFieldForCrossReference(sel As Word.Selection)
        Dim code As String = "REF " & curBmName & " \h"
        Dim headTxt As String = "", endTxt As String = ""
        Select Case refType
            Case CrossRefType.NumberedItem
                code = "REF " & curBmName & " \n \h"
            Case CrossRefType.Heading
                code = "REF " & curBmName & " \r \h"
            Case CrossRefType.Caption
                Dim capTxt As String = sel.Document.Bookmarks(curBmName).Range.Text
                Dim lblTab As String = CapParsForTab(CapParsForTabCur).lbl
                Dim lblFig As String = CapParsForFig(CapParsForFigCur).lbl
                If lblTab <> "" AndAlso capTxt.StartsWith(lblTab) Then
                    headTxt = TabCapCRheadText
                    endTxt = TabCapCRendText
                ElseIf lblFig <> "" AndAlso capTxt.StartsWith(lblFig) Then
                    headTxt = FigCapCRheadText
                    endTxt = FigCapCRendText
                Else
                    headTxt = EquCapCRheadText
                    endTxt = EquCapCRendText
                End If
            Case Else
                If curBmName.StartsWith("_TadPag") Then code = "PAGEREF " & curBmName & " \h"
        End Select
        If Not String.IsNullOrEmpty(headTxt) Then sel.TypeText(headTxt)
        Dim fld As Word.Field = sel.Document.Fields.Add(sel.Range, Word.WdFieldType.wdFieldEmpty, code, False)
        fld.Update()
        Dim r As Word.Range = fld.Result
        If refType = CrossRefType.NumberedItem Then SetOrUnsetFontSuperscript(r)
        r = fld.Result.Duplicate
        r.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        r.Move(Word.WdUnits.wdCharacter, 1)
        r.Select()
        If Not String.IsNullOrEmpty(curApaYear) Then sel.TypeText(", " & curApaYear)
        If Not String.IsNullOrEmpty(endTxt) Then sel.TypeText(endTxt)
    End Sub

    Private Function GetBmName4Fld(fld As Word.Field) As String
        Dim parts() As String = fld.Code.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length < 2 Then Return ""
        Return parts(1)
    End Function

    ''' <summary>
    ''' The recorded reference goes where the cursor was when auto insertion was armed.
    ''' </summary>
    Private Sub AutoInsertReference()
        wdObj.StatusBar = ""
        If String.IsNullOrEmpty(curBmName) OrElse IsNothing(autoRefLoc2) Then Exit Sub
        autoRefLoc2.Select()
        With wdObj.Selection
            If .InlineShapes.Count OrElse .OMaths.Count OrElse .ShapeRange.Count Then
                TadShowMsg(My.Resources.TadStrings.msgInsertCRInvalid, If(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
                Exit Sub
            End If
        End With
        AddFieldForCrossReference(wdObj.Selection)
    End Sub

    ''' <summary>
    ''' Pastes the range RecordRng copied where the cursor was when auto insertion was armed, then
    ''' updates the numbers.
    ''' </summary>
    Private Sub AutoInsertRange()
        wdObj.StatusBar = ""
        If IsNothing(autoRngLoc2) Then Exit Sub
        autoRngLoc2.Select()
        wdObj.Selection.PasteAndFormat(Word.WdRecoveryType.wdFormatOriginalFormatting)
        wdObj.ActiveDocument.Fields.Update()
    End Sub

    ''' <summary>
    ''' The "_Tad" bookmarks in rng get new names and every field naming them is changed to match,
    ''' so a copy of rng taken before this keeps the old names when pasted.
    ''' </summary>
    Private Sub RenewBmInRng(rng As Word.Range)
        Dim doc As Word.Document = rng.Document
        Dim names As New List(Of String)
        rng.Bookmarks.ShowHidden = True
        For Each bm As Word.Bookmark In rng.Bookmarks
            If bm.Name.StartsWith("_Tad") AndAlso Not bm.Name.StartsWith("_TadCon") Then names.Add(bm.Name)
        Next
        rng.Bookmarks.ShowHidden = False
        If names.Count = 0 Then Exit Sub
        Dim view As Word.View = wdObj.ActiveWindow.View
        Dim codesShown As Boolean = view.ShowFieldCodes
        view.ShowFieldCodes = True
        For Each oldName As String In names
            Dim newName As String = GetBmNameRandom(Regex.Match(oldName, "^_Tad[A-Za-z]+").Value)
            Dim bmRng As Word.Range = doc.Bookmarks(oldName).Range
            doc.Bookmarks(oldName).Delete()
            doc.Bookmarks.Add(newName, bmRng)
            With doc.Content.Find
                .ClearFormatting()
                .Replacement.ClearFormatting()
                .Text = oldName & ">"
                .Replacement.Text = newName
                .MatchWildcards = True
                .Forward = True
                .Wrap = Word.WdFindWrap.wdFindStop
                .Execute(Replace:=Word.WdReplace.wdReplaceAll)
            End With
        Next
        view.ShowFieldCodes = codesShown
    End Sub

    Private Sub ShowCmsRefTypeLabelsAtMousePos()
        ' The labels type over the selected placeholder field.
        wdObj.Selection.Range.Fields(1).Select()
        cmsRefTypeLabels.Show(Cursor.Position)
    End Sub

    Private Sub ShowCmsMediaTypeLabelsAtMousePos()
        wdObj.Selection.Range.Fields(1).Select()
        cmsMediaTypeLabels.Show(Cursor.Position)
    End Sub

    Private Function GetCurHeadingNumAndText() As String
        Dim para As Word.Range = wdObj.ActiveDocument.Bookmarks(curBmName).Range.Paragraphs(1).Range
        Dim num As String = para.ListFormat.ListString
        Dim txt As String = para.Text.TrimEnd(ChrW(13))
        Return If(String.IsNullOrEmpty(num), txt, num & " " & txt)
    End Function

    ''' <summary>
    ''' Equation caption modifiers: a stored closing bracket becomes its opening partner and an empty
    ''' value the default "(" (GetRightModifier mirrors this).
    ''' </summary>
    Friend Function GetLeftModifier(ByVal modi As String) As String
        Return GetModifier(modi, "(（[【", ")）]】")
    End Function

    Friend Function GetRightModifier(ByVal modi As String) As String
        Return GetModifier(modi, ")）]】", "(（[【")
    End Function

    Private Function GetModifier(modi As String, sameSide As String, otherSide As String) As String
        modi = If(modi, "").Trim()
        If modi = "" Then Return sameSide.Substring(0, 1)
        Dim i As Integer = otherSide.IndexOf(modi)
        If modi.Length = 1 AndAlso i >= 0 Then Return sameSide.Substring(i, 1)
        Return modi
    End Function
#End Region

#Region "参考文献列表"
    ''' <summary>
    ''' The reference list: from the paragraph after the one holding _RefsStartLoc (or from that
    ''' paragraph when it is itself in the list style) to the start of the paragraph holding
    ''' _RefsEndLoc. Nothing when a bookmark is missing or the end lies before the start.
    ''' </summary>
    Private Function GetRngRefs() As Word.Range
        If Not CheckBmExist("_RefsStartLoc") OrElse Not CheckBmExist("_RefsEndLoc") Then Return Nothing
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim startPara As Word.Range = doc.Bookmarks("_RefsStartLoc").Range.Paragraphs(1).Range
        Dim endPos As Integer = doc.Bookmarks("_RefsEndLoc").Range.Paragraphs(1).Range.Start
        Dim sty As Word.Style = startPara.Style
        Dim st As Integer = If(sty.NameLocal = snRefListUser OrElse sty.NameLocal = snRefList, startPara.Start, startPara.End)
        If endPos <= st Then Return Nothing
        Return doc.Range(st, endPos)
    End Function

    Private Sub ReturnRefCRLocListPara()
        Dim para As Word.Range = wdObj.Selection.Paragraphs(1).Range
        Dim bmName As String = ""
        para.Bookmarks.ShowHidden = True
        For Each bm As Word.Bookmark In para.Bookmarks
            If (bm.Name.StartsWith("_TadItm") AndAlso Not bm.Name.StartsWith("_TadItms")) OrElse bm.Name.StartsWith("_TadApa") OrElse bm.Name.StartsWith("_TadTxt") Then
                bmName = bm.Name
                Exit For
            End If
        Next
        para.Bookmarks.ShowHidden = False
        If bmName = "" Then
            TadShowMsg(My.Resources.TadStrings.msgCurBmNotRefed, If(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            Exit Sub
        End If
        ReturnRefCRLocBookmark(bmName)
    End Sub

    ''' <summary>
    ''' Deletes the list entries in the selection and every citation of them, then renumbers. Stops
    ''' before deleting anything when a citation sits in a merged run, selecting that run.
    ''' </summary>
    Private Sub DelRefsListPara()
        Dim rngRefs As Word.Range = GetRngRefs()
        If IsNothing(rngRefs) Then
            TadShowMsg(My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            Exit Sub
        End If
        Dim names As New List(Of String)
        Dim paras As New List(Of Word.Range)
        For Each para As Word.Paragraph In wdObj.Selection.Paragraphs
            If para.Range.InRange(rngRefs) Then
                paras.Add(para.Range)
                Dim bmName As String = GetBm4mRefRng(para.Range)
                If bmName <> "" Then names.Add(bmName)
            End If
        Next
        If paras.Count = 0 Then Exit Sub
        If created4mRibbon Then
            wdObj.StatusBar = My.Resources.TadStrings.sbarRefsItemDeleting
        Else
            ShowPrgsForm(My.Resources.TadStrings.sbarRefsItemDeleting, 10, True, False)
        End If
        Dim flds As New List(Of Word.Field)
        For Each fld As Word.Field In wdObj.ActiveDocument.Fields
            If fld.Type = Word.WdFieldType.wdFieldRef AndAlso names.Contains(GetBmName4Fld(fld)) Then
                Dim grp As Word.Range = GetRngOfConsecRefs4mRng(fld.Result.Duplicate)
                If Not IsNothing(grp) AndAlso IsConsecRefsMergedB4RefEditing(grp) Then
                    If Not created4mRibbon Then
                        prgsForm.Close()
                        DisposeFormAndEmptySpace(prgsForm)
                    End If
                    rngConsec.Select()
                    TadShowMsg(My.Resources.TadStrings.msgDeletingRefCRinConsec, If(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                    Exit Sub
                End If
                flds.Add(fld)
            End If
        Next
        For Each fld As Word.Field In flds
            fld.Delete()
        Next
        For Each pr As Word.Range In paras
            pr.Delete()
        Next
        wdObj.ActiveDocument.Fields.Update()
        If created4mRibbon Then
            wdObj.StatusBar = ""
        Else
            prgsForm.Close()
            DisposeFormAndEmptySpace(prgsForm)
        End If
    End Sub

    ''' <summary>
    ''' False, with rngAbnormalBM set, for a bookmark that spans more than one paragraph or shares
    ''' its paragraph with another listed bookmark.
    ''' </summary>
    Private Function CheckNormal4BmList(ByVal bmList As List(Of String)) As Boolean
        Dim paraStarts As New List(Of Integer)
        For Each bmName As String In bmList
            Dim r As Word.Range = wdObj.ActiveDocument.Bookmarks(bmName).Range
            Dim paraStart As Integer = r.Paragraphs(1).Range.Start
            If r.Paragraphs.Count <> 1 OrElse paraStarts.Contains(paraStart) Then
                rngAbnormalBM = r
                Return False
            End If
            paraStarts.Add(paraStart)
            If created4mRibbon Then UpdateStatusBar2(My.Resources.TadStrings.msgRetrieveRefsListOn)
            prgsForm.IncrePrgs()
        Next
        Return True
    End Function

    ''' <summary>
    ''' Entry text (without the list number) to bookmark name, in list order. Nothing, with
    ''' rngAbnormalBM set, when two entries have the same text.
    ''' </summary>
    Private Function GetBmDictOfRefs(ByVal bmList As List(Of String)) As Dictionary(Of String, String)
        Dim bmDict As New Dictionary(Of String, String)
        For Each bmName As String In bmList
            Dim r As Word.Range = wdObj.ActiveDocument.Bookmarks(bmName).Range.Paragraphs(1).Range
            r.MoveEnd(Word.WdUnits.wdCharacter, -1)
            Dim key As String = r.Text.Trim()
            If key = "" Then key = bmName
            If bmDict.ContainsKey(key) Then
                rngAbnormalBM = r
                Return Nothing
            End If
            bmDict.Add(key, bmName)
            If created4mRibbon Then UpdateStatusBar2(My.Resources.TadStrings.msgRetrieveRefsListOn)
            prgsForm.IncrePrgs()
        Next
        Return bmDict
    End Function

    ''' <summary>
    ''' Drawer variant: one undo step, progress in the progress form.
    ''' </summary>
    Private Sub SortRefs(ByVal rngRefs As Word.Range, ByVal rngFirstRef As Word.Range, ByVal bmList As List(Of String), ByVal bmListOrdered As List(Of String))
        preTad("TAD_SortRefs")
        ShowPrgsForm(If(enVersion, "Sorting references", "正在排序参考文献"), bmList.Count)
        Try
            SortRefsGo(rngRefs, rngFirstRef, bmList, bmListOrdered, False)
        Catch ex As Exception
            TadShowMsg(ex.Message, If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Information, prgsForm)
        End Try
        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        postTad(True)
    End Sub

    ''' <summary>
    ''' Add-in variant, run on its own thread: no form is touched, progress and errors go to the
    ''' status bar.
    ''' </summary>
    Private Sub SortRefs2(ByVal rngRefs As Word.Range, ByVal rngFirstRef As Word.Range, ByVal bmList As List(Of String), ByVal bmListOrdered As List(Of String))
        AddinPreTad("TAD_SortRefs")
        Try
            SortRefsGo(rngRefs, rngFirstRef, bmList, bmListOrdered, True)
            wdObj.StatusBar = ""
        Catch ex As Exception
            wdObj.StatusBar = ex.Message
        End Try
        AddinPostTad(False)
    End Sub

    ''' <summary>
    ''' Regular order (bmListOrdered Nothing) is the order of first citation in the text, entries
    ''' never cited keeping their order at the end. Entries are moved into that order from the first
    ''' one on, each bookmark going with its entry, then the citations are updated.
    ''' </summary>
    Private Sub SortRefsGo(rngRefs As Word.Range, rngFirstRef As Word.Range, bmList As List(Of String), bmListOrdered As List(Of String), useStatusBar As Boolean)
        Dim doc As Word.Document = rngRefs.Document
        Dim order As List(Of String)
        If IsNothing(bmListOrdered) Then
            order = New List(Of String)
            For Each fld As Word.Field In doc.Fields
                If fld.Type = Word.WdFieldType.wdFieldRef Then
                    Dim bmName As String = GetBmName4Fld(fld)
                    If bmList.Contains(bmName) AndAlso Not order.Contains(bmName) AndAlso Not fld.Code.InRange(rngRefs) Then order.Add(bmName)
                End If
            Next
            For Each bmName As String In bmList
                If Not order.Contains(bmName) Then order.Add(bmName)
            Next
        Else
            order = bmListOrdered
        End If
        Dim curOrder As New List(Of String)(bmList)
        Dim prgs As Integer = 0
        For i As Integer = 0 To order.Count - 1
            If curOrder(i) <> order(i) Then
                Dim src As Word.Range = doc.Bookmarks(order(i)).Range.Paragraphs(1).Range
                Dim here As Word.Range = doc.Bookmarks(curOrder(i)).Range
                Dim p As Integer = here.Paragraphs(1).Range.Start
                Dim srcLen As Integer = src.End - src.Start
                Dim hereSt As Integer = here.Start - p, hereLen As Integer = here.End - here.Start
                doc.Range(p, p).FormattedText = src.FormattedText
                ' Both names are set again: one that began where the copy went in may have taken it in.
                doc.Bookmarks.Add(order(i), doc.Range(p, p + srcLen - 1))
                doc.Bookmarks.Add(curOrder(i), doc.Range(p + srcLen + hereSt, p + srcLen + hereSt + hereLen))
                src.Delete()
                curOrder.Remove(order(i))
                curOrder.Insert(i, order(i))
            End If
            If useStatusBar Then
                UpdateStatusBar(My.Resources.TadStrings.ttt4SortRefs, order.Count, prgs)
            Else
                prgsForm.IncrePrgs()
            End If
        Next
        doc.Fields.Update()
        rngFirstRef.Select()
    End Sub
#End Region

#Region "带圈编号的尾注与脚注"
    Private Function IsSelInFootnoteText() As Boolean
        With wdObj.Selection
            Return .Footnotes.Count <> 0 AndAlso Not .Range.InRange(.Document.Content)
        End With
    End Function

    Private Function IsSelInEndnoteText() As Boolean
        With wdObj.Selection
            Return .Endnotes.Count <> 0 AndAlso Not .Range.InRange(.Document.Content)
        End With
    End Function

    ''' <summary>
    ''' True outside the main text: notes, headers and footers, text boxes.
    ''' </summary>
    Private Function IsSelNotInNormal() As Boolean
        With wdObj.Selection
            Return Not .Range.InRange(.Document.Content)
        End With
    End Function

    ''' <summary>
    ''' Footnotes go in the main text, or from footnote text at that note's reference.
    ''' </summary>
    Private Function IsSelNot4FootNote() As Boolean
        Return IsSelNotInNormal() AndAlso Not IsSelInFootnoteText()
    End Function

    Private Function IsSelNot4EndNote() As Boolean
        Return IsSelNotInNormal() AndAlso Not IsSelInEndnoteText()
    End Function

    ''' <summary>
    ''' The innermost field whose code holds rng, or Nothing.
    ''' </summary>
    Private Function GetFld4mInnerRng(ByVal rng As Word.Range) As Word.Field
        Dim found As Word.Field = Nothing
        For Each fld As Word.Field In rng.Paragraphs(1).Range.Fields
            Dim c As Word.Range = fld.Code
            If c.Start <= rng.Start AndAlso c.End >= rng.End Then
                If IsNothing(found) OrElse c.Start > found.Code.Start Then found = fld
            End If
        Next
        Return found
    End Function

    ''' <summary>
    ''' The text of the note whose reference (or circled number, ahead of the hidden reference) is
    ''' at rng, or Nothing.
    ''' </summary>
    Private Function GetRng4Jump(ByVal rng As Word.Range) As Word.Range
        Dim r As Word.Range = rng.Duplicate
        If r.InlineShapes.Count <> 0 Then r.MoveEnd(Word.WdUnits.wdCharacter, 3)
        If r.Footnotes.Count <> 0 Then Return r.Footnotes(1).Range
        If r.Endnotes.Count <> 0 Then Return r.Endnotes(1).Range
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the endnote citation "[..]" at or next to the cursor and sets what AddEndNote needs:
    ''' refCappedRng, whether it is already a run (refAlreadyMerged, moreThan2RefsMerged), where the
    ''' cursor lies (refMergeLoc), and, with the cursor between two references of a run,
    ''' addEN94mNormal and the end of the reference before the cursor (curENrefEndInENlist).
    ''' </summary>
    Private Function IsSelLocateInEndnoteRefRng() As Boolean
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim pos As Integer = wdObj.Selection.Start
        refCappedRng = Nothing
        addEN94mNormal = False
        If IsSelNotInNormal() Then Return False
        For Each st As Integer In New Integer() {pos, pos - 1}
            If st < 0 Then Continue For
            refCappedRng = If(wpsVersion, GetRngOfConsecRefsEndnoteWPS(doc.Range(st, st)), GetRngOfConsecRefsEndnoteWord(doc.Range(st, st)))
            If Not IsNothing(refCappedRng) Then Exit For
        Next
        If IsNothing(refCappedRng) Then
            For st As Integer = Math.Max(0, pos - 3) To Math.Min(pos, doc.Content.End - 3)
                Dim r As Word.Range = doc.Range(st, st + 3)
                If r.Endnotes.Count = 1 AndAlso r.Text = "[" & ChrW(2) & "]" Then
                    refCappedRng = r
                    Exit For
                End If
            Next
        End If
        If IsNothing(refCappedRng) Then Return False
        refAlreadyMerged = refCappedRng.Endnotes.Count > 1
        moreThan2RefsMerged = refCappedRng.Endnotes.Count > 2
        If Not refAlreadyMerged Then
            refMergeLoc = If(pos <= refCappedRng.Start + 1, TAD.EndnoteRefMergeLoc.LeftOutside, TAD.EndnoteRefMergeLoc.RightOutside)
        ElseIf pos <= refCappedRng.Start Then
            refMergeLoc = TAD.EndnoteRefMergeLoc.LeftOutside
        ElseIf pos >= refCappedRng.End Then
            refMergeLoc = TAD.EndnoteRefMergeLoc.RightOutside
        ElseIf pos <= refCappedRng.Start + 1 Then
            refMergeLoc = TAD.EndnoteRefMergeLoc.LeftInside
        Else
            refMergeLoc = TAD.EndnoteRefMergeLoc.RightInside
            If pos < refCappedRng.End - 1 Then
                addEN94mNormal = True
                Dim ens As Word.Endnotes = refCappedRng.Endnotes
                For k As Integer = 1 To ens.Count
                    If ens(k).Reference.End <= pos Then curENrefEndInENlist = ens(k).Reference.End
                Next
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Moves rng into the code of a new empty field at its place, which hides it while field
    ''' results are shown. A note reference moved this way keeps its note.
    ''' </summary>
    Private Sub AddBracedField4EndnoteRef(ByVal rng As Word.Range)
        Dim pos As Word.Range = rng.Duplicate
        rng.Cut()
        pos.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        Dim fld As Word.Field = pos.Document.Fields.Add(pos, Word.WdFieldType.wdFieldEmpty, "", False)
        fld.ShowCodes = True
        fld.Code.PasteAndFormat(Word.WdRecoveryType.wdFormatOriginalFormatting)
        fld.ShowCodes = False
    End Sub

    ''' <summary>
    ''' Brackets the endnote's reference in the text ("[1]", superscript unless RefStyleNormal) and
    ''' its mark in the endnote list (on the line).
    ''' </summary>
    Private Sub AddCap4EndnoteRef(ByVal en As Word.Endnote)
        Dim r As Word.Range = en.Reference.Duplicate
        r.InsertBefore("[")
        r.InsertAfter("]")
        SetOrUnsetFontSuperscript(r)
        r = en.Range.Paragraphs(1).Range
        r.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        r.MoveEnd(Word.WdUnits.wdCharacter, 1)
        r.InsertBefore("[")
        r.InsertAfter("]")
        r.Font.Superscript = 0
    End Sub

    Private Sub CircleFootnotes()
        Dim fns As Word.Footnotes = wdObj.ActiveDocument.Footnotes
        If fns.Count = 0 Then Exit Sub
        ToggleFields2Results()
        ShowPrgsForm(My.Resources.TadStrings.msgBatInsCircledNumbersOn, fns.Count)
        For i As Integer = 1 To fns.Count
            If IsNothing(GetFld4mInnerRng(fns(i).Reference)) AndAlso i < 1000 Then
                AddBracedField4EndnoteRef(fns(i).Reference)
                DrawCircles4Note(fns(i).Reference, fns(i).Range, i)
            End If
            prgsForm.IncrePrgs()
        Next
        UpdateFootnoteIndent()
    End Sub

    Private Sub CircleEndnotes()
        Dim ens As Word.Endnotes = wdObj.ActiveDocument.Endnotes
        If ens.Count = 0 Then Exit Sub
        ToggleFields2Results()
        wdObj.Selection.EndnoteOptions.NumberStyle = Word.WdNoteNumberStyle.wdNoteNumberStyleArabic
        ShowPrgsForm(My.Resources.TadStrings.msgBatInsCircledNumbersOn, ens.Count)
        For i As Integer = 1 To ens.Count
            If IsNothing(GetFld4mInnerRng(ens(i).Reference)) AndAlso i < 1000 Then
                AddBracedField4EndnoteRef(ens(i).Reference)
                DrawCircles4Note(ens(i).Reference, ens(i).Range, i)
            End If
            prgsForm.IncrePrgs()
        Next
    End Sub

    ''' <summary>
    ''' For a note whose reference is already hidden in a field: draws num before that field, then
    ''' hides the mark in the note text in a field the same way and draws num after it.
    ''' </summary>
    Private Sub DrawCircles4Note(refRng As Word.Range, noteRng As Word.Range, num As Integer)
        Dim p As Word.Range = GetFld4mInnerRng(refRng).Code.Duplicate
        p.MoveStart(Word.WdUnits.wdCharacter, -1)
        p.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        InsertCircledNum(num, False, p)
        Dim m As Word.Range = noteRng.Paragraphs(1).Range
        m.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        m.MoveEnd(Word.WdUnits.wdCharacter, 1)
        Dim fld As Word.Field = AddFieldBraces4Rng(m)
        fld.ShowCodes = False
        InsertCircledNum(num, True, fld.Result)
    End Sub

    Private Sub SortFntCircledNumbers4AllGo()
        SortFntCircledNumbers(wdObj.ActiveDocument.Footnotes)
    End Sub

    Private Sub SortFntCircledNumbers4SelectedGo()
        With wdObj.Selection
            SortFntCircledNumbers(If(rngType4Sorting = 1, .Sections(1).Range.Footnotes, .Footnotes))
        End With
    End Sub

    Private Sub SortEntCircledNumbers4AllGo()
        SortEntCircledNumbers(wdObj.ActiveDocument.Endnotes)
    End Sub

    Private Sub SortEntCircledNumbers4SelectedGo()
        With wdObj.Selection
            SortEntCircledNumbers(If(rngType4Sorting = 1, .Sections(1).Range.Endnotes, .Endnotes))
        End With
    End Sub

    ''' <summary>
    ''' Numbers the circled notes from startNum4Sorting, again from it at each new section or page
    ''' when numRule4Sorting says so.
    ''' </summary>
    Private Sub SortFntCircledNumbers(fns As Word.Footnotes)
        Dim num, key As Integer, prevKey As Integer = -1
        noteRefs4Sorting.Clear()
        noteNums4Sorting.Clear()
        For i As Integer = 1 To fns.Count
            key = GetCurFntNum(fns(i).Reference)
            If key <> prevKey Then num = startNum4Sorting : prevKey = key Else num += 1
            RenumberCircledNote(fns(i).Reference, fns(i).Range, num)
            prgsForm.IncrePrgs()
        Next
    End Sub

    Private Sub SortEntCircledNumbers(ens As Word.Endnotes)
        Dim num, key As Integer, prevKey As Integer = -1
        noteRefs4Sorting.Clear()
        noteNums4Sorting.Clear()
        For i As Integer = 1 To ens.Count
            key = GetCurEntNum(ens(i).Reference)
            If key <> prevKey Then num = startNum4Sorting : prevKey = key Else num += 1
            RenumberCircledNote(ens(i).Reference, ens(i).Range, num)
            prgsForm.IncrePrgs()
        Next
    End Sub

    ''' <summary>
    ''' Redraws num on a circled note, in the text and in the note. With removeCirclesInBatch the
    ''' circles are removed instead and both marks come out of their fields. Notes that are not
    ''' circled are only counted.
    ''' </summary>
    Private Sub RenumberCircledNote(refRng As Word.Range, noteRng As Word.Range, num As Integer)
        Dim fld As Word.Field = GetFld4mInnerRng(refRng)
        Dim noteFlds As Word.Fields = noteRng.Paragraphs(1).Range.Fields
        If IsNothing(fld) OrElse noteFlds.Count = 0 Then Exit Sub
        Dim nFld As Word.Field = noteFlds(1)
        Dim p As Word.Range = fld.Code.Duplicate
        p.MoveStart(Word.WdUnits.wdCharacter, -1)
        p.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        p.MoveStart(Word.WdUnits.wdCharacter, -1)
        If p.InlineShapes.Count <> 0 Then p.Delete() Else p.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        Dim q As Word.Range = nFld.Result.Duplicate
        If q.InlineShapes.Count = 0 Then
            q.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
            q.MoveEnd(Word.WdUnits.wdCharacter, 1)
        End If
        If q.InlineShapes.Count <> 0 Then q.Delete() Else q.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        If removeCirclesInBatch Then
            UnwrapFld(fld)
            UnwrapFld(nFld)
        ElseIf num > 0 AndAlso num < 1000 Then
            InsertCircledNum(num, False, p)
            InsertCircledNum(num, True, q)
            noteRefs4Sorting.Add(refRng.Duplicate)
            noteNums4Sorting.Add(num)
        End If
    End Sub

    Private Sub UnwrapFld(fld As Word.Field)
        fld.ShowCodes = True
        Dim pos As Word.Range = fld.Code.Duplicate
        pos.MoveStart(Word.WdUnits.wdCharacter, -1)
        pos.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        fld.Code.Cut()
        fld.Delete()
        pos.PasteAndFormat(Word.WdRecoveryType.wdFormatOriginalFormatting)
    End Sub

    Friend Sub CommitSortFntCircledNumbers()
        Dim cnt As Integer
        With wdObj.Selection
            If rngType4Sorting = 0 Then
                cnt = .Document.Footnotes.Count
            ElseIf rngType4Sorting = 1 Then
                cnt = .Sections(1).Range.Footnotes.Count
            ElseIf IsFootnoteSelected() Then
                cnt = .Footnotes.Count
            End If
        End With
        If cnt = 0 Then
            TadShowMsg(My.Resources.TadStrings.msgNoFootnoteFoundWord, If(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If
        CommitSortCircledNotes("TAD_SortFntCircledNumbers", cnt, True)
    End Sub

    Friend Sub CommitSortEntCircledNumbers()
        Dim cnt As Integer
        With wdObj.Selection
            If rngType4Sorting = 0 Then
                cnt = .Document.Endnotes.Count
            ElseIf rngType4Sorting = 1 Then
                cnt = .Sections(1).Range.Endnotes.Count
            ElseIf IsEndnoteSelected() Then
                cnt = .Endnotes.Count
            End If
        End With
        If cnt = 0 Then
            TadShowMsg(My.Resources.TadStrings.msgNoEndnoteFoundWord, If(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If
        CommitSortCircledNotes("TAD_SortEntCircledNumbers", cnt, False)
    End Sub

    ''' <summary>
    ''' Field codes stay shown while sorting: the cross-reference passes find "NOTEREF _" in them.
    ''' </summary>
    Private Sub CommitSortCircledNotes(cmd As String, cnt As Integer, fnSort As Boolean)
        Dim strSubject As String
        Dim strPrompt As String
        Try
            preTad(cmd)
            ShowPrgsForm(My.Resources.TadStrings.msgBatInsCircledNumbersOn, cnt)
            wdObj.ActiveWindow.View.ShowFieldCodes = True
            If fnSort Then
                SortFntCircledNumbersGo()
                If Not removeCirclesInBatch Then SortFntCircledNumbersCrGo()
            Else
                SortEntCircledNumbersGo()
                If Not removeCirclesInBatch Then
                    If rngType4Sorting = 0 Then wdObj.ActiveDocument.Content.Select()
                    SortEntCircledNumbersCr4SelectedGo()
                End If
            End If
            strSubject = My.Resources.TadStrings.msgSortSeqCircledNumbersCompleted1
            strPrompt = If(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch ex As Exception
            strSubject = ex.Message
            strPrompt = If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        Finally
            wdObj.ActiveWindow.View.ShowFieldCodes = False
            postTad(False)
        End Try
        If Not IsNothing(prgsForm) Then
            prgsForm.Close()
            DisposeFormAndEmptySpace(prgsForm)
        End If
        TadShowMsg(strSubject, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>
    ''' Circled numbers made with a SEQ field (CircleNum.seqName) are redrawn with the numbers the
    ''' fields give in document order; delRng4CircledNum makes the drawing replace the old circle.
    ''' </summary>
    Private Sub SortSeqCircledNumbers()
        Dim seqs As New List(Of Word.Field)
        For Each fld As Word.Field In wdObj.ActiveDocument.Fields
            If Regex.IsMatch(fld.Code.Text, "^\s*SEQ\s+" & Regex.Escape(CircleNum.seqName) & "(\s|$)", RegexOptions.IgnoreCase) Then seqs.Add(fld)
        Next
        ShowPrgsForm(My.Resources.TadStrings.msgBatInsCircledNumbersOn, Math.Max(seqs.Count, 1))
        ToggleFields2Results()
        For Each fld As Word.Field In seqs
            fld.Update()
            Dim num As Integer = CInt(Val(fld.Result.Text))
            Dim r As Word.Range = fld.Code.Duplicate
            r.MoveStart(Word.WdUnits.wdCharacter, -1)
            Dim outer As Word.Field = GetFld4mInnerRng(r)
            If Not IsNothing(outer) AndAlso num > 0 AndAlso num < 1000 Then
                Dim pic As Word.Range = outer.Result.Duplicate
                If pic.InlineShapes.Count = 0 Then
                    pic.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    pic.MoveEnd(Word.WdUnits.wdCharacter, 1)
                End If
                If pic.InlineShapes.Count = 0 Then
                    pic.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                    delRng4CircledNum = False
                End If
                pic.Select()
                InsertCircledNum(num, CircleNum.superScript, CircleNum.noNum)
                delRng4CircledNum = True
            End If
            prgsForm.IncrePrgs()
        Next
    End Sub

    ''' <summary>
    ''' rng lies in a NOTEREF field code; True when it refers to a circled endnote.
    ''' </summary>
    Private Function IsRngInEndnoteCr(ByVal rng As Word.Range) As Boolean
        Dim bmRng As Word.Range = GetBmRng4NoteRef(rng)
        If IsNothing(bmRng) OrElse bmRng.Endnotes.Count = 0 Then Return False
        Return Not IsNothing(GetFld4mInnerRng(bmRng.Endnotes(1).Reference))
    End Function

    Private Function IsRngInFootnoteCr(ByVal rng As Word.Range) As Boolean
        Dim bmRng As Word.Range = GetBmRng4NoteRef(rng)
        If IsNothing(bmRng) OrElse bmRng.Footnotes.Count = 0 Then Return False
        Return Not IsNothing(GetFld4mInnerRng(bmRng.Footnotes(1).Reference))
    End Function

    Private Function GetBmRng4NoteRef(rng As Word.Range) As Word.Range
        Dim fld As Word.Field = GetFld4mInnerRng(rng)
        If IsNothing(fld) Then Return Nothing
        Dim bmName As String = GetBmName4Fld(fld)
        If Not CheckBmExist(bmName) Then Return Nothing
        Return wdObj.ActiveDocument.Bookmarks(bmName).Range
    End Function

    ''' <summary>
    ''' For a NOTEREF already inside a braces field: that field's code and end mark, with the circle
    ''' drawn after it removed; Nothing when the NOTEREF is not wrapped yet.
    ''' </summary>
    Private Function GetRng4CircledNumbersCr(ByVal rng As Word.Range) As Word.Range
        Dim fld As Word.Field = GetFld4mInnerRng(rng)
        If IsNothing(fld) Then Return Nothing
        Dim r As Word.Range = fld.Code.Duplicate
        r.MoveStart(Word.WdUnits.wdCharacter, -1)
        Dim outer As Word.Field = GetFld4mInnerRng(r)
        If IsNothing(outer) OrElse outer.Type <> Word.WdFieldType.wdFieldEmpty Then Return Nothing
        r = outer.Code.Duplicate
        r.MoveEnd(Word.WdUnits.wdCharacter, 1)
        Dim pic As Word.Range = r.Duplicate
        pic.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        pic.MoveEnd(Word.WdUnits.wdCharacter, 1)
        If pic.InlineShapes.Count <> 0 Then pic.Delete()
        Return r
    End Function

    ''' <summary>
    ''' The number drawn by the last sort for the note a NOTEREF in crRng refers to; for other notes
    ''' the number the updated field shows.
    ''' </summary>
    Private Function GetNum4CircledNumbersCr(ByVal crRng As Word.Range) As Integer
        For Each fld As Word.Field In crRng.Fields
            If fld.Code.Text.Trim().StartsWith("NOTEREF", StringComparison.OrdinalIgnoreCase) Then
                Dim bmRng As Word.Range = GetBmRng4NoteRef(fld.Code)
                If Not IsNothing(bmRng) Then
                    Dim refRng As Word.Range = If(bmRng.Footnotes.Count <> 0, bmRng.Footnotes(1).Reference, If(bmRng.Endnotes.Count <> 0, bmRng.Endnotes(1).Reference, Nothing))
                    If Not IsNothing(refRng) Then
                        For i As Integer = 0 To noteRefs4Sorting.Count - 1
                            If noteRefs4Sorting(i).Start = refRng.Start Then Return noteNums4Sorting(i)
                        Next
                    End If
                End If
                fld.Update()
                Return CInt(Val(fld.Result.Text))
            End If
        Next
        Return 0
    End Function
#End Region

End Class
