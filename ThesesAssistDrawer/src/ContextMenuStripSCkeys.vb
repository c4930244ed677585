' Builds a right-click menu that lets the user enter a shortcut into the attached TextBoxSCkeys
' with the mouse. InitializeComponent must run once after construction. It creates the four
' key-group submenus, then the Ctrl/Shift/Alt/Win check items, a separator and the key items, and
' only then wires events, because the wiring walks the items already present. Checking or
' unchecking a modifier item, or clicking any key item, routes to
' ContextMenuStripSCkeys_SCkeyInputting, which turns the caption into a Keys value and sends a
' key-down or key-up to the text box. Each opening resyncs the modifier checks with the text box,
' and the mouseDownOnItem flag keeps the menu open after a click on an item so several keys can be
' picked in one visit.
Imports System.ComponentModel

Public Class ContextMenuStripSCkeys
    Inherits ContextMenuStrip
    ''' <summary>
    ''' Creates an empty strip; no item exists and no handler is attached until InitializeComponent
    ''' is called.
    ''' </summary>
    Sub New()

    End Sub

    Dim scKey As String
    ''' <summary>
    ''' Set by a mouse-down on any item and consumed by the next Closing of the strip or of a
    ''' key-group submenu, which is then cancelled; a click outside the menu never sets it, so such
    ''' a click still closes the menu.
    ''' </summary>
    Dim mouseDownOnItem As Boolean

    '四个主要菜单项
    Private WithEvents letterTsmiDropDown As ToolStripMenuItem
    Private WithEvents numTsmiDropDown As ToolStripMenuItem
    Private WithEvents funcTsmiDropDown As ToolStripMenuItem
    Private WithEvents numpadTsmiDropDown As ToolStripMenuItem

    ''' <summary>
    ''' Must be set before the menu first opens or closes, since the Opening handler and OnClosed
    ''' read its state without a null check.
    ''' </summary>
    Public Property AttachedTextBoxSCkeys As TextBoxSCkeys

    ''' <summary>
    ''' The four modifier properties and ItemSep wrap fields filled by AddModifierItems and
    ''' AddSeparatorItem; the rest of the class reads the fields directly.
    ''' </summary>
    Private WithEvents _itemCtrl As ToolStripMenuItem
    Public Property ItemCtrl As ToolStripMenuItem
        Get
            Return _itemCtrl
        End Get
        Set(value As ToolStripMenuItem)
            _itemCtrl = value
        End Set
    End Property

    Private WithEvents _itemShift As ToolStripMenuItem
    Public Property ItemShift As ToolStripMenuItem
        Get
            Return _itemShift
        End Get
        Set(value As ToolStripMenuItem)
            _itemShift = value
        End Set
    End Property

    Private WithEvents _itemAlt As ToolStripMenuItem
    Public Property ItemAlt As ToolStripMenuItem
        Get
            Return _itemAlt
        End Get
        Set(value As ToolStripMenuItem)
            _itemAlt = value
        End Set
    End Property

    Private WithEvents _itemWin As ToolStripMenuItem
    Public Property ItemWin As ToolStripMenuItem
        Get
            Return _itemWin
        End Get
        Set(value As ToolStripMenuItem)
            _itemWin = value
        End Set
    End Property

    Private WithEvents _itemSep As ToolStripSeparator
    Public Property ItemSep As ToolStripSeparator
        Get
            Return _itemSep
        End Get
        Set(value As ToolStripSeparator)
            _itemSep = value
        End Set
    End Property


    ''' <summary>
    ''' Used while a shortcut already holds modifiers, so their check states cannot be toggled again
    ''' until the input is reset.
    ''' </summary>
    Private Sub DisableModifierItems()
        _itemCtrl.Enabled = False
        _itemShift.Enabled = False
        _itemAlt.Enabled = False
        _itemWin.Enabled = False
    End Sub

    Private Sub EnableModifierItems()
        _itemCtrl.Enabled = True
        _itemShift.Enabled = True
        _itemAlt.Enabled = True
        _itemWin.Enabled = True
    End Sub

    ''' <summary>
    ''' Called on every opening to bring the modifier check marks in line with the text box.
    ''' </summary>
    Private Sub InitModifierItems()
        ' When no shortcut input is in progress, handlers are detached around the uncheck so
        ' clearing stale marks does not reach the text box as key-up events, then reattached so
        ' user clicks are handled again.
        If AttachedTextBoxSCkeys.scKeyInputting = False Then
            RemoveHandler _itemCtrl.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting
            RemoveHandler _itemShift.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting
            RemoveHandler _itemAlt.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting
            RemoveHandler _itemWin.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting

            _itemCtrl.Checked = False
            _itemShift.Checked = False
            _itemAlt.Checked = False
            _itemWin.Checked = False

            AddHandler _itemCtrl.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting
            AddHandler _itemShift.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting
            AddHandler _itemAlt.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting
            AddHandler _itemWin.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting

            EnableModifierItems()
            Return
        End If

        ' Indices 0 to 3 are read as Ctrl, Shift, Alt and Win, so the returned array needs at
        ' least four elements; for example {True, False, True, False} disables all four items and
        ' leaves only Ctrl and Alt checked.
        Dim modifierBits = AttachedTextBoxSCkeys.GetSCkeyModifierBitsB4doneInputting
        Dim bitsCount = modifierBits.Length
        If modifierBits(0) OrElse modifierBits(1) OrElse modifierBits(2) OrElse modifierBits(3) Then
            DisableModifierItems()
        Else
            EnableModifierItems()
        End If

        ' Handlers stay attached in this branch, so any mark whose state actually changes here
        ' also raises CheckedChanged and runs ContextMenuStripSCkeys_SCkeyInputting.
        _itemCtrl.Checked = IIf(modifierBits(0), True, False)
        _itemShift.Checked = IIf(modifierBits(1), True, False)
        _itemAlt.Checked = IIf(modifierBits(2), True, False)
        _itemWin.Checked = IIf(modifierBits(3), True, False)
    End Sub

    ''' <summary>
    ''' The captions are compared literally in ContextMenuStripSCkeys_SCkeyInputting to pick the
    ''' modifier Keys value, so they must stay untranslated. CheckOnClick lets each click toggle the
    ''' mark, and that toggle is what raises CheckedChanged.
    ''' </summary>
    Private Sub AddModifierItems()
        ItemCtrl = Items.Add("Ctrl")
        ItemShift = Items.Add("Shift")
        ItemAlt = Items.Add("Alt")
        ItemWin = Items.Add("Win")

        ItemCtrl.CheckOnClick = True
        ItemShift.CheckOnClick = True
        ItemAlt.CheckOnClick = True
        ItemWin.CheckOnClick = True
    End Sub

    Private Sub AddSeparatorItem()
        ItemSep = New ToolStripSeparator()
        Items.Add(ItemSep)
    End Sub

    ''' <summary>
    ''' Keys in the four groups go into submenus, while the remaining keys become top-level items
    ''' after the submenus. Every caption here must appear as a value in mf.dicKeyCode, because the
    ''' click handler looks the key up by caption.
    ''' </summary>
    Private Sub AddKeyItems()
        Dim allLetterKeys = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
        Dim allNumKeys = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim allFunctionKeys = {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15", "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24"}
        Dim allNumpadKeys = {"Num 0", "Num 1", "Num 2", "Num 3", "Num 4", "Num 5", "Num 6", "Num 7", "Num 8", "Num 9", "Num +", "Num -", "Num *", "Num /"}
        Dim otherKeys = {"Tab", "Esc", "Home", "End", "Insert", "Delete", "Backspace", "CapsLock", "NumLock", "Enter", "Space", "PageUp", "PageDown", "UpArrow", "DownArrow", "LeftArrow", "RightArrow"}

        For Each letterKey In allLetterKeys
            letterTsmiDropDown.DropDownItems.Add(letterKey)
        Next

        For Each numKey In allNumKeys
            numTsmiDropDown.DropDownItems.Add(numKey)
        Next

        For Each funcKey In allFunctionKeys
            funcTsmiDropDown.DropDownItems.Add(funcKey)
        Next

        For Each numpadKey In allNumpadKeys
            numpadTsmiDropDown.DropDownItems.Add(numpadKey)
        Next

        Items.Add(letterTsmiDropDown)
        Items.Add(numTsmiDropDown)
        Items.Add(funcTsmiDropDown)
        Items.Add(numpadTsmiDropDown)


        For Each otherKey In otherKeys
            Items.Add(otherKey)
        Next


    End Sub

    ''' <summary>
    ''' Must run before AddKeyItems, which fills and adds these submenus. Their localized captions
    ''' are never looked up, because items with drop-downs get no Click handler.
    ''' </summary>
    Private Sub InitVars()
        If MainForm.enVersion Then
            letterTsmiDropDown = New ToolStripMenuItem("Letter Keys")
            numTsmiDropDown = New ToolStripMenuItem("Number Keys")
            funcTsmiDropDown = New ToolStripMenuItem("Function Keys")
            numpadTsmiDropDown = New ToolStripMenuItem("NumPad Keys")
        Else
            letterTsmiDropDown = New ToolStripMenuItem("字母键")
            numTsmiDropDown = New ToolStripMenuItem("数字键")
            funcTsmiDropDown = New ToolStripMenuItem("功能键")
            numpadTsmiDropDown = New ToolStripMenuItem("NumPad 键")
        End If
    End Sub

    Private Sub InitProps()
        BackColor = Color.FromArgb(mf.CmsColor)
    End Sub

    ''' <summary>
    ''' Every top-level item gets the MouseDown flag handler, and separators stop there. Modifier
    ''' items react to CheckedChanged rather than Click so the handler sees the state after the
    ''' toggle. Plain key items react to Click, and submenu parents get neither, leaving input to
    ''' their children.
    ''' </summary>
    Private Sub AddHandler4Items()
        For Each item As ToolStripItem In Items
            AddHandler item.MouseDown, AddressOf ContextMenuStripSCkeys_MouseDownOnItem

            If TypeOf item Is ToolStripSeparator Then
                Continue For

            End If

            Dim tsmi = CType(item, ToolStripMenuItem)
            If tsmi Is _itemCtrl OrElse tsmi Is _itemShift OrElse tsmi Is _itemAlt OrElse tsmi Is _itemWin Then
                AddHandler tsmi.CheckedChanged, AddressOf ContextMenuStripSCkeys_SCkeyInputting
                Continue For

            End If

            If tsmi.HasDropDownItems = False Then
                AddHandler tsmi.Click, AddressOf ContextMenuStripSCkeys_SCkeyInputting
            End If

        Next

        ' Each submenu gets its own Closing handler so a click inside it keeps it open, just as a
        ' click on the main strip does.
        AddHandler letterTsmiDropDown.DropDown.Closing, AddressOf TsmiDropDown_Closing
        For Each letterTsmi As ToolStripMenuItem In letterTsmiDropDown.DropDownItems
            AddHandler letterTsmi.MouseDown, AddressOf ContextMenuStripSCkeys_MouseDownOnItem
            AddHandler letterTsmi.Click, AddressOf ContextMenuStripSCkeys_SCkeyInputting
        Next

        AddHandler numTsmiDropDown.DropDown.Closing, AddressOf TsmiDropDown_Closing
        For Each numTsmi As ToolStripMenuItem In numTsmiDropDown.DropDownItems
            AddHandler numTsmi.MouseDown, AddressOf ContextMenuStripSCkeys_MouseDownOnItem
            AddHandler numTsmi.Click, AddressOf ContextMenuStripSCkeys_SCkeyInputting
        Next

        AddHandler funcTsmiDropDown.DropDown.Closing, AddressOf TsmiDropDown_Closing
        For Each funcTsmi As ToolStripMenuItem In funcTsmiDropDown.DropDownItems
            AddHandler funcTsmi.MouseDown, AddressOf ContextMenuStripSCkeys_MouseDownOnItem
            AddHandler funcTsmi.Click, AddressOf ContextMenuStripSCkeys_SCkeyInputting
        Next

        AddHandler numpadTsmiDropDown.DropDown.Closing, AddressOf TsmiDropDown_Closing
        For Each numpadTsmi As ToolStripMenuItem In numpadTsmiDropDown.DropDownItems
            AddHandler numpadTsmi.MouseDown, AddressOf ContextMenuStripSCkeys_MouseDownOnItem
            AddHandler numpadTsmi.Click, AddressOf ContextMenuStripSCkeys_SCkeyInputting
        Next
    End Sub

    Friend Sub InitializeComponent()
        InitVars()
        InitProps()
        AddModifierItems()
        AddSeparatorItem()
        AddKeyItems()
        AddHandler4Items()
    End Sub

    ''' <summary>
    ''' The sender must be a ToolStripMenuItem; its caption alone decides which key is meant.
    ''' </summary>
    Private Sub ContextMenuStripSCkeys_SCkeyInputting(sender As Object, e As EventArgs)
        Dim thisTsmi = CType(sender, ToolStripMenuItem)
        ' The flag stays True for the four modifier captions and is set False for every other key,
        ' so the True branch below handles modifiers.
        Dim isNonModifierKey = True

        Dim currUsedKey As Keys
        If thisTsmi.Text = "Ctrl" Then
            currUsedKey = Keys.ControlKey
        ElseIf thisTsmi.Text = "Shift" Then
            currUsedKey = Keys.ShiftKey
        ElseIf thisTsmi.Text = "Alt" Then
            currUsedKey = Keys.Menu
        ElseIf thisTsmi.Text = "Win" Then
            currUsedKey = Keys.LWin
        Else '不是修饰键
            ' First throws if no entry of mf.dicKeyCode has this caption as its value; for a
            ' caption such as "F5", the entry whose value is "F5" supplies the Keys code.
            currUsedKey = mf.dicKeyCode.First(Function(x) x.Value = thisTsmi.Text).Key
            isNonModifierKey = False
        End If

        ' The current marks go along with every key so the text box receives the full modifier
        ' state, including a mark that was just toggled.
        Dim isCtrl As Boolean = IIf(_itemCtrl.Checked, True, False)
        Dim isShift As Boolean = IIf(_itemShift.Checked, True, False)
        Dim isAlt As Boolean = IIf(_itemAlt.Checked, True, False)
        Dim isWin As Boolean = IIf(_itemWin.Checked, True, False)

        With AttachedTextBoxSCkeys
            If isNonModifierKey Then
                ' A modifier that became checked is sent as a key-down of that modifier; one that
                ' became unchecked is sent as a key-up.
                If thisTsmi.Checked Then
                    '按键处于可输入状态，按下按键
                    .DoingSCkeyInputting4KeyDown(currUsedKey, isCtrl, isShift, isAlt, isWin, True)
                Else
                    '按键处于不可输入状态，弹起按键
                    .DoingSCkeyInputting4KeyUp(isCtrl, isShift, isAlt, isWin, True)
                End If

            Else
                '首先暂时禁用所有修饰符菜单项，因为修饰键已经完成输入，
                DisableModifierItems()
                ' After the modifiers are locked, the ordinary key is sent as a key-down with the
                ' current marks, then the text box's modifierKey is cleared.
                .DoingSCkeyInputting4KeyDown(currUsedKey, isCtrl, isShift, isAlt, isWin, True)
                .modifierKey = ""
            End If

        End With
    End Sub

    ''' <summary>
    ''' Cancels only the first closing after a mouse-down on an item and clears the flag, so the
    ''' following close, such as one from a click elsewhere, proceeds.
    ''' </summary>
    Private Sub TsmiDropDown_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs)

        If mouseDownOnItem Then
            e.Cancel = True
            mouseDownOnItem = False
            Return
        End If


    End Sub

    ''' <summary>
    ''' Same rule as TsmiDropDown_Closing, applied to the main strip; both share the one flag.
    ''' </summary>
    Private Sub ContextMenuStripSCkeys_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles Me.Closing
        If mouseDownOnItem Then
            e.Cancel = True
            mouseDownOnItem = False
            Return
        End If

    End Sub


    Private Sub ContextMenuStripSCkeys_MouseDownOnItem(sender As Object, e As MouseEventArgs)
        mouseDownOnItem = True
    End Sub

    ''' <summary>
    ''' Resyncing here rather than at construction makes the marks reflect the text box's state at
    ''' the moment the menu is shown.
    ''' </summary>
    Private Sub ContextMenuStripSCkeys_Opening(sender As Object, e As CancelEventArgs) Handles Me.Opening
        InitModifierItems()
    End Sub

    Protected Overrides Sub OnClosed(e As ToolStripDropDownClosedEventArgs)
        '用户可能关闭菜单时，会选择之前已经选过的按键，也就是已经被标记过的菜单项目，比如Ctrl+Alt，用户只勾选Alt，并且点击外部关闭菜单，此时需要
        '重新取消Ctrl的选中状态
        If AttachedTextBoxSCkeys.scValid = False Then
            ' Each uncheck raises CheckedChanged and so sends a key-up for that modifier to the
            ' text box before the base close runs.
            If _itemAlt.Checked Then _itemAlt.Checked = False
            If _itemShift.Checked Then _itemShift.Checked = False
            If _itemCtrl.Checked Then _itemCtrl.Checked = False
            If _itemWin.Checked Then _itemWin.Checked = False
        End If
        MyBase.OnClosed(e)
    End Sub


End Class
