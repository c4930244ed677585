Imports System.Globalization
Imports Microsoft.Office.Interop

Partial Public Class MainForm 'this part is for actions issued from WPS ThesesAssist add-in
    Inherits System.Windows.Forms.Form
#Region "codes copied from the add-in(TAD) of word for thesis"

#Region "InsertPageLandscape"
    'this function will ask user is the insert page landscape action is about inserting a portrait-page or landscape-page
    'True for Portrait
    Private Function ShowMsgConfirmPageOrientation(bPagePortrait As Boolean) As Boolean
        ' Returns True only when the user answers Yes. The dialog title follows wpsVersion.
        Dim msgConfirm As String, msgTitle As String
        If (bPagePortrait) Then
            msgConfirm = My.Resources.TadStrings.msgConfirmInsertPagePortrait
        Else
            msgConfirm = My.Resources.TadStrings.msgConfirmInsertPageLandscape
        End If
        msgTitle = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        Dim rsl As DialogResult = TadShowMsg(msgConfirm, msgTitle, MessageBoxButtons.YesNo,
                                             MessageBoxIcon.Information, Nothing)
        If DialogResult.Yes = rsl Then
            Return True
        End If
        Return False
    End Function
    Private Sub InsertPageLandscape()

        Dim tMarg As Single = 0
        Dim bMarg As Single = 0
        Dim lMarg As Single = 0
        Dim rMarg As Single = 0
        Dim bForOddPage As Boolean
        Dim ts As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)
        ' Template page number locations below 3 set this flag. It decides where numbering stays
        ' continuous: in the footer when True, in the header when False.
        bForOddPage = IIf((ts.pageNum.pageNumLoc < 3), True, False)

        Dim selRange As Word.Selection = wdObj.Selection

        ' Inserting a landscape page while already in a landscape section is rejected. The rest of
        ' the routine is skipped, so screen updating is turned back on before the message is
        ' shown.
        If Word.WdOrientation.wdOrientLandscape = selRange.PageSetup.Orientation Then

            wdObj.ScreenUpdating = True 'enable screen update

            ShowMsgInsertPageLandscapeInvalid()

            Return
        End If

        ' Margins are read before any break is inserted, so the new section can be given the same
        ' values after its orientation changes.
        With selRange.PageSetup
            tMarg = .TopMargin
            bMarg = .BottomMargin
            lMarg = .LeftMargin
            rMarg = .RightMargin
        End With
        ' When the cursor paragraph has no following paragraph it is the last one in the document,
        ' so one section break is enough. Otherwise two breaks fence off a new middle section, and
        ' only that section changes orientation.
        If IsNothing(selRange.Paragraphs(1).Next()) Then
            selRange.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            selRange.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            ' need to reset page margin, wps will use wps default margin value
            With selRange.PageSetup
                .TopMargin = tMarg
                .BottomMargin = bMarg
                .LeftMargin = lMarg
                .RightMargin = rMarg
            End With
            ' 2018-06-25 begin: 代码本已将第一段移至第二页(即插入第二分节符)但由于连接至前一节，却又将页码改为第1页。应当禁用连接至前一节。【【《【问题 01666】关于关闭纸张方向为横向的节的页码自动连续编号的说明》】】
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
            ' Unlinking comes before the numbering change, so the change stays in this section and
            ' does not flow back into the previous one.
            selRange.HeaderFooter.LinkToPrevious = False

            ' 如果本节的页码起始于第1页，则不应禁用连接至前一节，否则本节的页眉页脚将不含页码。
            If Not bForOddPage Then
                ' Turning off restart keeps this section's numbers continuing from the previous
                ' section instead of starting again.
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            If wpsVersion Then
                AdjustTab4HeaderFooter()
            End If
            ActivateMainDocument(wdObj.ActiveWindow)

            ActivateCurrentPageFooter(wdObj.ActiveWindow)
            selRange.HeaderFooter.LinkToPrevious = False
            ' 如果本节的页码起始于偶数页码，则不在本节首页的页脚编号1。
            If bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            If wpsVersion Then
                AdjustTab4HeaderFooter()
            End If
            ActivateMainDocument(wdObj.ActiveWindow)
            ' 2018-06-25 end.
        Else
            selRange.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            selRange.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            ' After two breaks the cursor sits after the second break. Moving up one line puts it
            ' inside the new middle section, so the orientation and margins below apply there and
            ' not to the text that follows.
            selRange.MoveUp(Word.WdUnits.wdLine, 1)
            selRange.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            ' need to reset page margin, wps will use wps default margin value
            With selRange.PageSetup
                .TopMargin = tMarg
                .BottomMargin = bMarg
                .LeftMargin = lMarg
                .RightMargin = rMarg
            End With
            ' 2018-06-25 begin: 代码本已将第二段移至第三页(即插入第三分节符)但由于连接至前一节，却又将页码改为第2页。应当禁用连接至前一节。【【《【问题 01666】关于关闭纸张方向为横向的节的页码自动连续编号的说明》】】
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
            ' Both headers get the same treatment. NextHeaderFooter goes to the header of the
            ' section after the new one, then PreviousHeaderFooter returns to the new section.
            ' Without this the trailing section would stay linked to the new section's header.
            wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter 'use this hotkey to change page header when editing pg. footer
            selRange.HeaderFooter.LinkToPrevious = False
            If Not bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            If wpsVersion Then
                AdjustTab4HeaderFooter()
            End If
            wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter
            selRange.HeaderFooter.LinkToPrevious = False
            If Not bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            If wpsVersion Then
                AdjustTab4HeaderFooter()
            End If
            ActivateMainDocument(wdObj.ActiveWindow)

            ' Same two-step pass as for the headers, applied to the footers of the trailing
            ' section and the new section.
            ActivateCurrentPageFooter(wdObj.ActiveWindow)
            wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter
            selRange.HeaderFooter.LinkToPrevious = False
            If bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            If wpsVersion Then
                AdjustTab4HeaderFooter()
            End If
            wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter
            selRange.HeaderFooter.LinkToPrevious = False
            If bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            If wpsVersion Then
                AdjustTab4HeaderFooter()
            End If
            ActivateMainDocument(wdObj.ActiveWindow)
            ' 2018-06-25 end.
        End If

        ' An empty paragraph is typed into the new section, then the cursor goes to the start of
        ' the line.
        selRange.TypeParagraph()
        selRange.HomeKey()
        selRange = Nothing
    End Sub
