Imports Office = Microsoft.Office.Core
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Tools.Ribbon
Imports ThesesAssistDrawer

Namespace WordAddIn_TAD
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' WithEvents lets any part of this partial class attach handlers to these controls with a
    ''' Handles clause. Assigning another instance to one of these fields moves those handlers to
    ''' the new object, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents rbNewspaperTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' Each of these WithEvents fields starts as Nothing, so a Handles clause written against it
    ''' connects nothing until a RibbonButton object has been assigned to the field.
    ''' </summary>
    Friend WithEvents rbArchivesTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAssemblyTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDatabaseTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbMagneticTapeTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDiskTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbCdRomTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbOnlineTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbProgramTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbElectronicBulletinTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbMapTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDataSetTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbOtherRefTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these fields, and a
    ''' replacement made from outside this class still carries this class's Handles-clause handlers
    ''' over to the new button.
    ''' </summary>
    Friend WithEvents rbConsecToggleMerge As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbShareFigCap As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSeparateFigCap As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSameHeight As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSameWidth As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSameSize As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSameScale As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' Calling a member through a field that is still Nothing raises a NullReferenceException, so
    ''' code that touches these buttons must run only after they have been assigned.
    ''' </summary>
    Friend WithEvents rbFieldsUpdate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFieldsLock As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFieldsUnlock As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeaderHeading1 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAppendixHead1 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingSwitch As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAppendixHeadSwitch As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' A declaration here fixes only the field's type and access; a button's label, image, enabled
    ''' state and place on the ribbon are properties of the RibbonButton object assigned to it.
    ''' </summary>
    Friend WithEvents rbFooterPageNum As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFooterPageTotal As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFieldsHeading As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFieldsAppendixHead As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' Adding a new button follows the same pattern as this declaration: a Friend WithEvents
    ''' RibbonButton field, which any Handles clause in this partial class can then name.
    ''' </summary>
    Friend WithEvents rbPagePortrait As Microsoft.Office.Tools.Ribbon.RibbonButton

End Class
End Namespace
