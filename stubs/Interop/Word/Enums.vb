' Stand-in declaration of an outside library: the Word enumerations (Microsoft.Office.Interop.Word) this project uses, with Word's values.

Namespace Global.Microsoft.Office.Interop.Word

    Public Enum WdAutoFitBehavior
        wdAutoFitFixed = 0
        wdAutoFitWindow = 2
    End Enum

    Public Enum WdBaselineAlignment
        wdBaselineAlignTop = 0
        wdBaselineAlignCenter = 1
    End Enum

    Public Enum WdBorderType
        wdBorderDiagonalUp = -8
        wdBorderDiagonalDown = -7
        wdBorderVertical = -6
        wdBorderHorizontal = -5
        wdBorderRight = -4
        wdBorderBottom = -3
        wdBorderLeft = -2
        wdBorderTop = -1
    End Enum

    Public Enum WdBreakType
        wdSectionBreakNextPage = 2
        wdPageBreak = 7
    End Enum

    Public Enum WdCellVerticalAlignment
        wdCellAlignVerticalTop = 0
        wdCellAlignVerticalCenter = 1
        wdCellAlignVerticalBottom = 3
    End Enum

    Public Enum WdCharacterWidth
        wdWidthHalfWidth = 6
        wdWidthFullWidth = 7
    End Enum

    Public Enum WdCollapseDirection
        wdCollapseEnd = 0
        wdCollapseStart = 1
    End Enum

    Public Enum WdColor
        wdColorBlack = 0
    End Enum

    Public Enum WdColorIndex
        wdRed = 6
    End Enum

    Public Enum WdContentControlType
        wdContentControlCheckBox = 8
    End Enum

    Public Enum WdDefaultListBehavior
        wdWord10ListBehavior = 2
    End Enum

    Public Enum WdDefaultTableBehavior
        wdWord9TableBehavior = 1
    End Enum

    Public Enum WdEditorType
        wdEditorEveryone = -1
    End Enum

    Public Enum WdFieldType
        wdFieldEmpty = -1
        wdFieldRef = 3
        wdFieldPage = 33
    End Enum

    Public Enum WdFindWrap
        wdFindStop = 0
        wdFindContinue = 1
    End Enum

    Public Enum WdHeaderFooterIndex
        wdHeaderFooterPrimary = 1
        wdHeaderFooterFirstPage = 2
        wdHeaderFooterEvenPages = 3
    End Enum

    Public Enum WdInformation
        wdActiveEndSectionNumber = 2
        wdActiveEndPageNumber = 3
    End Enum

    Public Enum WdInlineShapeType
        wdInlineShapePicture = 3
    End Enum

    Public Enum WdLineSpacing
        wdLineSpaceSingle = 0
        wdLineSpaceAtLeast = 3
        wdLineSpaceExactly = 4
        wdLineSpaceMultiple = 5
    End Enum

    Public Enum WdLineStyle
        wdLineStyleNone = 0
        wdLineStyleSingle = 1
    End Enum

    Public Enum WdLineWidth
        wdLineWidth025pt = 2
        wdLineWidth050pt = 4
        wdLineWidth075pt = 6
        wdLineWidth100pt = 8
        wdLineWidth150pt = 12
        wdLineWidth225pt = 18
        wdLineWidth300pt = 24
        wdLineWidth450pt = 36
        wdLineWidth600pt = 48
    End Enum

    Public Enum WdListApplyTo
        wdListApplyToWholeList = 0
    End Enum

    Public Enum WdListGalleryType
        wdBulletGallery = 1
        wdNumberGallery = 2
        wdOutlineNumberGallery = 3
    End Enum

    Public Enum WdListLevelAlignment
        wdListLevelAlignLeft = 0
        wdListLevelAlignCenter = 1
        wdListLevelAlignRight = 2
    End Enum

    Public Enum WdListNumberStyle
        wdListNumberStyleArabic = 0
        wdListNumberStyleUppercaseRoman = 1
        wdListNumberStyleLowercaseRoman = 2
        wdListNumberStyleUppercaseLetter = 3
        wdListNumberStyleLowercaseLetter = 4
        wdListNumberStyleNumberInCircle = 18
        wdListNumberStyleSimpChinNum2 = 38
        wdListNumberStyleSimpChinNum3 = 39
        wdListNumberStyleLegal = 253
    End Enum

    Public Enum WdMovementType
        wdExtend = 1
    End Enum

    Public Enum WdNoteNumberStyle
        wdNoteNumberStyleArabic = 0
    End Enum

    Public Enum WdNumberingRule
        wdRestartContinuous = 0
        wdRestartSection = 1
        wdRestartPage = 2
    End Enum

    Public Enum WdOrientation
        wdOrientPortrait = 0
        wdOrientLandscape = 1
    End Enum

    Public Enum WdOutlineLevel
        wdOutlineLevel1 = 1
        wdOutlineLevel2 = 2
        wdOutlineLevel3 = 3
        wdOutlineLevel4 = 4
        wdOutlineLevel5 = 5
        wdOutlineLevel6 = 6
        wdOutlineLevel7 = 7
        wdOutlineLevel8 = 8
        wdOutlineLevel9 = 9
        wdOutlineLevelBodyText = 10
    End Enum

    Public Enum WdPageNumberStyle
        wdPageNumberStyleArabic = 0
        wdPageNumberStyleUppercaseRoman = 1
        wdPageNumberStyleLowercaseRoman = 2
    End Enum

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
        wdAlignParagraphRight = 2
        wdAlignParagraphJustify = 3
        wdAlignParagraphDistribute = 4
    End Enum

    Public Enum WdProtectionType
        wdAllowOnlyFormFields = 2
    End Enum

    Public Enum WdRecoveryType
        wdPasteDefault = 0
        wdListContinueNumbering = 7
        wdFormatOriginalFormatting = 16
    End Enum

    Public Enum WdReplace
        wdReplaceOne = 1
        wdReplaceAll = 2
    End Enum

    Public Enum WdRowAlignment
        wdAlignRowCenter = 1
    End Enum

    Public Enum WdSaveFormat
        wdFormatTemplate = 1
        wdFormatXMLDocument = 12
        wdFormatXMLTemplate = 14
        wdFormatXMLTemplateMacroEnabled = 15
    End Enum

    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekFootnotes = 7
        wdSeekEndnotes = 8
        wdSeekCurrentPageHeader = 9
        wdSeekCurrentPageFooter = 10
    End Enum

    Public Enum WdSpecialPane
        wdPaneNone = 0
        wdPaneFootnotes = 7
        wdPaneEndnotes = 8
        wdPaneFootnoteContinuationSeparator = 10
        wdPaneFootnoteSeparator = 11
        wdPaneEndnoteContinuationSeparator = 13
        wdPaneEndnoteSeparator = 14
    End Enum

    Public Enum WdTabLeader
        wdTabLeaderDots = 1
    End Enum

    Public Enum WdTrailingCharacter
        wdTrailingTab = 0
        wdTrailingSpace = 1
        wdTrailingNone = 2
    End Enum

    Public Enum WdUnderline
        wdUnderlineNone = 0
        wdUnderlineSingle = 1
    End Enum

    Public Enum WdUnits
        wdCharacter = 1
        wdParagraph = 4
        wdLine = 5
        wdTable = 15
    End Enum

    ''' <summary>
    ''' Word's WdViewType also has wdMasterView = 5, which is absent here, so a View.Type of 5 read
    ''' from Word would format as the bare number. Other enums in this file likewise list only some
    ''' of Word's members, for example WdFindWrap without wdFindAsk = 2.
    ''' </summary>
    Public Enum WdViewType
        wdNormalView = 1
        wdOutlineView = 2
        wdPrintView = 3
        wdPrintPreview = 4
        wdWebView = 6
    End Enum

    Public Enum WdWindowState
        wdWindowStateMaximize = 1
    End Enum

    Public Enum WdWrapType
        wdWrapNone = 3
    End Enum

End Namespace