#End Region
#Region "InsertPagePortrait"
    ''' <summary>
    ''' Mirror of InsertPageLandscape with the orientations swapped. It is rejected when the cursor
    ''' is already in a portrait section.
    ''' </summary>
    Private Sub InsertPagePortrait()

        Dim tMarg As Single = 0
        Dim bMarg As Single = 0
        Dim lMarg As Single = 0
        Dim rMarg As Single = 0

        Dim bForOddPage As Boolean
        Dim ts As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)
        bForOddPage = IIf((ts.pageNum.pageNumLoc < 3), True, False)

        Dim selRange As Word.Selection = wdObj.Selection 'In WPS 2012, this object is not supported by WPS SDK, new line added later
        If Word.WdOrientation.wdOrientPortrait = selRange.PageSetup.Orientation Then

            wdObj.ScreenUpdating = True 'enable screen update

            ShowMsgInsertPagePortraitInvalid()

            Return
        End If

        With selRange.PageSetup
            tMarg = .TopMargin
            bMarg = .BottomMargin
            lMarg = .LeftMargin
            rMarg = .RightMargin
        End With
        ' Same rule as the landscape path: one break at the document end, two breaks elsewhere.
        If IsNothing(selRange.Paragraphs(1).Next()) Then
            selRange.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            selRange.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
            ' need to reset page margin, wps will use wps default margin value
            With selRange.PageSetup
                .TopMargin = tMarg
                .BottomMargin = bMarg
                .LeftMargin = lMarg
                .RightMargin = rMarg
            End With
            ' 2018-06-25 begin: 代码本已将第一段移至第二页(即插入第二分节符)但由于连接至前一节，却又将页码改为第1页。应当禁用连接至前一节。【【《【问题 01666】关于关闭纸张方向为横向的节的页码自动连续编号的说明》】】
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
            selRange.HeaderFooter.LinkToPrevious = False
            ' 如果本节的页码起始于第1页，则不应禁用连接至前一节，否则本节的页眉页脚将不含页码。
            If Not bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            ActivateMainDocument(wdObj.ActiveWindow)

            ActivateCurrentPageFooter(wdObj.ActiveWindow)
            selRange.HeaderFooter.LinkToPrevious = False
            ' 如果本节的页码起始于偶数页码，则不在本节首页的页脚编号1。
            If bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            ActivateMainDocument(wdObj.ActiveWindow)
            ' 2018-06-25 end.
        Else
            selRange.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            selRange.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            ' Moves back into the middle section between the two new breaks, so only that section
            ' turns portrait.
            selRange.MoveUp(Word.WdUnits.wdLine, 1)
            selRange.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
            ' need to reset page margin, wps will use wps default margin value
            With selRange.PageSetup
                .TopMargin = tMarg
                .BottomMargin = bMarg
                .LeftMargin = lMarg
                .RightMargin = rMarg
            End With
            ' 2018-06-25 begin: 代码本已将第二段移至第三页(即插入第三分节符)但由于连接至前一节，却又将页码改为第2页。应当禁用连接至前一节。【【《【问题 01666】关于关闭纸张方向为横向的节的页码自动连续编号的说明》】】
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
            wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter 'use this hotkey to change page header when editing pg. footer
            selRange.HeaderFooter.LinkToPrevious = False
            If Not bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter
            selRange.HeaderFooter.LinkToPrevious = False
            If Not bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            ActivateMainDocument(wdObj.ActiveWindow)

            ActivateCurrentPageFooter(wdObj.ActiveWindow)
            wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter
            selRange.HeaderFooter.LinkToPrevious = False
            If bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter
            selRange.HeaderFooter.LinkToPrevious = False
            If bForOddPage Then
                selRange.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            End If
            ActivateMainDocument(wdObj.ActiveWindow)
            ' 2018-06-25 end.

        End If
        selRange.TypeParagraph()
        selRange.HomeKey()
        selRange = Nothing
    End Sub
