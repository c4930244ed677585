' Stand-in declaration of an outside library: the Office shared types (Microsoft.Office.Core) this project uses.

Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Core

    <ComImport(), Guid("000C03A7-0000-0000-C000-000000000046")>
    Public Interface IRibbonUI
        Sub Invalidate()
        Sub InvalidateControl(ControlID As String)
    End Interface

    ''' <summary>
    ''' Only Id here; Office's IRibbonControl also has Context and Tag.
    ''' </summary>
    <ComImport(), Guid("000C0395-0000-0000-C000-000000000046")>
    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    <ComImport(), Guid("000C0396-0000-0000-C000-000000000046")>
    Public Interface IRibbonExtensibility
        Function GetCustomUI(RibbonID As String) As String
    End Interface

    ''' <summary>
    ''' Office's enum also has msoCTrue, msoTriStateMixed and msoTriStateToggle.
    ''' </summary>
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

    Public Enum MsoScaleFrom
        msoScaleFromTopLeft = 0
    End Enum

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
        msoTextOrientationUpward = 2
        msoTextOrientationDownward = 3
        msoTextOrientationVerticalFarEast = 4
        msoTextOrientationVertical = 5
    End Enum

    Public Enum MsoVerticalAnchor
        msoAnchorBottom = 4
    End Enum

    Public Enum MsoLanguageID
        msoLanguageIDEnglishUS = 1033
        msoLanguageIDSimplifiedChinese = 2052
    End Enum

    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum

End Namespace
