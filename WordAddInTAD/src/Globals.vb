' Stand-in for what VSTO generates for an add-in (ThisAddIn.Designer.vb): Globals, and ThisAddIn's creation, ribbons, start and shutdown.
Imports Microsoft.Office.Tools.Ribbon
Imports Word = Microsoft.Office.Interop.Word

Namespace WordAddIn_TAD

    Friend NotInheritable Class Globals
        Private Sub New()
        End Sub

        Friend Shared Property ThisAddIn As ThisAddIn
        Friend Shared Property Factory As Microsoft.Office.Tools.Word.ApplicationFactory
        Friend Shared Property Ribbons As RibbonBase()
    End Class

    Partial Public Class ThisAddIn

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        ''' <summary>
        ''' The host (VSTO's loader, here the Word stand-in) creates the add-in with its factory and Word's Application.
        ''' </summary>
        Public Sub New(ByVal factory As Microsoft.Office.Tools.Word.ApplicationFactory, ByVal application As Word.Application)
            Globals.Factory = factory
            Globals.ThisAddIn = Me
            Me.Application = application
        End Sub

        Public Function CreateRibbonObjects() As RibbonBase()
            Globals.Ribbons = New RibbonBase() {New Ribbon1()}
            Return Globals.Ribbons
        End Function

        Public Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Public Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