#End Region

    'this function will verify if the mouse-cursor in the title bar of current window
    '   cause we might also want to dpi-scale the title bar(by WM_NCCALCSIZE)
    'we might also want to verify if the mouse-cursor in current client-area
    '   cause we might also want to override the default WndProc for current window
    '       or we just want to do something here before any window-area procedures
    Private Function IsCursorInCaptionBar() As Boolean
        Dim rc As RECT 'current client-area's rect
        Dim cl As Integer, ct As Integer, cr As Integer, cb As Integer '(l)left (t)top (r)right (b)bottom
        Const DRAGHEIGHT As Integer = 35 'might change this value if dpi-style changed
        Dim x As Integer, y As Integer

        Dim hwnd As IntPtr = GetForegroundWindow() 'retrieve current window's handle

        ' GetWindowRect returns the whole window in screen coordinates, title bar included, so it
        ' matches the screen coordinates of Control.MousePosition.
        Dim bRet As Boolean = GetWindowRect(hwnd, rc) 'get the client-area's rect
        If True = bRet Then
            ' The caption strip is the top DRAGHEIGHT pixels of the window. For example, with the
            ' window top at 100, y must be from 101 to 134, because all comparisons are strict.
            cl = rc.left : ct = rc.top : cr = rc.right : cb = ct + DRAGHEIGHT
            ' Get current mouse coordinates
            x = Control.MousePosition.X : y = Control.MousePosition.Y
            '1st, verify if the mouse is located in current working_area
            If Not My.Computer.Screen.WorkingArea.Contains(x, y) Then
                Return False
            End If
            If (x > cl) AndAlso (x < cr) AndAlso (y > ct) AndAlso (y < cb) Then
                Return True
            End If
        End If
        Return False
    End Function

    Friend Function IsCurWndTopMost() As Boolean
        Dim res As Boolean
        ' Reads the extended style of the handle kept in fgHwndB4PopUp, not of the current
        ' foreground window.
        Dim exStyle As Integer = GetWindowLong(fgHwndB4PopUp, GWL_EXSTYLE)
        Const WS_EX_TOPMOST As Integer = &H8 'window is top-most
        If (exStyle And WS_EX_TOPMOST) <> 0 Then
            res = True
        Else
            res = False
        End If
        Return res
    End Function
    Friend Sub UnsetCurWndTopMost()
        Const HWND_NOTOPMOST As Integer = -2
        ' 3 combines SWP_NOSIZE (1) and SWP_NOMOVE (2), so the zero position and size arguments
        ' are ignored and only the z-order changes.
        Const SWP_NOSIZE_NOMOVE As Integer = 3
        ' With no stored handle there is nothing to change, so the call is skipped.
        If fgHwndB4PopUp <> IntPtr.Zero Then
            SetWindowPos(fgHwndB4PopUp, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE_NOMOVE)
        End If
    End Sub
    Friend Sub SetCurWndTopMost()
        Const HWND_TOPMOST As Integer = -1
        Const SWP_NOSIZE_NOMOVE As Integer = 3
        If fgHwndB4PopUp <> IntPtr.Zero Then
            SetWindowPos(fgHwndB4PopUp, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOSIZE_NOMOVE)
        End If
    End Sub

