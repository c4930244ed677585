' Stand-in declaration of an outside library: the VSTO ribbon (Microsoft.Office.Tools.Ribbon/.Word) as plain classes; the host raises their events through the Perform* methods.

Imports System.ComponentModel

Namespace Global.Microsoft.Office.Tools.Ribbon

    Public Enum RibbonControlIdType
        Custom = 0
        Office = 1
    End Enum

    Public Enum RibbonButtonType
        Button = 0
        ToggleButton = 1
    End Enum

    Public Delegate Sub RibbonControlEventHandler(sender As Object, e As RibbonControlEventArgs)
    Public Delegate Sub RibbonUIEventHandler(sender As Object, e As RibbonUIEventArgs)

    Public Class RibbonControlEventArgs
        Inherits EventArgs
        Public Sub New(ctrl As RibbonControl)
            Control = ctrl
        End Sub
        Public ReadOnly Property Control As RibbonControl
    End Class

    Public Class RibbonUIEventArgs
        Inherits EventArgs
        Public Sub New(ui As Microsoft.Office.Core.IRibbonUI)
            RibbonUI = ui
        End Sub
        Public ReadOnly Property RibbonUI As Microsoft.Office.Core.IRibbonUI
    End Class

    Public Class RibbonComponent
        Inherits Component
        Public Property Name As String
        Public Property Tag As Object
        Public Property Label As String
        Public Property Visible As Boolean = True
        ''' <summary>
        ''' These layout methods are empty in this stub, whereas VSTO defers and then applies layout
        ''' changes to the ribbon's controls.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub
        Public Sub ResumeLayout(Optional performLayout As Boolean = True)
        End Sub
        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonControl
        Inherits RibbonComponent
        Public Property Enabled As Boolean = True
        Public Property ScreenTip As String
        Public Property SuperTip As String
        Public Property Image As System.Drawing.Image
        Public Property ShowImage As Boolean
        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize
    End Class

    Public Class RibbonButton
        Inherits RibbonControl
        Public Event Click As RibbonControlEventHandler
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonSplitButton
        Inherits RibbonControl
        Public Property ButtonType As RibbonButtonType
        Public Property Checked As Boolean
        Public ReadOnly Property Items As IList(Of RibbonControl) = New List(Of RibbonControl)
        Public Event Click As RibbonControlEventHandler
        Public Sub PerformClick()
            If ButtonType = RibbonButtonType.ToggleButton Then Checked = Not Checked
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonMenu
        Inherits RibbonControl
        ''' <summary>
        ''' Dynamic is only stored here. VSTO lets a menu's Items change at run time only when
        ''' Dynamic is true, and this stub checks nothing.
        ''' </summary>
        Public Property Dynamic As Boolean
        Public ReadOnly Property Items As IList(Of RibbonControl) = New List(Of RibbonControl)
        Public Event ItemsLoading As RibbonControlEventHandler
        Public Sub PerformItemsLoading()
            RaiseEvent ItemsLoading(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonGallery
        Inherits RibbonControl
        Public ReadOnly Property Items As IList(Of RibbonDropDownItem) = New List(Of RibbonDropDownItem)
        Public Property SelectedItem As RibbonDropDownItem
        Public Event Click As RibbonControlEventHandler
        Public Event ItemsLoading As RibbonControlEventHandler
        ''' <summary>
        ''' Click is raised without setting SelectedItem, whereas VSTO sets SelectedItem to the item
        ''' the user picked before raising Click.
        ''' </summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
        Public Sub PerformItemsLoading()
            RaiseEvent ItemsLoading(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Property Items As IList(Of RibbonControl) = New List(Of RibbonControl)
        Public Property DialogLauncher As RibbonDialogLauncher
        Public Event DialogLauncherClick As RibbonControlEventHandler
        Public Sub PerformDialogLauncherClick()
            RaiseEvent DialogLauncherClick(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits RibbonControl
    End Class

    Public Class RibbonDropDownItem
        Inherits RibbonControl
    End Class

    Public Class RibbonDialogLauncher
        Inherits RibbonControl
    End Class

    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonTab
        Inherits RibbonComponent
        ''' <summary>
        ''' ControlIdType defaults to Custom (0) here. VSTO's RibbonControlId also has an OfficeId,
        ''' which this stub does not declare.
        ''' </summary>
        Public ReadOnly Property ControlId As New RibbonControlId
        Public ReadOnly Property Groups As IList(Of RibbonGroup) = New List(Of RibbonGroup)
    End Class

    Public Class RibbonFactory
        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab
        End Function
        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup
        End Function
        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton
        End Function
        Public Function CreateRibbonSplitButton() As RibbonSplitButton
            Return New RibbonSplitButton
        End Function
        Public Function CreateRibbonMenu() As RibbonMenu
            Return New RibbonMenu
        End Function
        Public Function CreateRibbonGallery() As RibbonGallery
            Return New RibbonGallery
        End Function
        Public Function CreateRibbonSeparator() As RibbonSeparator
            Return New RibbonSeparator
        End Function
        Public Function CreateRibbonDropDownItem() As RibbonDropDownItem
            Return New RibbonDropDownItem
        End Function
        Public Function CreateRibbonDialogLauncher() As RibbonDialogLauncher
            Return New RibbonDialogLauncher
        End Function
    End Class

    Public Class RibbonBase
        Inherits Component
        Protected Sub New(ribbonFactory As RibbonFactory)
            Factory = ribbonFactory
        End Sub
        Public ReadOnly Property Factory As RibbonFactory
        Public ReadOnly Property Tabs As IList(Of RibbonTab) = New List(Of RibbonTab)
        Public Property Name As String
        Public Property RibbonType As String
        Public Event Load As RibbonUIEventHandler
        ''' <summary>
        ''' Called with no argument, the Load event carries a null RibbonUI, whereas VSTO passes the
        ''' ribbon's IRibbonUI.
        ''' </summary>
        Public Sub PerformLoad(Optional ui As Microsoft.Office.Core.IRibbonUI = Nothing)
            RaiseEvent Load(Me, New RibbonUIEventArgs(ui))
        End Sub
    End Class

End Namespace

Namespace Global.Microsoft.Office.Tools.Word

    Public Class ApplicationFactory
        Public Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory
            Return New Microsoft.Office.Tools.Ribbon.RibbonFactory
        End Function
    End Class

End Namespace
