' Turns low-level mouse hook input and menu commands into actions on the host word processor.
' Wheel and popup hook data are either raised as events or used to place the function menu or the
' drawer at the cursor. Paired-mode toggles flip a Boolean flag and relabel the matching controls
' on this form, on buttonForm and on setUpForm, if those exist. The multi-figure and
' same-dimension commands read wdObj.Selection, and the same-dimension commands run between
' preTad/postTad or AddinPreTad/AddinPostTad. wpsVersion picks between the WPS and Word variants
' of prompts and tooltips throughout.
Imports System.Collections.ObjectModel
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ThesesAssistDrawer.LanguageSettings.Keys
Imports ThesesAssistDrawer.My.Resources
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Permissions


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "Core Functions"
    ''' <summary>
    ''' The wheel delta sits in the high word of mouseData, so shifting right by 16 drops the low
    ''' word. The delta goes out as the Delta of a middle-button MouseEventArgs, with the hook's
    ''' screen coordinates as X and Y. fastScale only chooses which of the two events is raised.
    ''' </summary>
    Private Sub TadScale(ByRef lParam As MSLLHOOKSTRUCT, ByVal fastScale As Boolean)

        If fastScale Then
            RaiseEvent TadScalePicFast(Me, New MouseEventArgs(MouseButtons.Middle, 0, lParam.pt.x, lParam.pt.y, CInt(lParam.mouseData >> 16)))
        Else
            'CInt(lParam.mouseData >> 16)=120 or -120. 120=up, -120=down.
            RaiseEvent TadScalePic(Me, New MouseEventArgs(MouseButtons.Middle, 0, lParam.pt.x, lParam.pt.y, CInt(lParam.mouseData >> 16)))
        End If
    End Sub
    Private Sub MinimizePrgsForm()
        ' The state is compared first, so an already minimized progress form is left untouched.
        If prgsForm.WindowState <> FormWindowState.Minimized Then
            prgsForm.WindowState = FormWindowState.Minimized
        End If
    End Sub

    Private Sub TadPopUp()
        ' The foreground window is captured before anything here activates this form;
        ' PopUpFuncMenuAtCursor later calls SetForegroundWindowInternal(Me.Handle), which would
        ' replace it.
        fgHwndB4PopUp = GetForegroundWindow()

        Dim pt As New Point(MousePosition.X, MousePosition.Y)
        If PopUpFuncMenu Then
            'press the SwitchDrawerShortCutKey key
            If tsmiRecentlyUsed.HasDropDownItems AndAlso Not isTsmiMainFuncUsed Then
                ' These offsets are the same amounts PopUpFuncMenuAtCursor adds back when the menu
                ' is moved, so the cursor lands on the same spot in either case. For example, a
                ' cursor at (500,400) with recent items shows the menu at (400,321).
                pt.Offset(-100, -79)
            Else
                pt.Offset(-100, -12)
            End If
            PopUpFuncMenuAtCursor(pt)
        Else
            'press the PopUpDrawerShortCutKey key
            If Not isDrawerGuiVisible Then
                PopUpDrawerAtCursor(pt)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Works like the parameterless overload, but raises events carrying the hook's point with a
    ''' right-button, zero-delta MouseEventArgs, and leaves the placement to the handlers.
    ''' </summary>
    Private Sub TadPopUp(ByRef lParam As MSLLHOOKSTRUCT)
        'Warning: it must utilize the fgHwndB4PopUp capability, else, 
        'While the cursor moves to use the popup menu, the new fg Window is the one under the cursor. 
        'Which is not what I want.

        fgHwndB4PopUp = GetForegroundWindow()

        If PopUpFuncMenu Then
            'press the SwitchDrawerShortCutKey key
            RaiseEvent TadPopUpFuncMenu(Me, New MouseEventArgs(MouseButtons.Right, 0, lParam.pt.x, lParam.pt.y, 0))
        Else
            'press the PopUpDrawerShortCutKey key
            If Not isDrawerGuiVisible Then
                RaiseEvent TadPopUpDrawer(Me, New MouseEventArgs(MouseButtons.Right, 0, lParam.pt.x, lParam.pt.y, 0))
            End If
        End If
    End Sub
#End Region

#Region "FunctionMenuForm"
    ''' <summary>
    ''' Each call inverts bHeadingLvlNBatSelNum and relabels the parent item plus all nine level
    ''' items from one of two string sets. True selects the number labels and False the title
    ''' labels, so two calls restore the original text.
    ''' </summary>
    Private Sub ToggleHeadingLvlN()
        If bHeadingLvlNBatSelNum Then
            bHeadingLvlNBatSelNum = False
            tsmiHeadingLvlN.Text = TadStrings.tsmiTextHeadingLvlNPara
            tsmiHeadingNumLvl1.Text = TadStrings.tsmiTextHeadingTitleLvl1
            tsmiHeadingNumLvl2.Text = TadStrings.tsmiTextHeadingTitleLvl2
            tsmiHeadingNumLvl3.Text = TadStrings.tsmiTextHeadingTitleLvl3
            tsmiHeadingNumLvl4.Text = TadStrings.tsmiTextHeadingTitleLvl4
            tsmiHeadingNumLvl5.Text = TadStrings.tsmiTextHeadingTitleLvl5
            tsmiHeadingNumLvl6.Text = TadStrings.tsmiTextHeadingTitleLvl6
            tsmiHeadingNumLvl7.Text = TadStrings.tsmiTextHeadingTitleLvl7
            tsmiHeadingNumLvl8.Text = TadStrings.tsmiTextHeadingTitleLvl8
            tsmiHeadingNumLvl9.Text = TadStrings.tsmiTextHeadingTitleLvl9
        Else
            bHeadingLvlNBatSelNum = True
            tsmiHeadingLvlN.Text = TadStrings.tsmiTextHeadingLvlNNumber
            tsmiHeadingNumLvl1.Text = TadStrings.tsmiTextHeadingNumLvl1
            tsmiHeadingNumLvl2.Text = TadStrings.tsmiTextHeadingNumLvl2
            tsmiHeadingNumLvl3.Text = TadStrings.tsmiTextHeadingNumLvl3
            tsmiHeadingNumLvl4.Text = TadStrings.tsmiTextHeadingNumLvl4
            tsmiHeadingNumLvl5.Text = TadStrings.tsmiTextHeadingNumLvl5
            tsmiHeadingNumLvl6.Text = TadStrings.tsmiTextHeadingNumLvl6
            tsmiHeadingNumLvl7.Text = TadStrings.tsmiTextHeadingNumLvl7
            tsmiHeadingNumLvl8.Text = TadStrings.tsmiTextHeadingNumLvl8
            tsmiHeadingNumLvl9.Text = TadStrings.tsmiTextHeadingNumLvl9
        End If
    End Sub

    ''' <summary>
    ''' The flag is set to the opposite of the wanted state because ToggleEditRefs inverts it:
    ''' EditRefs ends with bEditRefsNoNew False and the EditRefs_16 icon.
    ''' </summary>
    Friend Sub EditRefs()
        bEditRefsNoNew = True
        ToggleEditRefs()
    End Sub
    ''' <summary>
    ''' Ends with bEditRefsNoNew True and the EditRefsNoNew_16 icon, through the same inversion.
    ''' </summary>
    Friend Sub EditRefsNoNew()
        bEditRefsNoNew = False
        ToggleEditRefs()
    End Sub
    ''' <summary>
    ''' Inverts bEditRefsNoNew, then sets the icon and the tooltip for the new state; the tooltip
    ''' text also depends on wpsVersion.
    ''' </summary>
    Private Sub ToggleEditRefs()
        If bEditRefsNoNew Then
            bEditRefsNoNew = False
            tsmiEditRefs.Image = My.Resources.Resources.EditRefs_16

            Dim tt4EditRefs As String
            If wpsVersion Then
                tt4EditRefs = TadStrings.ttt4EditRefs_ListParaWPS
            Else
                tt4EditRefs = TadStrings.ttt4EditRefs_ListParaWord
            End If
            tsmiEditRefs.ToolTipText = tt4EditRefs
        Else
            bEditRefsNoNew = True
            tsmiEditRefs.Image = My.Resources.Resources.EditRefsNoNew_16
            Dim tt4EditRefs As String
            If wpsVersion Then
                tt4EditRefs = TadStrings.ttt4EditRefsNoNew_ListParaWPS
            Else
                tt4EditRefs = TadStrings.ttt4EditRefsNoNew_ListParaWord
            End If
            tsmiEditRefs.ToolTipText = tt4EditRefs
        End If
    End Sub

    Private Sub ReturnLocB4Jump()
        ' rngB4Jump stays Nothing until some jump has stored a range; in that case the user gets a
        ' message instead of a selection change.
        If IsNothing(rngB4Jump) Then
            Dim prompt = IIf(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
            TadShowMsg(TadStrings.msgNoCRjumpOperation, prompt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
        Else
            rngB4Jump.Select()
        End If
    End Sub

    ''' <summary>
    ''' Inverts bInsertFootnote; the labels then name the new mode, so False shows endnote text and
    ''' True shows footnote text. buttonForm and setUpForm are updated only when they are not
    ''' Nothing, while this form's button and menu item are always updated.
    ''' </summary>
    Friend Sub ToggleInsertFootnote()
        If bInsertFootnote Then
            bInsertFootnote = False
            btnInsertFootNote.Text = TadStrings.btnTextInsertEndnote
            If Not IsNothing(buttonForm) Then
                'BUGFIX: System.ObjectDisposedException: Cannot access a disposed object.
                buttonForm.btnInsertFootNote.Text = TadStrings.btnTextInsertEndnote
            End If
            tsmiInsertFootNote.Text = TadStrings.btnTextInsertEndnote2
            If Not IsNothing(setUpForm) Then
                'BUGFIX: System.ObjectDisposedException: Cannot access a disposed object.
                setUpForm.lblInsertFootnote.Text = TadStrings.btnTextInsertEndnote
            End If
            If Not IsNothing(buttonForm) Then
                'BUGFIX: System.ObjectDisposedException: Cannot access a disposed object.
                buttonForm.ToolTip1.SetToolTip(buttonForm.btnInsertFootNote, TadStrings.tttSwitchInsertFntEntBtn + TadStrings.ttt4InsertEndNote)
            End If
            tsmiInsertFootNote.ToolTipText = TadStrings.tttSwitchInsertFntEntBtn + TadStrings.ttt4InsertEndNote
        Else
            bInsertFootnote = True
            btnInsertFootNote.Text = TadStrings.btnTextInsertFootnote
            If Not IsNothing(buttonForm) Then
                'BUGFIX
                buttonForm.btnInsertFootNote.Text = TadStrings.btnTextInsertFootnote
            End If
            tsmiInsertFootNote.Text = TadStrings.btnTextInsertFootnote2
            If Not IsNothing(setUpForm) Then
                'BUGFIX
                setUpForm.lblInsertFootnote.Text = TadStrings.btnTextInsertFootnote
            End If
            If Not IsNothing(buttonForm) Then
                'BUGFIX
                buttonForm.ToolTip1.SetToolTip(buttonForm.btnInsertFootNote, TadStrings.tttSwitchInsertFntEntBtn + TadStrings.ttt4InsertFootNote)
            End If
            tsmiInsertFootNote.ToolTipText = TadStrings.tttSwitchInsertFntEntBtn + TadStrings.ttt4InsertFootNote
        End If
    End Sub

    ''' <summary>
    ''' The button alternates between recording and returning. When bReturnLoc becomes True with
    ''' doAction set, the current selection range is stored. The next call with doAction set turns
    ''' it back to False and selects that stored range. recordedLoc therefore has to hold a range
    ''' before a doAction call in the True branch.
    ''' </summary>
    Friend Sub ToggleRecordLoc(Optional doAction As Boolean = False)
        If bReturnLoc Then
            bReturnLoc = False

            btnRecordLoc.Text = TadStrings.btnTextRecordLoc
            If Not IsNothing(buttonForm) Then
                'BUGFIX
                buttonForm.btnRecordLoc.Text = TadStrings.btnTextRecordLoc
            End If
            tsmiRecordLoc.Text = TadStrings.btnTextRecordLoc2
            tsmiRecordLoc.Image = My.Resources.Resources.RecordLoc
            If Not IsNothing(setUpForm) Then
                'BUGFIX
                setUpForm.lblRecordLoc.Text = TadStrings.btnTextRecordLoc
            End If
            ' The labels are switched first, so the jump back only happens after the controls
            ' already show "record" again.
            If doAction Then
                recordedLoc.Select()
            End If
            If Not IsNothing(buttonForm) Then
                'BUGFIX
                buttonForm.ToolTip1.SetToolTip(buttonForm.btnRecordLoc, TadStrings.tttSwitchRecordReturnLocBtn + TadStrings.ttt4RecordLoc)
            End If
            tsmiRecordLoc.ToolTipText = TadStrings.tttSwitchRecordReturnLocBtn + TadStrings.ttt4RecordLoc
        Else
            bReturnLoc = True

            btnRecordLoc.Text = TadStrings.btnTextReturnLoc
            If Not IsNothing(buttonForm) Then
                'BUGFIX
                buttonForm.btnRecordLoc.Text = TadStrings.btnTextReturnLoc
            End If
            tsmiRecordLoc.Text = TadStrings.btnTextReturnLoc2
            tsmiRecordLoc.Image = My.Resources.Resources.ReturnLoc
            If Not IsNothing(setUpForm) Then
                'BUGFIX
                setUpForm.lblRecordLoc.Text = TadStrings.btnTextReturnLoc
            End If
            If doAction Then
                recordedLoc = wdObj.Selection.Range
            End If
            If Not IsNothing(buttonForm) Then
                'BUGFIX
                buttonForm.ToolTip1.SetToolTip(buttonForm.btnRecordLoc, TadStrings.tttSwitchRecordReturnLocBtn + TadStrings.ttt4ReturnLoc)
            End If
            tsmiRecordLoc.ToolTipText = TadStrings.tttSwitchRecordReturnLocBtn + TadStrings.ttt4ReturnLoc
        End If
    End Sub

    ''' <summary>
    ''' Gives sibling menu items radio-button behaviour: every child of the owner is unchecked, then
    ''' only the sender is checked. Clicking an item that is already checked changes nothing. The
    ''' owner item must be a ToolStripMenuItem for the cast to work.
    ''' </summary>
    Private Sub ClearAndCheckMenuItem(ByVal sender As Object)
        Dim tsmi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim tsmiParent As ToolStripMenuItem = tsmi.OwnerItem
        If tsmi.Checked = False Then
            Dim tsmiChild As ToolStripMenuItem
            For Each tsi As ToolStripItem In tsmiParent.DropDownItems
                Try
                    'for the separator in DropDwonItems
                    tsmiChild = CType(tsi, ToolStripMenuItem)
                Catch ep As InvalidCastException
                    Continue For
                End Try

                tsmiChild.Checked = False
            Next

            tsmi.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' This form is brought to the foreground before the context menu is shown, so the menu is
    ''' shown from the foreground window.
    ''' </summary>
    Private Sub PopUpFuncMenuAtCursor(ByVal pt As Point)

        SetForegroundWindowInternal(Me.Handle)
        cmsFunctions.Show(pt)

        Dim ptCmsFunc As Point
        ' The recently used submenu opens only when it has items and the main functions have not
        ' been used; otherwise the main functions submenu opens.
        If tsmiRecentlyUsed.HasDropDownItems AndAlso Not isTsmiMainFuncUsed Then '首先，要有内容。
            If wpsVersion Then
                tsmiRecentlyUsed.ShowDropDown()
            Else
                ' In Word, when the recent submenu shares its dropdown with tsmiFields, opening is
                ' left to timerShowTsmiRecentlyUsedDropDown instead of being done immediately.
                If tsmiRecentlyUsed.DropDown Is tsmiFields.DropDown Then
                    timerShowTsmiRecentlyUsedDropDown.Start()
                Else
                    tsmiRecentlyUsed.ShowDropDown()
                End If
            End If
            ptCmsFunc = New Point(cmsFunctions.Bounds.X, cmsFunctions.Bounds.Y)
            ' The menu's actual position can differ from the requested point. When it does, the
            ' cursor is placed at the menu's corner plus the offset TadPopUp subtracted. For
            ' example, a menu moved to (380,321) puts the cursor at (480,400).
            If Not ptCmsFunc.Equals(pt) Then
                Dim ptCursor = New Point(ptCmsFunc.X + 100, ptCmsFunc.Y + 79)
                Cursor.Position = ptCursor
            End If
        Else
            tsmiMainFuncs.ShowDropDown()
            ptCmsFunc = New Point(cmsFunctions.Bounds.X, cmsFunctions.Bounds.Y)
            If Not ptCmsFunc.Equals(pt) Then
                Dim ptCursor = New Point(ptCmsFunc.X + 100, ptCmsFunc.Y + 12)
                Cursor.Position = ptCursor
            End If
        End If


    End Sub
    Private Sub PopUpDrawerAtCursor(ByVal pt As Point)
        Dim w, h As Integer
        ' The built-in skin centres the drawer on the cursor by shifting it by a DPI-scaled amount
        ' that depends on DrawerSize. For example, size 2 with scaleDpi 2 gives 200 by 160, so a
        ' cursor at (800,600) puts the drawer at (600,440). A DrawerSize other than 0–2 leaves w
        ' and h at 0, which means no shift, as with a user skin.
        If Not bUserSkin Then
            Select Case DrawerSize
                Case 0
                    w = 50 * scaleDpi
                    h = 40 * scaleDpi
                Case 1
                    w = 75 * scaleDpi
                    h = 60 * scaleDpi
                Case 2
                    w = 100 * scaleDpi
                    h = 80 * scaleDpi
            End Select
            Dim pt2 As New Point(-w, -h)
            pt.Offset(pt2)
        End If
        ' The position is stored both as mouseOffset and as oriDrawerLoc, so
        ' RestoreOriDrawerStatus can later put the drawer back here.
        mouseOffset = pt
        isDrawerPopUp = True
        oriDrawerLoc = mouseOffset

        DrawerShowHideSwitch(isDrawerGuiVisible)

    End Sub

    Private Sub RestoreOriDrawerStatus()
        ' Opacity follows isDrawerGuiVisible, fully shown or fully transparent, and the form goes
        ' back to the location recorded at popup.
        If isDrawerGuiVisible Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0
        End If
        Me.Location = oriDrawerLoc
    End Sub
#End Region

#Region "multi-functions"
    Friend separateFigCapForm As SeparateFigCapForm
    Friend shareFigCapForm As ShareFigCapForm
    ''' <summary>
    ''' The selection's inline shapes are copied into the shared zero-based array before the dialog
    ''' opens, so the dialog has the shapes it works on. With no shapes, size is -1, which gives an
    ''' empty array and a loop that never runs. The dialog only opens for two or more pictures.
    ''' </summary>
    Private Sub MFLSeparateFigCap()
        With wdObj.Selection
            '要用Selection的InlineShapes才行。。因为要选择。
            NumOfFigs4MultiFigCap = .InlineShapes.Count
            Dim size As Integer = NumOfFigs4MultiFigCap - 1
            Dim myInlineShapes(size) As InlineShape
            InlineShapes4MultiFigCap = myInlineShapes
            'collection index begins with 1, array index begins with 0.
            For i = 0 To size
                InlineShapes4MultiFigCap(i) = .InlineShapes(i + 1)
            Next
            If NumOfFigs4MultiFigCap > 1 Then
                separateFigCapForm = New SeparateFigCapForm
                separateFigCapForm.TopMost = True
                ' The placeholder is cleared only after an OK, but the dialog is disposed either
                ' way.
                If DialogResult.OK = TadShowDialog(separateFigCapForm, Nothing, True) Then
                    separateFigCapForm.DoSeparateFigCap()
                    capPlaceHolder = ""
                End If
                DisposeFormAndEmptySpace(separateFigCapForm)
            Else
                ShowMsgSelectMoreThanOneInlinePic()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Follows the same steps as MFLSeparateFigCap: it fills the shared array, needs more than one
    ''' inline picture, and disposes the dialog whether or not OK was chosen. The difference is that
    ''' it runs DoShareFigCap.
    ''' </summary>
    Private Sub MFLShareFigCap()
        With wdObj.Selection
            NumOfFigs4MultiFigCap = .InlineShapes.Count
            Dim size As Integer = NumOfFigs4MultiFigCap - 1
            Dim myInlineShapes(size) As InlineShape
            InlineShapes4MultiFigCap = myInlineShapes
            For i = 0 To size
                InlineShapes4MultiFigCap(i) = .InlineShapes(i + 1)
            Next

            If NumOfFigs4MultiFigCap > 1 Then
                shareFigCapForm = New ShareFigCapForm
                shareFigCapForm.TopMost = True
                If DialogResult.OK = TadShowDialog(shareFigCapForm, Nothing, True) Then
                    shareFigCapForm.DoShareFigCap()
                    capPlaceHolder = ""
                End If
                DisposeFormAndEmptySpace(shareFigCapForm)
            Else
                ShowMsgSelectMoreThanOneInlinePic()
            End If
        End With
    End Sub
#End Region

#Region "Api MakeSameDimension"
    ''' <summary>
    ''' Entry point for add-in callers: any enum value that is not height, width or size is handled
    ''' as scale. The selection must hold at least two inline shapes or at least two floating
    ''' shapes; anything else gets a message. AddinPostTad runs in every case.
    ''' </summary>
    Public Sub AddinMakeSameDimension4(ByVal makeSameDimensionType As TAD.MakeSameDimension)
        Dim paraName As String
        Select Case makeSameDimensionType
            Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameHeight
                paraName = "TAD_MakeSameHeight"
            Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameWidth
                paraName = "TAD_MakeSameWidth"
            Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameSize
                paraName = "TAD_MakeSameSize"
            Case Else
                paraName = "TAD_MakeSameScale"
        End Select
        AddinPreTad(paraName)
        Dim newSelInfo As TAD.MultiFigLayoutSelInfo = GetMultiFigLayoutSelInfo()
        If newSelInfo = TAD.MultiFigLayoutSelInfo.InlineShapes2toInfinity Then
            MakeSameDimension4InlineShapes(makeSameDimensionType)
        ElseIf newSelInfo = TAD.MultiFigLayoutSelInfo.ShapeRanges2toInfinity Then
            MakeSameDimension4ShapeRangeItems(makeSameDimensionType)
        Else
            ShowMsgSelectMoreThanOnePic()
        End If
        AddinPostTad(True)
    End Sub
    ''' <summary>
    ''' The menu-driven counterpart: it checks the clicked item among its siblings and adds it to
    ''' the recent and frequent lists before doing the same dispatch, wrapped in preTad/postTad
    ''' instead.
    ''' </summary>
    Private Sub MakeSameDimension4(ByVal sender As Object, ByVal makeSameDimensionType As TAD.MakeSameDimension)
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        Dim paraName As String
        Select Case makeSameDimensionType
            Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameHeight
                paraName = "TAD_MakeSameHeight"
            Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameWidth
                paraName = "TAD_MakeSameWidth"
            Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameSize
                paraName = "TAD_MakeSameSize"
            Case Else
                paraName = "TAD_MakeSameScale"
        End Select
        preTad(paraName)
        Dim newSelInfo As TAD.MultiFigLayoutSelInfo = GetMultiFigLayoutSelInfo()
        If newSelInfo = TAD.MultiFigLayoutSelInfo.InlineShapes2toInfinity Then
            MakeSameDimension4InlineShapes(makeSameDimensionType)
        ElseIf newSelInfo = TAD.MultiFigLayoutSelInfo.ShapeRanges2toInfinity Then
            MakeSameDimension4ShapeRangeItems(makeSameDimensionType)
        Else
            ShowMsgSelectMoreThanOnePic()
        End If
        '不要再collect了
        postTad(True)
    End Sub

    ''' <summary>
    ''' The first inline shape of the selection is the reference; its size and scale are read once,
    ''' before the loop changes anything. Each later shape, from index 2 to the count, gets those
    ''' values.
    ''' </summary>
    Private Sub MakeSameDimension4InlineShapes(ByVal makeSameDimensionType As TAD.MakeSameDimension)
        Dim intNum As Integer
        Dim shp1, shp As InlineShape
        Dim i As Integer
        Dim width, height As Single
        Dim ScaleWidth, ScaleHeight As Single


        With wdObj.Selection
            shp1 = .InlineShapes(1)
            With shp1
                height = .Height
                width = .Width
                ScaleWidth = .ScaleWidth
                ScaleHeight = .ScaleHeight
            End With
            intNum = .InlineShapes.Count

            Dim numRaised As Integer = 2
            For i = numRaised To intNum
                shp = .InlineShapes(i)
                With shp
                    Select Case makeSameDimensionType
                        Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameHeight
                            ' With the aspect lock on, the other dimension follows the new one.
                            ' For example, a reference 100 wide and a 200×80 shape give 100×40
                            ' under MakeSameWidth, while with the lock off only the width changes.
                            .LockAspectRatio = IIf(LockAspectOn, MsoTriState.msoTrue, MsoTriState.msoFalse)
                            .Height = height
                        Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameWidth
                            .LockAspectRatio = IIf(LockAspectOn, MsoTriState.msoTrue, MsoTriState.msoFalse)
                            .Width = width
                        Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameSize
                            ' The aspect lock is released so both height and width can be set
                            ' independently.
                            .LockAspectRatio = MsoTriState.msoFalse
                            .Height = height
                            .Width = width
                        Case ThesesAssistDrawer.TAD.MakeSameDimension.MakeSameScale
                            '上面三个用lockaspect是为了忽略长宽比方式的处理，最后一个不忽略长宽比，所以用分支。
                            If ChangePicHeight AndAlso ChangePicWidth Then
                                .LockAspectRatio = MsoTriState.msoFalse
                                .ScaleHeight = ScaleHeight
                                .ScaleWidth = ScaleWidth
                            ElseIf ChangePicHeight AndAlso Not ChangePicWidth Then
                                .LockAspectRatio = MsoTriState.msoTrue
                                .ScaleHeight = ScaleHeight
                            ElseIf Not ChangePicHeight AndAlso ChangePicWidth Then
                                .LockAspectRatio = MsoTriState.msoTrue
                                .ScaleWidth = ScaleWidth
                            End If
                    End Select
                End With
            Next
        End With
    End Sub