#End Region 'End of the codes copied from the add-in TAD

#Region "Wrapper for InsertEndnote in TAD"
    ''' <summary>
    ''' On failure, AddinPostTad is called with True instead of the plain call used on success.
    ''' </summary>
    Public Sub AddinInsertEndnote2()
        Dim emsg As String
        emsg = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        AddinPreTad("TAD_InsertEndNote") 'check the doc and disable screen updating
        Try
            With CircleNum
                InsertEndNoteCircledNum(CInt(.num))
                ' The counter moves on only after the note was inserted without an exception. With
                ' auto-increment it stops at 999.
                If .autoIncre AndAlso (.num < 999) Then
                    .num += 1
                End If
            End With
            AddinPostTad() 'restore the screen updating
        Catch exp As Exception
            'show exception occured
            TadShowMsg(exp.Message, emsg, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
            AddinPostTad(True)
        End Try
    End Sub
#End Region
#Region "Wrapper for InsertFootnote in TAD"
    Public Sub AddinInsertFootnote2()
        Dim emsg As String
        emsg = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        AddinPreTad("TAD_InsertFootNote") 'check the doc and disable screen updating
        Try
            With CircleNum
                InsertFootNoteCircledNum(CInt(.num))
                If .autoIncre AndAlso (.num < 999) Then
                    .num += 1
                End If
            End With
            AddinPostTad() 'restore the screen updating
        Catch exp As Exception
            'show exception occured
            TadShowMsg(exp.Message, emsg, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
            AddinPostTad(True)
        End Try
    End Sub
#End Region
#Region "Wrapper for Insert circled number in TAD"

    ''' <summary>
    ''' this function will popup msgbox to user about inserting the circle number
    ''' </summary>
    Public Sub AddinInsertCircledNum()

        'reference TAD to insert circle number
        Dim superScript As Boolean
        Dim noNum As Boolean
        Dim mainFrm As MainForm = TAD.mf
        Dim myCircleNum As Integer = Nothing
        Dim seqField As Boolean
        Dim seqName As String

        With mainFrm.CircleNum
            myCircleNum = CInt(.num)
            superScript = .superScript
            noNum = .noNum
            seqField = .seqField
            seqName = .seqName
        End With

        ' Three modes: several paragraphs get a batch insert, an empty selection gets one number,
        ' and other selections are wrapped in a circle. Only the single-number mode advances the
        ' counter.
        If (mainFrm.IsMultiParasSelected()) Then
            'batch insert circle numbers for multi-lines-selection
            mainFrm.AddinBatchInsertCircledNumWrapper(myCircleNum, superScript, noNum)
        ElseIf (mainFrm.IsSelCollapsed()) Then

            mainFrm.AddinInsertCircledNumWrapper(myCircleNum, superScript, noNum, seqField, seqName)

            With TAD.mf.CircleNum
                If .autoIncre AndAlso (.num < 999) Then
                    .num += 1
                End If
            End With

        Else    'wrap the selection with circle number
            ' This path passes True for noNum whatever the stored setting is.
            mainFrm.AddinInsertCircleWithSelWrapper(myCircleNum, superScript, True)
        End If
        mainFrm = Nothing

    End Sub

