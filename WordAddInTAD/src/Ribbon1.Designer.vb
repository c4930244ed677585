Namespace WordAddIn_TAD
Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents rbChapNumStyleChinese As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbChapNumStyleArabic As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator4 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents rbChapNumStartAtOne As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbChapNumContiPrev As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbHeadingLvlN As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbHeadingNumLvl1 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl3 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl4 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl5 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl6 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpPara As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents sbToggleIndent As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbSelectParaAndSign As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSelectParaSimilarStyle As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator5 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents rbCopyPara As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbCopyParaAndSign As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbEditRefsEndNote As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpFig As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents sbLockAspect As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbPasteAndAdjust As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAdjustHeight As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAdjustWidth As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAdjustSize As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbImportFigSize As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbShowFigBorder As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbSelectAllFigs As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator6 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents grpTab As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents sbTblSwitch1 As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbTblSwitch2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbTblSwitch3 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbThreeLineTab As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents grpRefs As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents grpFields As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents rbConvert2ThreeLine As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbPasteData As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
End Class
End Namespace
