' Holds the constructors, disposal and fields of the Word ribbon class. The parameterless
' constructor gives the base class the add-in's ribbon factory, sets the thread's UI culture from
' enVersion, and then builds the controls with InitializeComponent. The container constructor
' chains to it and registers the ribbon with a designer container. Dispose releases that container
' before the base ribbon, and the fields hold the ribbon's tabs, groups, menus and separators plus
' a few flags and the last table switch types.
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Win32

Imports TAD = ThesesAssistDrawer.TAD

Namespace WordAddIn_TAD
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' MyClass.New runs this class's own parameterless constructor, so the culture choice and
        ' control setup finish before the ribbon is added to the container.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            ' Once added, the ribbon's lifetime is tied to the container, and disposing the
            ' container also disposes this ribbon.
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base ribbon needs the add-in's ribbon factory from the generated Globals class
        ' before any control can be created.
        MyBase.New(Globals.Factory.GetRibbonFactory())

        ' The culture is set on the current thread before InitializeComponent, so any resource
        ' lookup that follows the thread's UI culture gets English when enVersion is True and
        ' Simplified Chinese otherwise.
        If enVersion Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        Else
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("zh-CN")
        End If

        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block disposes the base ribbon even if disposing the components throws, and
        ' the check skips the step when no designer container exists.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group1 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents TAD As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents grpTAD As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents grpMainFuncs As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Separator3 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator1 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents gryDrawerMat As Microsoft.Office.Tools.Ribbon.RibbonGallery
    Friend WithEvents Separator2 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents mnuHelp As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents grpTemplate As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents grpChapSec As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents mnuChapNumStyle As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents mnuMediaTypeLbl As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents mnuMultiFigLayout As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Separator7 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents mnuFieldsAction As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents mnuFieldsInsert As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Separator8 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents grpBmManagement As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents mnuPageOrientation As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Separator10 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator11 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator12 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator13 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator14 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents mnuThesesCheckModify As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents mnuSelected As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Separator15 As Microsoft.Office.Tools.Ribbon.RibbonSeparator

    Private addinStarted As Boolean

    Dim bHeadingLvlNBatSelNum As Boolean

    ''' <summary>
    ''' 记录最后一次操作中表格类型。
    ''' </summary>
    ''' <remarks>定义最后一次操作的表格类型。页面有三处切换表格的位置，切换时表格类型改变。</remarks>
    Private tblSwitchType1 As TAD.AutoRngSwitchType
    Private tblSwitchType2 As TAD.AutoRngSwitchType
    Private tblSwitchType3 As TAD.AutoRngSwitchType

End Class
End Namespace
