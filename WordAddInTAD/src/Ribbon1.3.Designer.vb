Namespace WordAddIn_TAD
Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents rbPageLandscape As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuBmManagement As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbBmShowList As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbBmAdd As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator9 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents rbBmInsert As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbBmInsertBatch As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbBmInsertBatchOtherRow As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFieldsShowCode As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSelectAllRefs As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpFormat As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents mnuFormat As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbUpdateCaptionFormat As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbUpdateLayouts As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbRegulateLayouts As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbRegUpdLayouts As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuStyle As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbAddStyle As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDeleteStyle As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbClearStyle As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpMinorFuncs As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents sbWildcardSearch As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbDeleteEndNoteSeparator As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDeleteFootNoteSeparator As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbThesesCheck As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbThesesModify As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbInsertCheckBox As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbReg As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuTopBotLines As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents rbTopLine As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbBottomLine As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbParaClear As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbParaPasteAndClear As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbInsertParaSign4Replace As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDelSpaces As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDelConsecSpaces As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDelEmptyParas As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbDelConsecEmptyParas As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbStartAddin As Microsoft.Office.Tools.Ribbon.RibbonButton

End Class
End Namespace
