Imports System.Reflection
Imports Microsoft.Office.Tools.Ribbon
Imports Office = Microsoft.Office.Core
Imports WordAddIn_TAD
Imports WordStandIn
Imports Xunit

Friend Class TestRibbonUI
    Implements Office.IRibbonUI
    Public ReadOnly Invalidated As New List(Of String)

    Public Sub Invalidate() Implements Office.IRibbonUI.Invalidate
        Invalidated.Add("")
    End Sub

    Public Sub InvalidateControl(ControlID As String) Implements Office.IRibbonUI.InvalidateControl
        Invalidated.Add(ControlID)
    End Sub
End Class

Friend Class TestControl
    Implements Office.IRibbonControl

    Public Sub New(id As String)
        Me.Id = id
    End Sub

    Public ReadOnly Property Id As String Implements Office.IRibbonControl.Id
End Class

''' <summary>
''' The two add-ins loaded the way Word loads them, in the Word stand-in, on a fresh machine: the
''' settings store is made in a temporary folder.
''' </summary>
Friend Module AddinHost
    Public ReadOnly Custom As Array = New Object() {}

    Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", IO.Path.Combine(IO.Path.GetTempPath(), "tad-addin-tests-" & Guid.NewGuid.ToString("N")))
    End Sub

    Function OpenDoc(ParamArray lines As String()) As WdDocument
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        IO.File.WriteAllLines(path, lines)
        Return CType(WdApplication.Current.Documents.Open(CObj(path)), WdDocument)
    End Function

    Public ReadOnly Thesis As String() = {"[标题 1]绪论", "本文研究论文排版。", "[标题 2]研究背景", "排版  工作 繁琐。"}

    Function LoadCom(ui As TestRibbonUI) As Connect
        If WdApplication.Current.DocumentList.Count = 0 Then OpenDoc(Thesis)
        Dim c As New Connect
        c.OnConnection(WdApplication.Current, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, Custom)
        c.GetCustomUI("Microsoft.Word.Document")
        c.Ribbon_Load(ui)
        c.OnStartupComplete(Custom)
        Return c
    End Function

    Function EngineOf(c As Connect) As ThesesAssistDrawer.MainForm
        Return CType(GetType(Connect).GetField("mf", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c), ThesesAssistDrawer.MainForm)
    End Function

    ''' <summary>
    ''' Behind the licence gate: what Start add-in runs once the gate allows use.
    ''' </summary>
    Function StartedCom() As Connect
        Dim c = LoadCom(New TestRibbonUI)
        EngineOf(c).PrepareAddin()
        Return c
    End Function

    Sub Click(c As Connect, id As String)
        c.RibbonButton_OnAction(New TestControl(id))
    End Sub

    Function LoadVsto(ByRef addin As ThisAddIn) As Dictionary(Of String, RibbonControl)
        If WdApplication.Current.DocumentList.Count = 0 Then OpenDoc(Thesis)
        addin = New ThisAddIn(New Microsoft.Office.Tools.Word.ApplicationFactory, WdApplication.Current)
        addin.OnStartup()
        Dim r = addin.CreateRibbonObjects()(0)
        r.PerformLoad()
        Dim all As New Dictionary(Of String, RibbonControl)
        For Each t In r.Tabs
            For Each g In t.Groups
                all(g.Name) = g
                AddItems(g.Items, all)
            Next
        Next
        Return all
    End Function

    Private Sub AddItems(items As IEnumerable(Of RibbonControl), all As Dictionary(Of String, RibbonControl))
        For Each c In items
            all(c.Name) = c
            If TypeOf c Is RibbonMenu Then AddItems(CType(c, RibbonMenu).Items, all)
            If TypeOf c Is RibbonSplitButton Then AddItems(CType(c, RibbonSplitButton).Items, all)
        Next
    End Sub
End Module

<Collection("Word stand-in")>
Public Class AddinTests

    <Fact>
    Public Sub ComAddinLoadsItsRibbonAndEveryCallbackExists()
        Dim ui As New TestRibbonUI
        Dim c = LoadCom(ui)
        Assert.NotNull(EngineOf(c))
        Dim xml = XDocument.Parse(c.GetCustomUI("Microsoft.Word.Document"))
        Assert.False(c.RibbonControl_GetEnabled(New TestControl("sbCreateTemplate__btn")))
        Assert.True(c.RibbonControl_GetVisible(New TestControl("rbStartAddin")))
        Dim els = xml.Descendants().ToList()
        EngineOf(c).PrepareAddin()
        For Each dm In xml.Descendants().Where(Function(x) x.Name.LocalName = "dynamicMenu").ToList()
            els.AddRange(XDocument.Parse(c.DynamicMenu_GetContent(New TestControl(dm.@id))).Descendants())
        Next
        Dim callbacks = els.SelectMany(Function(x) x.Attributes()).Where(Function(a) a.Name.LocalName.StartsWith("on") OrElse a.Name.LocalName.StartsWith("get"))
        For Each cb In callbacks.Select(Function(a) a.Value).Distinct()
            Assert.True(GetType(Connect).GetMethod(cb) IsNot Nothing, cb)
        Next
        For Each el In els.Where(Function(x) x.@getLabel IsNot Nothing)
            Assert.False(String.IsNullOrEmpty(c.RibbonControl_GetLabel(New TestControl(el.@id))), el.@id)
        Next
        Assert.NotNull(c.RibbonControl_GetImage(New TestControl("sbTAD__btn")))
        c.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, Custom)
    End Sub

    <Fact>
    Public Sub ComStartAddinRunsTheLicenceGate()
        Dim ui As New TestRibbonUI
        Dim c = LoadCom(ui)
        Click(c, "rbStartAddin")
        Dim mf = EngineOf(c)
        Assert.True(mf.ribbonUseAllowed)
        Assert.True(mf.bUnreged)
        Assert.True(c.RibbonControl_GetEnabled(New TestControl("sbCreateTemplate__btn")))
        Assert.False(c.RibbonControl_GetVisible(New TestControl("rbStartAddin")))
        Assert.Contains("", ui.Invalidated)
    End Sub

    <Fact>
    Public Sub VstoAddinLoadsThenStartAddinRunsTheLicenceGate()
        Dim addin As ThisAddIn = Nothing
        Dim ctl = LoadVsto(addin)
        Assert.All(ctl.Values.Where(Function(x) Not TypeOf x Is RibbonSeparator), Sub(x) Assert.False(String.IsNullOrEmpty(x.Label), x.Name))
        Assert.False(ctl("sbCreateTemplate").Enabled)
        Assert.True(ctl("rbStartAddin").Enabled)
        CType(ctl("rbStartAddin"), RibbonButton).PerformClick()
        Assert.True(addin.mf.ribbonUseAllowed)
        Assert.True(ctl("sbCreateTemplate").Enabled)
        Assert.False(ctl("rbStartAddin").Visible)
        addin.OnShutdown()
    End Sub

End Class
