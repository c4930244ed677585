Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Select/highlight all figures in document
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectAllFigures()
        With wdObj
            ' A document protected for form fields only is refused with a message before the
            ' dialog opens, and nothing in it changes.
            If .ActiveDocument.ProtectionType = Word.WdProtectionType.wdAllowOnlyFormFields Then
                Dim fldProtMsgPrompt As Object
                fldProtMsgPrompt = IIf(wpsVersion,
                                       My.Resources.TadStrings.msgPromptWPS,
                                       My.Resources.TadStrings.msgPromptWord)
                TadShowMsg(My.Resources.TadStrings.msgCannotSelectAllFigs, fldProtMsgPrompt,
                           MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
            selAllFigsForm = New SelectAllFigForm()
            TadShowDialog(selAllFigsForm, Me)
            DisposeFormAndEmptySpace(selAllFigsForm)
            ' The option is read after the dialog is disposed. None ends here with no edit to the
            ' document.
            If selAllFigOpt = TAD.SelectAllFigOption.None Then Exit Sub
            ' Editable ranges for everyone serve as temporary marks. Any left from earlier are
            ' removed first, so only the figures matched below end up in the selection.
            .ActiveDocument.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
            Dim rngSel As Word.Selection = .Selection
            Dim rng As Word.Range
            ' A collapsed selection searches the whole document. Otherwise only figures inside the
            ' selection are considered.
            If rngSel.Start = rngSel.End Then
                rng = rngSel.Document.Content
            Else
                rng = rngSel.Range
            End If
            rngSel = Nothing
            Dim pgrPrev, pgr As Word.Paragraph
            pgrPrev = Nothing
            Select Case selAllFigOpt
                Case TAD.SelectAllFigOption.All
                    For Each inShp As Word.InlineShape In rng.InlineShapes
                        Dim rngFig As Word.Range = inShp.Range
                        ' The whole first paragraph holding the figure is marked, not just the
                        ' shape, so any text sharing that paragraph is selected with it.
                        pgr = rngFig.Paragraphs(1)
                        If pgr IsNot pgrPrev Then
                            pgr.Range.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                        End If
                        pgrPrev = pgr
                    Next
                Case TAD.SelectAllFigOption.InsideTable
                    For Each inShp As Word.InlineShape In rng.InlineShapes
                        Dim rngFig As Word.Range = inShp.Range
                        ' A figure counts as inside a table when its range has at least one table.
                        ' OutsideTable below uses the opposite test.
                        If rngFig.Tables.Count = 0 Then Continue For
                        pgr = rngFig.Paragraphs(1)
                        If pgr IsNot pgrPrev Then
                            pgr.Range.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                        End If
                        pgrPrev = pgr
                    Next
                Case TAD.SelectAllFigOption.OutsideTable
                    For Each inShp As Word.InlineShape In rng.InlineShapes
                        Dim rngFig As Word.Range = inShp.Range
                        If rngFig.Tables.Count <> 0 Then Continue For
                        pgr = rngFig.Paragraphs(1)
                        If pgr IsNot pgrPrev Then
                            pgr.Range.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                        End If
                        pgrPrev = pgr
                    Next
            End Select
            ' Selecting every range editable by everyone turns the marked paragraphs into one
            ' multi-area selection. The marks are then deleted so no editing permission stays in
            ' the document.
            .ActiveDocument.SelectAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
            .ActiveDocument.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
        End With
    End Sub
    ''' <summary>
    ''' Select/highlight all tables in doc
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectAllTables()
        With wdObj
            If .ActiveDocument.ProtectionType = Word.WdProtectionType.wdAllowOnlyFormFields Then
                Dim fldProtMsgPrompt As Object
                fldProtMsgPrompt = IIf(wpsVersion,
                                       My.Resources.TadStrings.msgPromptWPS,
                                       My.Resources.TadStrings.msgPromptWord)
                TadShowMsg(My.Resources.TadStrings.msgCannotSelectAllTabs, fldProtMsgPrompt,
                           MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
            selAllTabsForm = New SelectAllTabForm()
            TadShowDialog(selAllTabsForm, Me)
            DisposeFormAndEmptySpace(selAllTabsForm)
            If selAllTabOpt = TAD.SelectAllTabOption.None Then Exit Sub
            .ActiveDocument.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
            Dim rngSel As Word.Selection = .Selection
            Dim rng As Word.Range
            If rngSel.Start = rngSel.End Then
                rng = rngSel.Document.Content
            Else
                rng = rngSel.Range
            End If
            rngSel = Nothing
            ' Screen updating is off while tables are marked. It is switched back on before the
            ' selection is made so the result is drawn.
            .ScreenUpdating = False
            Select Case selAllTabOpt
                Case TAD.SelectAllTabOption.All
                    For Each tab As Word.Table In rng.Tables
                        tab.Range.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                    Next
                Case TAD.SelectAllTabOption.IncludeFigCap
                    ' Field codes are shown so FindTextInRng can match the code text of caption
                    ' fields. With the label Figure, the search text is "SEQ Figure". Field
                    ' results are shown again only when the returned flag is True.
                    Dim initShowFldCodes As Boolean = ToggleShowFieldCodes()
                    Dim txtCap As String = "SEQ " & CapParsForFig(CapParsForFigCur).lbl
                    For Each tab As Word.Table In rng.Tables
                        If Not FindTextInRng(tab.Range, txtCap) Then Continue For
                        tab.Range.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                    Next
                    If initShowFldCodes Then ToggleShowFieldResults()
                Case TAD.SelectAllTabOption.IncludeTabCap
                    Dim initShowFldCodes As Boolean = ToggleShowFieldCodes()
                    Dim txtCap As String = "SEQ " & CapParsForTab(CapParsForTabCur).lbl
                    For Each tab As Word.Table In rng.Tables
                        If Not FindTextInRng(tab.Range, txtCap) Then Continue For
                        tab.Range.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                    Next
                    If initShowFldCodes Then ToggleShowFieldResults()
                Case TAD.SelectAllTabOption.IncludeEquCap
                    Dim initShowFldCodes As Boolean = ToggleShowFieldCodes()
                    Dim txtCap As String = "SEQ " & CapParsForEqu.lbl
                    For Each tab As Word.Table In rng.Tables
                        If Not FindTextInRng(tab.Range, txtCap) Then Continue For
                        tab.Range.Editors.Add(Word.WdEditorType.wdEditorEveryone)
                    Next
                    If initShowFldCodes Then ToggleShowFieldResults()
            End Select
            .ScreenUpdating = True
            .ActiveDocument.SelectAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
            .ActiveDocument.DeleteAllEditableRanges(Word.WdEditorType.wdEditorEveryone)
        End With
    End Sub
    ''' <summary>
    ''' Get the label indices for caption
    ''' </summary>
    ''' <param name="capPars">Caption parameters</param>
    ''' <param name="bilin">Bilingual mode settings for current cap type</param>
    ''' <param name="cursorMoveUp">Object selection changed</param>
    ''' <returns>idxLblCur and idxLblPair</returns>
    ''' <remarks>idxLblCur shall indicate the index of the paired caption behind current cap</remarks>
    Private Function GetIndicesCapLbl(ByVal capPars As ModTypeDef.CaptionParamsForFigAndTab(),
                                      ByVal bilin As ModTypeDef.BilinForFigAndTab,
                                      ByRef cursorMoveUp As Boolean) As Integer()
        Dim idxLblCur, idxLblPair As Integer
        ' Reads capPars(0) and capPars(1), so the array must hold at least two entries.
        Dim posCap As Integer = capPars(0).pos
        Dim posPair As Integer = capPars(1).pos
        If posCap = posPair Then
            If posCap = 0 Then
                idxLblCur = bilin.idxLbl1
                ' (x + 1) Mod 2 flips 0 and 1, so idxLbl1 = 1 gives the pair index 0. It yields
                ' the other index only while idxLbl1 is 0 or 1.
                idxLblPair = (idxLblCur + 1) Mod 2
                ' cursorMoveUp is only ever set True here and never cleared. In every other case
                ' the caller's initial value stands.
                cursorMoveUp = True
            Else
                ' When both captions share a nonzero position, the roles swap: idxLbl1 names the
                ' paired label and the current one is the other.
                idxLblPair = bilin.idxLbl1
                idxLblCur = (idxLblPair + 1) Mod 2
            End If
        Else
            idxLblCur = bilin.idxLbl1
            idxLblPair = (idxLblCur + 1) Mod 2
        End If
        ' Element 0 is the current label index and element 1 the paired one.
        Dim iLbls(0 To 1) As Integer
        iLbls(0) = idxLblCur
        iLbls(1) = idxLblPair
        Return iLbls
    End Function
    ''' <summary>
    ''' Clear styles cap in document (add-in commit button pressed)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddinCommitClearStyles()
        Dim styls As Word.Styles = wdObj.ActiveDocument.Styles
        Dim sumCli As Integer = styls.Count
        Dim promptClearStyles As String = My.Resources.TadStrings.msgClearStylesOn
        Dim unused As Integer
        UpdateStatusBar(promptClearStyles, sumCli, unused)
        ShowPrgsForm(promptClearStyles, sumCli, False, True)
        ' Only custom styles leave the quick-style gallery and built-in ones are left as they are.
        ' Progress still advances for every style, so the bar reaches sumCli.
        For Each sty As Word.Style In styls
            If Not sty.BuiltIn Then
                ' A style that refuses the change is skipped silently so the rest of the loop
                ' still runs.
                Try
                    sty.QuickStyle = False
                Catch ex As Exception

                End Try
            End If
            UpdateStatusBar(promptClearStyles, sumCli, unused)
            prgsForm.IncrePrgs()
        Next
        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        Dim promptInfo As Object
        promptInfo = IIf(wpsVersion,
                        My.Resources.TadStrings.msgInfoWPS,
                        My.Resources.TadStrings.msgInfoWord)
        wdObj.StatusBar = My.Resources.TadStrings.msgClearStylesComplete
        TadShowMsg(My.Resources.TadStrings.msgClearStylesComplete, promptInfo,
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        ' The status-bar text stays until the message box is closed and is then cleared.
        wdObj.StatusBar = ""
    End Sub
    ''' <summary>
    ''' Clear styles cap in document
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CommitClearStyles()
        Dim styls As Word.Styles = wdObj.ActiveDocument.Styles
        Dim sumCli As Integer = styls.Count
        ' Same clearing as AddinCommitClearStyles, without status-bar updates.
        ShowPrgsForm(My.Resources.TadStrings.msgClearStylesOn, sumCli, False, False)
        For Each sty As Word.Style In styls
            If Not sty.BuiltIn Then
                Try
                    sty.QuickStyle = False
                Catch ex As Exception

                End Try
            End If
            prgsForm.IncrePrgs()
        Next
        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        Dim promptInfo As Object
        promptInfo = IIf(wpsVersion,
                        My.Resources.TadStrings.msgInfoWPS,
                        My.Resources.TadStrings.msgInfoWord)
        TadShowMsg(My.Resources.TadStrings.msgClearStylesComplete, promptInfo,
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    End Sub
    ''' <summary>
    ''' Add style cap in document
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CommitAddStyle()
        Dim sty As Word.Style = wdObj.Selection.Style

        ' Any failure in this block, including reading the style name, ends with the error
        ' message shown.
        Try
            sty.QuickStyle = True
            Dim promptAddStlDone As String =
                My.Resources.TadStrings.msgAddStyleDone & vbNewLine & vbNewLine & sty.NameLocal
            Dim promptInfo As Object
            promptInfo = IIf(wpsVersion,
                            My.Resources.TadStrings.msgInfoWPS,
                            My.Resources.TadStrings.msgInfoWord)
            ' Opened from the ribbon, the message box has no owner window; otherwise TadShowMsg
            ' parents it to this form.
            If created4mRibbon Then
                MessageBox.Show(promptAddStlDone, promptInfo,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else : TadShowMsg(promptAddStlDone, promptInfo,
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            End If
        Catch ex As Exception
            Dim promptErr As Object
            promptErr = IIf(wpsVersion,
                            My.Resources.TadStrings.msgPromptWPS,
                            My.Resources.TadStrings.msgPromptWord)
            If created4mRibbon Then
                MessageBox.Show(ex.Message, promptErr,
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else : TadShowMsg(ex.Message, promptErr,
                   MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Delete style cap in document
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CommitDeleteStyle()
        Dim sty As Word.Style = wdObj.Selection.Style

        Try
            sty.QuickStyle = False
            Dim promptDelStlDone As String =
                My.Resources.TadStrings.msgDelStyleDone & vbNewLine & vbNewLine & sty.NameLocal
            Dim promptInfo As Object
            promptInfo = IIf(wpsVersion,
                            My.Resources.TadStrings.msgInfoWPS,
                            My.Resources.TadStrings.msgInfoWord)
            If created4mRibbon Then
                MessageBox.Show(promptDelStlDone, promptInfo,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else : TadShowMsg(promptDelStlDone, promptInfo,
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            End If
        Catch ex As Exception
            Dim promptErr As Object
            promptErr = IIf(wpsVersion,
                            My.Resources.TadStrings.msgPromptWPS,
                            My.Resources.TadStrings.msgPromptWord)
            If created4mRibbon Then
                MessageBox.Show(ex.Message, promptErr,
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else : TadShowMsg(ex.Message, promptErr,
                   MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Whether there is some same item in snCaptionUser
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SameItemInSnCaptionUser() As Boolean
        Dim slico As New List(Of String)
        Dim x As String
        ' Indices 0 to 4 follow UpdateSnCaptionUser: two figure, two table and one equation style
        ' name. A table caption style named the same as the equation style returns True.
        For i As Integer = 0 To 4
            x = snCaptionUser(i)
            ' List.Contains compares strings case-sensitively, so names differing only in case
            ' count as different.
            If slico.Contains(x) Then Return True
            slico.Add(x)
        Next
        Return False
    End Function
    ''' <summary>
    ''' Refresh users' application style names for captions
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub UpdateSnCaptionUser()
        snCaptionUser(0) = CapParsForFig(0).styleName '0
        snCaptionUser(1) = CapParsForFig(1).styleName '1
        snCaptionUser(2) = CapParsForTab(0).styleName '2
        snCaptionUser(3) = CapParsForTab(1).styleName '3
        snCaptionUser(4) = CapParsForEqu.styleName    '4
    End Sub
    ''' <summary>
    ''' Find endnote or not in merged consecutive numerals text.
    ''' </summary>
    ''' <param name="ent">The endnote to find.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckEntInMergedConsec(ByRef ent As Word.Endnote) As Boolean
        Dim rng As Word.Range = ent.Reference.Duplicate
        ' Bookmarks whose names start with an underscore are hidden and are enumerated only while
        ' ShowHidden is True. It is set back to False before every return.
        rng.Bookmarks.ShowHidden = True
        For Each bk As Word.Bookmark In rng.Bookmarks
            ' The first bookmark with this prefix decides the result. rngConsec is assigned only
            ' when a separator range is found.
            If bk.Name.StartsWith("_TadItms") Then
                rng.Bookmarks.ShowHidden = False
                Dim rngSep As Word.Range = ConsecFindSepRng(bk.Range)
                If IsNothing(rngSep) Then
                    Return False
                Else
                    rngConsec = bk.Range
                    Return True
                End If
            End If
        Next
        rng.Bookmarks.ShowHidden = False
        Return False
    End Function
    ''' <summary>
    ''' Find field or not in merged consecutive numerals text.
    ''' </summary>
    ''' <param name="fld">The field to find.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckFldInMergedConsec(ByRef fld As Word.Field) As Boolean
        ' Same test as CheckEntInMergedConsec, applied to the field's result text.
        Dim rng As Word.Range = fld.Result.Duplicate
        rng.Bookmarks.ShowHidden = True
        For Each bk As Word.Bookmark In rng.Bookmarks
            If bk.Name.StartsWith("_TadItms") Then
                rng.Bookmarks.ShowHidden = False
                Dim rngSep As Word.Range = ConsecFindSepRng(bk.Range)
                If IsNothing(rngSep) Then
                    Return False
                Else
                    rngConsec = bk.Range
                    Return True
                End If
            End If
        Next
        rng.Bookmarks.ShowHidden = False
        Return False
    End Function
    ''' <summary>
    ''' This function shall be not included in our release version
    ''' It's estimating whether a string is enumerating string of texts captions
    ''' (e.g. 2-4 or 5 or 5.6.8-5.11)
    ''' </summary>
    ''' <param name="txt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsTextCapNum(ByVal txt As String) As Boolean

        Return False
    End Function
    ''' <summary>
    ''' Check if all instance of the entire collection of Windows Forms is Nothing.
    ''' </summary>
    ''' <param name="frms">The list of Windows Forms checked against.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAllNothing(ByVal frms As List(Of Form)) As Boolean
        ' An empty list counts as all Nothing.
        For Each frm As Form In frms
            If Not IsNothing(frm) Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' It shall be True if and only if either of the front windows ever popped up
    ''' from the add-in drawer is the setup form and no other form show objects like
    ''' the Rich Text Box find detailed dialogs msgbox pop-up etc.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IsDrawerShowHideSwitchAllowed(ByVal frm As Form) As Boolean
        Dim frms As New List(Of Form)
        With frms
            ' The list holds the form fields' values at the moment of the call.
            .AddRange({shareFigCapForm, separateFigCapForm,
                       bmForm, bmAddForm, srForm,
                       wsForm, fldsUpdateForm, aboutForm,
                       regTryForm, selAllFigsForm,
                       selAllTabsForm, cniForm, cnsForm, ussForm})
        End With
        ' For the setup form, every listed form must be Nothing. Any other form is removed from
        ' the list first so that its own open instance does not block the switch.
        If frm Is setUpForm Then
            Return IsAllNothing(frms)
        Else
            frms.Remove(frm)
            Return IsAllNothing(frms)
        End If
    End Function
    ''' <summary>
    ''' It shall be True if and only if the setup form of our main program
    ''' is not visible and currently, no other front forms pop-ups in the drawer
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IsDrawerShowHideSwitchAllowed() As Boolean
        ' Checks the same fourteen forms as the overload above, plus setup-form visibility. Keep
        ' both lists in step so the two overloads agree.
        If IsSetupFormVisible() OrElse
            Not IsNothing(shareFigCapForm) OrElse
            Not IsNothing(separateFigCapForm) OrElse
            Not IsNothing(bmForm) OrElse
            Not IsNothing(srForm) OrElse
            Not IsNothing(bmAddForm) OrElse
            Not IsNothing(wsForm) OrElse
            Not IsNothing(fldsUpdateForm) OrElse
            Not IsNothing(aboutForm) OrElse
            Not IsNothing(regTryForm) OrElse
            Not IsNothing(selAllFigsForm) OrElse
            Not IsNothing(selAllTabsForm) OrElse
            Not IsNothing(cniForm) OrElse
            Not IsNothing(cnsForm) OrElse
            Not IsNothing(ussForm) _
        Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' It shall be True if and only if the setup form of our main program
    ''' is visible currently. NOTE: NO OTHER TAD FORMS SHALL BE VISIBLE WHEN
    ''' THE SETUP FORM OF OUR DRAWER IS LOADED. (EXCEPTING FAILED SETUP FORM'S)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IsSetupFormVisible() As Boolean
        ' A setup form that was never created counts as not visible.
        If IsNothing(setUpForm) Then Return False
        If setUpForm.Visible Then Return True
        Return False
    End Function
    Private Sub FrmRotate()
        ' Steps back one place within 0..2: 0→2, 1→0, 2→1. The result stays in that range only
        ' while PhotoFrmPos is not negative.
        PhotoFrmPos = (PhotoFrmPos + 2) Mod 3

        ChangeBkImage()

        ' avoid flickering bounce effect for vertical dot scroll bar in ButtonsForm
        If Not IsNothing(buttonForm) Then buttonForm.SetActivePanel()


        If DrawerAudio Then
            My.Computer.Audio.Play(My.Resources.audioTweet,
                                    AudioPlayMode.Background)
        End If
    End Sub
    Private Sub FrmRotateAnti()
        ' Steps forward one place within 0..2: 0→1, 1→2, 2→0.
        PhotoFrmPos = (PhotoFrmPos + 1) Mod 3

        ChangeBkImage()

        ' avoid flickering bounce effect for vertical dot scroll bar in ButtonsForm
        If Not IsNothing(buttonForm) Then buttonForm.SetActivePanel()

        If DrawerAudio Then
            My.Computer.Audio.Play(My.Resources.audioTweet,
                           AudioPlayMode.Background)
        End If
    End Sub
    ''' <summary>
    ''' Forbid any possible drawer pop-up before TadShowDialog,
    ''' otherwise the top-most attribute subjected to tad drawer
    ''' controls, would lose its pop-up capability. The count in
    ''' ResumeLayout accounts for the ShowDialog is executed instantly
    ''' before it returns any result.
    ''' </summary>
    ''' <param name="dialog">The dialog to show.</param>
    ''' <param name="owner">Any object that implements IWin32Window that represents
    ''' the top-level window that will own the modal dialog box.</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' The returned object provides the specific each click result on the dialog.
    ''' NOTE THAT isDrawerPopUpAllowed shall always be set True after calling.
    ''' </remarks>
    Friend Function TadShowDialog(ByVal dialog As FileDialog,
        Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        ' Pop-up is blocked while the modal dialog is open and re-allowed once it returns.
        isDrawerPopUpAllowed = False
        Dim dr As DialogResult
        If IsNothing(owner) Then
            dr = dialog.ShowDialog()
        Else
            ' When opened from the ribbon the owner is ignored and the dialog has no parent
            ' window.
            If created4mRibbon Then
                dr = dialog.ShowDialog()
            Else : dr = dialog.ShowDialog(owner)
            End If
        End If
        isDrawerPopUpAllowed = True
        Return dr
    End Function
    ''' <summary>
    ''' Forbid any possible drawer pop-up before TadShowDialog,
    ''' otherwise the top-most attribute subjected to tad drawer
    ''' controls, would lose its pop-up capability. The count in
    ''' ResumeLayout accounts for the ShowDialog is executed instantly
    ''' before it returns any result.
    ''' </summary>
    ''' <param name="frm">The form to show.</param>
    ''' <param name="owner">Any object that implements IWin32Window that represents
    ''' the top-level window that will own the modal dialog box.</param>
    ''' <param name="setPopUpAllowed">Whether Drawer shall have pop-up capabity
    ''' before calling in this method (to avoid recursive calls of subs and
    ''' functions w/ similar setPopUpAllowed params). 
    ''' NOTE THAT isDrawerPopUpAllowed shall always be set True after calling.</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' The returned object provides the specific each click result on the dialog.
    ''' </remarks>
    Friend Function TadShowDialog(ByVal frm As Form,
        Optional ByVal owner As IWin32Window = Nothing,
        Optional ByVal setPopUpAllowed As Boolean = True) As DialogResult
        ' With setPopUpAllowed False the flag is neither cleared nor restored, which leaves it to
        ' a caller that already manages it.
        If setPopUpAllowed Then isDrawerPopUpAllowed = False
        Dim dr As DialogResult
        If IsNothing(owner) Then
            dr = frm.ShowDialog()
        Else
            If created4mRibbon Then
                dr = frm.ShowDialog()
            Else : dr = frm.ShowDialog(owner)
            End If
        End If
        If setPopUpAllowed Then isDrawerPopUpAllowed = True
        Return dr
    End Function
    ''' <summary>
    ''' Forbid any possible drawer pop-up before TadShowMsg,
    ''' otherwise the top-most attribute subjected to tad drawer
    ''' controls, would lose its pop-up capability. The count in
    ''' ResumeLayout accounts for the MessageBox.Show is executed instantly
    ''' before it returns any result.
    ''' </summary>
    ''' <param name="text">The text to display.</param>
    ''' <param name="caption">The text to display in the title bar.</param>
    ''' <param name="buttons">One of the MessageBoxButtons values that specifies which
    ''' buttons to display.</param>
    ''' <param name="icon">One of the MessageBoxIcon values that specifies which icon to
    ''' display.</param>
    ''' <param name="owner">Any object that implements IWin32Window that represents
    ''' the top-level window that will own the modal dialog box.</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' The returned object provides the specific each click result on the dialog.
    ''' NOTE THAT isDrawerPopUpAllowed shall always be set True after calling.
    ''' </remarks>
    Friend Function TadShowMsg(ByVal text As String,
                               ByVal caption As String,
                               ByVal buttons As MessageBoxButtons,
                               ByVal icon As MessageBoxIcon,
                               Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        ' msgShowing is True only while the message box is up.
        msgShowing = True
        isDrawerPopUpAllowed = False
        Dim dr As DialogResult
        If IsNothing(owner) Then
            dr = MessageBox.Show(text, caption, buttons, icon)
        Else
            If created4mRibbon Then
                dr = MessageBox.Show(text, caption, buttons, icon)
            Else : dr = MessageBox.Show(owner, text, caption, buttons, icon)
            End If
        End If
        isDrawerPopUpAllowed = True
        msgShowing = False
        Return dr
    End Function
    Friend Sub AddinPostTadNoUndo(Optional ByVal activate As Boolean = False)
        If activate Then wdObj.Activate()
        wdObj.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Pairs with AddinPostTadNoUndo. Only screen updating is switched and no undo record is
    ''' opened.
    ''' </summary>
    Friend Sub AddinPreTadNoUndo()
        wdObj.ScreenUpdating = False
    End Sub

    Friend Sub AddinPostTadNoScreenUpdate(Optional ByVal activate As Boolean = False)
        If wpsVersion Then 'check version information
            If Val(wdObj.Version) >= 12 Then
                wdObj.UndoRecord.EndCustomRecord()
            End If
        ElseIf Val(wdObj.Version) >= 15 Then
            wdObj.UndoRecord.EndCustomRecord()
        End If
        If activate Then ActivateWdObj(wdObj)
    End Sub
    ''' <summary>
    ''' Opens one undo record named cmd so the following edits undo as one step. It pairs with
    ''' AddinPostTadNoScreenUpdate, which ends the record under the same version test. Screen
    ''' updating is not touched.
    ''' </summary>
    Friend Sub AddinPreTadNoScreenUpdate(ByVal cmd As String)
        ' Custom undo records are used only when Version is numerically at or above 12 for WPS or
        ' 15 for Word. Below that, the edits are not grouped into one undo step.
        If wpsVersion Then 'check version information
            If Val(wdObj.Version) >= 12 Then
                wdObj.UndoRecord.StartCustomRecord(cmd)
            End If
        ElseIf Val(wdObj.Version) >= 15 Then
            wdObj.UndoRecord.StartCustomRecord(cmd)
        End If
    End Sub
    Friend Sub AddinPostTad(Optional ByVal activate As Boolean = False)
        wdObj.ScreenUpdating = True
        If wpsVersion Then 'check version information
            If Val(wdObj.Version) >= 12 Then
                wdObj.UndoRecord.EndCustomRecord()
            End If
        ElseIf Val(wdObj.Version) >= 15 Then
            wdObj.UndoRecord.EndCustomRecord()
        End If
        If activate Then
            wdObj.Activate()
        End If
    End Sub
    ''' <summary>
    ''' The undo record is opened before screen updating is switched off, and AddinPostTad undoes
    ''' the two in reverse order.
    ''' </summary>
    Friend Sub AddinPreTad(ByVal cmd As String)
        If wpsVersion Then 'check version information
            If Val(wdObj.Version) >= 12 Then
                wdObj.UndoRecord.StartCustomRecord(cmd)
            End If
        ElseIf Val(wdObj.Version) >= 15 Then
            wdObj.UndoRecord.StartCustomRecord(cmd)
        End If
        wdObj.ScreenUpdating = False
    End Sub
    ''' <summary>
    ''' Besides the undo record and screen updating, this blocks drawer pop-up and switches the
    ''' drawer if it is popped up. postTadNoOle re-allows pop-up but does not switch the drawer
    ''' back.
    ''' </summary>
    Friend Sub preTadNoOle(Optional ByVal cmd As String = "")
        If wpsVersion Then 'check version information
            If Val(wdObj.Version) >= 12 Then
                wdObj.UndoRecord.StartCustomRecord(cmd)
            End If
        ElseIf Val(wdObj.Version) >= 15 Then
            wdObj.UndoRecord.StartCustomRecord(cmd)
        End If
        wdObj.ScreenUpdating = False
        isDrawerPopUpAllowed = False 'forbid pop-up
        If isDrawerPopUp Then DrawerShowHideSwitch(isDrawerGuiVisible)
    End Sub
    ''' <summary>
    ''' activate defaults to True here, unlike the other post helpers.
    ''' </summary>
    Friend Sub postTadNoOle(Optional ByVal activate As Boolean = True)
        isDrawerPopUpAllowed = True 'allow pop-up
        wdObj.ScreenUpdating = True
        If wpsVersion Then 'check version information
            If Val(wdObj.Version) >= 12 Then
                wdObj.UndoRecord.EndCustomRecord()
            End If
        ElseIf Val(wdObj.Version) >= 15 Then
            wdObj.UndoRecord.EndCustomRecord()
        End If
        If activate Then
            ActivateWdObj(wdObj)
        End If
    End Sub
    ''' <summary>
    ''' Registers the OLE message filter for the edit, and postTadNoUndoNoScreenUpdate revokes it,
    ''' so each call must be paired. Undo records and screen updating are not touched.
    ''' </summary>
    Friend Sub preTadNoUndoNoScreenUpdate()
        OleMessageFilter.Register()
        isDrawerPopUpAllowed = False 'forbid pop-up
        If isDrawerPopUp Then DrawerShowHideSwitch(isDrawerGuiVisible)
    End Sub
    Friend Sub postTadNoUndoNoScreenUpdate(Optional ByVal bSetFG As Boolean = True)
        isDrawerPopUpAllowed = True 'allow pop-up
        OleMessageFilter.Revoke()
        If bSetFG Then
            ActivateWdObj2(wdObj)
        Else : ActivateWdObj(wdObj)
        End If
    End Sub

End Class
