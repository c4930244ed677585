' Renumbers circled marks on NOTEREF fields that point at footnotes and endnotes in the active
' Word or WPS document. The Go entry points choose a scope from rngType4Sorting. They then search
' for NOTEREF field code text, first in the main text and then in the note text. Each hit accepted
' by IsRngInEndnoteCr or IsRngInFootnoteCr either already has a circled-number range, or gets
' wrapped in an outer empty field through GetFieldRng4mInnerRng and AddFieldBraces4Rng. Its number
' is then read and passed to InsertCircledNum, with False on the body pass and True on the
' note-text pass. The searches match field code text, so codes are expected to be shown;
' GetCurFntNum and GetCurEntNum hide them only briefly and turn them back on.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Scope selector shared by the Go methods: 0 takes the whole-document path and any other value
    ''' the selected path, where 1 narrows further to the notes of the selection's first section and
    ''' other values use the notes inside the selection itself.
    ''' </summary>
    Friend rngType4Sorting As Integer
    ''' <summary>
    ''' Numbering rule read by GetCurFntNum and GetCurEntNum; only RestartSection and RestartPage
    ''' give a nonzero result there.
    ''' </summary>
    Friend numRule4Sorting As TAD.NumberingRule

#Region "全部内尾注圈码"
    ''' <summary>
    ''' Two passes over endnote NOTEREF fields, first through the body text between the first and
    ''' last endnote references in scope, then through the endnote text; ens(1) and ens(eCount) are
    ''' indexed unconditionally, so at least one endnote must be in scope.
    ''' </summary>
    Private Sub SortEntCircledNumbersCr4SelectedGo()
        Dim rootRange As Word.Range
        Dim ens As Word.Endnotes
        Dim eCount As Integer
        Dim targetNum As Integer

        Dim orgSelection As Word.Selection = wdObj.Selection
        If rngType4Sorting = 1 Then
            ens = orgSelection.Sections(1).Range.Endnotes
        Else
            ens = orgSelection.Endnotes
        End If
        eCount = ens.Count
        ' Bounding body range, e.g. references starting at 120 and 980 give a range from 120 to
        ' the end of the 980 mark, so NOTEREF fields between them are visited.
        rootRange = orgSelection.Document.Range(ens(1).Reference.Start, ens(eCount).Reference.End)

        Dim tRange As Word.Range = ens(1).Range
        ' Outside WPS the note range backs up one paragraph, then it grows by eCount paragraphs,
        ' so with 5 endnotes it covers the preceding paragraph plus five more.
        If Not wpsVersion Then tRange.MoveStart(Word.WdUnits.wdParagraph, -1)
        tRange.MoveEnd(Word.WdUnits.wdParagraph, eCount)

        ' Selecting the first note moves the application's Selection, and orgSelection refers to
        ' that same object, so the collapse leaves the cursor at the start of the first endnote
        ' rather than at the user's original selection.
        ens(1).Range.Select()
        orgSelection.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        orgSelection = Nothing

        ' Each hit collapses trackRange to its end so the next Execute resumes after it; a
        ' collapsed range no longer bounds the search, which then runs on toward the end of the
        ' story, so every hit is tested with InRange and the loop ends at the first one outside
        ' rootRange.
        Dim trackRange As Word.Range = rootRange.Duplicate
        With trackRange.Find
            .ClearFormatting()
            .Text = "NOTEREF _"
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            Do While .Execute
                Dim tempRange As Word.Range = trackRange.Duplicate
                If tempRange.InRange(rootRange) Then
                    trackRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    ' Hits that IsRngInEndnoteCr rejects are passed over, but the search has
                    ' already advanced past them.
                    If IsRngInEndnoteCr(tempRange) Then
                        Dim CRRange As Word.Range = GetRng4CircledNumbersCr(tempRange.Duplicate)
                        ' No existing circled-number range, so the enclosing NOTEREF field is
                        ' wrapped in a new outer field to hold one.
                        If IsNothing(CRRange) Then
                            tempRange = GetFieldRng4mInnerRng(tempRange.Duplicate)
                            Dim tempField As Word.Field = AddFieldBraces4Rng(tempRange)
                            ' CRRange becomes the outer field's code; it is widened by one
                            ' character, a space is appended, and the end is pulled back one
                            ' character so the space lies just past CRRange.
                            CRRange = tempField.Code
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, 1)
                            CRRange.InsertAfter(" ")
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        End If

                        ' Only values 1 through 999 get a mark; zero or a negative result skips
                        ' the field but leaves any wrapper added above in place. Collapsing first
                        ' hands InsertCircledNum an insertion point at the end of CRRange.
                        targetNum = GetNum4CircledNumbersCr(CRRange)
                        CRRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

                        If targetNum > 0 AndAlso targetNum < 1000 Then
                            InsertCircledNum(targetNum, False, CRRange)
                        End If
                    End If
                Else
                    Exit Do
                End If
            Loop
        End With
        ' Same steps over the endnote text in tRange, passing True to InsertCircledNum instead of
        ' False.
        trackRange = tRange.Duplicate
        With trackRange.Find
            .ClearFormatting()
            .Text = "NOTEREF _"
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            Do While .Execute
                Dim tempRange As Word.Range = trackRange.Duplicate
                If tempRange.InRange(tRange) Then
                    trackRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    If IsRngInEndnoteCr(tempRange) Then
                        Dim CRRange As Word.Range = GetRng4CircledNumbersCr(tempRange.Duplicate)
                        If IsNothing(CRRange) Then
                            tempRange = GetFieldRng4mInnerRng(tempRange.Duplicate)
                            Dim tempField As Word.Field = AddFieldBraces4Rng(tempRange)
                            CRRange = tempField.Code
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, 1)
                            CRRange.InsertAfter(" ")
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        End If

                        targetNum = GetNum4CircledNumbersCr(CRRange)
                        CRRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

                        If targetNum > 0 AndAlso targetNum < 1000 Then
                            InsertCircledNum(targetNum, True, CRRange)
                        End If
                    End If
                Else
                    Exit Do
                End If
            Loop
        End With

    End Sub

    ''' <summary>
    ''' Chooses the whole-document pass for scope 0 and the selection pass for any other value.
    ''' </summary>
    Private Sub SortFntCircledNumbersCrGo()
        If rngType4Sorting = 0 Then
            SortFntCircledNumbersCr4AllGo()
        Else
            SortFntCircledNumbersCr4SelectedGo()
        End If
    End Sub

    ''' <summary>
    ''' Whole-document footnote pass: the main story first, then the footnote story. No InRange
    ''' check is needed because each search may run to the end of its own story. Footnotes(1)
    ''' requires the document to have at least one footnote.
    ''' </summary>
    Private Sub SortFntCircledNumbersCr4AllGo()
        Dim wdDoc As Word.Document = wdObj.ActiveDocument
        Dim targetNum As Integer

        ' Content covers the main text story only, so footnote text needs the separate pass below.
        Dim trackRange As Word.Range = wdDoc.Content
        With trackRange.Find
            .ClearFormatting()
            .Text = "NOTEREF _"
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop

            Do While .Execute
                Dim tempRange As Word.Range = trackRange.Duplicate
                trackRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                If IsRngInFootnoteCr(tempRange) Then
                    Dim CRRange As Word.Range = GetRng4CircledNumbersCr(tempRange.Duplicate)
                    If IsNothing(CRRange) Then
                        tempRange = GetFieldRng4mInnerRng(tempRange.Duplicate)
                        Dim tempField As Word.Field = AddFieldBraces4Rng(tempRange)
                        CRRange = tempField.Code
                        CRRange.MoveEnd(Word.WdUnits.wdCharacter, 1)
                        CRRange.InsertAfter(" ")
                        CRRange.MoveEnd(Word.WdUnits.wdCharacter, -1)
                    End If

                    targetNum = GetNum4CircledNumbersCr(CRRange)
                    CRRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

                    If targetNum > 0 AndAlso targetNum < 1000 Then
                        InsertCircledNum(targetNum, False, CRRange)
                    End If
                End If
            Loop
        End With

        ' WholeStory stretches the first footnote's range across the entire footnote story, taking
        ' in the text of every footnote.
        trackRange = wdDoc.Footnotes(1).Range
        trackRange.WholeStory()
        With trackRange.Find
            .ClearFormatting()
            .Text = "NOTEREF _"
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop

            Do While .Execute
                Dim tempRange As Word.Range = trackRange.Duplicate
                trackRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                If IsRngInFootnoteCr(tempRange) Then
                    Dim CRRange As Word.Range = GetRng4CircledNumbersCr(tempRange.Duplicate)
                    If IsNothing(CRRange) Then
                        tempRange = GetFieldRng4mInnerRng(tempRange.Duplicate)
                        Dim tempField As Word.Field = AddFieldBraces4Rng(tempRange)
                        CRRange = tempField.Code
                        CRRange.MoveEnd(Word.WdUnits.wdCharacter, 1)
                        CRRange.InsertAfter(" ")
                        CRRange.MoveEnd(Word.WdUnits.wdCharacter, -1)
                    End If

                    targetNum = GetNum4CircledNumbersCr(CRRange)
                    CRRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

                    If targetNum > 0 AndAlso targetNum < 1000 Then
                        ' Footnote-text hits pass True, body hits above pass False.
                        InsertCircledNum(targetNum, True, CRRange)
                    End If
                End If
            Loop
        End With

    End Sub

    ''' <summary>
    ''' Footnote counterpart of SortEntCircledNumbersCr4SelectedGo with the same two bounded passes;
    ''' fns(1) and fns(fCount) require at least one footnote in scope.
    ''' </summary>
    Private Sub SortFntCircledNumbersCr4SelectedGo()
        Dim rootRange As Word.Range
        Dim fns As Word.Footnotes
        Dim fCount As Integer
        Dim targetNum As Integer

        Dim orgSelection As Word.Selection = wdObj.Selection
        If rngType4Sorting = 1 Then
            fns = orgSelection.Sections(1).Range.Footnotes
        Else
            fns = orgSelection.Footnotes
        End If
        fCount = fns.Count
        ' Body range from the first footnote reference's start to the last one's end, used to stop
        ' the first search.
        rootRange = orgSelection.Document.Range(fns(1).Reference.Start, fns(fCount).Reference.End)

        ' Footnote text range: the preceding paragraph (outside WPS) plus fCount paragraphs from
        ' the first footnote.
        Dim tRange As Word.Range = fns(1).Range
        If Not wpsVersion Then tRange.MoveStart(Word.WdUnits.wdParagraph, -1)
        tRange.MoveEnd(Word.WdUnits.wdParagraph, fCount)

        fns(1).Range.Select()
        orgSelection.Collapse(Word.WdCollapseDirection.wdCollapseStart)
        orgSelection = Nothing

        Dim trackRange As Word.Range = rootRange.Duplicate
        With trackRange.Find
            .ClearFormatting()
            .Text = "NOTEREF _"
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            Do While .Execute
                Dim tempRange As Word.Range = trackRange.Duplicate
                ' After collapsing, the search is no longer bounded by rootRange, so leaving it
                ' ends the loop.
                If tempRange.InRange(rootRange) Then
                    trackRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    If IsRngInFootnoteCr(tempRange) Then
                        Dim CRRange As Word.Range = GetRng4CircledNumbersCr(tempRange.Duplicate)
                        If IsNothing(CRRange) Then
                            tempRange = GetFieldRng4mInnerRng(tempRange.Duplicate)
                            Dim tempField As Word.Field = AddFieldBraces4Rng(tempRange)
                            CRRange = tempField.Code
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, 1)
                            CRRange.InsertAfter(" ")
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        End If

                        targetNum = GetNum4CircledNumbersCr(CRRange)
                        CRRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

                        If targetNum > 0 AndAlso targetNum < 1000 Then
                            InsertCircledNum(targetNum, False, CRRange)
                        End If
                    End If
                Else
                    Exit Do
                End If
            Loop
        End With
        trackRange = tRange.Duplicate
        With trackRange.Find
            .ClearFormatting()
            .Text = "NOTEREF _"
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            Do While .Execute
                Dim tempRange As Word.Range = trackRange.Duplicate
                ' Same bound for the footnote-text pass, against tRange.
                If tempRange.InRange(tRange) Then
                    trackRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                    If IsRngInFootnoteCr(tempRange) Then
                        Dim CRRange As Word.Range = GetRng4CircledNumbersCr(tempRange.Duplicate)
                        If IsNothing(CRRange) Then
                            tempRange = GetFieldRng4mInnerRng(tempRange.Duplicate)
                            Dim tempField As Word.Field = AddFieldBraces4Rng(tempRange)
                            CRRange = tempField.Code
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, 1)
                            CRRange.InsertAfter(" ")
                            CRRange.MoveEnd(Word.WdUnits.wdCharacter, -1)
                        End If

                        targetNum = GetNum4CircledNumbersCr(CRRange)
                        CRRange.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

                        If targetNum > 0 AndAlso targetNum < 1000 Then
                            InsertCircledNum(targetNum, True, CRRange)
                        End If
                    End If
                Else
                    Exit Do
                End If
            Loop
        End With

    End Sub

    ''' <summary>
    ''' True only for a non-empty selection holding at least one endnote; an exception while reading
    ''' Endnotes.Count counts as no endnote.
    ''' </summary>
    Private Function IsEndnoteSelected() As Boolean
        Dim orgSelection As Word.Selection = wdObj.Selection
        If orgSelection.Start = orgSelection.End Then Return False
        Dim ens As Integer
        Try
            ens = orgSelection.Endnotes.Count
        Catch ex As Exception
            Return False
        End Try
        If ens > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Footnote version of IsEndnoteSelected with the same three ways of returning False.
    ''' </summary>
    Private Function IsFootnoteSelected() As Boolean
        Dim orgSelection As Word.Selection = wdObj.Selection
        If orgSelection.Start = orgSelection.End Then Return False
        Dim fns As Integer
        Try
            fns = orgSelection.Footnotes.Count
        Catch ex As Exception
            Return False
        End Try
        If fns > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Chooses the whole-document endnote pass for scope 0 and the selection pass otherwise.
    ''' </summary>
    Private Sub SortEntCircledNumbersGo()
        If rngType4Sorting = 0 Then
            SortEntCircledNumbers4AllGo()
        Else
            SortEntCircledNumbers4SelectedGo()
        End If
    End Sub

    ''' <summary>
    ''' Returns the range of the field around rng, or Nothing when none is found; callers hand the
    ''' result straight to AddFieldBraces4Rng.
    ''' </summary>
    Private Function GetFieldRng4mInnerRng(rng As Word.Range) As Word.Range
        If wpsVersion Then
            If rng.Fields.Count <> 0 Then   'WPS2016（11.1.0.6565）无法正确处理注释文本，所以，WPS有关处理加强判断，以免出问题
                ' The first field's code is widened by one character on each side to take in the
                ' field's opening and closing marks, and is returned only if rng lies inside it.
                Dim myRng As Word.Range = rng.Fields(1).Code
                myRng.MoveStart(Word.WdUnits.wdCharacter, -1)
                myRng.MoveEnd(Word.WdUnits.wdCharacter, 1)
                If rng.InRange(myRng) Then
                    Return myRng
                End If
            End If
        Else
            ' rng is collapsed to its start and searched backwards for ^d, Word's find code for a
            ' field; the field found is returned only if it encloses the original range, so a
            ' field ending earlier gives Nothing. The search moves rng itself, which is why
            ' callers pass a Duplicate.
            Dim srcRng As Word.Range = rng.Duplicate
            rng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
            With rng.Find
                .ClearFormatting()
                .Text = "^d"
                .Forward = False
                .Wrap = Word.WdFindWrap.wdFindStop
                If .Execute() Then
                    Dim resultRng As Word.Range = rng.Duplicate()
                    If srcRng.InRange(resultRng) Then
                        Return resultRng
                    End If
                End If
            End With
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same test as GetFieldRng4mInnerRng but returns a Boolean; the WPS branch is True for any
    ''' range containing a field without checking enclosure, and the other branch collapses and
    ''' moves the caller's rng.
    ''' </summary>
    Private Function IsRngInFieldCode(rng As Word.Range) As Boolean
        If wpsVersion Then
            If rng.Fields.Count <> 0 Then
                Return True '空格也有“所属”域！
            End If
        Else
            Dim srcRng As Word.Range = rng.Duplicate
            rng.Collapse(Word.WdCollapseDirection.wdCollapseStart)
            With rng.Find
                .ClearFormatting()
                .Text = "^d"
                .Forward = False
                .Wrap = Word.WdFindWrap.wdFindStop
                If .Execute() Then
                    Dim resultRng As Word.Range = rng.Duplicate()
                    If srcRng.InRange(resultRng) Then
                        Return True
                    End If
                End If
            End With
        End If
        Return False
    End Function

    ''' <summary>
    ''' Wraps rng in a new empty field: its content is saved as WordOpenXML and deleted, an empty
    ''' field is added in its place, and the XML is inserted into the field code, nesting the
    ''' original content inside the new braces.
    ''' </summary>
    Private Function AddFieldBraces4Rng(ByVal rng As Word.Range) As Word.Field
        ' Reading WordOpenXML is bracketed by CustomRecordPause and CustomRecordResume.
        CustomRecordPause()
        Dim origWordOpenXML As String = rng.WordOpenXML
        CustomRecordResume()

        rng.Delete()
        ' wdFieldEmpty with empty text and PreserveFormatting False yields an empty pair of field
        ' braces at the deleted spot.
        Dim tmpField As Word.Field = rng.Document.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, "", False)
        ' Codes must be shown for the Code range to receive the inserted XML.
        tmpField.ShowCodes = True
        tmpField.Code.InsertXML(origWordOpenXML)

        ' Outside WPS, RemoveParaSign is applied to the code after the insertion; in WPS the code
        ' is left as inserted.
        If Not wpsVersion Then
            RemoveParaSign(tmpField.Code)
        End If

        Return tmpField
    End Function

    ''' <summary>
    ''' Numbering group of r's first footnote reference: its section number for RestartSection, its
    ''' page number for RestartPage, and 0 for any other rule. Information returns an Object that
    ''' Option Strict Off converts to Integer.
    ''' </summary>
    Private Function GetCurFntNum(r As Word.Range) As Integer
        Select Case numRule4Sorting
            Case TAD.NumberingRule.RestartSection   '编号方式为“节重新编号”
                Return r.Footnotes(1).Reference.Information(Word.WdInformation.wdActiveEndSectionNumber)
            Case TAD.NumberingRule.RestartPage      '编号方式为“页面重新编号”
                ' Page numbers depend on layout, and visible field codes change the layout, so
                ' codes are hidden for the read and then switched on again whatever their earlier
                ' state.
                Dim myView As Word.View = wdObj.ActiveWindow.View
                myView.ShowFieldCodes = False
                Dim curFntNum As Object = r.Footnotes(1).Reference.Information(Word.WdInformation.wdActiveEndPageNumber)
                myView.ShowFieldCodes = True
                Return curFntNum
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Endnote counterpart of GetCurFntNum, reading r's first endnote reference with the same rules
    ''' and the same 0 default.
    ''' </summary>
    Private Function GetCurEntNum(r As Word.Range) As Integer
        Select Case numRule4Sorting
            Case TAD.NumberingRule.RestartSection   '编号方式为“节重新编号”
                Return r.Endnotes(1).Reference.Information(Word.WdInformation.wdActiveEndSectionNumber)
            Case TAD.NumberingRule.RestartPage      '编号方式为“页面重新编号”
                ' Field codes are hidden while the page number is read, then shown again.
                Dim myView As Word.View = wdObj.ActiveWindow.View
                myView.ShowFieldCodes = False
                Dim curEntNum As Object = r.Endnotes(1).Reference.Information(Word.WdInformation.wdActiveEndPageNumber)
                myView.ShowFieldCodes = True
                Return curEntNum
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Chooses the whole-document footnote pass for scope 0 and the selection pass otherwise.
    ''' </summary>
    Private Sub SortFntCircledNumbersGo()
        If rngType4Sorting = 0 Then
            SortFntCircledNumbers4AllGo()
        Else
            SortFntCircledNumbers4SelectedGo()
        End If
    End Sub
#End Region
End Class