#Region "Wrappers for batch, normal and w-selection inserting circled number"
    'batch inserting circled number wrapper
    Friend Sub AddinBatchInsertCircledNumWrapper(num As Integer,
                                                 ss2 As Boolean, noNum As Boolean)
        ' Errors are shown, not rethrown. AddinPostTad runs after the Try block whether or not the
        ' insert failed.
        AddinPreTad("TAD_BatInsCircledNum") 'check the doc and disable screen updating
        Try
            BatchInsertCircledNum(num, ss2, noNum)
        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
        End Try
        AddinPostTad()
    End Sub

    'insert circle number at every start-point of selected paras
    Friend Sub AddinInsertCircledNumWrapper(num As Integer,
                ss2 As Boolean, noNum As Boolean,
                seqField As Boolean, seqName As String)
        AddinPreTad("TAD_InsCircledNum") 'check the doc and disable screen updating
        Try
            InsertCircledNum(num, ss2, noNum, seqField, seqName)
        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
        End Try
        AddinPostTad()

    End Sub

    'kinda of "insert symbols"
    Friend Sub AddinInsertCircleWithSelWrapper(num As Integer,
                    ss2 As Boolean, noNum As Boolean)
        AddinPreTad("TAD_InsCircledNumWithSel") 'check the doc and disable screen updating
        Try
            InsertCircledWithSel(num, ss2, noNum)
        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
        End Try
        AddinPostTad()
    End Sub
#End Region
#End Region

#Region "Wrapper for ParaFormatting.vb "
    Public Sub AddinParaConvert2Normal()
        AddinPreTad("TAD_ParaConv2Norm") 'check the doc and disable screen updating
        Try
            ParaConvert2Normal() 'call TAD function here
        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Nothing)
        End Try
        AddinPostTad()
    End Sub

    'toggle the paragraph's indent
    Public Sub AddinParaToggleIndent()
        AddinPreTad("TAD_ParaToggleIndent") 'check the doc and disable screen updating
        Try
            ParaToggleIndent() 'call TAD function
        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Nothing)
        End Try
        AddinPostTad()
    End Sub
    'toggle paragraph visible
    Public Sub AddinParaToggleVisible()
        AddinPreTad("TAD_ParaToggleVisible") 'check the doc and disable screen updating
        Try
            ParaToggleVisible() 'call TAD function
        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Nothing)
        End Try
        AddinPostTad()
    End Sub
#Region "Wrapper for 'synchronize para marks in selection'"
    Public Sub AddinParaMarkSame()
        AddinPreTad("TAD_ParaMarkSame") 'check the doc and disable screen updating
        Try
            ParaMarkSame() 'call TAD function
        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Nothing)
        End Try
        AddinPostTad()
    End Sub
#End Region
#End Region

