Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' VB 应用程序框架：启动窗体为 MainForm（抽屉）。命令行参数经 My.Application.CommandLineArgs
    ''' 读取（Word 加载项以参数 AddinWord 启动本程序）；单实例由 MainForm 的命名互斥体保证。
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.ApplicationDefined)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ThesesAssistDrawer.My.MyProject.Forms.MainForm
        End Sub
    End Class

End Namespace
