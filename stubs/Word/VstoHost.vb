' Word stand-in: loads the VSTO add-in (ThisAddIn, Globals, Ribbon1) and shows its ribbons as plain buttons and menus.
Imports System.Reflection
Imports Microsoft.Office.Tools.Ribbon

Public Class VstoHost
    Implements IHostedAddIn
    Private ReadOnly form As HostForm
    Private addin As Object
    Private ribbons As RibbonBase() = {}

    Public Sub New(form As HostForm)
        Me.form = form
    End Sub

    ''' <summary>What VSTO does: Globals set, ThisAddIn's start-up, the ribbons created and loaded.</summary>
    Public Sub Start() Implements IHostedAddIn.Start
        Dim asm = Assembly.LoadFrom(HostForm.Beside("WordAddIn_TAD_Vsto.dll"))
        Dim t = asm.GetType("WordAddIn_TAD.ThisAddIn", True)
        Dim factory As New Microsoft.Office.Tools.Word.ApplicationFactory
        addin = t.GetConstructor({GetType(Microsoft.Office.Tools.Word.ApplicationFactory), GetType(Word.Application)}).Invoke({factory, form.App})
        CallAddIn("OnStartup")
        ribbons = DirectCast(CallAddIn("CreateRibbonObjects"), RibbonBase())
        Dim ui As New HostRibbonUI(Sub(id) Sync())
        For Each r In ribbons
            form.RunCommand("Load", Sub() r.PerformLoad(ui))
            Build(r)
        Next
        Sync()
    End Sub

    Private Function CallAddIn(name As String) As Object
        Return addin.GetType.GetMethod(name).Invoke(addin, Nothing)
    End Function

    Public Sub [Stop]() Implements IHostedAddIn.Stop
        If addin Is Nothing Then Return
        CallAddIn("OnShutdown")
    End Sub

    Private Sub Build(r As RibbonBase)
        For Each rt In r.Tabs
            ' Every unlabelled tab that names a built-in Office tab gets the Add-ins caption. Real
            ' Office puts such groups on the named built-in tab, such as Home.
            Dim panel = form.AddTab(If(String.IsNullOrEmpty(rt.Label), If(rt.ControlId.ControlIdType = RibbonControlIdType.Office, "加载项", rt.Name), rt.Label))
            For Each grp In rt.Groups
                Dim strip = form.AddGroup(panel, If(grp.Label, grp.Name))
                strip.Tag = grp
                For Each c In grp.Items
                    Add(strip.Items, c, False)
                Next
                If grp.DialogLauncher IsNot Nothing Then
                    Dim g = grp
                    Dim b As New ToolStripButton("↘") With {.Tag = grp.DialogLauncher}
                    AddHandler b.Click, Sub() form.RunCommand(g.Name, Sub() g.PerformDialogLauncherClick())
                    strip.Items.Add(b)
                End If
            Next
        Next
    End Sub

    Private Shared Function ChildrenOf(c As RibbonControl) As IEnumerable(Of RibbonControl)
        If TypeOf c Is RibbonSplitButton Then Return DirectCast(c, RibbonSplitButton).Items
        If TypeOf c Is RibbonMenu Then Return DirectCast(c, RibbonMenu).Items
        If TypeOf c Is RibbonGallery Then Return DirectCast(c, RibbonGallery).Items
        If TypeOf c Is RibbonGroup Then Return DirectCast(c, RibbonGroup).Items
        Return {}
    End Function

    Private Sub Add(items As ToolStripItemCollection, c As RibbonControl, inMenu As Boolean)
        If TypeOf c Is RibbonSeparator Then
            items.Add(New ToolStripSeparator With {.Tag = c})
        ElseIf TypeOf c Is RibbonSplitButton Then
            Dim sb = DirectCast(c, RibbonSplitButton)
            Dim dd As New ToolStripSplitButton With {.Tag = c}
            AddHandler dd.ButtonClick, Sub() form.RunCommand(c.Name, AddressOf sb.PerformClick)
            For Each x In sb.Items
                Add(dd.DropDownItems, x, True)
            Next
            items.Add(dd)
        ElseIf TypeOf c Is RibbonMenu OrElse TypeOf c Is RibbonGallery Then
            Dim dd As ToolStripDropDownItem = If(inMenu, New ToolStripMenuItem, CType(New ToolStripDropDownButton, ToolStripDropDownItem))
            dd.Tag = c
            dd.DropDownItems.Add("…")
            AddHandler dd.DropDownOpening, Sub() Fill(dd, c)
            items.Add(dd)
        Else
            Dim item As ToolStripItem = If(inMenu, New ToolStripMenuItem, CType(New ToolStripButton, ToolStripItem))
            item.Tag = c
            AddHandler item.Click, Sub() form.RunCommand(c.Name, Sub() Perform(c))
            items.Add(item)
        End If
    End Sub

    ''' <summary>A menu or gallery lists its items as they are when it opens; a dynamic one raises ItemsLoading first.</summary>
    Private Sub Fill(dd As ToolStripDropDownItem, c As RibbonControl)
        Dim m = TryCast(c, RibbonMenu)
        If m IsNot Nothing AndAlso m.Dynamic Then form.RunCommand(c.Name, AddressOf m.PerformItemsLoading)
        Dim g = TryCast(c, RibbonGallery)
        If g IsNot Nothing Then form.RunCommand(c.Name, AddressOf g.PerformItemsLoading)
        dd.DropDownItems.Clear()
        If g IsNot Nothing Then
            For i = 0 To g.Items.Count - 1
                Dim item = g.Items(i)
                Dim mi As New ToolStripMenuItem With {.Tag = item}
                AddHandler mi.Click, Sub() form.RunCommand(g.Name, Sub() Choose(g, item))
                dd.DropDownItems.Add(mi)
            Next
        Else
            For Each x In m.Items
                Add(dd.DropDownItems, x, True)
            Next
        End If
        If dd.DropDownItems.Count = 0 Then dd.DropDownItems.Add("（空）").Enabled = False
        Sync()
    End Sub

    Private Shared Sub Choose(g As RibbonGallery, item As RibbonDropDownItem)
        g.SelectedItem = item
        g.PerformClick()
    End Sub

    Private Shared Sub Perform(c As RibbonControl)
        Dim m = c.GetType.GetMethod("PerformClick")
        If m IsNot Nothing Then m.Invoke(c, Nothing)
    End Sub

    ''' <summary>Each shown item takes its control's label, image, tip, state again.</summary>
    Public Sub Sync() Implements IHostedAddIn.Sync
        ' Shown items change only when this runs. In real Office, a control's new label, image or
        ' state appears as soon as the add-in sets it.
        For Each page As TabPage In form.Tabs.TabPages
            For Each strip As ToolStrip In page.Controls(0).Controls
                Dim grp = TryCast(strip.Tag, RibbonGroup)
                If grp IsNot Nothing Then strip.Visible = grp.Visible
            Next
        Next
        For Each t In form.AllItems.ToList
            Dim c = TryCast(t.Tag, RibbonControl)
            If c Is Nothing OrElse TypeOf c Is RibbonSeparator Then Continue For
            If TypeOf c Is RibbonDialogLauncher Then
                t.ToolTipText = c.ScreenTip
                Continue For
            End If
            t.Text = If(String.IsNullOrEmpty(c.Label), c.Name, c.Label)
            t.Enabled = c.Enabled
            t.Visible = c.Visible
            t.ToolTipText = String.Join(vbLf, {c.ScreenTip, c.SuperTip}.Where(Function(x) Not String.IsNullOrEmpty(x)))
            If c.Image IsNot Nothing AndAlso (c.ShowImage OrElse c.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge) Then
                t.Image = HostForm.Scaled(c.Image)
                t.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End If
            Dim sb = TryCast(c, RibbonSplitButton)
            If sb IsNot Nothing AndAlso sb.ButtonType = RibbonButtonType.ToggleButton Then
                t.BackColor = If(sb.Checked, Color.LightSteelBlue, SystemColors.Control)
            End If
        Next
    End Sub

    ''' <summary>The control of that name anywhere in the ribbons (a group's name raises its dialog launcher).</summary>
    Public Function Click(id As String) As Boolean Implements IHostedAddIn.Click
        Dim found As RibbonControl = Nothing
        For pass = 0 To 1
            For Each r In ribbons
                For Each grp In r.Tabs.SelectMany(Function(x) x.Groups)
                    found = If(found, Find(grp, id, pass = 1))
                Next
            Next
            If found IsNot Nothing Then Exit For
        Next
        If found Is Nothing Then Return False
        If Not found.Enabled Then
            form.Log("控件不可用: " & id)
            Return True
        End If
        Dim g = TryCast(found, RibbonGroup)
        If g IsNot Nothing Then
            form.RunCommand(id, AddressOf g.PerformDialogLauncherClick)
        ElseIf TypeOf found Is RibbonGallery Then
            Dim gal = DirectCast(found, RibbonGallery)
            ' Clicking a gallery by name selects its first item. In real Office, a gallery's click
            ' follows a user's choice of item.
            If gal.Items.Count > 0 Then form.RunCommand(id, Sub() Choose(gal, gal.Items(0)))
        Else
            form.RunCommand(id, Sub() Perform(found))
        End If
        Return True
    End Function

    Private Function Find(c As RibbonControl, id As String, loadDynamic As Boolean) As RibbonControl
        If c.Name = id Then Return c
        Dim m = TryCast(c, RibbonMenu)
        If loadDynamic AndAlso m IsNot Nothing AndAlso m.Dynamic Then form.RunCommand(c.Name, AddressOf m.PerformItemsLoading)
        For Each x In ChildrenOf(c).ToList
            Dim f = Find(x, id, loadDynamic)
            If f IsNot Nothing Then
                ' A user opens a dynamic menu before clicking in it: its ItemsLoading runs first.
                If Not loadDynamic AndAlso m IsNot Nothing AndAlso m.Dynamic Then form.RunCommand(c.Name, AddressOf m.PerformItemsLoading)
                Return f
            End If
        Next
        Return Nothing
    End Function
End Class