#Region "Wrapper for Wildcard search"
    Public Sub AddinWildcardSearch()
        ' Wildcard search is available only when registered or when registration is allowed during
        ' the trial.
        If Not Registered AndAlso Not RegWhileTryIt Then
            Dim elabel As String
            elabel = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            TadShowMsg(My.Resources.TadStrings.msgFunctionActiveAfterRegistered,
                             elabel, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Return
        End If

        ' Only one search form is created while wsForm holds a reference. A second request just
        ' shows a notice owned by the open form.
        If IsNothing(wsForm) Then
            wsForm = New WildcardSearchForm()
            wsForm.Show()
        Else
            Dim elabel As String
            elabel = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            MessageBox.Show(wsForm, My.Resources.TadStrings.msgWildcardSearchFormAlreadyOpened,
                  elabel, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

#Region "wrapper for 'toggle Endnote Separator' function"
    Public Sub AddinDeleteEndNoteSeparator()
        AddinPreTad("TAD_ToggleEndnoteSep") 'check the doc and disable screen updating
        ' The separator is toggled only when the document has at least one endnote. Any exception
        ' from the toggle is shown to the user.
        If wdObj.ActiveDocument.Endnotes.Count <> 0 Then
            Try
                ToggleEndNoteSeparator(wdObj.ActiveWindow)
            Catch exp As Exception
                Dim elabel As String
                elabel = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
                TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                           MessageBoxIcon.Information, Me)
            End Try
        Else    'ShowMsgNoEndnoteFound
            TadShowMsg(My.Resources.TadStrings.msgNoEndnoteFoundWord,
                       My.Resources.TadStrings.msgInfoWord, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
        End If
        AddinPostTad() 'restore the screen updating
    End Sub
#End Region
#Region "wrapper for 'toggle footnote Separator' function"
    Public Sub AddinDeleteFootNoteSeparator()
        AddinPreTad("TAD_ToggleFootnoteSep") 'check the doc and disable screen updating
        ' Same rule for footnotes: toggled only when at least one footnote exists, and exceptions
        ' are shown to the user.
        If wdObj.ActiveDocument.Footnotes.Count <> 0 Then
            Try
                ToggleFootNoteSeparator(wdObj.ActiveWindow)
            Catch exp As Exception
                Dim elabel As String
                elabel = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
                TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                           MessageBoxIcon.Information, Me)
            End Try
        Else    'ShowMsgNoFootnoteFound
            TadShowMsg(My.Resources.TadStrings.msgNoFootnoteFoundWord,
                       My.Resources.TadStrings.msgInfoWord, MessageBoxButtons.OK,
                       MessageBoxIcon.Information, Me)
        End If
        AddinPostTad() 'restore the screen updating
    End Sub
#End Region
#Region "Wrapper for inserting CheckBox"
    Public Sub AddinInsertCheckBox()
        If wpsVersion Then
            ' Minimum versions are 12.0 for WPS and 15.0 for Word. Version strings are compared
            ' as numbers.
            If Val(wdObj.Version) < 12 Then
                TadShowMsg(My.Resources.TadStrings.msgVersionNotSupport4InsertCheckBoxWPS,
                           My.Resources.TadStrings.msgInfoWPS,
                           MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Return
            End If
        ElseIf Val(wdObj.Version) < 15 Then
            TadShowMsg(My.Resources.TadStrings.msgVersionNotSupport4InsertCheckBoxWord,
                       My.Resources.TadStrings.msgInfoWord,
                       MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Return
        End If
        Dim checkBox As Word.ContentControl
        Try
            ' A checkbox content control is tried first, with ☑ in MS Gothic as its checked
            ' symbol.
            With wdObj.Selection.Range
                checkBox = .ContentControls.Add(Word.WdContentControlType.wdContentControlCheckBox)
                checkBox.SetCheckedSymbol(AscW("☑"), "MS Gothic")
            End With
        Catch exp As Exception
            ' If the content control cannot be added, a plain ☑ character is typed instead. An
            ' error is shown only when that fallback fails too, and it reports the first
            ' exception's message.
            Try
                With wdObj.Selection
                    .TypeText("☑")
                End With
            Catch exp2 As Exception
                Dim elabel As String
                elabel = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
                TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                   MessageBoxIcon.Error, Me)
            End Try
        End Try
    End Sub
#End Region
#Region "Wrapper for clear style"
    Public Sub AddinClearStyle()
        ' AddinPreTad sits inside the Try, so the Finally still runs AddinPostTad even when the
        ' pre-check throws.
        Try
            AddinPreTad("TAD_ClearStyles")
            AddinCommitClearStyles() 'call TAD function

        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Warning, Me)
        Finally
            AddinPostTad()
        End Try
    End Sub
    Public Sub AddinDeleteStyle()

        ' Same layout as AddinClearStyle: AddinPostTad runs in Finally on every path.
        Try
            AddinPreTad("TAD_DeleteStyle")
            CommitDeleteStyle() 'call TAD function

        Catch exp As Exception
            'show exception occured
            Dim elabel As String
            elabel = If(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(exp.Message, elabel, MessageBoxButtons.OK,
                       MessageBoxIcon.Warning, Me)
        Finally
            AddinPostTad()
        End Try
    End Sub

#End Region
End Class
'the private declareations
Partial Public Class MainForm

#Region "Dpi-scale wrapper codes from TAD"
    ''' <summary>
    ''' Index passed to GetWindowLong to read the extended window style, which holds the top-most
    ''' bit.
    ''' </summary>
    Public Const GWL_EXSTYLE As Integer = -20
#End Region

End Class
