Imports Microsoft.Office.Tools.Ribbon
Imports TadStr = ThesesAssistDrawer.My.Resources.TadStrings

Namespace WordAddIn_TAD
Partial Public Class Ribbon1

    ''' <summary>
    ''' These buttons and split buttons are declared WithEvents, so the Handles clauses below can
    ''' wire their Click events. Split buttons both run their own action when clicked and hold a
    ''' drop-down of further items.
    ''' </summary>
    Friend WithEvents rbSetup As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbVideo As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDoc As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAbout As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbTAD As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbOpenTemplate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSaveTemplate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbLockRange As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbUnlockRange As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbShowRange As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSelectChapSec As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbCopyChapSecDownward As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbCopyChapSecUpward As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFigCap As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbTabCap As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbEquCap As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbRecordRef As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbInsertRef As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbRecordLoc As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbReturnLoc As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbInsertFootNote As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbEditRefsNoNew As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbEditRefsRestore As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbCreateTemplate As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents sbInsertTOC As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents sbNavSelect As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents sbQuickCap As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents sbRecInsRef As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents sbRecInsRng As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents sbEditRefs As Microsoft.Office.Tools.Ribbon.RibbonSplitButton

    ''' <summary>
    ''' Reads Globals.ThisAddIn.mf again on every access and caches nothing, so each handler calls
    ''' whichever engine form the add-in holds at that moment.
    ''' </summary>
    Private ReadOnly Property mf As ThesesAssistDrawer.MainForm
        Get
            Return Globals.ThisAddIn.mf
        End Get
    End Property

#Region "Load and start"

    ''' <summary>
    ''' Connect's Ribbon_Load and InitVars: table modes 1-3 (rows, columns, cells), the skin, and
    ''' every control disabled until Start add-in, except those Connect's ribbon XML leaves enabled.
    ''' </summary>
    Private Sub Ribbon1_Load(ByVal sender As Object, ByVal e As RibbonUIEventArgs) Handles MyBase.Load
        ' Each table-switch button carries its mode number in Tag. The split button starts at 1,
        ' rows. Tags must be set before the refresh calls below, because UpdateSbTblSwitch1 reads
        ' Tag with CInt. A Tag of Nothing would give 0, no Case would match, and the face would be
        ' left blank.
        sbTblSwitch1.Tag = 1
        rbTblSwitch2.Tag = 2
        rbTblSwitch3.Tag = 3
        ' Both drop-down buttons are refreshed from their freshly set tags. Later,
        ' rbTblSwitch_Click refreshes only the button whose tag changed.
        UpdateRbTblSwitch2(rbTblSwitch2)
        UpdateRbTblSwitch3(rbTblSwitch3)
        ' Builds the heading-level labels from bHeadingLvlNBatSelNum as it stands at load, before
        ' the user has pressed the split button.
        UpdateSbHeadingLvlN()
        ' The reference-format menu is shown only when enVersion is False.
        mnuRefFormat.Visible = Not enVersion
        ' Everything is switched off before the skin and toggles are restored, so that only the
        ' always-on controls listed in EnableItems respond until StartAddin succeeds.
        EnableCtrls(False)
        ' Applies the drawer skin the engine remembers, so the gallery and the ribbon look agree
        ' with mf.DrawerMat from the first paint.
        ChangeDrawerMat(mf.DrawerMat)
        ' Checked states and faces are read from the engine even though the controls are still
        ' disabled. The user therefore sees the saved states, and pressing Start later does not
        ' make them jump.
        SyncToggles()
        ' Visibility of the edit-references buttons comes from engine flags, which can hide
        ' sbEditRefs even before the add-in starts.
        UpdateEditRefs()
    End Sub

    Private Sub EnableCtrls(ByVal enabled As Boolean)
        ' Walks every group on the TAD tab. Group dialog launchers are not group Items, so this
        ' loop cannot reach them; their handlers check addinStarted themselves.
        For Each grp As RibbonGroup In TAD.Groups
            EnableItems(grp.Items, enabled)
        Next
    End Sub

    Private Sub EnableItems(ByVal items As IEnumerable(Of RibbonControl), ByVal enabled As Boolean)
        ' The array is rebuilt on each recursive call. Membership is tested by reference with
        ' Array.IndexOf, so only these exact control instances are exempt from the enabled flag.
        Dim alwaysOn As RibbonControl() = {sbTAD, rbStartAddin, mnuHelp, rbVideo, rbDoc, gryDrawerMat, rbTAD}
        For Each c As RibbonControl In items
            ' An always-on container is itself left enabled, but the next two lines still descend
            ' into its items. Children that are not also listed here follow the flag. For example,
            ' if rbStartAddin sits under sbTAD, it stays on only because it is listed too.
            If Array.IndexOf(alwaysOn, c) < 0 Then c.Enabled = enabled
            ' RibbonMenu and RibbonSplitButton are separate types, so each needs its own check to
            ' recurse. Nested menus are reached through repeated recursion. Other kinds of
            ' containers are not descended into.
            If TypeOf c Is RibbonMenu Then EnableItems(CType(c, RibbonMenu).Items, enabled)
            If TypeOf c Is RibbonSplitButton Then EnableItems(CType(c, RibbonSplitButton).Items, enabled)
        Next
    End Sub

    ''' <summary>
    ''' The toggles show the engine's states, as Connect's getPressed reads them.
    ''' </summary>
    Friend Sub SyncToggles()
        ' The engine's flags are copied into Checked first. Each UpdateSb… call below then picks
        ' its tip and image from Checked, so this order must stay.
        sbNavSelect.Checked = mf.NavSelectOn
        sbLockAspect.Checked = mf.LockAspectOn
        sbTblSwitch1.Checked = mf.autoRngSwitching
        sbRecInsRef.Checked = mf.autoRefInserting
        sbRecInsRng.Checked = mf.autoRngInserting
        UpdateSbNavSelect()
        UpdateSbLockAspect()
        UpdateSbTblSwitch1()
        UpdateSbRecInsRef()
        UpdateSbRecInsRng()
        ' These two faces read the engine's flags directly rather than a Checked state, so they
        ' need no copy step above.
        UpdateSbShowFigBorder()
        UpdateRbFieldsShowCode()
    End Sub

    ''' <summary>
    ''' Both the split button and the Start item inside it lead to the same guarded start.
    ''' </summary>
    Private Sub sbTAD_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbTAD.Click, rbStartAddin.Click
        StartAddin()
    End Sub

    ''' <summary>
    ''' Connect.StartAddin: the licence gate decides ribbonUseAllowed; when refused nothing changes
    ''' and Start can be pressed again.
    ''' </summary>
    Private Sub StartAddin()
        ' A second press after a successful start only shows a notice. The guard relies on
        ' addinStarted, which is set only after all steps below succeed.
        If addinStarted Then
            MessageBox.Show(My.Resources.AddinStrings.msgAddinAlreadyStarted, TadStr.msgPromptWord, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If
        Try
            ' RegTryAddin must run first: ribbonUseAllowed is read straight after it. If it is
            ' False, the controls stay disabled, addinStarted stays False and the Start button
            ' stays visible.
            mf.RegTryAddin()
            If mf.ribbonUseAllowed Then
                mf.PrepareAddin()
                ' Controls are enabled before addinStarted is set. If PrepareAddin or EnableCtrls
                ' throws, the Catch shows the message and addinStarted stays False, so Start can
                ' be tried again.
                EnableCtrls(True)
                addinStarted = True
                ' Hiding Start is the visible sign of a finished start. It happens in the same
                ' step as the flag, never without it.
                rbStartAddin.Visible = False
                ' Toggle states are synced again after PrepareAddin, because preparing may have
                ' changed the engine flags read at load.
                SyncToggles()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region "Shell, help and links"

    Private Sub gryDrawerMat_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles gryDrawerMat.Click
        ' The skin id is the selected item's position in the gallery's Items: the third item gives
        ' 2. If no item is selected, IndexOf returns -1 and that value is passed on unchanged.
        Dim idMat As Integer = gryDrawerMat.Items.IndexOf(gryDrawerMat.SelectedItem)
        ' The choice is stored in the engine first and then applied to the ribbon, so the next
        ' Ribbon1_Load restores it through ChangeDrawerMat(mf.DrawerMat).
        mf.DrawerMat = idMat
        ChangeDrawerMat(idMat)
    End Sub

    Private Sub rbLink_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) _
        Handles rbVideo.Click, rbTemplates.Click, rbThesesCheck.Click, rbThesesModify.Click, rbAIChat.Click, rbChatGPT.Click, rbAIGenerate.Click
        ' The URL is picked by the sender's Name string, so each Case must match a control Name
        ' exactly. rbAIChat and rbChatGPT share one target.
        Dim url As String = ""
        Select Case CType(sender, RibbonControl).Name
            Case "rbVideo" : url = "https://www.vendor-site.example/prod_tad/ch/videos/tutorials.html"
            Case "rbTemplates" : url = "https://www.vendor-site.example/prod_tad/ch/docs/templates.html"
            Case "rbThesesCheck" : url = "https://www.papertime.com.cn/QuateVia/check/vipdxs.html"
            Case "rbThesesModify" : url = "https://www.papertime.com.cn/QuateVia/help/cnki.html"
            Case "rbAIChat", "rbChatGPT" : url = "https://www.vendor-site.example/ai_chat/chat.asp"
            Case "rbAIGenerate" : url = "https://www.vendor-site.example/ai_generate/generate.asp"
        End Select
        ' Process.Start with a URL hands it to the shell, which opens the default browser. Any
        ' failure, including a name no Case matched that leaves url empty, ends in the error box
        ' instead of escaping the ribbon.
        Try
            Process.Start(url)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.AddinStrings.msgExcept, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub rbDoc_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles rbDoc.Click
        ' The help file is looked up in the add-in's folder, and its name depends on enVersion.
        ' The full path is shown in the message when the file is absent, so the user can see where
        ' it was expected.
        Dim helpPath As String = IO.Path.Combine(Globals.ThisAddIn.GetTADdir(), If(enVersion, "TAD_en_Help.pdf", "TAD_Help.pdf"))
        If IO.File.Exists(helpPath) Then
            Process.Start(helpPath)
        Else
            MessageBox.Show(My.Resources.AddinStrings.msgHelpDocNotFound & vbCrLf & helpPath, TadStr.msgInfoWord, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Connect.StartTAD: the drawer program beside the add-in, with the argument "AddinWord".
    ''' </summary>
    Private Sub rbTAD_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles rbTAD.Click
        ' The drawer program is expected in the same folder as the add-in. Nothing is started if
        ' the file is missing, and the message shows the path that was tried.
        Dim exe As String = IO.Path.Combine(Globals.ThisAddIn.GetTADdir(), "ThesesAssistDrawer.exe")
        If IO.File.Exists(exe) Then
            Dim p As New Process
            p.StartInfo.FileName = exe
            ' UseShellExecute is False, so the file is run directly as a program rather than
            ' opened through a shell file association.
            p.StartInfo.UseShellExecute = False
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            p.StartInfo.Arguments = "AddinWord"
            ' The handler does not wait for the program or watch its exit; the ribbon stays
            ' responsive while it runs.
            p.Start()
        Else
            MessageBox.Show(My.Resources.AddinStrings.msgTadFailed2Start & vbCrLf & My.Resources.AddinStrings.msgTadFailed2StartCause & vbCrLf & exe,
                            TadStr.msgExceptionWord, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

#End Region

#Region "Group dialogs"

    Private Sub grpPara_DialogLauncherClick(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles grpPara.DialogLauncherClick
        ' This addinStarted check is the only thing that keeps the launcher inert before start,
        ' because EnableCtrls does not reach launchers. A click before start does nothing.
        If addinStarted Then
            Dim frm As New FormGrpPara()
            frm.ShowDialog()
        End If
    End Sub

    Private Sub grpFig_DialogLauncherClick(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles grpFig.DialogLauncherClick
        If addinStarted Then
            Dim frm As New FormGrpFig()
            frm.ShowDialog()
        End If
    End Sub

    Private Sub grpTab_DialogLauncherClick(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles grpTab.DialogLauncherClick
        If addinStarted Then
            ' False opens the table dialog for plain settings. rbConvert2ThreeLine_Click opens the
            ' same form with True for a conversion.
            Dim frm As New FormGrpTab(False)
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Converts only when the table dialog closes with OK.
    ''' </summary>
    Private Sub rbConvert2ThreeLine_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles rbConvert2ThreeLine.Click
        ' No addinStarted check is needed here, because this button is a group item that
        ' EnableCtrls keeps disabled until start.
        Dim frm As New FormGrpTab(True)
        ' Cancel or closing the dialog leaves the table untouched. Only OK runs the conversion,
        ' after the dialog has closed.
        If frm.ShowDialog() = DialogResult.OK Then mf.AddinConvert2ThreeLineTable()
    End Sub

#End Region

#Region "Toggles and state-dependent buttons"

    Private Sub sbNavSelect_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbNavSelect.Click
        ' By the time Click fires, the toggle's Checked already holds the new state. That state is
        ' written to the engine before the face is refreshed, so both agree.
        mf.NavSelectOn = sbNavSelect.Checked
        UpdateSbNavSelect()
    End Sub

    Private Sub UpdateSbNavSelect()
        ' The tip offers the opposite action: when navigation selection is on, the tip describes
        ' turning it off, and the image shows the on state.
        sbNavSelect.ScreenTip = If(sbNavSelect.Checked, TadStr.sttNavSelectOff, TadStr.sttNavSelectOn)
        sbNavSelect.Image = If(sbNavSelect.Checked, My.Resources.NavSelect, My.Resources.NavSelectOff)
    End Sub

    Private Sub sbLockAspect_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbLockAspect.Click
        ' Same pattern as the navigation toggle: Checked holds the new state, it is written to the
        ' engine, then the face is redrawn.
        mf.LockAspectOn = sbLockAspect.Checked
        UpdateSbLockAspect()
    End Sub

    Private Sub UpdateSbLockAspect()
        sbLockAspect.ScreenTip = If(sbLockAspect.Checked, TadStr.sttLockAspectOff, TadStr.sttLockAspectOn)
        sbLockAspect.Image = If(sbLockAspect.Checked, My.Resources.Fig_LockAspect, My.Resources.Fig_UnlockAspect)
    End Sub

    ''' <summary>
    ''' Pressed: the level buttons select heading numbers; released: heading paragraphs.
    ''' </summary>
    Private Sub sbHeadingLvlN_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbHeadingLvlN.Click
        ' The mode lives only in this ribbon's bHeadingLvlNBatSelNum; no engine call is made. Only
        ' the next level click reads it.
        bHeadingLvlNBatSelNum = sbHeadingLvlN.Checked
        UpdateSbHeadingLvlN()
    End Sub

    Private Sub UpdateSbHeadingLvlN()
        ' When numOn is True, the split button's label and tips describe numbers, and each level
        ' item is relabelled for numbers.
        Dim numOn As Boolean = bHeadingLvlNBatSelNum
        sbHeadingLvlN.Label = If(numOn, My.Resources.AddinStrings.sbTextHeadingNum, My.Resources.AddinStrings.sbTextHeadingPara)
        sbHeadingLvlN.ScreenTip = If(numOn, My.Resources.AddinStrings.sttTurnOffHeadingNumbers, My.Resources.AddinStrings.sttTurnOnHeadingNumbers)
        sbHeadingLvlN.SuperTip = If(numOn, TadStr.tttHeadingLvlNBatSelPara, TadStr.tttHeadingLvlNBatSelNum)
        For Each rb As RibbonControl In sbHeadingLvlN.Items
            ' The level is taken as the last character of the item's Name. For example,
            ' rbHeadingNumLvl4 gives "4", and the resource key becomes rbTextHeading4Num or
            ' rbTextHeading4Para. This only works for single-digit levels 1–9.
            Dim lvl As String = rb.Name.Substring(rb.Name.Length - 1)
            ' Labels are read through the resource manager in AddinStrings.Culture, so they follow
            ' the add-in's UI language rather than the thread's.
            rb.Label = My.Resources.AddinStrings.ResourceManager.GetString("rbTextHeading" & lvl & If(numOn, "Num", "Para"), My.Resources.AddinStrings.Culture)
        Next
    End Sub

    Private Sub rbHeadingNumLvl_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) _
        Handles rbHeadingNumLvl1.Click, rbHeadingNumLvl2.Click, rbHeadingNumLvl3.Click, rbHeadingNumLvl4.Click, rbHeadingNumLvl5.Click,
            rbHeadingNumLvl6.Click, rbHeadingNumLvl7.Click, rbHeadingNumLvl8.Click, rbHeadingNumLvl9.Click
        Dim name As String = CType(sender, RibbonControl).Name
        ' Same last-character rule as the labels: rbHeadingNumLvl7 gives 7. A name ending in a
        ' non-digit would make CInt throw here.
        Dim lvl As Integer = CInt(name.Substring(name.Length - 1))
        ' One set of nine buttons serves both jobs. The stored mode picks whether level n selects
        ' heading numbers or heading paragraphs.
        If bHeadingLvlNBatSelNum Then
            mf.AddinBatSelNumHeadingLvlN(lvl)
        Else
            mf.AddinBatSelParaHeadingLvlN(lvl)
        End If
    End Sub

    Private Sub sbTblSwitch1_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbTblSwitch1.Click
        ' A plain click keeps the current mode and flips switching on or off. The actions are
        ' updated before the face, from the split button's Tag and Checked.
        UpdateActions4TblSwitch(sbTblSwitch1)
        UpdateSbTblSwitch1()
    End Sub

    ''' <summary>
    ''' Connect's SwitchTag21/31: the picked mode swaps places with the split button's, and
    ''' switching starts in it.
    ''' </summary>
    Private Sub rbTblSwitch_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles rbTblSwitch2.Click, rbTblSwitch3.Click
        ' The clicked item and the split button trade Tag values. For example, from split 1 and
        ' item3 3, clicking item3 gives split 3 (cells) and item3 1 (rows). The item therefore
        ' always offers a mode other than the one on the face.
        Dim rb As RibbonButton = CType(sender, RibbonButton)
        Dim tag As Object = rb.Tag
        rb.Tag = sbTblSwitch1.Tag
        sbTblSwitch1.Tag = tag
        ' Picking a mode also turns switching on. Checked is forced to True before
        ' UpdateActions4TblSwitch reads it.
        sbTblSwitch1.Checked = True
        ' Must follow the tag swap, so the actions are set for the newly chosen mode and not the
        ' old one.
        UpdateActions4TblSwitch(sbTblSwitch1)
        UpdateSbTblSwitch1()
        ' Only the clicked item's Tag changed, so only it is refreshed; the other drop-down item
        ' keeps its face.
        If rb Is rbTblSwitch2 Then UpdateRbTblSwitch2(rb) Else UpdateRbTblSwitch3(rb)
    End Sub

    Private Sub UpdateSbTblSwitch1()
        ' The prefix depends on the pressed state. When Checked, the tip starts with the turn-off
        ' text, matching the other toggles, which offer the opposite action.
        Dim turn As String = If(sbTblSwitch1.Checked, My.Resources.AddinStrings.txtTurnOff, My.Resources.AddinStrings.txtTurnOn)
        ' Tag 1 is rows, 2 columns and 3 cells. Any other value matches no Case and leaves the
        ' previous label, tips and image in place.
        Select Case CInt(sbTblSwitch1.Tag)
            Case 1
                sbTblSwitch1.Label = My.Resources.AddinStrings.txtSwitchRow
                sbTblSwitch1.ScreenTip = turn & My.Resources.AddinStrings.sttSwitchRow
                sbTblSwitch1.SuperTip = My.Resources.TadStrings.tttSwitchRow
                sbTblSwitch1.Image = My.Resources.z_switch_rows
            Case 2
                sbTblSwitch1.Label = My.Resources.AddinStrings.txtSwitchColumn
                sbTblSwitch1.ScreenTip = turn & My.Resources.AddinStrings.sttSwitchColumn
                sbTblSwitch1.SuperTip = My.Resources.TadStrings.tttSwitchColumn
                sbTblSwitch1.Image = My.Resources.z_switch_columns
            Case 3
                sbTblSwitch1.Label = My.Resources.AddinStrings.txtSwitchCell
                sbTblSwitch1.ScreenTip = turn & My.Resources.AddinStrings.sttSwitchCell
                sbTblSwitch1.SuperTip = My.Resources.TadStrings.tttSwitchCell
                sbTblSwitch1.Image = My.Resources.z_switch_cells
        End Select
    End Sub

    Private Sub sbRecInsRef_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbRecInsRef.Click
        ' Pressing starts the record-and-insert mode in the engine; releasing calls the stop
        ' routine. The new Checked state decides which.
        If sbRecInsRef.Checked Then mf.AddinRecInsRef() Else mf.AddinStopAutoRefInserting()
        UpdateSbRecInsRef()
    End Sub

    Private Sub UpdateSbRecInsRef()
        ' When on, the screen tip offers turning off, and the super tip explains the running mode
        ' instead of the general record/insert help.
        sbRecInsRef.ScreenTip = If(sbRecInsRef.Checked, TadStr.sttRecInsCROff, TadStr.sttRecInsCROn)
        sbRecInsRef.SuperTip = If(sbRecInsRef.Checked, My.Resources.AddinStrings.sttRecInsRef, TadStr.ttt4RecordRef_Sel_Ins)
    End Sub

    Private Sub sbRecInsRng_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbRecInsRng.Click
        ' Same pattern for ranges: the new Checked state chooses between starting the mode and
        ' stopping automatic range inserting.
        If sbRecInsRng.Checked Then mf.AddinRecInsRng() Else mf.AddinStopAutoRngInserting()
        UpdateSbRecInsRng()
    End Sub

    Private Sub UpdateSbRecInsRng()
        sbRecInsRng.ScreenTip = If(sbRecInsRng.Checked, TadStr.sttRecInsRngOff, TadStr.sttRecInsRngOn)
        sbRecInsRng.SuperTip = If(sbRecInsRng.Checked, My.Resources.AddinStrings.sttRecInsRng, TadStr.ttt4RecInsRng)
    End Sub

    Private Sub sbShowFigBorder_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles sbShowFigBorder.Click
        ' This toggle keeps no Checked state of its own. The engine flips bShowFigBorder, and the
        ' face is rebuilt from the engine's flag afterwards.
        mf.AddinToggleShowFigBorder()
        UpdateSbShowFigBorder()
    End Sub

    Private Sub UpdateSbShowFigBorder()
        With sbShowFigBorder
            ' While borders are shown, the label offers showing the figure, and the reverse when
            ' they are hidden. The face always names the action the next click performs.
            If mf.bShowFigBorder Then
                .Label = TadStr.sttShowFig
                .ScreenTip = TadStr.sttShowFig
                .SuperTip = TadStr.tttShowFig
                .Image = My.Resources.Fig_ShowFig
            Else
                .Label = TadStr.sttShowFigBorder
                .ScreenTip = TadStr.sttShowFigBorder
                .SuperTip = TadStr.tttShowFigBorder
                .Image = My.Resources.Fig_ShowFigBorder
            End If
        End With
    End Sub

    Private Sub rbFieldsShowCode_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles rbFieldsShowCode.Click
        ' Same approach as the figure-border toggle: the engine flips bShowFieldCodes, then the
        ' face is read back from it.
        mf.AddinToggleShowFieldCode2()
        UpdateRbFieldsShowCode()
    End Sub

    Private Sub UpdateRbFieldsShowCode()
        With rbFieldsShowCode
            ' With codes showing, the button offers field results. The label, tips and image all
            ' switch together.
            If mf.bShowFieldCodes Then
                .Label = TadStr.tsmiTextShowFieldResult
                .ScreenTip = TadStr.sttShowFieldResult
                .SuperTip = TadStr.tttFieldsShowResult
                .Image = My.Resources.Fields_ShowResult
            Else
                .Label = TadStr.tsmiTextShowFieldCode
                .ScreenTip = TadStr.sttShowFieldCode
                .SuperTip = TadStr.tttFieldsShowCode
                .Image = My.Resources.Fields_ShowCode
            End If
        End With
    End Sub

    ''' <summary>
    ''' The lock tip names the bookmark of the range locked or unlocked last.
    ''' </summary>
    Private Sub rbLockRange_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles rbLockRange.Click, rbUnlockRange.Click
        ' Both buttons share this handler. The sender decides between locking and unlocking, and
        ' either call returns a bookmark name that is shown afterwards.
        Dim bmName As String = If(sender Is rbLockRange, mf.AddinLockRange2(), mf.AddinUnlockRange2())
        ' Only rbLockRange's tip is updated, even when unlocking, so it reports the range from the
        ' last lock or unlock.
        rbLockRange.SuperTip = TadStr.ttt4LockRange & bmName
    End Sub

    ''' <summary>
    ''' The merge toggle runs on its own thread in the add-in's UI culture; the click waits for it.
    ''' </summary>
    Private Sub rbConsecToggleMerge_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles rbConsecToggleMerge.Click
        Try
            ' AddressOf binds the delegate to the mf instance read at this moment. SetCulture
            ' configures the thread before Start, because culture must be set on a thread before
            ' it runs.
            Dim t As New Threading.Thread(AddressOf mf.AddinConsecToggleMerge)
            SetCulture(t)
            t.Start()
            ' Join blocks the ribbon's thread until the toggle finishes, so the document is not
            ' touched by other ribbon actions while it runs.
            t.Join()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub UpdateEditRefs()
        ' The three visibility flags and the image choice come from the engine. RibbonButton_Click
        ' calls this after every job, because any job may change them.
        sbEditRefs.Visible = mf.visEditRefs
        rbEditRefsRestore.Visible = mf.visEditRefsRestore
        rbEditRefsEndNote.Visible = mf.visEditRefsEndNote
        ' The restore item's image depends on bEditRefsNoNew, which matches the no-new editing
        ' variant when that mode is set.
        rbEditRefsRestore.Image = If(mf.bEditRefsNoNew, My.Resources.EditRefsNoNewCancel_16, My.Resources.EditRefsCancel_16)
    End Sub

#End Region

#Region "Dynamic menus"

    Private Sub mnuChapNumStyle_ItemsLoading(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles mnuChapNumStyle.ItemsLoading
        ' Each menu's pre-check runs before any of the engine flags below are read, so the items
        ' reflect the current selection each time the menu is opened.
        mf.AddinPreCheck4mnuChapNumStyle2()
        rbCircledNum.Enabled = mf.bCircledNumIns
        ' When circled-number insertion is unavailable, the item is disabled and its tip adds the
        ' reason on a new line in parentheses; otherwise the tip stays plain.
        rbCircledNum.SuperTip = TadStr.tttCircledNum & If(mf.bCircledNumIns, "", vbCrLf & "(" & TadStr.msgCircledNumInsFormAlreadyOpened & ")")
        ' Called last in every ItemsLoading handler, after the items have been set from the
        ' engine.
        TriggerItemsLoadingEvent4Mnu(sender)
    End Sub

    Private Sub mnuTopBotLines_ItemsLoading(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles mnuTopBotLines.ItemsLoading
        mf.AddinPreCheck4mnuTopBotLines2()
        ' Each line item offers the opposite of the paragraph's current state: a top-lined
        ' paragraph shows the delete label and image.
        rbTopLine.Label = If(mf.isParaTopLined, TadStr.rbTextTopLineDel, TadStr.rbTextTopLineAdd)
        rbTopLine.Image = If(mf.isParaTopLined, My.Resources.Para_TopLineDel, My.Resources.Para_TopLine)
        rbBottomLine.Label = If(mf.isParaBottomLined, TadStr.rbTextBotLineDel, TadStr.rbTextBotLineAdd)
        rbBottomLine.Image = If(mf.isParaBottomLined, My.Resources.Para_BottomLineDel, My.Resources.Para_BottomLine)
        TriggerItemsLoadingEvent4Mnu(sender)
    End Sub

    Private Sub mnuMultiFigLayout_ItemsLoading(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles mnuMultiFigLayout.ItemsLoading
        ' Each multi-figure item is enabled only when the pre-check reports its layout can apply
        ' to the current selection.
        mf.AddinPreCheck4mnuMultiFigLayout2()
        rbShareFigCap.Enabled = mf.bShareFigCap
        rbSeparateFigCap.Enabled = mf.bSeparateFigCap
        rbSameHeight.Enabled = mf.bSameHeight
        rbSameWidth.Enabled = mf.bSameWidth
        rbSameSize.Enabled = mf.bSameSize
        rbSameScale.Enabled = mf.bSameScale
        TriggerItemsLoadingEvent4Mnu(sender)
    End Sub

    Private Sub mnuConsec_ItemsLoading(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles mnuConsec.ItemsLoading
        mf.AddinPreCheck4mnuConsec2()
        With rbConsecToggleMerge
            ' bConsecUnmerge2 True means the item offers merging. The label, image and tip all
            ' follow that one flag.
            .Label = If(mf.bConsecUnmerge2, My.Resources.AddinStrings.rbTextConsecMerge, My.Resources.AddinStrings.rbTextConsecUnmerge)
            .Image = If(mf.bConsecUnmerge2, My.Resources.Refs_ConsecMerge, My.Resources.Refs_ConsecUnMerge)
            .SuperTip = If(mf.bConsecUnmerge2, TadStr.ttt4ConsecMerge, TadStr.ttt4ConsecUnmerge)
        End With
        TriggerItemsLoadingEvent4Mnu(sender)
    End Sub

    Private Sub mnuFieldsInsert_ItemsLoading(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles mnuFieldsInsert.ItemsLoading
        mf.AddinPreCheck4mnuFieldsInsert2()
        ' The two switch items work only when the selection is in one of the add-in's heading
        ' bookmarks. Both share the same flag.
        rbHeadingSwitch.Enabled = mf.isBmOfTadHea
        rbAppendixHeadSwitch.Enabled = mf.isBmOfTadHea
        If mf.isBmOfTadHea Then
            ' The tip names the current bookmark, and adds the heading's number and text on a
            ' second line only when the engine supplied them (non-empty).
            Dim note As String = mf.AddinGetCurBmName()
            If mf.noteCurHeadingNumAndText <> "" Then note &= vbCrLf & mf.noteCurHeadingNumAndText
            rbHeadingSwitch.SuperTip = TadStr.tttHeaderHeadingSwitch & note
            rbAppendixHeadSwitch.SuperTip = TadStr.tttHeaderAppendixHeadSwitch & note
        Else
            rbHeadingSwitch.SuperTip = TadStr.tttHeaderHeadingSwitchPromptA
            rbAppendixHeadSwitch.SuperTip = TadStr.tttHeaderAppendixHeadSwitchPromptA
        End If
        ' The field items depend on a different check: whether a heading or an appendix heading
        ' paragraph is selected.
        rbFieldsHeading.Enabled = mf.isHeadParaSelected
        rbFieldsAppendixHead.Enabled = mf.isAppendixHeadParaSelected
        TriggerItemsLoadingEvent4Mnu(sender)
    End Sub

    ''' <summary>
    ''' A disabled bookmark item says why in its tip; the single insert names the copied entry.
    ''' </summary>
    Private Sub mnuBmManagement_ItemsLoading(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles mnuBmManagement.ItemsLoading
        mf.AddinPreCheck4mnuBmManagement2()
        rbBmShowList.Enabled = mf.bBmShowList
        ' The list and add items are disabled while their forms are already open. Their tips then
        ' append that reason in parentheses.
        rbBmShowList.SuperTip = TadStr.tttBmShowList & If(mf.bBmShowList, "", vbCrLf & "(" & TadStr.msgBookmarkFormAlreadyOpened & ")")
        rbBmAdd.Enabled = mf.bBmAdd
        rbBmAdd.SuperTip = TadStr.tttBmAdd & If(mf.bBmAdd, "", vbCrLf & "(" & TadStr.msgBookmarkAddFormAlreadyOpened & ")")
        ' The same parenthesised reason is used for all three insert items when nothing has been
        ' copied, because bBmList gates them together.
        Dim why As String = vbCrLf & "(" & TadStr.msgFunctionActiveAfterCopyText & ")"
        rbBmInsert.Enabled = mf.bBmList
        rbBmInsertBatch.Enabled = mf.bBmList
        rbBmInsertBatchOtherRow.Enabled = mf.bBmList
        ' When bBmList is True, the single insert tip names the entry it will insert (sBmListCur);
        ' the batch tips get no addition.
        rbBmInsert.SuperTip = TadStr.ttt4BmInsert & If(mf.bBmList, vbCrLf & "(" & TadStr.ttt4BmName & mf.sBmListCur & ")", why)
        rbBmInsertBatch.SuperTip = TadStr.ttt4BmInsertBatch & If(mf.bBmList, "", why)
        rbBmInsertBatchOtherRow.SuperTip = TadStr.ttt4BmInsertBatchOtherRow & If(mf.bBmList, "", why)
        TriggerItemsLoadingEvent4Mnu(sender)
    End Sub

    ''' <summary>
    ''' Connect's UpdateTipsFormat: unregistered, the two regulate tips say "active after
    ''' registration"; registered Chinese tips name the thesis kind.
    ''' </summary>
    Private Sub mnuFormat_ItemsLoading(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles mnuFormat.ItemsLoading
        mf.AddinPreCheck4mnuFormat2()
        ' Both stay empty unless a case below sets one, so an English registered build shows the
        ' bare tips.
        Dim prefix As String = "", suffix As String = ""
        ' The unregistered check comes first. An unregistered user gets the registration notice in
        ' every language version, and never the thesis-kind prefix.
        If mf.bUnreged Then
            suffix = vbCrLf & vbCrLf & TadStr.msgFunctionActiveAfterRegistered
        ElseIf Not enVersion Then
            ' The prefix reads "applies to science and engineering theses" when bDocScientific is
            ' True, and "applies to humanities theses" otherwise.
            prefix = If(mf.bDocScientific, "适用于理工类毕业论文，", "适用于文史类毕业论文，") & vbCrLf
        End If
        rbRegulateLayouts.SuperTip = prefix & TadStr.ttt4RegulateLayoutsWord & suffix
        rbRegUpdLayouts.SuperTip = prefix & TadStr.ttt4RegUpdLayoutsWord & suffix
        ' Both regulate items stay disabled until registration; the tip's suffix explains why.
        rbRegulateLayouts.Enabled = Not mf.bUnreged
        rbRegUpdLayouts.Enabled = Not mf.bUnreged
        TriggerItemsLoadingEvent4Mnu(sender)
    End Sub

#End Region

#Region "Buttons that only run their job"

    ''' <summary>
    ''' Connect's RibbonButton_OnAction for the controls whose action is one engine call.
    ''' </summary>
    Private Sub RibbonButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) _
        Handles rbSetup.Click, rbReg.Click, rbAbout.Click, sbCreateTemplate.Click, rbOpenTemplate.Click, _
            rbSaveTemplate.Click, sbInsertTOC.Click, rbInsertLOF.Click, rbInsertLOT.Click, rbShowRange.Click, _
            rbSelectChapSec.Click, rbCopyChapSecDownward.Click, rbCopyChapSecUpward.Click, _
            rbChapNumStyleChinese.Click, rbChapNumStyleArabic.Click, rbChapNumStartAtOne.Click, _
            rbChapNumContiPrev.Click, rbConvertAutoNum2Text.Click, rbSelectTextNum.Click, rbSelectTextNumPara.Click, _
            rbClearTextNum.Click, rbInsertCircledNum.Click, rbCircledNum.Click, sbToggleIndent.Click, _
            rbConvert2Normal.Click, rbSelectPara.Click, rbSelectParaAndSign.Click, rbSelectParaSimilarStyle.Click, _
            rbCopyPara.Click, rbCopyParaAndSign.Click, sbParaClear.Click, rbParaPasteAndClear.Click, _
            rbInsertParaSign4Replace.Click, rbDelSpaces.Click, rbDelConsecSpaces.Click, rbDelEmptyParas.Click, _
            rbDelConsecEmptyParas.Click, rbTopLine.Click, rbBottomLine.Click, rbAdjustHeight.Click, _
            rbAdjustWidth.Click, rbAdjustSize.Click, rbPasteAndAdjust.Click, rbImportFigSize.Click, _
            rbShareFigCap.Click, rbSeparateFigCap.Click, rbSameHeight.Click, rbSameWidth.Click, rbSameSize.Click, _
            rbSameScale.Click, rbSelectAllFigs.Click, sbThreeLineTab.Click, sbPasteData.Click, rbSelectAllTabs.Click, _
            rbTabCapConti.Click, sbReturnRefCRLoc.Click, rbSelectAllRefs.Click, rbDelRef.Click, rbSortRefs.Click, _
            rbSameRefAddSuffix.Click, rbSameRefDelSuffix.Click, rbSameRefsMerge.Click, rbConsecBookmark.Click, _
            rbConsecUpdate.Click, rbMonograph.Click, rbPaperCollection.Click, rbReport.Click, rbDissertation.Click, _
            rbPatent.Click, rbStandard.Click, rbMonographSub.Click, rbJournalSub.Click, rbNewspaperSub.Click, _
            rbElectronicResource.Click, rbOtherRef.Click, rbMonograph2.Click, rbPaperCollection2.Click, _
            rbReport2.Click, rbDissertation2.Click, rbPatent2.Click, rbStandard2.Click, rbMonographSub2.Click, _
            rbJournalSub2.Click, rbNewspaperSub2.Click, rbElectronicResource2.Click, rbOtherRef2.Click, _
            rbMonographTL.Click, rbPaperCollTL.Click, rbReportTL.Click, rbDissertationTL.Click, rbPatentTL.Click, _
            rbStandardTL.Click, rbJournalTL.Click, rbNewspaperTL.Click, rbArchivesTL.Click, rbAssemblyTL.Click, _
            rbDatabaseTL.Click, rbProgramTL.Click, rbElectronicBulletinTL.Click, rbMapTL.Click, rbDataSetTL.Click, _
            rbOtherRefTL.Click, rbMagneticTapeTL.Click, rbDiskTL.Click, rbCdRomTL.Click, rbOnlineTL.Click, _
            rbFieldsUpdate.Click, rbFieldsLock.Click, rbFieldsUnlock.Click, rbFieldsUnlink.Click, _
            rbHeaderHeading1.Click, rbAppendixHead1.Click, rbHeadingSwitch.Click, rbAppendixHeadSwitch.Click, _
            rbFooterPageNum.Click, rbFooterPageTotal.Click, rbFieldsHeading.Click, rbFieldsAppendixHead.Click, _
            rbPagePortrait.Click, rbPageLandscape.Click, rbBmShowList.Click, rbBmAdd.Click, rbBmInsert.Click, _
            rbBmInsertBatch.Click, rbBmInsertBatchOtherRow.Click, rbUpdateTocFormat.Click, _
            rbUpdateCaptionFormat.Click, rbUpdateLayouts.Click, rbRegulateLayouts.Click, rbRegUpdLayouts.Click, _
            rbAddStyle.Click, rbDeleteStyle.Click, rbClearStyle.Click, sbQuickCap.Click, rbFigCap.Click, _
            rbTabCap.Click, rbEquCap.Click, rbRecordRef.Click, rbInsertRef.Click, rbRecordLoc.Click, _
            rbReturnLoc.Click, rbReturnLocB4Jump.Click, sbNoteJump.Click, rbInsertFootNote.Click, sbEditRefs.Click, _
            rbEditRefsNoNew.Click, rbEditRefsRestore.Click, rbEditRefsEndNote.Click, sbWildcardSearch.Click, _
            rbDeleteFootNoteSeparator.Click, rbDeleteEndNoteSeparator.Click, rbInsertCheckBox.Click
        ' Dispatch is by the sender's Name string. A control added to the Handles list without a
        ' matching Case does nothing except the UpdateEditRefs call below.
        Select Case CType(sender, RibbonControl).Name
            Case "rbSetup" : mf.AddinShowSetupForm()
            Case "rbReg" : mf.AddinRegisterTAD()
            ' The About form is told whether the add-in has started, because this button stays
            ' enabled before start.
            Case "rbAbout" : mf.AddinShowAboutForm(addinStarted)
            Case "sbCreateTemplate" : mf.AddinCreateTemplate()
            Case "rbOpenTemplate" : mf.AddinOpenTemplate()
            Case "rbSaveTemplate" : mf.AddinSaveTemplate()
            Case "sbInsertTOC" : mf.AddinInsertTOC()
            Case "rbInsertLOF" : mf.AddinInsertLOF()
            Case "rbInsertLOT" : mf.AddinInsertLOT()
            Case "rbShowRange" : mf.AddinShowRange()
            Case "rbSelectChapSec" : mf.AddinSelectChapSec()
            Case "rbCopyChapSecDownward" : mf.AddinCopyChapSecDownward()
            Case "rbCopyChapSecUpward" : mf.AddinCopyChapSecUpward()
            Case "rbChapNumStyleChinese" : mf.AddinChapNumStyleChinese()
            Case "rbChapNumStyleArabic" : mf.AddinChapNumStyleArabic()
            Case "rbChapNumStartAtOne" : mf.AddinMakeMLLheading1StartAtOne()
            Case "rbChapNumContiPrev" : mf.AddinMakeMLLheading1ContinuePrevious()
            Case "rbConvertAutoNum2Text" : mf.AddinConvertAutoNum2Text()
            Case "rbSelectTextNum" : mf.AddinSelectTextNum()
            Case "rbSelectTextNumPara" : mf.AddinSelectTextNumPara()
            Case "rbClearTextNum" : mf.AddinClearTextNum()
            Case "rbInsertCircledNum" : mf.AddinInsertCircledNum()
            Case "rbCircledNum" : mf.AddinCircledNumIns()
            Case "sbToggleIndent" : mf.AddinParaToggleIndent()
            Case "rbConvert2Normal" : mf.AddinParaConvert2Normal()
            Case "rbSelectPara" : mf.AddinSelectPara()
            Case "rbSelectParaAndSign" : mf.AddinSelectParaAndSign()
            Case "rbSelectParaSimilarStyle" : mf.AddinSelectParaSimilarStyle()
            Case "rbCopyPara" : mf.AddinCopyPara()
            Case "rbCopyParaAndSign" : mf.AddinCopyParaAndSign()
            Case "sbParaClear" : mf.AddinParaClear()
            Case "rbParaPasteAndClear" : mf.AddinParaPasteAndClear()
            Case "rbInsertParaSign4Replace" : mf.AddinInsertParaSign4Replace()
            Case "rbDelSpaces" : mf.AddinDelSpaces()
            Case "rbDelConsecSpaces" : mf.AddinDelConsecSpaces()
            Case "rbDelEmptyParas" : mf.AddinDelEmptyParas()
            Case "rbDelConsecEmptyParas" : mf.AddinDelConsecEmptyParas()
            Case "rbTopLine" : mf.AddinParaTopLine()
            Case "rbBottomLine" : mf.AddinParaBottomLine()
            Case "rbAdjustHeight" : mf.AddinAdjustFigHeight()
            Case "rbAdjustWidth" : mf.AddinAdjustFigWidth()
            Case "rbAdjustSize" : mf.AddinAdjustFigSize()
            Case "rbPasteAndAdjust" : mf.AddinPasteAndAdjustFigSize()
            Case "rbImportFigSize" : mf.AddinImportFigSize()
            Case "rbShareFigCap" : mf.AddinMFLShareFigCap()
            Case "rbSeparateFigCap" : mf.AddinMFLSeparateFigCap()
            ' The four same-dimension items share one engine call, told apart by the enum value
            ' passed.
            Case "rbSameHeight" : mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Height)
            Case "rbSameWidth" : mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Width)
            Case "rbSameSize" : mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Size)
            Case "rbSameScale" : mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Scale)
            Case "rbSelectAllFigs" : mf.AddinSelectAllFigs()
            Case "sbThreeLineTab" : mf.AddinCreateThreeLineTable()
            Case "sbPasteData" : mf.AddinPasteData()
            Case "rbSelectAllTabs" : mf.AddinSelectAllTabs()
            Case "rbTabCapConti" : mf.AddinCreateTabCapConti()
            Case "sbReturnRefCRLoc" : mf.AddinReturnRefCRLoc()
            Case "rbSelectAllRefs" : mf.AddinSelectAllRefs()
            Case "rbDelRef" : mf.AddinDelRef()
            Case "rbSortRefs" : mf.AddinSortRefs()
            Case "rbSameRefAddSuffix" : mf.AddinSameRefAddSuffix()
            Case "rbSameRefDelSuffix" : mf.AddinSameRefDelSuffix()
            Case "rbSameRefsMerge" : mf.AddinSameRefsMerge()
            Case "rbConsecBookmark" : mf.AddinConsecBookmark()
            Case "rbConsecUpdate" : mf.AddinConsecUpdate()
            ' Items without a suffix set RefFormatSimplified True before the call. The "2" items
            ' below set it False. The engine reads this property during the format call, so it
            ' must be assigned first.
            Case "rbMonograph" : mf.RefFormatSimplified = True : mf.AddinRfMonograph()
            Case "rbPaperCollection" : mf.RefFormatSimplified = True : mf.AddinRfPaperCollection()
            Case "rbReport" : mf.RefFormatSimplified = True : mf.AddinRfReport()
            Case "rbDissertation" : mf.RefFormatSimplified = True : mf.AddinRfDissertation()
            Case "rbPatent" : mf.RefFormatSimplified = True : mf.AddinRfPatent()
            Case "rbStandard" : mf.RefFormatSimplified = True : mf.AddinRfStandard()
            Case "rbMonographSub" : mf.RefFormatSimplified = True : mf.AddinRfMonographSub()
            Case "rbJournalSub" : mf.RefFormatSimplified = True : mf.AddinRfJournalSub()
            Case "rbNewspaperSub" : mf.RefFormatSimplified = True : mf.AddinRfNewspaperSub()
            Case "rbElectronicResource" : mf.RefFormatSimplified = True : mf.AddinRfElectronicResource()
            Case "rbOtherRef" : mf.RefFormatSimplified = True : mf.AddinRfOtherRef()
            Case "rbMonograph2" : mf.RefFormatSimplified = False : mf.AddinRfMonograph()
            Case "rbPaperCollection2" : mf.RefFormatSimplified = False : mf.AddinRfPaperCollection()
            Case "rbReport2" : mf.RefFormatSimplified = False : mf.AddinRfReport()
            Case "rbDissertation2" : mf.RefFormatSimplified = False : mf.AddinRfDissertation()
            Case "rbPatent2" : mf.RefFormatSimplified = False : mf.AddinRfPatent()
            Case "rbStandard2" : mf.RefFormatSimplified = False : mf.AddinRfStandard()
            Case "rbMonographSub2" : mf.RefFormatSimplified = False : mf.AddinRfMonographSub()
            Case "rbJournalSub2" : mf.RefFormatSimplified = False : mf.AddinRfJournalSub()
            Case "rbNewspaperSub2" : mf.RefFormatSimplified = False : mf.AddinRfNewspaperSub()
            Case "rbElectronicResource2" : mf.RefFormatSimplified = False : mf.AddinRfElectronicResource()
            Case "rbOtherRef2" : mf.RefFormatSimplified = False : mf.AddinRfOtherRef()
            ' The TL items leave RefFormatSimplified as the last format item set it; they never
            ' touch it.
            Case "rbMonographTL" : mf.AddinTLMonograph()
            Case "rbPaperCollTL" : mf.AddinTLPaperColl()
            Case "rbReportTL" : mf.AddinTLReport()
            Case "rbDissertationTL" : mf.AddinTLDissertation()
            Case "rbPatentTL" : mf.AddinTLPatent()
            Case "rbStandardTL" : mf.AddinTLStandard()
            Case "rbJournalTL" : mf.AddinTLJournalTL()
            Case "rbNewspaperTL" : mf.AddinTLNewspaper()
            Case "rbArchivesTL" : mf.AddinTLArchives()
            Case "rbAssemblyTL" : mf.AddinTLAssembly()
            Case "rbDatabaseTL" : mf.AddinTLDatabase()
            Case "rbProgramTL" : mf.AddinTLProgram()
            Case "rbElectronicBulletinTL" : mf.AddinTLElectronicBulletin()
            Case "rbMapTL" : mf.AddinTLMap()
            Case "rbDataSetTL" : mf.AddinTLDataSet()
            Case "rbOtherRefTL" : mf.AddinTLOtherRef()
            Case "rbMagneticTapeTL" : mf.AddinTLMagneticTape()
            Case "rbDiskTL" : mf.AddinTLDisk()
            Case "rbCdRomTL" : mf.AddinTLCdRom()
            Case "rbOnlineTL" : mf.AddinTLOnline()
            Case "rbFieldsUpdate" : mf.AddinFieldsUpdate()
            Case "rbFieldsLock" : mf.AddinFieldsLock()
            Case "rbFieldsUnlock" : mf.AddinFieldsUnlock()
            Case "rbFieldsUnlink" : mf.AddinFieldsConvert2Text()
            Case "rbHeaderHeading1" : mf.AddinHeaderHeading1()
            Case "rbAppendixHead1" : mf.AddinHeaderAppendixHead1()
            Case "rbHeadingSwitch" : mf.AddinHeaderHeadingSwitch()
            Case "rbAppendixHeadSwitch" : mf.AddinHeaderAppendixHeadSwitch()
            Case "rbFooterPageNum" : mf.AddinFooterPageNum()
            Case "rbFooterPageTotal" : mf.AddinFooterPageTotal()
            Case "rbFieldsHeading" : mf.AddinFieldsHeading()
            Case "rbFieldsAppendixHead" : mf.AddinFieldsAppendixHead()
            Case "rbPagePortrait" : mf.AddinInsertPagePortrait()
            Case "rbPageLandscape" : mf.AddinInsertPageLandscape()
            Case "rbBmShowList" : mf.AddinBmShowList()
            Case "rbBmAdd" : mf.AddinBmAdd()
            Case "rbBmInsert" : mf.AddinBmInsert()
            Case "rbBmInsertBatch" : mf.AddinBmInsertBatch()
            Case "rbBmInsertBatchOtherRow" : mf.AddinBmInsertBatchOtherRow()
            Case "rbUpdateTocFormat" : mf.AddinUpdateTocFormat()
            Case "rbUpdateCaptionFormat" : mf.AddinUpdateCaptionFormat()
            Case "rbUpdateLayouts" : mf.AddinUpdateLayouts()
            Case "rbRegulateLayouts" : mf.AddinRegulateLayouts()
            Case "rbRegUpdLayouts" : mf.AddinRegUpdLayouts()
            Case "rbAddStyle" : mf.AddinAddStyle()
            Case "rbDeleteStyle" : mf.AddinDeleteStyle()
            Case "rbClearStyle" : mf.AddinClearStyle()
            Case "sbQuickCap" : mf.AddinInsertQuickCap()
            Case "rbFigCap" : mf.AddinInsertFigCap()
            Case "rbTabCap" : mf.AddinInsertTabCap()
            Case "rbEquCap" : mf.AddinInsertEquCap()
            Case "rbRecordRef" : mf.AddinRecordRef()
            Case "rbInsertRef" : mf.AddinInsertRef()
            Case "rbRecordLoc" : mf.AddinRecordLoc()
            Case "rbReturnLoc" : mf.AddinReturnLoc()
            Case "rbReturnLocB4Jump" : mf.AddinReturnLocB4Jump()
            Case "sbNoteJump" : mf.AddinNoteJump()
            Case "rbInsertFootNote" : mf.AddinInsertFootNote()
            Case "sbEditRefs" : mf.AddinEditRefs()
            Case "rbEditRefsNoNew" : mf.AddinEditRefsNoNew()
            Case "rbEditRefsRestore" : mf.AddinEditRefsRestore()
            Case "rbEditRefsEndNote" : mf.AddinEditRefsEndNote()
            Case "sbWildcardSearch" : mf.AddinWildcardSearch()
            Case "rbDeleteFootNoteSeparator" : mf.AddinDeleteFootNoteSeparator()
            Case "rbDeleteEndNoteSeparator" : mf.AddinDeleteEndNoteSeparator()
            Case "rbInsertCheckBox" : mf.AddinInsertCheckBox()
        End Select
        ' Runs after every job, whichever Case matched, so edit-references visibility follows any
        ' state the job changed.
        UpdateEditRefs()
    End Sub

#End Region

End Class
End Namespace
