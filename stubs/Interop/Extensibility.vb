' Stand-in declaration of an outside library: the add-in connection interface (Extensibility) that Connect.cs implements.

Imports System.Runtime.InteropServices

Namespace Global.Extensibility

    <ComImport(), Guid("B65AD801-ABAF-11D0-BB8B-00A0C90F2744")>
    Public Interface IDTExtensibility2
        Sub OnConnection(Application As Object, ConnectMode As ext_ConnectMode, AddInInst As Object, ByRef custom As Array)
        Sub OnDisconnection(RemoveMode As ext_DisconnectMode, ByRef custom As Array)
        Sub OnAddInsUpdate(ByRef custom As Array)
        Sub OnStartupComplete(ByRef custom As Array)
        Sub OnBeginShutdown(ByRef custom As Array)
    End Interface

    Public Enum ext_ConnectMode
        ext_cm_AfterStartup = 0
        ext_cm_Startup = 1
        ext_cm_External = 2
        ext_cm_CommandLine = 3
        ext_cm_Solution = 4
        ext_cm_UISetup = 5
    End Enum

    Public Enum ext_DisconnectMode
        ext_dm_HostShutdown = 0
        ext_dm_UserClosed = 1
        ext_dm_UISetupComplete = 2
        ext_dm_SolutionClosed = 3
    End Enum

End Namespace
