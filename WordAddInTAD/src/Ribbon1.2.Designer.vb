Namespace WordAddIn_TAD
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents rbSelectAllTabs As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbReturnRefCRLoc As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbDelRef As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSortRefs As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuConsec As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbConsecBookmark As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbConsecUpdate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuRefFormat As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents mnuRefFormatSimple As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbMonograph As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbPaperCollection As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbReport As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDissertation As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbPatent As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbStandard As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbMonographSub As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbJournalSub As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbNewspaperSub As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbElectronicResource As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbOtherRef As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuRefFormatComplex As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbMonograph2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbPaperCollection2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbReport2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDissertation2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbPatent2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbStandard2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbMonographSub2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbJournalSub2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbNewspaperSub2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbElectronicResource2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbOtherRef2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuRefTypeLbls As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbMonographTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbPaperCollTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbReportTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDissertationTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbPatentTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbStandardTL As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbJournalTL As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
End Namespace
