Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports ThesesAssistDrawer
Imports ThesesAssistDrawer.ModTypeDef
Imports Xunit
Imports TadStrings = ThesesAssistDrawer.My.Resources.TadStrings

''' <summary>
''' The licence gate against the stand-in server (stubs/Server), which refuses every check.
''' </summary>
Public Class LicenceTests
    Implements IDisposable

    ''' <summary>
    ''' PurchSN is stored and sent to the purchase check, and TrialSN is sent to the trial check.
    ''' </summary>
    Private Const PurchSN As String = "0A1B2C-3D4E5F-6G7H8I-9J0K1L-2M3N4O"
    Private Const TrialSN As String = "T1A2B-3C4D5-6E7F8-9G0H1-2I3J4"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own temporary folder,
    ''' which Dispose deletes.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "tad_licence_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly server As TadServer.StandInServer
    Private ReadOnly mf As MainForm

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' Binding to port 0 lets the system pick a free loopback port. The port is read, then the
        ' listener is stopped so the server can take that port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        server = New TadServer.StandInServer(port, dir)
        server.Start()
        mf = New MainForm()
        mf.mruDir = dir
        ' urlHome2 is Shared, so it is set on the type and every MainForm then talks to this local
        ' server.
        MainForm.urlHome2 = "http://127.0.0.1:" & port
    End Sub

    ''' <summary>
    ''' The XML is built with the given serial, written encrypted to mru_tad.xdat in the folder, and
    ''' reopened through Mru. FnSBW starts at 1.
    ''' </summary>
    Private Sub UseStore(ByVal serialNumber As String)
        Dim xml = <mru><SerialNumber><%= serialNumber %></SerialNumber><Miscellaneous>1</Miscellaneous>
                      <FnSBW>1</FnSBW><FnSBX>1</FnSBX><SuppressTrialNotify>False</SuppressTrialNotify>
                      <PurchPeriod>0</PurchPeriod><RegTime/><EmailRC/><EmailTC/></mru>
        Dim p As String = Path.Combine(dir, "mru_tad.xdat")
        File.WriteAllText(p, RijndaelSimple.Encrypt(xml.ToString, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", 1, "IV_PLACEHOLDER16", 256))
        mf.mruObj = New Mru(p, 10)
    End Sub

    <Fact>
    Public Sub FreshMachineIsUnregisteredAndMayUseTheFreeFunctions()
        ' Both pattern checks fail for the X serial. Registration produces no messages, sends no
        ' request, and leaves the ribbon allowed with the unregistered flag set.
        UseStore("XXXXX-XXXXX-XXXXX-XXXXX-XXXXX")
        Assert.False(mf.ChkPattern4PurchSN("XXXXX-XXXXX-XXXXX-XXXXX-XXXXX"))
        Assert.False(mf.ChkPattern4TrialSN("XXXXX-XXXXX-XXXXX-XXXXX-XXXXX"))
        Assert.Empty(RunJob(AddressOf mf.RegTryAddin))
        Assert.True(mf.ribbonUseAllowed)
        Assert.False(mf.Registered OrElse mf.TryIt OrElse mf.RegWhileTryIt)
        Assert.True(mf.bUnreged)
        Assert.Equal(0, server.Requests)
    End Sub

    <Fact>
    Public Sub ServerRefusesPurchaseAndTrialSerials()
        UseStore("XXXXX-XXXXX-XXXXX-XXXXX-XXXXX")
        ' Each check makes one request, so the count reaches 2 after both are refused.
        Assert.False(mf.CheckData4Purch(PurchSN, "S", "T", "1", mf.xmlCt))
        Assert.True(mf.chkDataRefused)
        Assert.False(mf.CheckData4Trial(TrialSN, "T", "1"))
        Assert.True(mf.chkDataRefused)
        Assert.Equal(2, server.Requests)
        ' After the refusals the stored FnSBW value changes from "1" to "l".
        Assert.Equal("l", mf.mruObj.mruXElem.Element("FnSBW").Value)
    End Sub

    <Fact>
    Public Sub StoredSerialIsRefusedAndTheNextStartIsBlocked()
        UseStore(PurchSN)
        ' The first run reports a purchase check failure but keeps the ribbon allowed.
        Dim msgs = RunJob(AddressOf mf.RegTryAddin)
        Assert.True(msgs.Any(Function(m) m.Contains(TadStrings.msg4ChkData4PurchFailNormal)), String.Join("|", msgs))
        Assert.False(mf.Registered OrElse mf.TryIt OrElse mf.RegWhileTryIt)
        Assert.True(mf.ribbonUseAllowed)

        ' The second run uses the same form and store, so what the first refusal left decides it.
        ' It reports the other message and blocks the ribbon.
        msgs = RunJob(AddressOf mf.RegTryAddin)
        Assert.True(msgs.Any(Function(m) m.Contains(TadStrings.msg4PieryDectected)), String.Join("|", msgs))
        Assert.False(mf.ribbonUseAllowed)
        Assert.False(mf.Registered OrElse mf.TryIt)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Stop()
        mf.Dispose()
        Directory.Delete(dir, True)
    End Sub
End Class
