' These are the event handlers of a settings form. They keep linked controls consistent and
' recompute the heading-number preview whenever a level option changes. They check typed font
' sizes and enable or disable spacing value boxes from the chosen unit. They also swap the
' table-rule preview image, manage template select, add, delete, import and export, and load style
' names into combos. Many handlers serve a whole set of controls and find their level with
' Array.IndexOf on parallel group arrays such as cboNumStyleGrp, chkModiOnlySelfGrp and thmoss, so
' those arrays must list controls in the same level order. Heading handlers always recompute
' headingNumChars before calling UpdateHeadingNumDisplayFromNth, and isFormLoaded, isSetupChanging
' and isLayoutImporting are raised or checked around work that would otherwise set off cascades of
' handlers.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions 'for Headings SetUp and Figure & Table Caption SetUp
Imports ThesesAssistDrawer.My.Resources

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

#Region "System Object Execution"

    ''' <summary>
    ''' Acts only when the box is being unchecked. If mf reports neither Registered nor
    ''' RegWhileTryIt, the box is forced back on and a message is shown; otherwise the uncheck
    ''' stands.
    ''' </summary>
    Private Sub chkAutoCapUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoCapUpdate.CheckedChanged
        Dim thisChk As CheckBox = DirectCast(sender, CheckBox)
        If Not thisChk.Checked Then
            With mf
                If Not .Registered AndAlso Not .RegWhileTryIt Then '未注册才允许取消定时更新所有题注编号功能
                    Dim wpsOrWord As String
                    ' The message caption is picked by mf.wpsVersion, so the same notice names the
                    ' right host program.
                    wpsOrWord = IIf(.wpsVersion, msgInfoWPS, msgInfoWord)
                    ' Re-checking the box here raises CheckedChanged again. That second pass takes
                    ' the Checked path and does nothing, so there is no loop.
                    thisChk.Checked = True
                    .TadShowMsg(msgOptionInactiveAfterRegistered, wpsOrWord, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' A fresh CircledNumberForm is made on each click and shown modally with this form as owner.
    ''' It is handed to mf.DisposeFormAndEmptySpace only after ShowDialog returns.
    ''' </summary>
    Private Sub btnCircledNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCircledNumber.Click
        circledNumberForm = New CircledNumberForm()
        circledNumberForm.ShowDialog(Me)
        mf.DisposeFormAndEmptySpace(circledNumberForm)
    End Sub

    '受 cut不了的圈圈数字 的设计 影响
    Private Sub cboNumberStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNumberStyle.SelectedIndexChanged
        ' The button is shown only when style index is 0 and rule index is 0 or 1. For example,
        ' style 0 with rule 2 hides it, and style 1 with rule 0 hides it.
        If cboNumberStyle.SelectedIndex = 0 AndAlso (cboNumberRule.SelectedIndex = 0 OrElse cboNumberRule.SelectedIndex = 1) Then
            btnCircledNumber.Visible = True
        Else
            btnCircledNumber.Visible = False
        End If
    End Sub

    '受 cut不了的圈圈数字 的设计 影响
    Private Sub cboNumberRule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNumberRule.SelectedIndexChanged
        ' This is the same test as the style handler, so visibility depends only on the two
        ' current selections, whichever combo fired.
        If cboNumberStyle.SelectedIndex = 0 AndAlso (cboNumberRule.SelectedIndex = 0 OrElse cboNumberRule.SelectedIndex = 1) Then
            btnCircledNumber.Visible = True
        Else
            btnCircledNumber.Visible = False
        End If
    End Sub

#Region "Headings SetUp"

    ''' <summary>
    ''' One handler serves the level 2 to 9 DispOnlySelf boxes and chkLvl1NumStyleLegalExceptMe.
    ''' Whichever one fires, the legal-numbering state of all lower levels is rebuilt from scratch,
    ''' then the preview is refreshed.
    ''' </summary>
    Private Sub chkLvl2DispOnlySelf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkLvl2DispOnlySelf.CheckedChanged, chkLvl3DispOnlySelf.CheckedChanged, chkLvl4DispOnlySelf.CheckedChanged, chkLvl5DispOnlySelf.CheckedChanged, _
    chkLvl6DispOnlySelf.CheckedChanged, chkLvl7DispOnlySelf.CheckedChanged, chkLvl8DispOnlySelf.CheckedChanged, chkLvl9DispOnlySelf.CheckedChanged, _
    chkLvl1NumStyleLegalExceptMe.CheckedChanged

        Dim chkBox As CheckBox = DirectCast(sender, CheckBox)
        ' This is the sender's position in chkDispOnlySelfGrp. It is used only at the end to pick
        ' the level from which the display preview is rebuilt.
        Dim curLevel As Integer = Array.IndexOf(chkDispOnlySelfGrp, chkBox)
        '强制n级经典编号法
        If chkLvl1NumStyleLegalExceptMe.Checked Then
            ' Legal mode first forces level-0 chars, then walks indexes 1 to 8 of the group
            ' arrays, which is every level after the first.
            ForceLegalOnHeadingNumChars0th()
            For i As Integer = 1 To 8
                If chkDispOnlySelfGrp(i).Checked Then
                    ' For a level marked DispOnlySelf, its style stays editable, ModiOnlySelf is
                    ' fully checked and both mosLM and mosRM are true.
                    cboNumStyleGrp(i).Enabled = True
                    ' Setting Checked can raise chkLvl1ModiOnlySelf_CheckedChanged, which writes
                    ' thmoss for this level. The thmoss assignments that follow therefore must
                    ' come after these checkbox changes so they have the last word.
                    chkModiOnlySelfGrp(i).Checked = True
                    chkModiOnlySelfGrp(i).CheckState = CheckState.Checked
                    thmoss(i).mosLM = True
                    thmoss(i).mosRM = True
                Else
                    ' Setting SelectedIndex to 0 may raise cboLvl1NumStyle_SelectedIndexChanged,
                    ' which recomputes this level. The combo is then locked so the style stays at
                    ' index 0 while legal mode is on.
                    cboNumStyleGrp(i).SelectedIndex = 0
                    cboNumStyleGrp(i).Enabled = False
                    chkModiOnlySelfGrp(i).Checked = True
                    ' Indeterminate keeps Checked true but CheckState not Checked. The
                    ' ModiOnlySelf handler therefore leaves thmoss alone, and the pair mosLM
                    ' False, mosRM True set here survives.
                    chkModiOnlySelfGrp(i).CheckState = CheckState.Indeterminate
                    thmoss(i).mosLM = False
                    thmoss(i).mosRM = True
                End If
            Next
        Else
            '禁用第n级标题编号时（如果有对前一级要求了经典编号法，此时前一级的经典编号要反演）
            UpdateHeadingNumCharsForNth(0)
            For i As Integer = 1 To 8
                cboNumStyleGrp(i).Enabled = True
            Next
        End If
        ' Chars are recomputed from level 0 on both branches, so every level reflects the new mode
        ' before the preview is rebuilt.
        UpdateHeadingNumCharsFrom0th()

        UpdateHeadingNumDisplayFromNth(curLevel)
    End Sub

    ''' <summary>
    ''' One handler serves all nine ModiOnlySelf boxes. Only a fully Checked state sets
    ''' modiOnlySelf, mosLM and mosRM to true; an Indeterminate state leaves them as the caller set
    ''' them; unchecked clears all three.
    ''' </summary>
    Private Sub chkLvl1ModiOnlySelf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkLvl2ModiOnlySelf.CheckedChanged, chkLvl4ModiOnlySelf.CheckedChanged, chkLvl3ModiOnlySelf.CheckedChanged, chkLvl5ModiOnlySelf.CheckedChanged, _
    chkLvl6ModiOnlySelf.CheckedChanged, chkLvl7ModiOnlySelf.CheckedChanged, chkLvl8ModiOnlySelf.CheckedChanged, chkLvl9ModiOnlySelf.CheckedChanged, _
    chkLvl1ModiOnlySelf.CheckedChanged

        Dim chkBox As CheckBox = DirectCast(sender, CheckBox)
        ' The level is the sender's position in chkModiOnlySelfGrp, which must line up with
        ' thmoss.
        Dim curLevel As Integer = Array.IndexOf(chkModiOnlySelfGrp, chkBox)

        If chkBox.Checked Then
            ' When the legal-mode loop sets Indeterminate, Checked is still true but this test
            ' fails, so no flag is written here.
            If chkBox.CheckState = CheckState.Checked Then
                '对应级对上级编号无格式要求，或勉强要求，或格式要求（缩进文本类型强制应用上一级上名阻隔符）
                thmoss(curLevel).modiOnlySelf = True
                thmoss(curLevel).mosLM = True
                thmoss(curLevel).mosRM = True
            End If
        Else
            '由于缩进列表是直接更新首行字符串的，目前的情况尚处在不管发生什么，上一级的设置对下几级都强制了几个分隔符的情况下，这样操作是没有问题的——也符合论文页面层次清楚的准则
            thmoss(curLevel).modiOnlySelf = False
            thmoss(curLevel).mosLM = False '此时modOnlySelf功能中用到了这两个参数，错误的值会致使后面出问题。！！这是一个必然的结论 20101109
            thmoss(curLevel).mosRM = False
        End If

        ' Chars go first, then display, so the preview for this level and those below it is built
        ' from freshly computed characters.
        UpdateHeadingNumCharsFromNth(curLevel)
        UpdateHeadingNumDisplayFromNth(curLevel)
    End Sub

    ''' <summary>
    ''' One handler serves all nine style combos. A style change at a level recomputes chars and
    ''' display from that level down. For example, a change on the third combo passes index 2.
    ''' </summary>
    Private Sub cboLvl1NumStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    cboLvl1NumStyle.SelectedIndexChanged, cboLvl2NumStyle.SelectedIndexChanged, cboLvl3NumStyle.SelectedIndexChanged, cboLvl4NumStyle.SelectedIndexChanged, _
    cboLvl5NumStyle.SelectedIndexChanged, cboLvl6NumStyle.SelectedIndexChanged, cboLvl7NumStyle.SelectedIndexChanged, cboLvl8NumStyle.SelectedIndexChanged, _
    cboLvl9NumStyle.SelectedIndexChanged

        Dim cbo As ComboBox = DirectCast(sender, ComboBox)
        Dim curLevel As Integer = Array.IndexOf(cboNumStyleGrp, cbo)

        UpdateHeadingNumCharsFromNth(curLevel) '对于缩进列表不会损失用户的首行缩进量
        UpdateHeadingNumDisplayFromNth(curLevel) '对于缩进列表会损失用户的首行缩进量，因为是直接用 headingNumChars(n-1) & headingNumDisplay(n)
    End Sub

    'changed strings for cboNumStyleGrp in InitVars4HeadingGrp() has turned on and off this Handle
    '20090320 thmoss() set unavailable, only for a hint
    Private Sub chkChapStartAtZero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChapStartAtZero.CheckedChanged

        Dim chkBox As CheckBox = DirectCast(sender, CheckBox)
        If chkBox.Checked Then '方案 缓存原选项
            ' These are cached before anything is changed. Otherwise the values forced below would
            ' overwrite what the user had chosen.
            oriSelIdxOfCboLvlNumStyle = cboLvl1NumStyle.SelectedIndex
            oriValOfChkLvl1NumStyleLegalExceptMe = chkLvl1NumStyleLegalExceptMe.Checked
            '1.选1,不选0
            If cboLvl1NumStyle.SelectedIndex > 0 Then
                cboLvl1NumStyle.SelectedIndex = 0
            End If
            '2.不选0
            If chkLvl1NumStyleLegalExceptMe.Checked Then '会自动调用chkLvl1NumStyleLegalExceptMe_CheckedChanged
                chkLvl1NumStyleLegalExceptMe.Checked = False
            End If
            cboLvl1NumStyle.Enabled = False
            chkLvl1NumStyleLegalExceptMe.Enabled = False
        Else '卸载 反演原选项
            ' The controls are re-enabled before restoring. The restore assignments then raise
            ' their own handlers, which rebuild the dependent levels.
            cboLvl1NumStyle.Enabled = True
            chkLvl1NumStyleLegalExceptMe.Enabled = True
            '1.
            cboLvl1NumStyle.SelectedIndex = oriSelIdxOfCboLvlNumStyle
            '2.
            chkLvl1NumStyleLegalExceptMe.Checked = oriValOfChkLvl1NumStyleLegalExceptMe
        End If
        ' This must run before the WPS override below. Otherwise the recompute would replace the
        ' zero written there.
        UpdateHeadingNumCharsFrom0th() '2步 注意顺序

        ' Only under WPS and only while the option is checked, level-0 chars are set to 0 after
        ' the recompute and before the display refresh.
        If TAD.mf.wpsVersion Then '<09.10.20>now with new char when 零章 & WPS
            If chkBox.Checked Then
                headingNumChars(0) = 0
            End If
        End If

        ' The display is rebuilt from level 0 because the level-1 style, the legal flag and
        ' possibly headingNumChars(0) have all changed.
        UpdateHeadingNumDisplayFromNth(0)
    End Sub

    ''' <summary>
    ''' One handler serves all nine left-modifier boxes. Each keystroke recomputes chars and display
    ''' from that level down, so typed text shows in the preview at once.
    ''' </summary>
    Private Sub txtLvl1LeftModi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    txtLvl1LeftModi.TextChanged, txtLvl2LeftModi.TextChanged, txtLvl3LeftModi.TextChanged, txtLvl4LeftModi.TextChanged, txtLvl5LeftModi.TextChanged, _
    txtLvl6LeftModi.TextChanged, txtLvl7LeftModi.TextChanged, txtLvl8LeftModi.TextChanged, txtLvl9LeftModi.TextChanged
        Dim txt As TextBox = DirectCast(sender, TextBox)
        Dim curLevel As Integer = Array.IndexOf(txtLeftModiGrp, txt)
        UpdateHeadingNumCharsFromNth(curLevel)
        UpdateHeadingNumDisplayFromNth(curLevel)
    End Sub

    ''' <summary>
    ''' This mirrors the left-modifier handler for the right-side text. The level comes from
    ''' txtRightModiGrp.
    ''' </summary>
    Private Sub txtLvl1RightModi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    txtLvl1RightModi.TextChanged, txtLvl2RightModi.TextChanged, txtLvl3RightModi.TextChanged, txtLvl4RightModi.TextChanged, txtLvl5RightModi.TextChanged, _
    txtLvl6RightModi.TextChanged, txtLvl7RightModi.TextChanged, txtLvl8RightModi.TextChanged, txtLvl9RightModi.TextChanged
        Dim txt As TextBox = DirectCast(sender, TextBox)
        Dim curLevel As Integer = Array.IndexOf(txtRightModiGrp, txt)
        UpdateHeadingNumCharsFromNth(curLevel)
        UpdateHeadingNumDisplayFromNth(curLevel)
    End Sub

    '鼠标进入显示标题编号及完成考虑的 ToolTips
    Private Sub txtLvl1NumDisplay_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLvl2NumDisplay.MouseEnter, txtLvl1NumDisplay.MouseEnter, txtLvl3NumDisplay.MouseEnter, txtLvl4NumDisplay.MouseEnter, txtLvl5NumDisplay.MouseEnter, _
    txtLvl6NumDisplay.MouseEnter, txtLvl7NumDisplay.MouseEnter, txtLvl8NumDisplay.MouseEnter, txtLvl9NumDisplay.MouseEnter
        ' The tooltip carries the whole preview text, which helps when the number string is wider
        ' than the box.
        Dim txt As TextBox = DirectCast(sender, TextBox)
        toolTip.SetToolTip(txt, txt.Text)
    End Sub
    ''' <summary>
    ''' The appendix style and its two modifier boxes all funnel into UpdateAppendixNumDisplay, so
    ''' any of them refreshes the same preview.
    ''' </summary>
    Private Sub cboAppendixHeadNumStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAppendixHeadNumStyle.SelectedIndexChanged
        UpdateAppendixNumDisplay()
    End Sub
    Private Sub txtAppendixHeadLeftModi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAppendixHeadLeftModi.TextChanged
        UpdateAppendixNumDisplay()
    End Sub
    Private Sub txtAppendixHeadRightModi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAppendixHeadRightModi.TextChanged
        UpdateAppendixNumDisplay()
    End Sub

#End Region

#Region "Font Name and Size"

    'have covered combo LVL1 FontSize
    Private Sub comboLvl1FontSize_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    comboLvl1FontSize.Leave, comboLvl2FontSize.Leave, comboLvl3FontSize.Leave, comboLvl4FontSize.Leave, comboNormalFontSize.Leave, _
comboTabCaptionFontSize.Leave, comboEqCaptionFontSize.Leave, comboFigCaptionFontSize.Leave
        ' Leave validates only text that is not already a list item. The text is trimmed and
        ' converted with CSng. A value below 1 or above 1638, such as "2000", is rejected, and so
        ' is non-numeric text such as "abc", which raises InvalidCastException. Both revert to the
        ' text saved on Enter or on the last selection. A value like "12.5" passes and is kept.
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        If Not combo.Items.Contains(Trim(combo.Text)) Then
            Try
                Dim num As Single = CSng(Trim(combo.Text)) '如果发生错误就跳到catch
                ' Both ends are inclusive. For example, 1 and 1638 are accepted, while 0.5 and
                ' 1639 are refused.
                If (num < 1) OrElse (num > 1638) Then
                    mf.TadShowMsg(msgFontSizeRange, msgError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    combo.Text = oriText4FontSizeCombo
                End If
            Catch ex As InvalidCastException
                mf.TadShowMsg(msgFontSizeWrongInput, msgError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                combo.Text = oriText4FontSizeCombo
            End Try
        End If
    End Sub

    'have covered combo LVL1 FontSize
    Private Sub comboLvl1FontSize_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    comboLvl1FontSize.Enter, comboLvl2FontSize.Enter, comboLvl3FontSize.Enter, comboLvl4FontSize.Enter, comboNormalFontSize.Enter, _
comboTabCaptionFontSize.Enter, comboEqCaptionFontSize.Enter, comboFigCaptionFontSize.Enter
        ' On Enter, the current text becomes the value that a rejected entry reverts to on Leave.
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        oriText4FontSizeCombo = combo.Text
    End Sub

    'have covered combo LVL1 FontSize
    Private Sub comboLvl1FontSize_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    comboLvl1FontSize.SelectedValueChanged, comboLvl2FontSize.SelectedValueChanged, comboLvl3FontSize.SelectedValueChanged, comboLvl4FontSize.SelectedValueChanged, comboNormalFontSize.SelectedValueChanged, _
comboTabCaptionFontSize.SelectedValueChanged, comboEqCaptionFontSize.SelectedValueChanged, comboFigCaptionFontSize.SelectedValueChanged
        ' Picking a list item also updates the revert text, so the last valid selection is what
        ' bad input falls back to.
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        oriText4FontSizeCombo = combo.Text
    End Sub

#End Region

#Region "Space Config"

    ''' <summary>
    ''' For each spacing unit combo, index 5 disables the value box without touching its value. Any
    ''' other index re-enables it and passes the index to AdjustNudOfSpacing.
    ''' </summary>
    Private Sub cboFnSBU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFnSBU.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudFnSBV
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub
    ''' <summary>
    ''' This is the same unit rule for the figure caption space-before value.
    ''' </summary>
    Private Sub cboFigCapSpaceBeforeUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFigCapSpaceBeforeUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudFigCapSpaceBeforeValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    ''' <summary>
    ''' This is the same unit rule for the table caption space-before value.
    ''' </summary>
    Private Sub cboTabCapSpaceBeforeUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTabCapSpaceBeforeUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudTabCapSpaceBeforeValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    ''' <summary>
    ''' This is the same unit rule for the equation caption space-before value.
    ''' </summary>
    Private Sub cboEqCapSpaceBeforeUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEqCapSpaceBeforeUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudEqCapSpaceBeforeValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    ''' <summary>
    ''' This is the same unit rule for the figure caption space-after value.
    ''' </summary>
    Private Sub cboFigCapSpaceAfterUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFigCapSpaceAfterUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudFigCapSpaceAfterValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    ''' <summary>
    ''' This is the same unit rule for the table caption space-after value.
    ''' </summary>
    Private Sub cboTabCapSpaceAfterUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTabCapSpaceAfterUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudTabCapSpaceAfterValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    ''' <summary>
    ''' This is the same unit rule for the equation caption space-after value.
    ''' </summary>
    Private Sub cboEqCapSpaceAfterUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEqCapSpaceAfterUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudEqCapSpaceAfterValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    Private Sub comboLvl1SpaceBeforeUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    comboNormalSpaceBeforeUnit.SelectedIndexChanged, comboLvl1SpaceBeforeUnit.SelectedIndexChanged, comboLvl2SpaceBeforeUnit.SelectedIndexChanged, _
    comboLvl3SpaceBeforeUnit.SelectedIndexChanged, comboLvl4SpaceBeforeUnit.SelectedIndexChanged, comboLvl5SpaceBeforeUnit.SelectedIndexChanged, _
    comboLvl6SpaceBeforeUnit.SelectedIndexChanged, comboLvl7SpaceBeforeUnit.SelectedIndexChanged, comboLvl8SpaceBeforeUnit.SelectedIndexChanged, comboLvl9SpaceBeforeUnit.SelectedIndexChanged, _
    comboTocSpaceBeforeUnit.SelectedIndexChanged, comboRefsListSpaceBeforeUnit.SelectedIndexChanged, comboHeaderSpaceBeforeUnit.SelectedIndexChanged, comboFooterSpaceBeforeUnit.SelectedIndexChanged

        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        ' The combo's position in cboSpaceBeforeUnitGrp picks the matching box in
        ' nudSpaceBeforeValueGrp, so the two arrays must stay in the same order. A combo missing
        ' from the array gives -1, and indexing with it throws.
        Dim cboIdx As Integer = Array.IndexOf(cboSpaceBeforeUnitGrp, combo)
        Dim nud As NumericUpDown = nudSpaceBeforeValueGrp(cboIdx)
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    Private Sub comboLvl1SpaceAfterUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    comboNormalSpaceAfterUnit.SelectedIndexChanged, comboLvl1SpaceAfterUnit.SelectedIndexChanged, comboLvl2SpaceAfterUnit.SelectedIndexChanged, _
    comboLvl3SpaceAfterUnit.SelectedIndexChanged, comboLvl4SpaceAfterUnit.SelectedIndexChanged, comboLvl5SpaceAfterUnit.SelectedIndexChanged, _
    comboLvl6SpaceAfterUnit.SelectedIndexChanged, comboLvl7SpaceAfterUnit.SelectedIndexChanged, comboLvl8SpaceAfterUnit.SelectedIndexChanged, _
    comboLvl9SpaceAfterUnit.SelectedIndexChanged, comboTocSpaceAfterUnit.SelectedIndexChanged, comboRefsListSpaceAfterUnit.SelectedIndexChanged, _
    comboHeaderSpaceAfterUnit.SelectedIndexChanged, comboFooterSpaceAfterUnit.SelectedIndexChanged

        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        ' The pairing rule is the same as space-before, using cboSpaceAfterUnitGrp and
        ' nudSpaceAfterValueGrp.
        Dim cboIdx As Integer = Array.IndexOf(cboSpaceAfterUnitGrp, combo)
        Dim nud As NumericUpDown = nudSpaceAfterValueGrp(cboIdx)
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        If idx = 5 Then
            nud.Enabled = False
        Else
            nud.Enabled = True
            AdjustNudOfSpacing(nud, idx)
        End If
    End Sub

    Private Sub comboLvl1LineSpacingUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    comboNormalLineSpacingUnit.SelectedIndexChanged, comboLvl1LineSpacingUnit.SelectedIndexChanged, comboLvl2LineSpacingUnit.SelectedIndexChanged, _
    comboLvl3LineSpacingUnit.SelectedIndexChanged, comboLvl4LineSpacingUnit.SelectedIndexChanged, comboLvl5LineSpacingUnit.SelectedIndexChanged, _
    comboLvl6LineSpacingUnit.SelectedIndexChanged, comboLvl7LineSpacingUnit.SelectedIndexChanged, comboLvl8LineSpacingUnit.SelectedIndexChanged, _
    comboLvl9LineSpacingUnit.SelectedIndexChanged, comboTocLineSpacingUnit.SelectedIndexChanged, comboRefsListLineSpacingUnit.SelectedIndexChanged, _
    comboHeaderLineSpacingUnit.SelectedIndexChanged, comboFooterLineSpacingUnit.SelectedIndexChanged

        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        ' Line-spacing units have no disabled case. Every index is handed to
        ' AdjustNud4LineSpacing, with the box found through the parallel cboLineSpacingUnitGrp and
        ' nudLineSpacingValueGrp arrays.
        Dim cboIdx As Integer = Array.IndexOf(cboLineSpacingUnitGrp, combo)
        Dim nud As NumericUpDown = nudLineSpacingValueGrp(cboIdx)
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        AdjustNud4LineSpacing(nud, idx)
    End Sub
    Private Sub comboTocLeftIndentUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboTocLeftIndentUnit.SelectedIndexChanged
        ' The controls are referenced directly rather than through sender, because only this one
        ' combo uses the handler.
        Dim combo As ComboBox = comboTocLeftIndentUnit
        Dim nud As NumericUpDown = nudTocLeftIndentValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        AdjustNudTocLeftIndentValue(nud, idx)
    End Sub

    Private Sub comboNormalFirstLineIndentUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboNormalFirstLineIndentUnit.SelectedIndexChanged
        ' This is a single-control handler. The index goes unchanged to
        ' AdjustNudNormalFirstLineIndentValue.
        Dim combo As ComboBox = comboNormalFirstLineIndentUnit
        Dim nud As NumericUpDown = nudNormalFirstLineIndentValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        AdjustNudNormalFirstLineIndentValue(nud, idx)
    End Sub

    ''' <summary>
    ''' Caption line-spacing combos share AdjustNud4LineSpacing with the heading levels, so their
    ''' index meanings match.
    ''' </summary>
    Private Sub cboFigCapLineSpacingUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFigCapLineSpacingUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudFigCapLineSpacingValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        AdjustNud4LineSpacing(nud, idx)
    End Sub

    ''' <summary>
    ''' This is the table caption counterpart, with the same line-spacing adjustment.
    ''' </summary>
    Private Sub cboTabCapLineSpacingUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTabCapLineSpacingUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudTabCapLineSpacingValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        AdjustNud4LineSpacing(nud, idx)
    End Sub

    ''' <summary>
    ''' This is the equation caption counterpart, wired to cboEqCapLineSpacingUnit.
    ''' </summary>
    Private Sub comboEqCapLineSpacingUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEqCapLineSpacingUnit.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim nud As NumericUpDown = nudEqCapLineSpacingValue
        '  Service
        Dim idx As Integer = combo.SelectedIndex
        AdjustNud4LineSpacing(nud, idx)
    End Sub

#End Region

#Region "Templates Configuration"

    Private Sub comboSelectTemplateSetup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboSelectTemplateSetup.SelectedIndexChanged

        '  按钮的toggle 这里显示出按钮
        '  消息的show 这里show出消息
        ToggleEnabled4RelevantCtrls()

        ' Reloading the caption items and both tab pages happens only after load. isSetupChanging
        ' is true for exactly these three calls, in this order: caption items first, then page 1,
        ' then page 2.
        If isFormLoaded Then
            isSetupChanging = True
            ApplyTemplateSetupItems4Caps()
            SelItemsForTabPage1Ctrls4mTemplateSetup()
            SelItemsForTabPage2Ctrls(Nothing) '显示给定模板的信息，包括题注在内
            isSetupChanging = False
        End If
    End Sub

    ''' <summary>
    ''' The preview image comes from both boxes: both checked, top only, bottom only, or none. Each
    ''' handler reads the other box, so the picture always matches the pair.
    ''' </summary>
    Private Sub chkTopHoriLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTopHoriLine.CheckedChanged
        Dim thisChk As CheckBox = DirectCast(sender, CheckBox)
        If thisChk.Checked Then
            lblTopHoriLineWidth.Enabled = True
            comboTopHoriLineWidth.Enabled = True
            If chkBottomHoriLine.Checked Then
                picHoriLine.Image = My.Resources.horiline_top_bottom
            Else
                picHoriLine.Image = My.Resources.horiline_top
            End If
        Else
            lblTopHoriLineWidth.Enabled = False
            comboTopHoriLineWidth.Enabled = False
            If chkBottomHoriLine.Checked Then
                picHoriLine.Image = My.Resources.horiline_bottom
            Else
                picHoriLine.Image = My.Resources.horiline_none
            End If
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the top-line handler. The width label and combo for the bottom line follow this
    ''' box's state.
    ''' </summary>
    Private Sub chkBottomHoriLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBottomHoriLine.CheckedChanged
        Dim thisChk As CheckBox = DirectCast(sender, CheckBox)
        If thisChk.Checked Then
            lblBottomHoriLineWidth.Enabled = True
            comboBottomHoriLineWidth.Enabled = True
            If chkTopHoriLine.Checked Then
                picHoriLine.Image = My.Resources.horiline_top_bottom
            Else
                picHoriLine.Image = My.Resources.horiline_bottom
            End If
        Else
            lblBottomHoriLineWidth.Enabled = False
            comboBottomHoriLineWidth.Enabled = False
            If chkTopHoriLine.Checked Then
                picHoriLine.Image = My.Resources.horiline_top
            Else
                picHoriLine.Image = My.Resources.horiline_none
            End If
        End If
    End Sub

#End Region

    'created for Refs RB
    '<09.10.21>revision for wps introduced UpdtRefLstMeth
    Private Sub radioRefListPara_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioRefListPara.CheckedChanged
        ' The label shows btnTextRestore while this radio is checked and mf.refEditing is true,
        ' btnTextEditRefs while it is checked and refEditing is false, and btnTextEndNote when it
        ' is unchecked. The handler also runs when another radio in the group takes the check.
        Dim radio As RadioButton = DirectCast(sender, RadioButton)
        Dim showEditingRefs As Boolean = radio.Checked
        With mf
            If showEditingRefs Then
                If .refEditing Then
                    lblEditRefs.Text = btnTextRestore
                Else
                    lblEditRefs.Text = btnTextEditRefs
                End If
            Else
                lblEditRefs.Text = btnTextEndNote
            End If
            ' The same checked state then drives mf.ToggleCtrl4EditRefs, so the label and the
            ' editing controls switch together.
            .ToggleCtrl4EditRefs(showEditingRefs) '此sub的主要内容是实现能够更新编号，而加入的logic
        End With
    End Sub

#Region "Show items for designing layout"
    '该从属关系表已初始化
    Private Sub chkChapSecAdded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChapSecAdded.CheckedChanged
        ' This returns early during load, so checkbox values set while filling the form do not
        ' toggle the expandable sections.
        If Not isFormLoaded Then Exit Sub
        ToggleExpandable4lblExpChapSec()
    End Sub

    'created for Refs Checkbox
    Private Sub chkRefsAdded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRefsAdded.CheckedChanged
        ' The references list uses the same load guard and expands or collapses its section.
        If Not isFormLoaded Then Exit Sub
        ToggleExpandable4lblExpRefsList()
    End Sub

    'created for TOC Checkbox
    Private Sub chkContentsAdded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkContentsAdded.CheckedChanged
        ' The contents section uses the same load guard.
        If Not isFormLoaded Then Exit Sub
        ToggleExpandable4lblExpTOC()
    End Sub

    'created for Appendix Checkbox
    Private Sub chkAppendixAdded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppendixAdded.CheckedChanged
        ' The appendix heading section uses the same load guard.
        If Not isFormLoaded Then Exit Sub
        ToggleExpandable4lblExpAppendixHead()
    End Sub

#End Region

#Region "Button OnClick Events"

    Private Sub btnApplyTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyTemplate.Click
        ' Caption items are applied before the template setup is updated, so the update sees the
        ' current caption settings.
        ApplyItems4Caps()

        '更新论文模板参数组和参数设置跟新程序所创建
        UpdateThesisTemplateSetup()
    End Sub

    Private Sub btnDelTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelTemplate.Click
        '虽然只有自建的入口（所以将被忽略）可以删，也要判断类型 20101113
        '<11.03.19>
        Dim selIdx As Integer = comboSelectTemplateSetup.SelectedIndex
        ' The entry at the selected index is removed and the combo is reloaded. The previous entry
        ' is then selected; for example, deleting index 3 selects index 2, and deleting index 0
        ' sets -1, which leaves no selection.
        ThesisTemplateSetups.RemoveAt(selIdx)
        LoadItemsForComboSelectTemplateSetup() 'fresh
        comboSelectTemplateSetup.SelectedIndex = selIdx - 1
    End Sub

    Private Sub btnAddTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTemplate.Click
        ' The new-template dialog is pre-filled with txtTextCopyPrefix joined to the current
        ' template name. It is shown modally and then given to mf.DisposeFormAndEmptySpace.
        addTemplateForm = New AddTemplateForm()
        With addTemplateForm
            .txtNewName.Text = txtTextCopyPrefix & comboSelectTemplateSetup.Text
            .ShowDialog(Me)
        End With
        mf.DisposeFormAndEmptySpace(addTemplateForm)
    End Sub


    Private Sub btnImportLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportLayout.Click
        importSettingsForm = New ImportSettingsForm()
        ' The import runs only when the dialog returns OK. isLayoutImporting is true for the
        ' duration of ImportLayout, which reads the path from pathImportLayout.
        If importSettingsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            '<11.03.04>
            isLayoutImporting = True
            ImportLayout(pathImportLayout)
            isLayoutImporting = False
        End If
        mf.DisposeFormAndEmptySpace(importSettingsForm)
    End Sub

    Private Sub btnExportLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportLayout.Click
        Dim allFiles As String
        Dim initialFileName As String
        Dim filter As String
        Dim title As String
        ' MainForm.enVersion picks English or Chinese labels only. The suggested file name is the
        ' current template name either way.
        If MainForm.enVersion Then
            filter = "Setting Files"
            allFiles = "All Files"
            initialFileName = comboSelectTemplateSetup.Text
            title = "Export TAD settings"
        Else
            filter = "设置文件"
            allFiles = "所有文件"
            initialFileName = comboSelectTemplateSetup.Text
            title = "导出 TAD 设置"
        End If
        With SaveFileDialog1
            ' With English labels the filter becomes "Setting Files (*.xml)|*.xml|All Files
            ' (*.*)|*.*", so XML files are offered first.
            .Filter = filter & " (*.xml)|*.xml|" & allFiles & " (*.*)|*.*"
            ' The dialog opens in an xml folder under mf.curDir until a folder has been chosen.
            ' After that it opens in fdDir.
            .InitialDirectory = IIf(fdDir = "", Path.Combine(mf.curDir, "xml"), fdDir) '一切从头开始皆检查不可能的情况，此处兼容TADController
            .FileName = initialFileName
            .Title = title
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The chosen folder is remembered before exporting, so the next export starts
                ' there even if this one fails.
                fdDir = Path.GetDirectoryName(.FileName)
                Try
                    ExportLayout(.FileName)
                Catch ex As Exception
                    Dim wpsOrWord As Object
                    wpsOrWord = IIf(mf.wpsVersion, msgExceptionWPS, msgExceptionWord)
                    mf.TadShowMsg(ex.Message, CStr(wpsOrWord), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End With
    End Sub

#End Region

#Region "Template Selection"

#Region "Others"

    Private Sub btnLoadStyles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadStyles.Click
        ' The progress wrapper starts before InitVars4Styles and finishes after all combos are
        ' filled, so it spans the whole reload.
        StartPrgsLoadStylesWrapper()
        InitVars4Styles()

        ' The combos are cleared before AddRange, so a repeated load replaces the lists instead of
        ' appending duplicates.
        comboLvl1StyleName.Items.Clear()
        comboLvl2StyleName.Items.Clear()
        comboLvl3StyleName.Items.Clear()
        comboLvl4StyleName.Items.Clear()
        comboLvl5StyleName.Items.Clear()
        comboLvl6StyleName.Items.Clear()
        comboLvl7StyleName.Items.Clear()
        comboLvl8StyleName.Items.Clear()
        comboLvl9StyleName.Items.Clear()

        comboNormalStyleName.Items.Clear()
        comboHeaderStyleName.Items.Clear()
        comboFooterStyleName.Items.Clear()
        comboRefsListStyleName.Items.Clear()

        comboAppendixHeadStyleName.Items.Clear()

        comboLvl1StyleName.Items.AddRange(lvl1Styles)
        comboLvl2StyleName.Items.AddRange(lvl2Styles)
        comboLvl3StyleName.Items.AddRange(lvl3Styles)
        comboLvl4StyleName.Items.AddRange(lvl4Styles)
        comboLvl5StyleName.Items.AddRange(lvl5Styles)
        comboLvl6StyleName.Items.AddRange(lvl6Styles)
        comboLvl7StyleName.Items.AddRange(lvl7Styles)
        comboLvl8StyleName.Items.AddRange(lvl8Styles)
        comboLvl9StyleName.Items.AddRange(lvl9Styles)

        ' lvlBtStyles feeds the normal, header, footer and references combos alike.
        comboNormalStyleName.Items.AddRange(lvlBtStyles)
        comboHeaderStyleName.Items.AddRange(lvlBtStyles)
        comboFooterStyleName.Items.AddRange(lvlBtStyles)
        comboRefsListStyleName.Items.AddRange(lvlBtStyles)

        ' The appendix heading combo is offered the same names as level 1.
        comboAppendixHeadStyleName.Items.AddRange(lvl1Styles)
        FinishPrgsLoadStylesWrapper()
    End Sub

#End Region

#Region "Synchronization among Styles"

    Private Sub chkHeaderSyncFooter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeaderSyncFooter.CheckedChanged
        Dim thisChk As CheckBox = DirectCast(sender, CheckBox)
        ' Checking this links the header and footer styles, and unchecking unlinks them; the work
        ' happens in HeaderStyleSyncFooter and HeaderStyleAsyncFooter.
        If thisChk.Checked Then
            HeaderStyleSyncFooter()
        Else
            HeaderStyleAsyncFooter()
        End If
    End Sub

    '使用tag属性法高效实现以下效果：
    '一个锁1,2则一次全锁
    '→任一锁则同步
    '反之，则异步
    '解锁异步（上下断开）第n个锁前，一次异步所有后n-1个
    '此时锁住的第m个锁不受前一个动作影响
    '注意：此时前n-1个锁等情况不变，第n个锁及以下都锁时，前n-1个情况不变，第n个才变！
    Private Sub chkLvl3SyncOthers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkLvl3SyncOthers.CheckedChanged, chkLvl4SyncOthers.CheckedChanged, chkLvl5SyncOthers.CheckedChanged, _
    chkLvl6SyncOthers.CheckedChanged, chkLvl7SyncOthers.CheckedChanged, chkLvl8SyncOthers.CheckedChanged

        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        ' The lock's level comes from its Tag through CInt, so each box's Tag must hold its
        ' number. A non-numeric Tag would throw here.
        Dim thisLevel As Integer = CInt(chk.Tag) '锁是第几个
        ' This step runs on every change, before the sync or async call, so locks below this one
        ' are released before this lock's own state is applied.
        HeadingStyleAsyncOthersUncheckBelow(thisLevel)
        If chk.Checked Then
            HeadingStyleSyncOthers(thisLevel)
        Else
            HeadingStyleAsyncOthers(thisLevel)
        End If
    End Sub

    '对所有grp仍然具有合并性，之前通过cxms.SourceControl.Tag指定。即按照当前点中的chk指定
    'grp中不含grp，因此过滤容器grp
    Private Sub cmsLoadStyles_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsLoadStyles.Opening
        ' The menu item is enabled only when the menu was opened from a GroupBox. For the five
        ' container boxes in the filter list, opening is cancelled so no menu appears; on a
        ' control that is not a GroupBox, the menu opens with the item disabled.
        Dim cxms As System.Windows.Forms.ContextMenuStrip = DirectCast(sender, ContextMenuStrip)
        Dim grpBoxFilterLst() As GroupBox = {grpPageNum, grpPageLayout, grpTemplateComponents, grpChapSec, grpAppendixHead}
        If TypeOf cxms.SourceControl Is GroupBox Then
            tsmiLoadStyleInfo4mPara.Enabled = True
            Dim grpBox As GroupBox = DirectCast(cxms.SourceControl, GroupBox)
            If grpBoxFilterLst.Contains(grpBox) Then '以为取消就不加载
                e.Cancel = True
            End If
        Else
            tsmiLoadStyleInfo4mPara.Enabled = False
        End If
    End Sub

#End Region

#End Region

#End Region

End Class
