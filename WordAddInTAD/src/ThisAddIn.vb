Imports System.IO
Imports Word = Microsoft.Office.Interop.Word

Namespace WordAddIn_TAD

    Partial Public Class ThisAddIn

        Public Application As Word.Application
        Public mf As ThesesAssistDrawer.MainForm

        ''' <summary>
        ''' Creates the drawer engine the way Connect.InitAddin does. Its ribbon is a RibbonRefresher:
        ''' the engine's InvalidateControl calls name the COM ribbon's ids, which this ribbon has not.
        ''' </summary>
        Private Sub ThisAddIn_Startup(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Startup
            Try
                Dim dataDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "QuateVia\ThesesAssistDrawer", "6.9.1.0")
                mf = New ThesesAssistDrawer.MainForm(GetTADdir(), dataDir, False, Application, New RibbonRefresher)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        Private Sub ThisAddIn_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
            mf.DisposeAddin()
            mf.Dispose()
        End Sub

        ''' <summary>
        ''' The install folder: the add-in lies in its WordRibbon sub-folder. The VSTO add-in has no
        ''' AddinUrl registry value, so its own file is the way there (CodeBase, not a shadow copy).
        ''' </summary>
        Friend Function GetTADdir() As String
            Dim dll As String = New Uri(GetType(ThisAddIn).Assembly.CodeBase).LocalPath
            Return Path.GetDirectoryName(Path.GetDirectoryName(dll))
        End Function

        ''' <summary>What the engine invalidates here: Ribbon1 shows the engine's toggle states again.</summary>
        Private Class RibbonRefresher
            Implements Microsoft.Office.Core.IRibbonUI

            Public Sub Invalidate() Implements Microsoft.Office.Core.IRibbonUI.Invalidate
                InvalidateControl(Nothing)
            End Sub

            Public Sub InvalidateControl(ControlID As String) Implements Microsoft.Office.Core.IRibbonUI.InvalidateControl
                If Globals.Ribbons Is Nothing Then Return
                For Each r In Globals.Ribbons.OfType(Of Ribbon1)()
                    r.SyncToggles()
                Next
            End Sub
        End Class

    End Class

End Namespace
