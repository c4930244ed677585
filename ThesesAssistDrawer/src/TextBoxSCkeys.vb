' Edits a brace-delimited list of keyboard shortcuts in place, such as "{Ctrl+A}{Shift+F2}", one
' brace pair at a time. The caret position picks the pair being edited, and UpdateOriSCkeyInfo
' records that pair's content and start index. Key-down and key-up handlers build a combination
' string, and InsertSCkey splices it into a copy of the committed text (scKeysTemp) and shows it.
' DoneSCkeyInputting then copies that copy back into scKeys. An empty "{}" pair marks a slot for a
' new shortcut at the start, at the end or between pairs. The flags scKeyInputting, scValid,
' oriSCkeyRemoved and lockRepeatKey carry one input session across events, and ResetVarsPartial
' clears them.
Imports System.Windows.Forms

Public Class TextBoxSCkeys
    Inherits System.Windows.Forms.TextBox

    Private Const EM_GETLINECOUNT As Integer = 186

    ''' <summary>
    ''' Maps key codes to display names; it comes from the main form in InitVars, and only keys
    ''' listed in it can make a combination valid.
    ''' </summary>
    Private dicKeyCode As Dictionary(Of UInt16, String)

    ''' <summary>
    ''' Committed text; during an input session it holds the text with the selected pair's original
    ''' content cut out, so every InsertSCkey starts from the same base.
    ''' </summary>
    Friend scKeys As String
    ''' <summary>
    ''' scKeysTemp is the text currently shown during a session; oriSCkeyAtSel is the content of the
    ''' pair at the caret when the session began.
    ''' </summary>
    Private scKeysTemp, oriSCkeyAtSel As String
    Private oriSCkeyStartIdx As Integer
    ''' <summary>
    ''' Set once the original content has been cut from scKeys in this session, so it is never cut
    ''' twice.
    ''' </summary>
    Private oriSCkeyRemoved As Boolean
    Private oriSelStart As Integer
    ''' <summary>
    ''' Last listed key pressed, used to recognise auto-repeat; Keys.None means no key is
    ''' remembered.
    ''' </summary>
    Private oriKeyCode As Keys
    ''' <summary>
    ''' Prefix built from held modifiers, always in Ctrl, Shift, Alt, Win order and ending with "+",
    ''' or empty.
    ''' </summary>
    Friend modifierKey As String
    ''' <summary>
    ''' Combination built so far in this session once a listed key has arrived.
    ''' </summary>
    Private scKey As String

    Friend scKeyInputting As Boolean
    Friend scValid As Boolean
    ''' <summary>
    ''' When True, the next key-down adds nothing to scKey.
    ''' </summary>
    Private lockRepeatKey As Boolean

    Private cmsUninputableKeys As ContextMenuStripSCkeys

    Friend Property AttachedLvSubItem As ListViewItem.ListViewSubItem

    Private _lineCount, _oriHeight As Integer

    ''' <summary>
    ''' Sends EM_GETLINECOUNT straight to the native edit control through DefWndProc, so the count
    ''' includes lines created by word wrap.
    ''' </summary>
    Public ReadOnly Property LineCount As Integer
        Get
            Dim m As Message = Message.Create(Handle, EM_GETLINECOUNT, IntPtr.Zero, IntPtr.Zero)
            DefWndProc(m)
            Return m.Result.ToInt32()
        End Get
    End Property

    ''' <summary>
    ''' Setting the base height resizes the box at once for the current line count.
    ''' </summary>
    Public Property OriHeight As Integer
        Get
            Return _oriHeight
        End Get
        Set(value As Integer)
            _oriHeight = value
            AdjustHeightAsPerLineCount()
        End Set
    End Property

    ''' <summary>
    ''' Modifiers are packed as Ctrl=8, Shift=4, Alt=2, Win=1. Until a key listed in dicKeyCode
    ''' arrives, only the modifier prefix is shown; for example, holding Ctrl and Alt gives 8+2=10
    ''' and shows "Ctrl+Alt+". Once a listed key arrives, scValid stays set and scKey grows: Ctrl
    ''' then A shows "Ctrl+A", and a further B shows "Ctrl+A+B".
    ''' </summary>
    Friend Sub DoingSCkeyInputting4KeyDown(ByVal keyCode As Keys, ByVal ctrlDown As Boolean, ByVal shiftDown As Boolean, ByVal altDown As Boolean, ByVal winDown As Boolean, ByVal inputByCMS As Boolean)
        Dim keyValue As String, modValue As Integer
        scKeyInputting = True

        Dim vCtrl As Integer = IIf(ctrlDown, 8, 0)
        Dim vShift As Integer = IIf(shiftDown, 4, 0)
        Dim vAlt As Integer = IIf(altDown, 2, 0)
        Dim vWin As Integer = IIf(winDown, 1, 0)
        modValue = vCtrl + vShift + vAlt + vWin

        Select Case keyCode
            ' A modifier key on its own never makes the combination valid.
            Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu, Keys.LWin ' {右 Win 键并不会通过 KeyEventArgs 触发，所以此处可不用考虑它}
            Case Else
                If dicKeyCode.ContainsKey(CUShort(keyCode)) Then
                    scValid = True
                    ' Auto-repeat of a held key sends the same key code again; flagging it here
                    ' stops the key from being appended twice.
                    lockRepeatKey = IIf(keyCode = oriKeyCode, True, False)
                    oriKeyCode = keyCode
                End If
        End Select

        ' The original content is cut from the text only on the first call of a session.
        If Not oriSCkeyRemoved Then : scKeys = Me.Text
            scKeys = scKeys.Remove(oriSCkeyStartIdx, oriSCkeyAtSel.Length)
            oriSCkeyRemoved = True
        End If

        If scValid Then
            ' Keys chosen from the context menu are always appended, even when they repeat the
            ' last key.
            If inputByCMS Then lockRepeatKey = False
            If Not lockRepeatKey Then
                ' A key absent from dicKeyCode yields an empty value, and no "+" is added for it.
                Try : keyValue = dicKeyCode.Item(CUShort(keyCode))
                Catch ex As KeyNotFoundException : keyValue = ""
                End Try
                ' The first listed key takes the current prefix, e.g. "Ctrl+" & "A" gives
                ' "Ctrl+A".
                If scKey = "" Then : scKey = modifierKey & keyValue
                Else : scKey = scKey + IIf(keyValue = "", "", "+" & keyValue)
                End If
                InsertSCkey(scKey)
            End If
        Else
            ' Each sum from 0 to 14 has its own prefix; Case Else is 15, all four modifiers held.
            Select Case modValue
                Case 0 : modifierKey = ""
                Case 1 : modifierKey = "Win+"
                Case 2 : modifierKey = "Alt+"
                Case 3 : modifierKey = "Alt+Win+"
                Case 4 : modifierKey = "Shift+"
                Case 5 : modifierKey = "Shift+Win+"
                Case 6 : modifierKey = "Shift+Alt+"
                Case 7 : modifierKey = "Shift+Alt+Win+"
                Case 8 : modifierKey = "Ctrl+"
                Case 9 : modifierKey = "Ctrl+Win+"
                Case 10 : modifierKey = "Ctrl+Alt+"
                Case 11 : modifierKey = "Ctrl+Alt+Win+"
                Case 12 : modifierKey = "Ctrl+Shift+"
                Case 13 : modifierKey = "Ctrl+Shift+Win+"
                Case 14 : modifierKey = "Ctrl+Shift+Alt+"
                Case Else : modifierKey = "Ctrl+Shift+Alt+Win+"
            End Select
            InsertSCkey(modifierKey)
        End If

        ' Locks after each valid press, so a following modifier press or auto-repeat adds nothing.
        If scValid Then : lockRepeatKey = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the prefix from the modifiers still held. Before any listed key has arrived,
    ''' releasing only some modifiers shows the shorter prefix. Releasing all of them abandons the
    ''' session: the original content is put back and the session flags are cleared.
    ''' </summary>
    Friend Sub DoingSCkeyInputting4KeyUp(ByVal ctrlDown As Boolean, ByVal shiftDown As Boolean, ByVal altDown As Boolean, ByVal winDown As Boolean, ByVal inputByCMS As Boolean)
        Dim ctrlFlag, shiftFlag, altFlag, winFlag, modValue As Integer
        ctrlFlag = IIf(ctrlDown, 8, 0)
        shiftFlag = IIf(shiftDown, 4, 0)
        altFlag = IIf(altDown, 2, 0)
        winFlag = IIf(winDown, 1, 0)
        modValue = ctrlFlag + shiftFlag + altFlag + winFlag
        Select Case modValue
            Case 0 : modifierKey = ""
            Case 1 : modifierKey = "Win+"
            Case 2 : modifierKey = "Alt+"
            Case 3 : modifierKey = "Alt+Win+"
            Case 4 : modifierKey = "Shift+"
            Case 5 : modifierKey = "Shift+Win+"
            Case 6 : modifierKey = "Shift+Alt+"
            Case 7 : modifierKey = "Shift+Alt+Win+"
            Case 8 : modifierKey = "Ctrl+"
            Case 9 : modifierKey = "Ctrl+Win+"
            Case 10 : modifierKey = "Ctrl+Alt+"
            Case 11 : modifierKey = "Ctrl+Alt+Win+"
            Case 12 : modifierKey = "Ctrl+Shift+"
            Case 13 : modifierKey = "Ctrl+Shift+Win+"
            Case 14 : modifierKey = "Ctrl+Shift+Alt+"
            Case Else : modifierKey = "Ctrl+Shift+Alt+Win+"
        End Select
        If Not scValid Then
            Dim scKeyForInsert As String
            If modifierKey = "" Then : scKeyForInsert = oriSCkeyAtSel
                ResetVarsPartial()
            Else : scKeyForInsert = modifierKey
            End If
            InsertSCkey(scKeyForInsert)
            ' scKeys still lacks the original content, so the restored text must be committed here
            ' or the next session would start from the trimmed text.
            If modifierKey = "" Then : scKeys = scKeysTemp
            End If
        End If
        ' {修饰键释放时就不再需要判断重复快捷键标记}
        If scValid Then : oriKeyCode = Keys.None
        End If
    End Sub

    ''' <summary>
    ''' Ends a session. If no listed key was given, the original content is restored; the shown text
    ''' then becomes committed, the pair at the caret (just after the inserted text) is re-read, and
    ''' all session state is cleared.
    ''' </summary>
    Private Sub DoneSCkeyInputting()
        If Not scValid Then : InsertSCkey(oriSCkeyAtSel)
        End If
        scKeys = scKeysTemp
        UpdateOriSCkeyInfo()
        scKey = ""
        scKeysTemp = ""
        oriKeyCode = Keys.None
        ResetVarsPartial()
    End Sub

    ''' <summary>
    ''' Adds one font height per extra line; for example, OriHeight 24, font height 16 and 3 lines
    ''' give 24+16*2=56.
    ''' </summary>
    Friend Sub AdjustHeightAsPerLineCount()
        Dim lineCnt As Integer = Me.LineCount
        Height = _oriHeight + Me.Font.Height * (lineCnt - 1)
    End Sub

    ''' <summary>
    ''' Must run before InitializeComponent attaches cmsUninputableKeys as the context menu, because
    ''' the menu is created here.
    ''' </summary>
    Private Sub InitVars()
        scKeys = "" : scKeysTemp = "" : oriSCkeyAtSel = "" : modifierKey = "" : scKey = ""
        dicKeyCode = TAD.mf.dicKeyCode
        cmsUninputableKeys = New ContextMenuStripSCkeys
        cmsUninputableKeys.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Ends an input session without touching the text; it also runs each time the box is shown.
    ''' </summary>
    Private Sub ResetVarsPartial()
        oriSCkeyRemoved = False
        scKeyInputting = False : scValid = False : lockRepeatKey = False
    End Sub

    ''' <summary>
    ''' Keeps at most one empty "{}" in the text and puts it only where a new shortcut can go. For
    ''' example, "{A}{B}" with the caret at 3 (between "}" and "{") becomes "{A}{}{B}" with the
    ''' caret at 4, inside the new pair.
    ''' </summary>
    Private Sub UpdateAfterChangeOfSelStart(ByRef curSelStart As Integer)
        Dim pos_EBR As Integer = scKeys.IndexOf("{}")
        ' {若原有空 {}，则正常化选择位置}
        If pos_EBR > -1 Then
            ' A caret on either side of the old "{}" moves one place, so once those two characters
            ' are gone it lands inside the neighbouring pair; a caret further right moves back by
            ' two.
            If curSelStart = pos_EBR OrElse curSelStart = pos_EBR + 2 Then : curSelStart -= 1
            ElseIf curSelStart > pos_EBR + 2 Then : curSelStart -= 2
            End If
        End If
        ' {删除原有空 {}}
        scKeys = scKeys.Replace("{}", "")
        ' {若当前位置在开头或结尾，或者在 '}' 和 '{' 之间，则重新置回 {}}
        If curSelStart = 0 OrElse curSelStart = scKeys.Length OrElse (scKeys(curSelStart - 1) = "}" AndAlso scKeys(curSelStart) = "{") Then
            ' The caret is placed between the new braces.
            scKeys = scKeys.Insert(curSelStart, "{}")
            curSelStart += 1
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when an empty "{}" exists and the caret sits just outside it at the very
    ''' start or end of the text, e.g. "{A}{}" with the caret at 5; callers then put the caret back
    ''' to oriSelStart.
    ''' </summary>
    Private Function EndMostPosNearEBPselected(ByVal curSelStart As Integer) As Boolean
        ' {若原来选择对象是空 {}，则右/左/上/下方向键按下时不会触发 KeyPress、OnMouseDown 事件，故此处不判断 cursorMovedByKey}
        Dim pos_EBR As Integer = scKeys.IndexOf("{}"), isSelAtBeg, isSelAtEnd As Boolean
        If pos_EBR > -1 Then
            If curSelStart = pos_EBR OrElse curSelStart = pos_EBR + 2 Then
                If curSelStart = 0 Then : isSelAtBeg = True
                ElseIf curSelStart = scKeys.Length Then : isSelAtEnd = True
                End If
            End If
        End If
        Return If(Not isSelAtBeg AndAlso Not isSelAtEnd, False, True)
    End Function

    ''' <summary>
    ''' Searches outward from oriSelStart; for "{Ctrl+A}{B}" with oriSelStart 9 it finds "{" at 8
    ''' and "}" at 10, giving oriSCkeyAtSel "B" and oriSCkeyStartIdx 9. oriSelStart must lie inside
    ''' a brace pair.
    ''' </summary>
    Private Sub UpdateOriSCkeyInfo()
        Dim clBrace_idx, crBrace_idx As Integer
        With scKeys
            clBrace_idx = .LastIndexOf("{", oriSelStart) ' {避免与位于待输入快捷键中的大括号冲突}
            crBrace_idx = .IndexOf("}", oriSelStart) ' {避免与位于待输入快捷键中的大括号冲突}
            oriSCkeyAtSel = CStr(.Substring(clBrace_idx + 1, crBrace_idx - clBrace_idx - 1))
            oriSCkeyStartIdx = clBrace_idx + 1
        End With
    End Sub

    ''' <summary>
    ''' Reads the modifiers of the combination at the caret as four bits: Ctrl, Shift, Alt and Win
    ''' at indexes 0 to 3. During a session it uses the shown text. For example, "Ctrl+Alt+F4" gives
    ''' True, False, True, False. Only the first four "+"-separated parts are checked.
    ''' </summary>
    Friend Function GetSCkeyModifierBitsB4doneInputting() As BitArray
        Dim bitsCtrl, bitsShift, bitsAlt, bitsWin, bitsSCkeyModifierCombined As BitArray
        Dim pos_Lc_Brace, pos_Rc_Brace As Integer
        Dim scKeysStrShown As String = IIf(scKeysTemp = "", scKeys, scKeysTemp) : Dim scKey_line As String
        With scKeysStrShown
            pos_Lc_Brace = .LastIndexOf("{", oriSelStart) ' {避免与位于待输入快捷键中的大括号冲突}
            pos_Rc_Brace = .IndexOf("}", oriSelStart) ' {避免与位于待输入快捷键中的大括号冲突}
            scKey_line = CStr(.Substring(pos_Lc_Brace + 1, pos_Rc_Brace - pos_Lc_Brace - 1))
            ' {原快捷键串可能是逗号分隔的多个，故只取当前光标选择位置所置于的那个快捷键}
        End With
        Dim modifierStrs() As String = scKey_line.Split(New String() {"+"}, StringSplitOptions.RemoveEmptyEntries)
        Dim len As Integer = modifierStrs.Length
        bitsCtrl = New BitArray(New Boolean() {False, False, False, False})
        bitsShift = New BitArray(New Boolean() {False, False, False, False})
        bitsAlt = New BitArray(New Boolean() {False, False, False, False})
        bitsWin = New BitArray(New Boolean() {False, False, False, False})
        For i As Integer = 0 To len - 1
            If i > 3 Then : Exit For
            End If
            If modifierStrs(i) = "Ctrl" Then : bitsCtrl = New BitArray(New Boolean() {True, False, False, False})
            ElseIf modifierStrs(i) = "Shift" Then : bitsShift = New BitArray(New Boolean() {False, True, False, False})
            ElseIf modifierStrs(i) = "Alt" Then : bitsAlt = New BitArray(New Boolean() {False, False, True, False})
            ElseIf modifierStrs(i) = "Win" Then : bitsWin = New BitArray(New Boolean() {False, False, False, True})
            End If
        Next
        ' BitArray.Or changes bitsCtrl in place and returns it, so the result is bitsCtrl itself.
        bitsSCkeyModifierCombined = bitsCtrl.Or(bitsShift).Or(bitsAlt).Or(bitsWin)
        Return bitsSCkeyModifierCombined
    End Function

    ''' <summary>
    ''' Puts the caret just before the last character, inside the final pair; "{A}{B}" gives caret
    ''' 5, selected content "B" and start index 4.
    ''' </summary>
    Friend Sub ShowSCkeys()
        scKeys = Me.Text
        oriSelStart = scKeys.Length - 1
        Me.SelectionStart = oriSelStart : Me.SelectionLength = 0
        UpdateOriSCkeyInfo()
    End Sub

    ''' <summary>
    ''' Always inserts into scKeys rather than scKeysTemp, so each call replaces the previous
    ''' preview instead of stacking on it; the caret ends after the inserted text and becomes
    ''' oriSelStart.
    ''' </summary>
    Private Sub InsertSCkey(ByVal scKeyInsert As String)
        scKeysTemp = scKeys.Insert(oriSCkeyStartIdx, scKeyInsert)
        Me.Text = scKeysTemp
        Me.SelectionStart = oriSCkeyStartIdx + scKeyInsert.Length : Me.SelectionLength = 0
        oriSelStart = Me.SelectionStart
    End Sub

    ''' <summary>
    ''' Leaves an empty "{}" where the selected content was, with the caret between the braces and
    ''' an empty recorded content.
    ''' </summary>
    Private Sub DeleteOriSCkey()
        If Not oriSCkeyRemoved Then : scKeys = scKeys.Remove(oriSCkeyStartIdx, oriSCkeyAtSel.Length)
        End If
        Me.Text = scKeys : scKeysTemp = scKeys
        Me.SelectionStart = oriSCkeyStartIdx : Me.SelectionLength = 0
        oriSelStart = Me.SelectionStart
        UpdateOriSCkeyInfo()
    End Sub

    ''' <summary>
    ''' Hides without writing scKeys anywhere; with no sub-item it also resets the planet wheel and
    ''' hides the parent panel.
    ''' </summary>
    Private Sub CancelSCkeysEditing()
        If IsNothing(AttachedLvSubItem) Then
            With TAD.mf.ucPlanetWheel
                .SetCursorBack2Center()
                .UnhighlightThePlanet()
            End With
            Me.Parent.Visible = False
        Else : Me.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps "{}" only when it is the whole text: "{}" stays, while "{A}{}" becomes "{A}".
    ''' </summary>
    Private Sub RemoveEBPconditionally()
        ' {若原 text 中只有 {} 和任意多个按键（不能只是修饰键）则保留，否则删掉 EBP}
        If scKeys.Length > 2 Then : scKeys = scKeys.Replace("{}", "")
        End If
    End Sub

    ''' <summary>
    ''' Finishes any pending input and drops the placeholder. It then writes the result either to
    ''' the main form, together with the name and repeat boxes, or to the list-view sub-item.
    ''' </summary>
    Private Sub DoneSCkeysEditing()
        If scKeyInputting Then : DoneSCkeyInputting()
        End If
        RemoveEBPconditionally()

        If IsNothing(AttachedLvSubItem) Then
            With TAD.mf
                .UpdateInfoSCkeys(scKeys)
                .UpdateInfoSCname(Trim(.ucPlanetWheel.txtSCname.Text)) ' {因为原 txtSCname 可能打开后没有焦点，故其值会留到下次打开时显示，必须更新其内容以防止重复操作被漏掉}
                .UpdateInfoSCrepeat(Trim(.ucPlanetWheel.txtSCrepeat.Text)) ' {因为原 txtSCrepeat 可能打开后没有焦点，故其值会留到下次打开时显示，必须更新其内容以防止重复操作被漏掉}
                With .ucPlanetWheel
                    .SetCursorBack2Center()
                    .UnhighlightThePlanet()
                End With
            End With
            Me.Parent.Visible = False
        Else
            AttachedLvSubItem.Text = scKeys
            Me.Visible = False ' {因为 Me.Visible = True 前已经在 TAD.mf.Drp_Click 里做了 ResetVarsPartial()，故此处不调用 ResetVarsPartial()}
        End If
    End Sub

    Friend Sub InitializeComponent()
        InitVars()
        BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Multiline = True
        WordWrap = True
        ScrollBars = ScrollBars.Vertical
        Visible = False
        ContextMenuStrip = cmsUninputableKeys : cmsUninputableKeys.AttachedTextBoxSCkeys = Me
    End Sub

    ''' <summary>
    ''' With no sub-item, commits a pending combination into scKeys and shows it, but does not send
    ''' it to the main form.
    ''' </summary>
    Protected Overrides Sub OnLostFocus(e As EventArgs)
        If Not IsNothing(AttachedLvSubItem) Then : Me.Visible = False
        Else
            If scKeyInputting Then : DoneSCkeyInputting()
            End If
            RemoveEBPconditionally()
            Text = scKeys
        End If
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        If Not IsNothing(AttachedLvSubItem) Then : Visible = False
        End If
        MyBase.OnLeave(e)
    End Sub

    ''' <summary>
    ''' Each time the box is shown it resizes and clears the session flags.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        If Visible Then
            AdjustHeightAsPerLineCount() : ResetVarsPartial()
        End If
        MyBase.OnVisibleChanged(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        AdjustHeightAsPerLineCount()
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' Blocks every typed character, so the text changes only through code.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        e.Handled = True ' {屏蔽左右上下方向/Home/End等快捷键对应的 ASC 码输入}
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' Keys are ignored unless the main form is editing shortcuts or the setup form exists.
        If Not TAD.mf.isEditingSCkeys AndAlso IsNothing(TAD.mf.setUpForm) Then Return
        Dim keyCode As Keys = e.KeyCode
        Select Case keyCode
            Case Keys.Escape : CancelSCkeysEditing()
            Case Keys.Enter : DoneSCkeysEditing()
            Case Keys.LWin, Keys.RWin : e.Handled = True
            ' Empties the selected pair; a pending session is then closed with that empty content.
            Case Keys.Back, Keys.Delete : DeleteOriSCkey()
                If scKeyInputting Then : DoneSCkeyInputting()
                End If
                e.Handled = True
            ' Closes the session but leaves the key unhandled so the caret moves normally; OnKeyUp
            ' then normalizes the new position.
            Case Keys.Home, Keys.End, Keys.Left, Keys.Right, Keys.Up, Keys.Down
                If scKeyInputting Then : DoneSCkeyInputting()
                End If
                e.Handled = False
            Case Else
                ' Modifier states are passed only when a modifier is held or a listed key was
                ' already captured; Win is always passed as False.
                If e.Modifiers <> 0 OrElse scValid Then : DoingSCkeyInputting4KeyDown(keyCode, e.Control, e.Shift, e.Alt, False, False)
                Else : DoingSCkeyInputting4KeyDown(keyCode, False, False, False, False, False)
                End If
                e.Handled = True
        End Select
        ' {若要用 KeyUp 而非 KeyDown 事件响应快捷键输入结束，则快捷键输入过程中拒绝接受 ASC 码输入}
        ' {若用了 KeyPress 而非 KeyDown 事件响应 ASC 码输入，则快捷键输入中途可能会用鼠标点击，导致临时文本串整串设置为选中状态，此时按下 ASC 码会失控输入！}
        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' Outside a session, a caret moved by navigation keys is either snapped back or normalized
    ''' through UpdateAfterChangeOfSelStart, and then the pair at the new caret is recorded. Inside
    ''' a session, the release updates the modifier preview.
    ''' </summary>
    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        Dim curSelStart As Integer = Me.SelectionStart
        If Not scKeyInputting Then
            If EndMostPosNearEBPselected(curSelStart) Then : Me.SelectionStart = oriSelStart ' {还原选择位置，防止在空 {} 内输入按键表示才可生效}
            ElseIf oriSelStart <> curSelStart Then
                UpdateAfterChangeOfSelStart(curSelStart)
                Text = scKeys
                Me.SelectionStart = curSelStart : Me.Select() : ScrollToCaret() ' {刷新视图}
                oriSelStart = curSelStart : UpdateOriSCkeyInfo()
            End If
        Else : DoingSCkeyInputting4KeyUp(e.Control, e.Shift, e.Alt, False, False)
        End If
        MyBase.OnKeyUp(e)
    End Sub

    ''' <summary>
    ''' A click while a modifier is held restores the caret. Otherwise it works like OnKeyUp, but
    ''' first closes a pending session, because the click selects another pair.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If Control.ModifierKeys <> 0 Then : Me.SelectionStart = oriSelStart ' {还原鼠标点击位置，避免选择到时不可生效的位置}
        Else
            Dim curSelStart As Integer = Me.SelectionStart
            If EndMostPosNearEBPselected(curSelStart) Then : Me.SelectionStart = oriSelStart ' {还原选择位置，防止在空 {} 内输入按键表示才可生效}
            ElseIf oriSelStart <> curSelStart Then
                If scKeyInputting Then : DoneSCkeyInputting()
                End If
                UpdateAfterChangeOfSelStart(curSelStart)
                Text = scKeys
                Me.SelectionStart = curSelStart : Me.Select() : ScrollToCaret() ' {刷新视图}
                oriSelStart = curSelStart : UpdateOriSCkeyInfo()
            End If
        End If
        MyBase.OnMouseDown(e)
    End Sub

End Class
