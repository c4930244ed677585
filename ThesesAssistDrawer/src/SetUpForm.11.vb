Imports System.IO
Imports Microsoft.Office.Interop
Imports ThesesAssistDrawer.ModTypeDef
Imports ThesesAssistDrawer.My.Resources

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 各组第一次从文档读取格式前的副本，供「还原样式格式」使用；每次打开窗体时清空。
    ''' </summary>
    Private styleBackups As New Dictionary(Of Control, Object)
    ''' <summary>
    ''' 右键菜单打开时所在的控件；菜单项单击时菜单已关闭，此时不再读 SourceControl。
    ''' </summary>
    Private cmsSource As Control

#Region "窗体按钮"
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If IsNothing(toolTip) OrElse IsNothing(TabControl1.SelectedTab) Then Exit Sub
        btnLoadStyles.Enabled = TabControl1.SelectedTab Is TabPage2
        toolTip.SetToolTip(btnDefaultThisTabPage, IIf(MainForm.enVersion, "Restore the defaults of this page: ", "恢复本页的默认设置：") & TabControl1.SelectedTab.Text)
    End Sub

    ''' <summary>
    ''' Each click flips the window's always-on-top state, and the button caption then names the
    ''' action the next click will perform.
    ''' </summary>
    Private Sub btnTopMost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopMost.Click
        Me.TopMost = Not Me.TopMost
        If MainForm.enVersion Then
            btnTopMost.Text = IIf(Me.TopMost, "Unpin", "Pin")
        Else
            btnTopMost.Text = IIf(Me.TopMost, "取消置顶", "置顶")
        End If
    End Sub

    ''' <summary>
    ''' 展开时窗体占满屏幕工作区的高度，收起时回到原高度。
    ''' </summary>
    Private Sub btnExpandAndShrink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpandAndShrink.Click
        ' The height is saved only when expanding, so shrinking restores the height from before
        ' the last expansion. The Top position changed while expanding is not restored.
        If formExpanded Then
            Me.Height = oriFormHeight
            btnExpandAndShrink.Text = "︾"
        Else
            oriFormHeight = Me.Height
            ' The working area leaves out the taskbar, so moving Top to its top edge and taking
            ' its height makes the form fill the usable screen vertically.
            Dim wa As Rectangle = Screen.FromControl(Me).WorkingArea
            Me.Top = wa.Top
            Me.Height = wa.Height
            btnExpandAndShrink.Text = "︽"
        End If
        formExpanded = Not formExpanded
    End Sub

    Private Sub btnMoreLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoreLayout.Click
        ' MoreLayoutForm 编辑当前版式的副本，先把本窗体上的修改存入版式。
        ApplyItems4Caps()
        UpdateThesisTemplateSetup()
        ' Once the dialog closes, the whole template is shown again, because the dialog may have
        ' changed any group in it.
        moreLayoutForm = New MoreLayoutForm()
        moreLayoutForm.ShowDialog(Me)
        mf.DisposeFormAndEmptySpace(moreLayoutForm)
        ShowStyleOf(Nothing)
    End Sub
#End Region

#Region "颜色"
    ''' <summary>
    ''' On cancel the incoming color is returned unchanged, so callers can assign the result without
    ''' checking whether the user confirmed.
    ''' </summary>
    Private Function PickColor(ByVal c As Color) As Color
        ColorDialog1.Color = c
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Return ColorDialog1.Color
        Return c
    End Function

    Private Sub btnCmsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmsColor.Click
        ' The menu color is passed on as an ARGB integer, so the alpha channel is kept along with
        ' the RGB value.
        SetCmsColor(PickColor(cmsLoadStyles.BackColor).ToArgb)
    End Sub

    Private Sub btnFormColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormColor.Click
        SetFormColor(PickColor(Me.BackColor).ToArgb)
    End Sub

    ''' <summary>
    ''' One handler serves the three color buttons. Each button edits the BackColor of its paired
    ''' preview label, which then holds the chosen color.
    ''' </summary>
    Private Sub btnColorButtonText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnColorButtonText.Click, btnColorButtonBG.Click, btnColorButtonHighlight.Click
        Dim lbl As Label
        If sender Is btnColorButtonText Then
            lbl = lblColorButtonText
        ElseIf sender Is btnColorButtonBG Then
            lbl = lblColorButtonBG
        Else
            lbl = lblColorButtonHighlight
        End If
        lbl.BackColor = PickColor(lbl.BackColor)
    End Sub

    Private Sub tsmiTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTransparent.Click
        lblColorButtonBG.BackColor = Color.Transparent
    End Sub
#End Region

#Region "第 1 页：题注"
    ''' <summary>
    ''' 图、表各有两套参数，标签下拉框选哪一个标签就显示哪一套。
    ''' </summary>
    Private Sub comboFigCaptionLbl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        comboFigCaptionLbl.SelectedIndexChanged, comboTabCaptionLbl.SelectedIndexChanged
        ' Changes made during loading or by code are ignored, and so is re-selecting the set
        ' already shown, so the working copy is not written back for nothing.
        Dim idx As Integer = DirectCast(sender, ComboBox).SelectedIndex
        If Not isFormLoaded OrElse isSetupChanging OrElse idx < 0 Then Exit Sub
        If sender Is comboFigCaptionLbl AndAlso idx = CapParsForFigCur Then Exit Sub
        If sender Is comboTabCaptionLbl AndAlso idx = CapParsForTabCur Then Exit Sub
        ' 先把所显示的一套存入工作副本，再显示另一套。
        ApplyItems4Caps()
        ' The flag stays raised while the combos and checkboxes are refilled from the newly chosen
        ' set. This stops their own change handlers from reacting to values set by code.
        isSetupChanging = True
        If sender Is comboFigCaptionLbl Then
            CapParsForFigCur = idx
            SelItemForFigCapCombosAndChks()
        Else
            CapParsForTabCur = idx
            SelItemForTabCapCombosAndChks()
        End If
        isSetupChanging = False
    End Sub

    ''' <summary>
    ''' 双语题注的两个标签总是一中一英，选了一个，另一个随之换成另一项。
    ''' </summary>
    Private Sub comboFigCapBilingual1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        comboFigCapBilingual1.SelectedIndexChanged, comboFigCapBilingual2.SelectedIndexChanged,
        comboTabCapBilingual1.SelectedIndexChanged, comboTabCapBilingual2.SelectedIndexChanged
        Dim cbo As ComboBox = DirectCast(sender, ComboBox)
        Dim other As ComboBox
        If sender Is comboFigCapBilingual1 Then
            other = comboFigCapBilingual2
        ElseIf sender Is comboFigCapBilingual2 Then
            other = comboFigCapBilingual1
        ElseIf sender Is comboTabCapBilingual1 Then
            other = comboTabCapBilingual2
        Else
            other = comboTabCapBilingual1
        End If
        ' The handler needs a selection on this side and at least two items on the other side.
        ' Otherwise the partner index would be out of range.
        If cbo.SelectedIndex < 0 OrElse other.Items.Count < 2 Then Exit Sub
        ' The two labels swap indices. Choosing item 0 forces the partner to item 1, and choosing
        ' item 1 forces it to item 0. When the partner's change re-enters this handler, the
        ' computed index already matches, so there is no endless ping-pong.
        Dim idx As Integer = (cbo.SelectedIndex + 1) Mod 2
        If other.SelectedIndex <> idx Then other.SelectedIndex = idx
    End Sub

    Private Sub btnFigCapChgLblName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnFigCapChgLblName.Click, btnTabCapChgLblName.Click, btnEquCapChgLblName.Click
        ' 改名后 InputLblNameForm 按工作副本重新显示题注，先存入正在编辑的内容。
        ApplyItems4Caps()
        ' The dialog is told which kind of caption label it is renaming and starts with that
        ' label's current text.
        inputLblNameForm = New InputLblNameForm()
        With inputLblNameForm
            If sender Is btnFigCapChgLblName Then
                .SelNameType = InputLblNameForm.NameType.Fig
                .txtNewName.Text = comboFigCaptionLbl.Text
            ElseIf sender Is btnTabCapChgLblName Then
                .SelNameType = InputLblNameForm.NameType.Tab
                .txtNewName.Text = comboTabCaptionLbl.Text
            Else
                .SelNameType = InputLblNameForm.NameType.Equ
                .txtNewName.Text = comboEqCaptionLbl.Text
            End If
            .ShowDialog(Me)
        End With
        mf.DisposeFormAndEmptySpace(inputLblNameForm)
    End Sub
#End Region

#Region "第 1 页：其他"
    Private Sub chkAutoChangePicSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        chkAutoChangePicSize.CheckedChanged, chkChangePicHeight.CheckedChanged, chkChangePicWidth.CheckedChanged,
        chkRegSCKeys.CheckedChanged, chkPopUpDrawer.CheckedChanged, chkShowButtons.CheckedChanged,
        chkCustomColorButtons.CheckedChanged, chkFigCapBilingual.CheckedChanged, chkTabCapBilingual.CheckedChanged
        ' One routine recomputes the enabled state of every dependent control. Any of these
        ' checkboxes can therefore share it, whichever one changed.
        ToggleEnabled4DependentCtrls()
    End Sub

    ''' <summary>
    ''' 从所选图片取高和宽（厘米），填入自动调整图片大小的尺寸；确定后才生效。
    ''' </summary>
    Private Sub btnImportPicSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportPicSize.Click
        Dim h, w As Single
        Try
            With mf.wdObj.Selection
                ' An inline picture takes priority. Otherwise the first floating shape in the
                ' selection is used, since the loop exits after its first pass. With neither, a
                ' hint is shown and the size boxes are left untouched.
                If .InlineShapes.Count > 0 Then
                    h = .InlineShapes(1).Height
                    w = .InlineShapes(1).Width
                ElseIf .ShapeRange.Count > 0 Then
                    For Each sha As Word.Shape In .ShapeRange
                        h = sha.Height
                        w = sha.Width
                        Exit For
                    Next
                Else
                    Dim title = IIf(mf.wpsVersion, msgPromptWPS, msgPromptWord)
                    mf.TadShowMsg(IIf(mf.wpsVersion, tttImportPicSizeWPS, tttImportPicSizeWord), title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
                    Exit Sub
                End If
            End With
            ' Word sizes are in points and are converted to centimetres, then rounded to two
            ' decimals. For example, 72 pt becomes 2.54 cm.
            SetNud(nudHeight, Math.Round(CDec(mf.wdObj.PointsToCentimeters(h)), 2))
            SetNud(nudWidth, Math.Round(CDec(mf.wdObj.PointsToCentimeters(w)), 2))
        Catch ex As Exception
            mf.TadShowMsg(ex.Message, IIf(mf.wpsVersion, msgExceptionWPS, msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
        End Try
    End Sub

    ''' <summary>
    ''' This is the single list used by the duplicate check. A new shortcut box must be added here
    ''' as well as to the key handlers below, or clashes with it go unnoticed.
    ''' </summary>
    Private Function SCKeysTextBoxes() As TextBox()
        Return {txtQuickCaption, txtFigCaption, txtTabCaption, txtEquCaption, txtRecordRef, txtInsertRef, txtReturnLocB4Jump,
                txtEditRefs, txtReturnLoc, txtNoteJump, txtRecordLoc, txtRecInsRng, txtRepeatCmd}
    End Function

    ''' <summary>
    ''' 快捷键框不接受输入文字，按下的组合键写成 "Ctrl+Shift+Alt+键名"（键名取 mf.dicKeyCode，与
    ''' TextBoxSCkeys 相同）；Delete 或 Backspace 清空。
    ''' </summary>
    Private Sub txtQuickCaption_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtQuickCaption.KeyDown, txtFigCaption.KeyDown, txtTabCaption.KeyDown, txtEquCaption.KeyDown, txtRecordRef.KeyDown,
        txtInsertRef.KeyDown, txtReturnLocB4Jump.KeyDown, txtEditRefs.KeyDown, txtReturnLoc.KeyDown, txtNoteJump.KeyDown,
        txtRecordLoc.KeyDown, txtRecInsRng.KeyDown, txtRepeatCmd.KeyDown
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' Typed characters never reach the box. It only ever holds text built from the pressed key
        ' combination.
        e.SuppressKeyPress = True
        Select Case e.KeyCode
            ' Pressing a modifier key alone leaves the text unchanged, so the combination is
            ' recorded only when the main key arrives. Tab is let through so focus can still move
            ' between boxes.
            Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu, Keys.LWin, Keys.RWin, Keys.Tab
                If e.KeyCode = Keys.Tab Then e.SuppressKeyPress = False
            Case Keys.Delete, Keys.Back
                txt.Text = ""
            Case Else
                Dim keyName As String = Nothing
                ' Key codes missing from the shared name table fall back to the enum name. For
                ' example, Ctrl+Shift with F5 gives "Ctrl+Shift+F5". The modifiers are always
                ' written in the order Ctrl, Shift, Alt.
                If Not mf.dicKeyCode.TryGetValue(CUShort(e.KeyCode), keyName) Then keyName = e.KeyCode.ToString()
                txt.Text = IIf(e.Control, "Ctrl+", "") & IIf(e.Shift, "Shift+", "") & IIf(e.Alt, "Alt+", "") & keyName
        End Select
    End Sub

    Private Sub txtQuickCaption_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtQuickCaption.KeyPress, txtFigCaption.KeyPress, txtTabCaption.KeyPress, txtEquCaption.KeyPress, txtRecordRef.KeyPress,
        txtInsertRef.KeyPress, txtReturnLocB4Jump.KeyPress, txtEditRefs.KeyPress, txtReturnLoc.KeyPress, txtNoteJump.KeyPress,
        txtRecordLoc.KeyPress, txtRecInsRng.KeyPress, txtRepeatCmd.KeyPress
        ' This backs up the KeyDown suppression, so no character from KeyPress is inserted either.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' 两个按钮用了同一组合键时，都以红字显示。
    ''' </summary>
    Private Sub txtQuickCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtQuickCaption.TextChanged, txtFigCaption.TextChanged, txtTabCaption.TextChanged, txtEquCaption.TextChanged, txtRecordRef.TextChanged,
        txtInsertRef.TextChanged, txtReturnLocB4Jump.TextChanged, txtEditRefs.TextChanged, txtReturnLoc.TextChanged, txtNoteJump.TextChanged,
        txtRecordLoc.TextChanged, txtRecInsRng.TextChanged, txtRepeatCmd.TextChanged
        ' Every box is rechecked on each change, because editing one box can create a clash in
        ' another or clear one. Empty boxes are never marked red.
        Dim txts As TextBox() = SCKeysTextBoxes()
        For Each t As TextBox In txts
            Dim key As String = t.Text
            t.ForeColor = IIf(key <> "" AndAlso txts.Count(Function(o) o.Text = key) > 1, Color.Red, SystemColors.WindowText)
        Next
    End Sub
#End Region

#Region "字体名称"
    Private Sub comboLvl1FontName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        comboLvl1FontName.Enter, comboLvl2FontName.Enter, comboLvl3FontName.Enter, comboLvl4FontName.Enter, comboLvl5FontName.Enter,
        comboLvl6FontName.Enter, comboLvl7FontName.Enter, comboLvl8FontName.Enter, comboLvl9FontName.Enter, comboNormalFontName.Enter,
        comboHeaderFontName.Enter, comboFooterFontName.Enter, comboRefsListFontName.Enter, comboTocFontName.Enter,
        comboFigCaptionFontName.Enter, comboTabCaptionFontName.Enter, comboEqCaptionFontName.Enter
        ' The text on entry is kept in one shared field, because only one combo can have focus at
        ' a time. Leave restores this value when the typed font is rejected.
        oriText = DirectCast(sender, ComboBox).Text
    End Sub

    ''' <summary>
    ''' 输入的字体不在本机字体清单中时提示，并恢复进入时的字体。
    ''' </summary>
    Private Sub comboLvl1FontName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        comboLvl1FontName.Leave, comboLvl2FontName.Leave, comboLvl3FontName.Leave, comboLvl4FontName.Leave, comboLvl5FontName.Leave,
        comboLvl6FontName.Leave, comboLvl7FontName.Leave, comboLvl8FontName.Leave, comboLvl9FontName.Leave, comboNormalFontName.Leave,
        comboHeaderFontName.Leave, comboFooterFontName.Leave, comboRefsListFontName.Leave, comboTocFontName.Leave,
        comboFigCaptionFontName.Leave, comboTabCaptionFontName.Leave, comboEqCaptionFontName.Leave
        Dim cbo As ComboBox = DirectCast(sender, ComboBox)
        ' The check is skipped while Cancel is being clicked, so closing the form raises no error
        ' box. It is also skipped before the font list has been loaded.
        If isCancelClicking OrElse fontNames Is Nothing Then Exit Sub
        If Trim(cbo.Text) <> "" AndAlso Not CheckFontNameExist(Trim(cbo.Text)) Then
            mf.TadShowMsg(msgInvalidFontName, msgError, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
            cbo.Text = oriText
        End If
    End Sub
#End Region

#Region "第 2 页：样式同步"
    ''' <summary>
    ''' 勾选「同步」的标题级别一改，下面各级随之更新；页眉同步页脚时同理。
    ''' </summary>
    Private Sub HeadingCtrl_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        comboLvl3FontName.TextChanged, comboLvl4FontName.TextChanged, comboLvl5FontName.TextChanged, comboLvl6FontName.TextChanged,
        comboLvl7FontName.TextChanged, comboLvl8FontName.TextChanged, comboLvl3FontSize.TextChanged, comboLvl4FontSize.TextChanged,
        comboLvl5FontSize.TextChanged, comboLvl6FontSize.TextChanged, comboLvl7FontSize.TextChanged, comboLvl8FontSize.TextChanged,
        nudLvl3SpaceBeforeValue.ValueChanged, nudLvl4SpaceBeforeValue.ValueChanged, nudLvl5SpaceBeforeValue.ValueChanged,
        nudLvl6SpaceBeforeValue.ValueChanged, nudLvl7SpaceBeforeValue.ValueChanged, nudLvl8SpaceBeforeValue.ValueChanged,
        nudLvl3SpaceAfterValue.ValueChanged, nudLvl4SpaceAfterValue.ValueChanged, nudLvl5SpaceAfterValue.ValueChanged,
        nudLvl6SpaceAfterValue.ValueChanged, nudLvl7SpaceAfterValue.ValueChanged, nudLvl8SpaceAfterValue.ValueChanged,
        nudLvl3LineSpacingValue.ValueChanged, nudLvl4LineSpacingValue.ValueChanged, nudLvl5LineSpacingValue.ValueChanged,
        nudLvl6LineSpacingValue.ValueChanged, nudLvl7LineSpacingValue.ValueChanged, nudLvl8LineSpacingValue.ValueChanged,
        comboHeaderFontName.TextChanged, comboHeaderFontSize.TextChanged, nudHeaderSpaceBeforeValue.ValueChanged,
        nudHeaderSpaceAfterValue.ValueChanged, nudHeaderLineSpacingValue.ValueChanged, nudHeaderDistValue.ValueChanged
        ' Changes made while loading, or while code is refilling the form, must not spread to
        ' other levels.
        If Not isFormLoaded OrElse isSetupChanging Then Exit Sub
        ' Header controls sync only to the footer and never touch heading levels, so the handler
        ' stops here for them.
        If sender Is comboHeaderFontName OrElse sender Is comboHeaderFontSize OrElse sender Is nudHeaderSpaceBeforeValue OrElse
            sender Is nudHeaderSpaceAfterValue OrElse sender Is nudHeaderLineSpacingValue OrElse sender Is nudHeaderDistValue Then
            If chkHeaderSyncFooter.Checked Then HeaderStyleSyncFooter()
            Exit Sub
        End If
        ' Font name and size arrays are indexed directly against the sync checkboxes. Spacing
        ' arrays are shifted down by two. For example, the level-3 space-before box sits at index
        ' 2, which maps to sync box 0.
        Dim idx As Integer = Array.IndexOf(cboFontNameGrp, sender)
        If idx < 0 Then idx = Array.IndexOf(cboFontSizeGrp, sender)
        If idx < 0 Then
            ' 间距数组从一级标题开始，同步框从三级开始。
            idx = Math.Max(Array.IndexOf(nudSpaceBeforeValueGrp, sender),
                           Math.Max(Array.IndexOf(nudSpaceAfterValueGrp, sender), Array.IndexOf(nudLineSpacingValueGrp, sender))) - 2
        End If
        ' Only indices 0 to 5 have sync boxes, meaning levels 3 to 8 with this offset. Levels 3 to
        ' 8 are the only ones wired to this handler.
        If idx >= 0 AndAlso idx <= 5 AndAlso chkSyncOthersGrp(idx).Checked Then HeadingStyleSyncOthers(idx)
    End Sub
#End Region

#Region "第 2 页：读取样式"
    Private Function GetStyleTarget(ByVal grp As GroupBox) As Object
        ' The returned object is the live one the group edits. Caption groups return whichever
        ' parameter set is currently shown, so a backup belongs to the set that was shown when it
        ' was first read.
        If grp Is grpPageMargin Then Return GetCurTS().thesisMargins
        ' 目录各级共用一组控件，显示与写回都以第一级为准。
        If grp Is grpTOC Then Return GetCurTS().tocStyles(0)
        If grp Is grpFigCap Then Return CapParsForFig(CapParsForFigCur)
        If grp Is grpTabCap Then Return CapParsForTab(CapParsForTabCur)
        If grp Is grpEquCap Then Return CapParsForEqu
        Return GetTpsObject(grp)
    End Function

    Private Sub BackupStyle(ByVal grp As GroupBox)
        ' Only the first read of a group is backed up. Later reads keep that backup, so restoring
        ' always returns to the state before any reading.
        If styleBackups.ContainsKey(grp) Then Exit Sub
        Dim src As Object = GetStyleTarget(grp)
        ' This needs a parameterless constructor on the target type. CopyFields then copies public
        ' field values one by one, so any reference-type field in the copy points to the same
        ' object as the source.
        Dim copy As Object = Activator.CreateInstance(src.GetType())
        CopyFields(copy, src)
        styleBackups.Add(grp, copy)
    End Sub

    Private Shared Sub CopyFields(ByVal dst As Object, ByVal src As Object)
        For Each f As Reflection.FieldInfo In src.GetType().GetFields()
            f.SetValue(dst, f.GetValue(src))
        Next
    End Sub

    Private Sub LoadStyleInfo4mStyle(ByVal grp As GroupBox, ByVal styleName As String)
        Try
            Dim doc As Word.Document = mf.wdObj.ActiveDocument
            ' The form's current edits are pushed into the template first, because ShowStyleOf
            ' later redisplays from the template and would otherwise discard unsaved edits in
            ' other controls.
            ApplyItems4Caps()
            UpdateThesisTemplateSetup()
            BackupStyle(grp)
            ' The cast assumes a paragraph-style group. Any failure, including this one, lands in
            ' the Catch below. The page margin group never gets here, because its menu item
            ' redirects elsewhere.
            Dim tps As ThesisParaStyle = DirectCast(GetStyleTarget(grp), ThesisParaStyle)
            Dim stl As Word.Style = Nothing
            ' The style is matched by its localized display name. If no match is found, the method
            ' returns quietly, although the edits have already been pushed and the backup taken.
            For Each s As Word.Style In doc.Styles
                If s.NameLocal = styleName Then stl = s : Exit For
            Next
            If stl Is Nothing Then Exit Sub
            tps.styleName = styleName
            With stl.Font
                ' The English interface reads the Latin font name, while the Chinese interface
                ' reads the East Asian font name.
                tps.fontName = IIf(MainForm.enVersion, .Name, .NameFarEast)
                tps.fontSize = .Size
                tps.fontBold = .Bold
                tps.fontItalic = .Italic
            End With
            With stl.ParagraphFormat
                tps.alignment = .Alignment
                tps.spaceBeforeValue = .SpaceBefore
                tps.spaceAfterValue = .SpaceAfter
                ' Spacing before and after comes directly from Word in points, while line spacing
                ' is converted to a number of lines. The unit fields below are overwritten at the
                ' same time, so units left from the earlier setting do not reinterpret these
                ' values.
                tps.lineSpacingValue = doc.Application.PointsToLines(.LineSpacing)
                tps.spaceBeforeUnit = 0
                tps.spaceAfterUnit = 0
                tps.lineSpacingUnit = 1
            End With
            ShowStyleOf(grp)
        Catch ex As Exception
            mf.TadShowMsg(ex.Message, IIf(mf.wpsVersion, msgExceptionWPS, msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
        End Try
    End Sub

    ''' <summary>
    ''' 重新显示一组的格式；grp 为 Nothing 时显示整个版式。题注总是最后按工作副本显示。
    ''' </summary>
    Private Sub ShowStyleOf(ByVal grp As GroupBox)
        ' The previous flag value is restored rather than cleared, so calling this inside another
        ' code-driven update does not switch change handling back on too early.
        Dim wasChanging As Boolean = isSetupChanging
        isSetupChanging = True
        ' Selecting a caption group redisplays only the captions. Any other group, or Nothing,
        ' also refreshes all page 2 controls.
        If grp Is Nothing OrElse Not (grp Is grpFigCap OrElse grp Is grpTabCap OrElse grp Is grpEquCap) Then
            SelItemsForTabPage2Ctrls(Nothing)
        End If
        SelItemForFigCapCombosAndChks()
        SelItemForTabCapCombosAndChks()
        SelItemForEqCapComboAndChks()
        isSetupChanging = wasChanging
    End Sub

    ''' <summary>
    ''' 菜单所属的控件；Mono 下 SourceControl 可能为空，此时取鼠标下方带有该菜单的控件。
    ''' </summary>
    Private Function GetCmsSource(ByVal cms As ContextMenuStrip) As Control
        If cms.SourceControl IsNot Nothing Then Return cms.SourceControl
        Dim c As Control = Me
        ' The search goes from the form down to the deepest visible control under the mouse, then
        ' climbs parents until it reaches the control that owns this menu. It returns Nothing if
        ' none does.
        Do
            Dim child As Control = c.GetChildAtPoint(c.PointToClient(Control.MousePosition), GetChildAtPointSkip.Invisible)
            If child Is Nothing Then Exit Do
            c = child
        Loop
        Do While c IsNot Nothing AndAlso c.ContextMenuStrip IsNot cms
            c = c.Parent
        Loop
        Return c
    End Function

    Private Function GetCmsGroup() As GroupBox
        ' This returns Nothing when the menu was opened on something other than a group box, and
        ' every menu handler then does nothing.
        Return TryCast(cmsSource, GroupBox)
    End Function

    ''' <summary>
    ''' 读取组里样式名所指文档样式的格式；页边距组读取文档的页面设置。
    ''' </summary>
    Private Sub tsmiLoadStyleInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadStyleInfo.Click
        Dim grp As GroupBox = GetCmsGroup()
        If grp Is Nothing Then Exit Sub
        ' Page margins have no named style, so reading them always goes through the paragraph and
        ' page-setup path.
        If grp Is grpPageMargin Then
            tsmiLoadStyleInfo4mPara_Click(sender, e)
            Exit Sub
        End If
        ' Only the group's direct children are searched, for the combo whose name ends in
        ' "StyleName". A blank style name means nothing is read.
        Dim cbo As ComboBox = grp.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Name.EndsWith("StyleName"))
        If cbo Is Nothing OrElse Trim(cbo.Text) = "" Then Exit Sub
        LoadStyleInfo4mStyle(grp, Trim(cbo.Text))
    End Sub

    Private Sub tsmiLoadStyleInfo4mPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadStyleInfo4mPara.Click
        Dim grp As GroupBox = GetCmsGroup()
        If grp Is Nothing Then Exit Sub
        ApplyItems4Caps()
        UpdateThesisTemplateSetup()
        BackupStyle(grp)
        LoadStyleInfo4mPara(grp, mf.wdObj.ActiveDocument)
        ' For the TOC group, the entry at index tocLvl is copied into entry 0, because that entry
        ' is the one the TOC controls display and write back.
        If grp Is grpTOC Then
            With GetCurTS()
                CopyFields(.tocStyles(0), .tocStyles(.tocLvl))
            End With
        End If
        ShowStyleOf(grp)
    End Sub

    Private Sub tsmiUnloadStyleInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiUnloadStyleInfo.Click
        Dim grp As GroupBox = GetCmsGroup()
        ' Restoring is possible only after a read has made a backup. The backup is removed
        ' afterwards, so the next read takes a fresh one.
        If grp Is Nothing OrElse Not styleBackups.ContainsKey(grp) Then Exit Sub
        ApplyItems4Caps()
        UpdateThesisTemplateSetup()
        ' The backup's field values are copied into the live target object, which is not replaced.
        ' Other references to that target therefore see the restored values.
        CopyFields(GetStyleTarget(grp), styleBackups(grp))
        styleBackups.Remove(grp)
        ShowStyleOf(grp)
    End Sub

    ''' <summary>
    ''' 在 Opening 之后按实际所属的组重设各项（Mono 下 Opening 时 SourceControl 为空）。
    ''' </summary>
    Private Sub cmsLoadStyles_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLoadStyles.Opened
        ' The source is saved here because it is no longer available once an item is clicked and
        ' the menu has closed.
        cmsSource = GetCmsSource(cmsLoadStyles)
        Dim grp As GroupBox = GetCmsGroup()
        ' The excluded groups have no style or paragraph formatting to read, so both read items
        ' are disabled for them. Restore needs a backup as well.
        Dim ok As Boolean = grp IsNot Nothing AndAlso
            Not {grpPageNum, grpPageLayout, grpTemplateComponents, grpChapSec, grpAppendixHead}.Contains(grp)
        tsmiLoadStyleInfo.Enabled = ok
        tsmiLoadStyleInfo4mPara.Enabled = ok
        tsmiUnloadStyleInfo.Enabled = ok AndAlso styleBackups.ContainsKey(grp)
    End Sub

    Private Sub tsmiLoadStyleName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadStyleName.Click
        ' This reuses the Load Styles button's handler, passing the button as sender.
        btnLoadStyles_Click(btnLoadStyles, e)
    End Sub

    ''' <summary>
    ''' 按一级标题填充其他各级：样式名末尾的 1 换成级别数，字体与一级相同。
    ''' </summary>
    Private Sub tsmiFillOtherHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFillOtherHeading.Click
        Dim sn As String = Trim(comboLvl1StyleName.Text)
        ' The flag suppresses the sync handler while many combos are set at once.
        isSetupChanging = True
        ' cboStyles indices 1 to 8 stand for levels 2 to 9, so "Heading 1" gives "Heading 2"
        ' through "Heading 9". A name not ending in 1 leaves the style names alone, but fonts are
        ' still copied.
        For i As Integer = 1 To 8
            If sn.EndsWith("1") Then cboStyles(i).Text = sn.Substring(0, sn.Length - 1) & (i + 1).ToString()
        Next
        comboLvl2FontName.Text = comboLvl1FontName.Text
        For Each cbo As ComboBox In cboFontNameGrp
            cbo.Text = comboLvl1FontName.Text
        Next
        isSetupChanging = False
    End Sub
#End Region

#Region "第 2 页：标题编号修饰符"
    ''' <summary>
    ''' 右键某级的左、右修饰符框：勾选表示这一侧的修饰符只用于本级编号，不带入下级编号。
    ''' </summary>
    Private Sub cmsModiOnlySelf_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsModiOnlySelf.Opening
        Dim lvl As Integer, isLeft As Boolean
        cmsSource = GetCmsSource(cmsModiOnlySelf)
        ' The menu is cancelled unless it was opened on a left or right modifier box, so the item
        ' never shows for other controls.
        If Not GetModiSource(lvl, isLeft) Then
            e.Cancel = True
            Exit Sub
        End If
        ' The check mark shows the side's current flag. The item can be toggled only when that
        ' level's checkbox is fully checked, not when it is indeterminate.
        tsmiModiOnlySelf.Checked = IIf(isLeft, thmoss(lvl).mosLM, thmoss(lvl).mosRM)
        tsmiModiOnlySelf.Enabled = chkModiOnlySelfGrp(lvl).CheckState = CheckState.Checked
    End Sub

    Private Sub tsmiModiOnlySelf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiModiOnlySelf.Click
        Dim lvl As Integer, isLeft As Boolean
        If Not GetModiSource(lvl, isLeft) Then Exit Sub
        If isLeft Then
            thmoss(lvl).mosLM = Not thmoss(lvl).mosLM
        Else
            thmoss(lvl).mosRM = Not thmoss(lvl).mosRM
        End If
        ' Lower levels build on this level's modifiers, so the number characters and their display
        ' are recomputed from this level down.
        UpdateHeadingNumCharsFromNth(lvl)
        UpdateHeadingNumDisplayFromNth(lvl)
    End Sub

    Private Function GetModiSource(ByRef lvl As Integer, ByRef isLeft As Boolean) As Boolean
        Dim src As Control = cmsSource
        ' The left-side boxes are searched first, and isLeft is true only when the source is found
        ' there. The result is false when neither array holds the source.
        lvl = Array.IndexOf(txtLeftModiGrp, src)
        isLeft = lvl >= 0
        If Not isLeft Then lvl = Array.IndexOf(txtRightModiGrp, src)
        Return lvl >= 0
    End Function
#End Region

#Region "第 3 页"
    Private Sub pnlUpperLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        pnlUpperLeft.Click, pnlUpperRight.Click, pnlLowerLeft.Click, pnlLowerRight.Click
        ' The index follows the array order: 0 upper left, 1 upper right, 2 lower left, 3 lower
        ' right.
        SelDrawerStartPos(Array.IndexOf({pnlUpperLeft, pnlUpperRight, pnlLowerLeft, pnlLowerRight}, sender))
    End Sub

    Private Sub txtUserSkinPath_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtUserSkinPath.DoubleClick, txtUserSkinAudioPath.DoubleClick
        Dim txt As TextBoxPrompt = DirectCast(sender, TextBoxPrompt)
        Using dlg As New OpenFileDialog()
            If txt Is txtUserSkinPath Then
                dlg.Filter = IIf(MainForm.enVersion, "Pictures", "图片") & " (*.png;*.gif;*.jpg;*.bmp)|*.png;*.gif;*.jpg;*.jpeg;*.bmp"
            Else
                dlg.Filter = IIf(MainForm.enVersion, "Sounds", "声音") & " (*.wav)|*.wav"
            End If
            ' When the box already holds a path, the dialog opens in that path's folder.
            If txt.Value <> "" Then dlg.InitialDirectory = Path.GetDirectoryName(txt.Value)
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txt.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnAdjustPicDescrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnAdjustPicDescrip.Click, btnScrollDocDescrip.Click
        Dim msg As String
        If sender Is btnAdjustPicDescrip Then
            msg = IIf(MainForm.enVersion, "With a picture selected, roll the mouse wheel to resize it.", "选中图片后，滚动鼠标滚轮即可缩放图片。")
        Else
            msg = IIf(MainForm.enVersion, "Roll the mouse wheel quickly to scroll the document by pages.", "快速滚动鼠标滚轮，文档按页翻动。")
        End If
        mf.TadShowMsg(msg, IIf(mf.wpsVersion, msgInfoWPS, msgInfoWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    End Sub

    ''' <summary>
    ''' 把所选的特殊书签（参考文献起止、附录开始、最后一页）移到当前选定位置。
    ''' </summary>
    Private Sub btnUpdateBM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateBM.Click
        Dim bmName As String = Trim(cboBookMarks.Text)
        If bmName = "" Then
            mf.TadShowMsg(msgBmNameEmpty, IIf(mf.wpsVersion, msgPromptWPS, msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Me)
            Exit Sub
        End If
        Try
            With mf.wdObj.ActiveDocument.Bookmarks
                ' Hidden bookmarks must be visible to Exists. Otherwise an existing hidden
                ' bookmark would not be found and deleted first.
                .ShowHidden = True
                ' Moving a bookmark is done as delete then add at the selection. A missing
                ' bookmark is simply created.
                If .Exists(bmName) Then .Item(bmName).Delete()
                .Add(bmName, mf.wdObj.Selection.Range)
            End With
            ' A confirmation appears just above the button for 1.5 seconds instead of a message
            ' box.
            toolTip.Show(IIf(MainForm.enVersion, "Updated", "已更新"), btnUpdateBM, 0, -btnUpdateBM.Height, 1500)
        Catch ex As Exception
            mf.TadShowMsg(ex.Message, IIf(mf.wpsVersion, msgExceptionWPS, msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
        End Try
    End Sub
#End Region

#Region "展开标签"
    ''' <summary>
    ''' 各列的列头标签展开或收起本列全部项目；项目标签自己切换后，列头随本列的状态改为 "+" 或 "-"。
    ''' </summary>
    Private Sub lblExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        lblExp1.Click, lblExp2.Click, lblExp3.Click, lblExp4.Click, lblExp5.Click,
        lblExp11.Click, lblExp12.Click, lblExp13.Click, lblExp14.Click, lblExp21.Click, lblExp22.Click, lblExp23.Click,
        lblExp31.Click, lblExp32.Click, lblExp33.Click, lblExp34.Click, lblExp35.Click, lblExp36.Click, lblExp37.Click,
        lblExp41.Click, lblExp42.Click, lblExp43.Click, lblExp44.Click, lblExp45.Click, lblExp46.Click, lblExp47.Click,
        lblExp48.Click, lblExp49.Click, lblExp51.Click, lblExp52.Click, lblExp53.Click, lblExp54.Click, lblExp55.Click,
        lblExp56.Click, lblExp57.Click, lblExpTOC.Click, lblExpChapSec.Click, lblExpRefsList.Click, lblExpAppendixHead.Click
        Dim lbl As LabelExpand = DirectCast(sender, LabelExpand)
        ' The handler does nothing until the root group of column header labels has been built.
        If IsNothing(lblExpRootGrp) Then Exit Sub
        If lbl.ExpandAll Then
            ' The header's current text decides the direction: "+" expands every item and "-"
            ' shrinks them. Items that cannot expand are skipped.
            Dim expand As Boolean = lbl.Text = "+"
            For Each item As LabelExpand In lbl.CtrledLblExpGrp
                If Not item.Expandable Then Continue For
                If expand Then item.Expand() Else item.Shrink()
            Next
            lbl.Text = IIf(expand, "-", "+")
            lbl.Expanded = expand
        Else
            ' After an item toggles itself, every header that controls it shows "+" only if all of
            ' its items show "+". Otherwise it shows "-".
            For Each head As LabelExpand In lblExpRootGrp
                If head.CtrledLblExpGrp.Contains(lbl) Then
                    head.Text = IIf(head.CtrledLblExpGrp.All(Function(l) l.Text = "+"), "+", "-")
                End If
            Next
        End If
    End Sub
#End Region

End Class
