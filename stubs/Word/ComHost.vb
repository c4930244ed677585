' Word stand-in: loads the COM add-in WordAddIn_TAD.Connect and shows its ribbon XML as plain buttons and menus.
Imports System.Reflection
Imports Microsoft.Office.Core
Imports Microsoft.Win32

Public Class HostRibbonControl
    Implements IRibbonControl

    Public Sub New(id As String)
        Me.Id = id
    End Sub

    Public ReadOnly Property Id As String Implements IRibbonControl.Id
End Class

''' <summary>The IRibbonUI an add-in gets: Invalidate / InvalidateControl make the host ask the callbacks again.</summary>
Public Class HostRibbonUI
    Implements IRibbonUI
    Private ReadOnly onInvalidate As Action(Of String)

    Public Sub New(onInvalidate As Action(Of String))
        Me.onInvalidate = onInvalidate
    End Sub

    Public Sub Invalidate() Implements IRibbonUI.Invalidate
        onInvalidate(Nothing)
    End Sub

    Public Sub InvalidateControl(ControlID As String) Implements IRibbonUI.InvalidateControl
        onInvalidate(ControlID)
    End Sub
End Class

Public Class ComHost
    Implements IHostedAddIn
    Public Const ProgId As String = "WordAddIn_TAD.Connect"
    Private ReadOnly form As HostForm
    Private addin As Object
    Private ext As Extensibility.IDTExtensibility2
    Private ReadOnly nodes As New Dictionary(Of String, List(Of Node))
    Private ReadOnly dirty As New HashSet(Of String)
    Private dirtyAll, scheduled, loaded As Boolean

    Private Class Node
        Public El As XElement
        Public Ctrl As HostRibbonControl
        Public Item As ToolStripItem
        Public Pressed As Boolean
        Public Children As New List(Of Node)

        Public ReadOnly Property Kind As String
            Get
                Return El.Name.LocalName
            End Get
        End Property
    End Class

    Public Sub New(form As HostForm)
        Me.form = form
    End Sub

    ''' <summary>What the installer writes: the key Connect reads its install folder from (AddinUrl, two levels above the add-in).</summary>
    Public Shared Sub WriteAddinKey()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Using k = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\Word\Addins\" & ProgId)
            k.SetValue("AddinUrl", "file:///" & dir & "/WordRibbon/WordAddIn_TAD.dll")
        End Using
    End Sub

    Public Sub Start() Implements IHostedAddIn.Start
        WriteAddinKey()
        Dim asm = Assembly.LoadFrom(HostForm.Beside("WordAddIn_TAD.dll"))
        addin = Activator.CreateInstance(asm.GetType(ProgId, True))
        ext = DirectCast(addin, Extensibility.IDTExtensibility2)
        Dim custom As Array = New Object() {}
        ext.OnConnection(form.App, Extensibility.ext_ConnectMode.ext_cm_Startup, addin, custom)
        Dim root = XDocument.Parse(DirectCast(addin, IRibbonExtensibility).GetCustomUI("Microsoft.Word.Document")).Root
        For Each tabEl In root.Descendants.Where(Function(x) x.Name.LocalName = "tab")
            Dim panel = form.AddTab(If(Attr(tabEl, "label"), Attr(tabEl, "id")))
            For Each grp In tabEl.Elements.Where(Function(x) x.Name.LocalName = "group")
                Dim strip = form.AddGroup(panel, If(Attr(grp, "label"), Attr(grp, "id")))
                For Each c In grp.Elements
                    Add(strip.Items, c, False, Nothing)
                Next
            Next
        Next
        Dim onLoad = Attr(root, "onLoad")
        If onLoad IsNot Nothing Then
            form.RunCommand(onLoad, Sub() CallBack(onLoad, New HostRibbonUI(AddressOf MarkDirty)))
        End If
        ext.OnAddInsUpdate(custom)
        ext.OnStartupComplete(custom)
        loaded = True
        For Each l In nodes.Values.ToList
            l.ForEach(AddressOf Refresh)
        Next
    End Sub

    Public Sub [Stop]() Implements IHostedAddIn.Stop
        If ext Is Nothing Then Return
        Dim custom As Array = New Object() {}
        ext.OnBeginShutdown(custom)
        ext.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, custom)
    End Sub

    Private Shared Function Attr(el As XElement, name As String) As String
        Dim a = el.Attribute(name)
        Return If(a Is Nothing, Nothing, a.Value)
    End Function

    Private Function Register(el As XElement, item As ToolStripItem, owner As Node) As Node
        Dim id = Attr(el, "id")
        Dim n As New Node With {.El = el, .Item = item, .Ctrl = New HostRibbonControl(id)}
        If Not nodes.ContainsKey(id) Then nodes(id) = New List(Of Node)
        nodes(id).Add(n)
        If owner IsNot Nothing Then owner.Children.Add(n)
        If item.Tag Is Nothing Then item.Tag = n
        item.Text = If(Attr(el, "label"), id)
        If loaded Then Refresh(n)
        Return n
    End Function

    ''' <summary>One control of the XML into a tool strip (inMenu False) or a drop-down menu.</summary>
    Private Sub Add(items As ToolStripItemCollection, el As XElement, inMenu As Boolean, owner As Node)
        Dim kind = el.Name.LocalName
        ' Kinds not listed here, such as checkBox, editBox, comboBox, dropDown, labelControl, box,
        ' buttonGroup or a group-level separator, have no case, so they never reach the strip,
        ' though Office shows them in the ribbon.
        Select Case kind
            Case "button", "toggleButton"
                Dim item As ToolStripItem = If(inMenu, New ToolStripMenuItem, CType(New ToolStripButton, ToolStripItem))
                Dim n = Register(el, item, owner)
                AddHandler item.Click, Sub() Act(n, Nothing, 0)
                items.Add(item)
            Case "splitButton"
                Dim inner = el.Elements.FirstOrDefault(Function(x) x.Name.LocalName.EndsWith("utton"))
                Dim menu = el.Elements.FirstOrDefault(Function(x) x.Name.LocalName = "menu")
                Dim dd As New ToolStripSplitButton
                Dim n = Register(el, dd, owner)
                If inner IsNot Nothing Then
                    Dim b = Register(inner, dd, n)
                    AddHandler dd.ButtonClick, Sub() Act(b, Nothing, 0)
                End If
                If menu IsNot Nothing Then
                    For Each c In menu.Elements
                        Add(dd.DropDownItems, c, True, n)
                    Next
                End If
                items.Add(dd)
            Case "menu", "dynamicMenu", "gallery"
                Dim dd As ToolStripDropDownItem = If(inMenu, New ToolStripMenuItem, CType(New ToolStripDropDownButton, ToolStripDropDownItem))
                Dim n = Register(el, dd, owner)
                Dim i = 0
                For Each c In el.Elements
                    If c.Name.LocalName = "item" Then
                        Dim idx = i, itemId = Attr(c, "id")
                        dd.DropDownItems.Add(New ToolStripMenuItem(If(Attr(c, "label"), itemId), Nothing, Sub() Act(n, itemId, idx)))
                        i += 1
                    Else
                        Add(dd.DropDownItems, c, True, n)
                    End If
                Next
                If kind = "dynamicMenu" Then
                    dd.DropDownItems.Add("…")
                    ' The stub calls getContent every time the menu drops down. Office keeps the
                    ' content it got until the control is invalidated, unless
                    ' invalidateContentOnDrop is true.
                    AddHandler dd.DropDownOpening, Sub() LoadDynamic(n)
                End If
                items.Add(dd)
            Case "menuSeparator"
                items.Add(New ToolStripSeparator)
            Case "dialogBoxLauncher"
                For Each c In el.Elements
                    Add(items, c, inMenu, owner)
                    items(items.Count - 1).Text = "↘ " & If(Attr(c, "screentip"), "")
                Next
        End Select
    End Sub

    Private Sub Unregister(n As Node)
        For Each c In n.Children
            Unregister(c)
            nodes(c.Ctrl.Id).Remove(c)
        Next
        n.Children.Clear()
    End Sub

    ''' <summary>A dynamic menu asks getContent each time it opens.</summary>
    Private Sub LoadDynamic(n As Node)
        Dim get0 = Attr(n.El, "getContent")
        If get0 Is Nothing Then Return
        Dim dd = DirectCast(n.Item, ToolStripDropDownItem)
        Dim xml As String = Nothing
        Try
            xml = TryCast(CallBack(get0, n.Ctrl), String)
        Catch ex As Exception
            form.Log(get0 & "(" & n.Ctrl.Id & "): " & If(ex.InnerException, ex).Message)
        End Try
        Unregister(n)
        dd.DropDownItems.Clear()
        If Not String.IsNullOrEmpty(xml) Then
            For Each c In XElement.Parse(xml).Elements
                Add(dd.DropDownItems, c, True, n)
            Next
        End If
        If dd.DropDownItems.Count = 0 Then dd.DropDownItems.Add("（空）").Enabled = False
        Flush()
    End Sub

    Private Function CallBack(name As String, ParamArray args As Object()) As Object
        Dim m = addin.GetType.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).
            Where(Function(x) x.Name = name AndAlso x.GetParameters.Length <= args.Length).
            OrderByDescending(Function(x) x.GetParameters.Length).FirstOrDefault
        If m Is Nothing Then
            form.Log("没有回调 " & name)
            Return Nothing
        End If
        Return m.Invoke(addin, args.Take(m.GetParameters.Length).ToArray)
    End Function

    ''' <summary>A get* callback's answer, or the static attribute, or Nothing when the XML gives neither.</summary>
    Private Function Ask(n As Node, attrName As String) As Object
        Dim v = Attr(n.El, attrName)
        If v IsNot Nothing Then Return v
        Dim cb = Attr(n.El, "get" & Char.ToUpper(attrName(0)) & attrName.Substring(1))
        If cb Is Nothing Then Return Nothing
        Try
            Return CallBack(cb, n.Ctrl)
        Catch ex As Exception
            form.Log(cb & "(" & n.Ctrl.Id & "): " & If(ex.InnerException, ex).Message)
            Return Nothing
        End Try
    End Function

    ' The control whose callbacks are being asked: its own InvalidateControl from inside them
    ' (sbTblSwitch1's getPressed does that) needs no second asking.
    Private refreshingId As String

    Private Sub Refresh(n As Node)
        refreshingId = n.Ctrl.Id
        Try
            RefreshItem(n)
        Finally
            refreshingId = Nothing
        End Try
    End Sub

    Private Sub RefreshItem(n As Node)
        Dim t = n.Item
        Dim lbl = Ask(n, "label")
        If lbl IsNot Nothing Then t.Text = CStr(lbl)
        Dim img = TryCast(Ask(n, "image"), Image)
        If img IsNot Nothing Then
            t.Image = HostForm.Scaled(img)
            t.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End If
        Dim tip = String.Join(vbLf, {Ask(n, "screentip"), Ask(n, "supertip")}.Where(Function(x) x IsNot Nothing AndAlso CStr(x) <> ""))
        If tip <> "" Then t.ToolTipText = tip
        Dim en = Ask(n, "enabled")
        If en IsNot Nothing Then t.Enabled = CBool(en)
        Dim vis = Ask(n, "visible")
        If vis IsNot Nothing Then t.Visible = CBool(vis)
        Dim pr = Ask(n, "pressed")
        If pr IsNot Nothing Then n.Pressed = CBool(pr)
        If n.Kind = "toggleButton" Then
            If TypeOf t Is ToolStripButton Then DirectCast(t, ToolStripButton).Checked = n.Pressed
            If TypeOf t Is ToolStripMenuItem Then DirectCast(t, ToolStripMenuItem).Checked = n.Pressed
            If TypeOf t Is ToolStripSplitButton Then t.BackColor = If(n.Pressed, Color.LightSteelBlue, SystemColors.Control)
        End If
    End Sub

    Private Sub MarkDirty(id As String)
        If id IsNot Nothing AndAlso id = refreshingId Then Return
        If id Is Nothing Then dirtyAll = True Else dirty.Add(id)
        If scheduled OrElse Not form.IsHandleCreated Then Return
        scheduled = True
        form.BeginInvoke(New Action(AddressOf Flush))
    End Sub

    Private Sub Flush()
        scheduled = False
        If Not loaded Then Return
        Dim ids = If(dirtyAll, nodes.Keys.ToList, dirty.ToList)
        dirtyAll = False
        dirty.Clear()
        For Each id In ids
            Dim l As List(Of Node) = Nothing
            If nodes.TryGetValue(id, l) Then l.ToList.ForEach(AddressOf Refresh)
        Next
    End Sub

    Public Sub Sync() Implements IHostedAddIn.Sync
        Flush()
    End Sub

    ''' <summary>onAction: a toggle passes its new state, a gallery the chosen item's id and index.</summary>
    Private Sub Act(n As Node, itemId As String, index As Integer)
        Dim cb = Attr(n.El, "onAction")
        If cb Is Nothing Then Return
        form.RunCommand(cb & "(" & n.Ctrl.Id & ")",
                        Sub()
                            Select Case n.Kind
                                Case "toggleButton"
                                    n.Pressed = Not n.Pressed
                                    CallBack(cb, n.Ctrl, n.Pressed)
                                Case "gallery"
                                    CallBack(cb, n.Ctrl, itemId, index)
                                Case Else
                                    CallBack(cb, n.Ctrl)
                            End Select
                        End Sub)
    End Sub

    Public Function Click(id As String) As Boolean Implements IHostedAddIn.Click
        Dim find = Function() If(nodes.ContainsKey(id), nodes(id).FirstOrDefault(Function(x) Attr(x.El, "onAction") IsNot Nothing), Nothing)
        Dim n = find()
        If n Is Nothing Then
            For Each d In nodes.Values.SelectMany(Function(x) x).Where(Function(x) x.Kind = "dynamicMenu").ToList
                LoadDynamic(d)
            Next
            n = find()
        End If
        If n Is Nothing Then Return False
        If Not n.Item.Enabled Then
            form.Log("控件不可用: " & id)
            Return True
        End If
        Dim first = n.El.Elements.FirstOrDefault(Function(x) x.Name.LocalName = "item")
        Act(n, If(first Is Nothing, Nothing, Attr(first, "id")), 0)
        Return True
    End Function
End Class