#End Region

#Region "HouseKeeping for Form1.vb"

    ''' <summary>
    ''' Clicks the first child that is both checked and enabled, then stops; separators are skipped.
    ''' If no child matches, nothing happens.
    ''' </summary>
    Private Sub ClickTsmiDropDownOwner(ByVal sender As Object)
        Dim tsmiP As ToolStripMenuItem = sender
        Dim tsmiC As ToolStripMenuItem
        For Each tsi As ToolStripItem In tsmiP.DropDownItems
            Try
                tsmiC = CType(tsi, ToolStripMenuItem)
                If tsmiC.Checked AndAlso tsmiC.Enabled Then
                    tsmiC.PerformClick()
                    Exit For
                End If
            Catch ep As InvalidCastException
                Continue For
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Each helper below shows a fixed message, and only its title or note switches between the WPS
    ''' and Word strings.
    ''' </summary>
    Private Sub ShowMsgSelectMoreThanOnePic()
        Dim prompt = IIf(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
        TadShowMsg(TadStrings.msgSelectMoreThanOnePic, prompt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
    End Sub

    Private Sub ShowMsgSelectMoreThanOneInlinePic()
        Dim prompt = IIf(wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
        TadShowMsg(TadStrings.msgSelectMoreThanOneInlinePic, prompt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
    End Sub
    ''' <summary>
    ''' The footnote and endnote notices share the note caption rather than the prompt caption used
    ''' above.
    ''' </summary>
    Private Sub ShowMsgAddFootNoteInWrongPlace()
        Dim note = IIf(wpsVersion, TadStrings.msgNoteWPS, TadStrings.msgNoteWord)
        TadShowMsg(TadStrings.msgAddFootNoteInWrongPlace, note, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
    End Sub
    Private Sub ShowMsgAddEndNoteInWrongPlace()
        Dim note = IIf(wpsVersion, TadStrings.msgNoteWPS, TadStrings.msgNoteWord)
        TadShowMsg(TadStrings.msgAddEndNoteInWrongPlace, note, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
    End Sub
    ''' <summary>
    ''' The landscape and portrait notices also use the note caption, with wpsVersion picking the
    ''' WPS or Word variant.
    ''' </summary>
    Private Sub ShowMsgInsertPageLandscapeInvalid()
        Dim note = IIf(wpsVersion, TadStrings.msgNoteWPS, TadStrings.msgNoteWord)
        TadShowMsg(TadStrings.msgInsertPageLandscapeInvalid, note, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
    End Sub
    Private Sub ShowMsgInsertPagePortraitInvalid()
        Dim note = IIf(wpsVersion, TadStrings.msgNoteWPS, TadStrings.msgNoteWord)
        TadShowMsg(TadStrings.msgInsertPagePortraitInvalid, note, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing)
    End Sub

#End Region

End Class
