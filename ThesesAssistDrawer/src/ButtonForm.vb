Imports ThesesAssistDrawer.My.Resources

''' <summary>
''' The drawer's floating function buttons, beside the drawer, in pages switched by the dots on the
''' right (or the mouse wheel). Each button runs the command of its twin in the drawer's menu.
''' </summary>
Public Class ButtonForm
    ''' <summary>
    ''' Index of the visible page. It starts at 0, and the wheel handler keeps it between 0 and
    ''' pages.Length - 1.
    ''' </summary>
    Private activePanel As Integer
    Private pages() As Panel
    Private dots() As Label
    ''' <summary>
    ''' pageButtons(i) holds the buttons of pages(i) in top-to-bottom order: six on the first page,
    ''' five on the second.
    ''' </summary>
    Private pageButtons()() As Button

    ''' <summary>
    ''' Showing this form does not take focus away from the window the user is typing in.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub ButtonForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AppIcon
        Me.TopMost = True
        Me.BackColor = Color.FromArgb(mf.FormColor)
        ' The arrays exist only after Load. AdjustMyLocAndSize and SetActivePanel test pages for
        ' Nothing, so earlier calls return without doing anything.
        pages = {pnlPage1, pnlPage2}
        dots = {lblDot1, lblDot2}
        pageButtons = {New Button() {btnQuickCaption, btnFigCaption, btnTabCaption, btnEquCaption, btnRecordRef, btnInsertRef},
                       New Button() {btnEditRefs, btnInsertFootNote, btnRecordLoc, btnNavSelect, btnLockAspect}}
        ' The panels get their wheel handler here, while the form and pnlDots get it through
        ' Handles.
        For Each pnl As Panel In pages
            AddHandler pnl.MouseWheel, AddressOf Page_MouseWheel
        Next
        ' Texts come first, then sizes (which need pageButtons), and page visibility comes last.
        InitCtrls()
        AdjustMyLocAndSize()
        SetActivePanel()
    End Sub

    Private Sub InitCtrls()
        With mf
            btnQuickCaption.Text = "快速题注"
            btnFigCaption.Text = "图题注"
            btnTabCaption.Text = "表题注"
            btnEquCaption.Text = "公式题注"
            btnInsertRef.Text = "插入引用"
            btnEditRefs.Text = TadStrings.btnTextEditRefs
            ' Each label reflects mf's switches as they are when InitCtrls runs.
            btnRecordRef.Text = IIf(.AutoInsertRef, TadStrings.btnTextSelInsCR, TadStrings.btnTextRecordCR)
            btnInsertFootNote.Text = IIf(.bInsertFootnote, TadStrings.btnTextInsertFootnote, TadStrings.btnTextInsertEndnote)
            btnRecordLoc.Text = IIf(.bReturnLoc, TadStrings.btnTextReturnLoc, TadStrings.btnTextRecordLoc)
            btnNavSelect.Text = IIf(.NavSelectOn, TadStrings.btnTextNavSelectOn, TadStrings.btnTextNavSelectOff)
            btnLockAspect.Text = IIf(.LockAspectOn, TadStrings.btnTextLockAspectOn, TadStrings.btnTextLockAspectOff)

            ToolTip1.SetToolTip(btnQuickCaption, IIf(.wpsVersion, TadStrings.ttt4QuickCaptionWPS, TadStrings.ttt4QuickCaptionWord))
            ToolTip1.SetToolTip(btnFigCaption, TadStrings.ttt4FigCaption)
            ToolTip1.SetToolTip(btnTabCaption, TadStrings.ttt4TabCaption)
            ToolTip1.SetToolTip(btnEquCaption, TadStrings.ttt4EquCaption)
            ToolTip1.SetToolTip(btnRecordRef, IIf(.AutoInsertRef, TadStrings.ttt4RecordRef_Sel_Ins, TadStrings.ttt4RecordRef_Rec))
            ToolTip1.SetToolTip(btnInsertRef, TadStrings.ttt4InsertRef)
            ToolTip1.SetToolTip(btnEditRefs, IIf(.RefListPara,
                                                 IIf(.wpsVersion, TadStrings.ttt4EditRefs_ListParaWPS, TadStrings.ttt4EditRefs_ListParaWord),
                                                 TadStrings.ttt4EditRefs_Endnote))
            ' The tooltip is the switching hint followed by the text for the current mode.
            ToolTip1.SetToolTip(btnInsertFootNote, TadStrings.tttSwitchInsertFntEntBtn +
                                IIf(.bInsertFootnote, TadStrings.ttt4InsertFootNote, TadStrings.ttt4InsertEndNote))
            ToolTip1.SetToolTip(btnRecordLoc, TadStrings.tttSwitchRecordReturnLocBtn +
                                IIf(.bReturnLoc, TadStrings.ttt4ReturnLoc, TadStrings.ttt4RecordLoc))
            ToolTip1.SetToolTip(btnNavSelect, TadStrings.ttt4NavSelect3)
            ToolTip1.SetToolTip(btnLockAspect, TadStrings.ttt4LockAspect3)

            ' FlatAppearance colours take effect only with FlatStyle.Flat, so the style is set
            ' before MouseOverBackColor.
            If .CustomColorButtons Then
                For Each btns() As Button In pageButtons
                    For Each btn As Button In btns
                        btn.FlatStyle = FlatStyle.Flat
                        btn.ForeColor = Color.FromArgb(.ButtonTextColor)
                        btn.BackColor = Color.FromArgb(.ButtonBGColor)
                        btn.FlatAppearance.MouseOverBackColor = Color.FromArgb(.ButtonHighlightColor)
                    Next
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' The column is as high as the drawer and stands at its right edge; one page holds six buttons.
    ''' </summary>
    Friend Sub AdjustMyLocAndSize()
        If IsNothing(pages) Then Exit Sub
        With mf
            ' The column is the drawer's height, but never below 120 pixels times scaleDpi (with
            ' scaleDpi treated as at least 1). For example, a 600-pixel drawer gives btnH 100,
            ' btnW 320 and dotW 50, while a 90-pixel drawer at scaleDpi 1.5 gives h 180, btnH 30,
            ' btnW 96 and dotW 15.
            Dim h As Integer = Math.Max(.Height, CInt(120 * Math.Max(.scaleDpi, 1)))
            Dim btnH As Integer = h \ 6
            Dim btnW As Integer = CInt(btnH * 3.2)
            Dim dotW As Integer = Math.Max(12, btnH \ 2)
            For i As Integer = 0 To pages.Length - 1
                pages(i).SetBounds(0, 0, btnW, h)
                For j As Integer = 0 To pageButtons(i).Length - 1
                    pageButtons(i)(j).SetBounds(0, j * btnH, btnW, btnH)
                    ' The font's pixel size is 40% of the button height, with a minimum of 8: btnH
                    ' 100 gives 40.
                    pageButtons(i)(j).Font = New Font(Me.Font.FontFamily, Math.Max(8, btnH * 0.4F), GraphicsUnit.Pixel)
                Next
                ' The two dots sit just above and just below the middle. With h 600 and dotW 50,
                ' they land at 250 and 300.
                dots(i).SetBounds(0, h \ 2 + (i - 1) * dotW, dotW, dotW)
            Next
            pnlDots.SetBounds(btnW, 0, dotW, h)
            ' The client area is the button column plus the dot strip. The form's top-left corner
            ' is placed at the drawer's top-right corner.
            Me.ClientSize = New Size(btnW + dotW, h)
            Me.Location = New Point(.Right, .Top)
        End With
    End Sub

    ''' <summary>Shows the active page only, and marks its dot.</summary>
    Friend Sub SetActivePanel()
        If IsNothing(pages) Then Exit Sub
        For i As Integer = 0 To pages.Length - 1
            ' All pages share the same bounds, so only the visible one shows.
            pages(i).Visible = (i = activePanel)
            dots(i).Text = IIf(i = activePanel, "●", "○")
        Next
    End Sub

    Private Sub lblDot_Click(sender As Object, e As EventArgs) Handles lblDot1.Click, lblDot2.Click
        ' Gives 0 or 1 for the clicked label.
        activePanel = Array.IndexOf(dots, sender)
        SetActivePanel()
    End Sub

    Private Sub Page_MouseWheel(sender As Object, e As MouseEventArgs) Handles MyBase.MouseWheel, pnlDots.MouseWheel
        ' A negative Delta (wheel down) moves to the next page and a positive one to the previous,
        ' clamped at both ends. On page 1 with Delta -120, the result is Min(Max(2, 0), 1) = 1, so
        ' it stays.
        activePanel = Math.Min(Math.Max(activePanel + If(e.Delta < 0, 1, -1), 0), pages.Length - 1)
        SetActivePanel()
    End Sub

    Private Sub btnQuickCaption_Click(sender As Object, e As EventArgs) Handles btnQuickCaption.Click
        mf.CommitQuickCaption()
    End Sub

    Private Sub btnFigCaption_Click(sender As Object, e As EventArgs) Handles btnFigCaption.Click
        mf.CommitFigCaption()
    End Sub

    Private Sub btnTabCaption_Click(sender As Object, e As EventArgs) Handles btnTabCaption.Click
        mf.CommitTabCaption()
    End Sub

    Private Sub btnEquCaption_Click(sender As Object, e As EventArgs) Handles btnEquCaption.Click
        mf.CommitEquCaption()
    End Sub

    Private Sub btnRecordRef_Click(sender As Object, e As EventArgs) Handles btnRecordRef.Click
        mf.CommitRecordRef()
    End Sub

    Private Sub btnInsertRef_Click(sender As Object, e As EventArgs) Handles btnInsertRef.Click
        mf.CommitInsertRef()
    End Sub

    Private Sub btnEditRefs_Click(sender As Object, e As EventArgs) Handles btnEditRefs.Click
        mf.CommitEditRefs()
    End Sub

    Private Sub btnInsertFootNote_Click(sender As Object, e As EventArgs) Handles btnInsertFootNote.Click
        ' The current mode decides the command. The endnote command gets CircleNum.num as an
        ' Integer.
        If mf.bInsertFootnote Then
            mf.CommitInsertFootNote()
        Else
            mf.CommitInsertEndNote(CInt(mf.CircleNum.num))
        End If
    End Sub

    Private Sub btnRecordLoc_Click(sender As Object, e As EventArgs) Handles btnRecordLoc.Click
        mf.CommitRecordLoc()
    End Sub

    ''' <summary>A right click switches footnote/endnote and record/return without acting.</summary>
    Private Sub btnSwitch_MouseUp(sender As Object, e As MouseEventArgs) Handles btnInsertFootNote.MouseUp, btnRecordLoc.MouseUp
        ' Only the right button switches; a left click goes through the Click handlers.
        If e.Button <> MouseButtons.Right Then Exit Sub
        If sender Is btnInsertFootNote Then mf.ToggleInsertFootnote() Else mf.ToggleRecordLoc()
    End Sub

    Private Sub btnNavSelect_Click(sender As Object, e As EventArgs) Handles btnNavSelect.Click
        With mf
            ' The flag is flipped first, so the saved value and the control update both see the
            ' new state.
            .NavSelectOn = Not .NavSelectOn
            .mruObj.UpdateMruXmlFileNavSelectOn(.NavSelectOn)
            .AddinToggleCtrl4NavSelect()
        End With
    End Sub

    Private Sub btnLockAspect_Click(sender As Object, e As EventArgs) Handles btnLockAspect.Click
        With mf
            ' The same order as for NavSelectOn: flip, save through mruObj, then update the
            ' matching control.
            .LockAspectOn = Not .LockAspectOn
            .mruObj.UpdateMruXmlFileLockAspectOn(.LockAspectOn)
            .AddinToggleCtrl4LockAspect()
        End With
    End Sub
End Class
