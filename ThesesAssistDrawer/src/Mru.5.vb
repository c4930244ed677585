' Fills the add-in's settings records with default values: caption formats for figures, tables and
' equations, footnote numbering, cross references, reference lists, three-line tables, and a
' complete page and style setup for a technical report layout. The methods do not call each other
' and each writes only into the variable passed by reference, so a caller can reset any one
' settings group without touching the others. Most text defaults (labels, font names, font sizes,
' style names) are read from the TadStrings resources, while spacing, units and flags are literal
' numbers here. The only outside call is TAD.mf.GetTocStyleName, used while building the
' table-of-contents styles.
Option Explicit On

Partial Public Class Mru
    ''' <summary>
    ''' Replaces tc outright with a new record, so every value the caller held, including earlier
    ''' array entries, is dropped. The indexed writes below rely on the new ThesisCaption already
    ''' holding capParsForFig and capParsForTab arrays with at least two slots, because nothing in
    ''' this method sizes them.
    ''' </summary>
    Friend Sub InitThesisCaption(ByRef tc As ModTypeDef.ThesisCaption)
        tc = New ModTypeDef.ThesisCaption With {
            .capParsForFigCur = 0,
            .capParsForTabCur = 0,
            .autoCaption = False,
            .chapNumLegal = True,
            .autoCapLvl = False,
            .autoCapUpdate = True
        }

        ' Figure caption entry 0 differs from the table entries below only in pos (1 here, 0 for
        ' tables) and spacing (12 after here, 12 before for tables), besides the label and font
        ' resources.
        tc.capParsForFig(0) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Resources.TadStrings.mruLblFig1,
            .pos = 1,
            .styleName = My.Resources.TadStrings.mruCaption,
            .fontName = My.Resources.TadStrings.mruFontNameFigCap0,
            .fontSize = "10.5",
            .fontBold = False,
            .fontItalic = False,
            .chapterLevel = 0,
            .sepSymbol = 1,
            .notInclLbl = False,
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar,
            .numTrailing = My.Resources.TadStrings.mruTrailingChar,
            .spaceBeforeValue = 0,
            .spaceAfterValue = 12,
            .lineSpacingValue = 1,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .fontUnderline = False,
            .alignment = 1,
            .leftIndentValue = 0,
            .firstLineIndentValue = 0,
            .leftIndentUnit = 4,
            .firstLineIndentUnit = 4
        }

        ' Figure caption entry 1 repeats entry 0 field for field. Only the label and font name
        ' come from different resources.
        tc.capParsForFig(1) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Resources.TadStrings.mruLblFig2,
            .pos = 1,
            .styleName = My.Resources.TadStrings.mruCaption,
            .fontName = My.Resources.TadStrings.mruFontNameFigCap1,
            .fontSize = "10.5",
            .fontBold = False,
            .fontItalic = False,
            .chapterLevel = 0,
            .sepSymbol = 1,
            .notInclLbl = False,
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar,
            .numTrailing = My.Resources.TadStrings.mruTrailingChar,
            .spaceBeforeValue = 0,
            .spaceAfterValue = 12,
            .lineSpacingValue = 1,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .fontUnderline = False,
            .alignment = 1,
            .leftIndentValue = 0,
            .firstLineIndentValue = 0,
            .leftIndentUnit = 4,
            .firstLineIndentUnit = 4
        }

        ' Table caption entries use pos 0 and move the 12 of spacing to spaceBeforeValue, the
        ' reverse of the figure entries. Every other numeric and flag field matches the figure
        ' defaults.
        tc.capParsForTab(0) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Resources.TadStrings.mruLblTab1,
            .pos = 0,
            .styleName = My.Resources.TadStrings.mruCaption,
            .fontName = My.Resources.TadStrings.mruFontNameTabCap0,
            .fontSize = "10.5",
            .fontBold = False,
            .fontItalic = False,
            .chapterLevel = 0,
            .sepSymbol = 1,
            .notInclLbl = False,
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar,
            .numTrailing = My.Resources.TadStrings.mruTrailingChar,
            .spaceBeforeValue = 12,
            .spaceAfterValue = 0,
            .lineSpacingValue = 1,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .fontUnderline = False,
            .alignment = 1,
            .leftIndentValue = 0,
            .firstLineIndentValue = 0,
            .leftIndentUnit = 4,
            .firstLineIndentUnit = 4
        }

        ' Table caption entry 1 matches entry 0 except for its label and font name resources.
        tc.capParsForTab(1) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Resources.TadStrings.mruLblTab2,
            .pos = 0,
            .styleName = My.Resources.TadStrings.mruCaption,
            .fontName = My.Resources.TadStrings.mruFontNameTabCap1,
            .fontSize = "10.5",
            .fontBold = False,
            .fontItalic = False,
            .chapterLevel = 0,
            .sepSymbol = 1,
            .notInclLbl = False,
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar,
            .numTrailing = My.Resources.TadStrings.mruTrailingChar,
            .spaceBeforeValue = 12,
            .spaceAfterValue = 0,
            .lineSpacingValue = 1,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .fontUnderline = False,
            .alignment = 1,
            .leftIndentValue = 0,
            .firstLineIndentValue = 0,
            .leftIndentUnit = 4,
            .firstLineIndentUnit = 4
        }

        ' Equation captions use a separate record type that adds leftModifier and rightModifier
        ' ("(" and ")") and has no numTrailing field. They also set notInclLbl to True and
        ' lineSpacingValue to 2, where the figure and table entries use False and 1.
        tc.capParsForEqu = New ModTypeDef.CaptionParamsForEqu With {
            .lbl = My.Resources.TadStrings.mruLblEqu1,
            .pos = 1,
            .styleName = My.Resources.TadStrings.mruCaption,
            .fontName = My.Resources.TadStrings.mruFontNameEquCap,
            .fontSize = "10.5",
            .fontBold = False,
            .fontItalic = False,
            .chapterLevel = 0,
            .sepSymbol = 1,
            .notInclLbl = True,
            .lblTrailing = My.Resources.TadStrings.mruTrailingChar,
            .leftModifier = "(",
            .rightModifier = ")",
            .spaceBeforeValue = 0,
            .spaceAfterValue = 0,
            .lineSpacingValue = 2,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .fontUnderline = False,
            .alignment = 1,
            .leftIndentValue = 0,
            .firstLineIndentValue = 0,
            .leftIndentUnit = 4,
            .firstLineIndentUnit = 4
        }

        ' Figure and table bilingual settings start from the same values: off, index 0, delSpace
        ' on. Changing one does not affect the other because each gets its own new record.
        tc.bilinForFig = New ModTypeDef.BilinForFigAndTab With {
            .isBilin = False,
            .idxLbl1 = 0,
            .delSpace = True
        }
        tc.bilinForTab = New ModTypeDef.BilinForFigAndTab With {
            .isBilin = False,
            .idxLbl1 = 0,
            .delSpace = True
        }
    End Sub

    ''' <summary>
    ''' The footnote font name reuses the equation caption font resource. The two font sizes reuse
    ''' the body-text and footer size resources, so editing those resources also changes footnote
    ''' defaults.
    ''' </summary>
    Friend Sub InitThesisFootNotes(ByRef tfn As ModTypeDef.ThesisFootNotes)
        ' Both colours are stored as packed ARGB integers from Color.ToArgb, opaque black here.
        ' The remaining numeric fields, including numberDisplay, are passed through as plain
        ' integer codes, and every shrink and offset value starts at zero.
        tfn = New ModTypeDef.ThesisFootNotes With {
            .fnIndent = False,
            .fnSepIndent = False,
            .numberStyle = My.Resources.TadStrings.mruNumberStyle,
            .numberRule = 0,
            .fnSBV = 0,
            .fnSBU = 0,
            .fontName = My.Resources.TadStrings.mruFontNameEquCap,
            .fontSizeNormal = My.Resources.TadStrings.mruNormalFontSize,
            .superScriptNormal = True,
            .fontSizeFootnote = My.Resources.TadStrings.mruFooterFontSize,
            .superScriptFootnote = False,
            .circleColor = System.Drawing.Color.Black.ToArgb(),
            .numberColor = System.Drawing.Color.Black.ToArgb(),
            .numberDisplay = 88,
            .moveRight = 0,
            .moveDown = 0,
            .shrink2Digits = 0,
            .shrink3Digits = 0,
            .shrinkCircle = 0,
            .inverse = False,
            .largeCircle = True,
            .longCircle = False,
            .doubleCircle = False,
            .fillTens = False,
            .fillHundreds = False,
            .boldCircle = False,
            .boldNormal = False,
            .superScriptLoc = 0
        }
    End Sub

    ''' <summary>
    ''' Cross-reference defaults: insertion on, format setting 0, and all six head and end text
    ''' fields for figures, tables and equations set to empty strings.
    ''' </summary>
    Friend Sub InitThesisCrossRefs(ByRef tcr As ModTypeDef.ThesisCrossRefs)
        tcr = New ModTypeDef.ThesisCrossRefs With {
            .autoInsertRef = True,
            .formatSettings = 0,
            .figCapCRheadText = "",
            .figCapCRendText = "",
            .tabCapCRheadText = "",
            .tabCapCRendText = "",
            .equCapCRheadText = "",
            .equCapCRendText = ""
        }
    End Sub

    ''' <summary>
    ''' Reference-list defaults. Only refListPara and autoMergeConsecRefs start enabled.
    ''' </summary>
    Friend Sub InitThesisRefs(ByRef tr As ModTypeDef.ThesisRefs)
        tr = New ModTypeDef.ThesisRefs With {
            .refStyleNormal = False,
            .refListPara = True,
            .autoMergeConsecRefs = True,
            .autoPopRefTypeOptions = False
        }
    End Sub

    ''' <summary>
    ''' Default three-line table is 3 rows by 2 columns, with thin rule row 1 and line width codes 0
    ''' (thin) and 4 (thick).
    ''' </summary>
    Friend Sub InitThreeLineTab(ByRef tlt As ModTypeDef.ThreeLineTable)
        tlt = New ModTypeDef.ThreeLineTable With {
            .rowCnt = 3,
            .colCnt = 2,
            .thinRowNum = 1,
            .thinWidth = 0,
            .thickWidth = 4
        }
    End Sub

    ''' <summary>
    ''' Unlike the methods above, this one does not replace ttSetup. It assigns members one at a
    ''' time, so any TemplateSetup member not named here keeps whatever the caller passed in. ByRef
    ''' makes these writes reach the caller whether TemplateSetup is a structure or a class.
    ''' </summary>
    Friend Sub InitSetupVars4TechnicalReport(ByRef ttSetup As ModTypeDef.TemplateSetup)

        ' This display caption is a hard-coded literal naming the GB/T 7713.3 technical report
        ' layout, not a resource string like most text in this method.
        ttSetup.caption = "科技报告 GB/T 7713.3"

        ' Heading 1 stands apart from levels 2 to 9. It has a blank style name, larger spacing (17
        ' before, 16.5 after, line spacing 2.41), alignment 1 instead of 0, and an empty leftModi
        ' where the lower levels use ".".
        ttSetup.heading1Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading1FontSize,
            .spaceBeforeValue = 17,
            .spaceAfterValue = 16.5D,
            .lineSpacingValue = 2.41D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = "",
            .rightModi = "",
            .fontBold = True,
            .alignment = 1
        }

        ' Levels 2 to 4 take style names from resources, while levels 5 to 9 leave styleName
        ' blank. Levels 2 and 3 have their own font-size resources.
        ttSetup.heading2Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = My.Resources.TadStrings.mruHeading2,
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading2FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ' Heading 3 has the same numbers and flags as heading 2. Only the style name and font-size
        ' resources differ.
        ttSetup.heading3Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = My.Resources.TadStrings.mruHeading3,
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading3FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ' Heading 4 is the first level to use the shared mruHeading4to9FontSize resource. Levels 5
        ' to 9 use it as well.
        ttSetup.heading4Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = My.Resources.TadStrings.mruHeading4,
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ' Levels 5 through 9 are identical records: blank style name, shared font size, 13/13
        ' spacing and 1.73 line spacing.
        ttSetup.heading5Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ttSetup.heading6Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ttSetup.heading7Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ttSetup.heading8Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ' Heading 9 is the last of the nine level records and matches levels 5 to 8 exactly.
        ttSetup.heading9Style = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruHeadingFont,
            .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
            .spaceBeforeValue = 13,
            .spaceAfterValue = 13,
            .lineSpacingValue = 1.73D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .dispOnlySelf = False,
            .modiOnlySelf = False,
            .mosLM = False,
            .mosRM = False,
            .numStyle = 0,
            .leftModi = ".",
            .rightModi = "",
            .fontBold = True,
            .alignment = 0
        }

        ' The TOC depth is 2, but styles are still built for all nine levels below, so a deeper
        ' setting later needs no extra entries.
        ttSetup.tocLvl = 2
        ' ReDim without Preserve creates a new nine-element array (indices 0 to 8) and discards
        ' any styles the caller's setup already held.
        ReDim ttSetup.tocStyles(8)
        ' Each level's left indent equals its index in unit 4, so level 0 gets indent 0 and level
        ' 3 gets indent 3. The style name for each index comes from GetTocStyleName.
        For tocIndex As Integer = 0 To 8
            ttSetup.tocStyles(tocIndex) = New ModTypeDef.ThesisTocStyle With {
                .styleName = TAD.mf.GetTocStyleName(tocIndex),
                .fontName = My.Resources.TadStrings.mruTocFont,
                .fontSize = My.Resources.TadStrings.mruTocFontSize,
                .spaceBeforeValue = 0,
                .spaceAfterValue = 0,
                .lineSpacingValue = 1.2D,
                .leftIndentValue = tocIndex,
                .spaceBeforeUnit = 0,
                .spaceAfterUnit = 0,
                .lineSpacingUnit = 1,
                .leftIndentUnit = 4
            }
        Next

        ' Body text is the only style here that sets a first-line indent with unit 2 (value 0.85).
        ' The caption records above use unit 4 for their indent fields.
        ttSetup.normalStyle = New ModTypeDef.ThesisNormalStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruNormalFont,
            .fontSize = My.Resources.TadStrings.mruNormalFontSize,
            .spaceBeforeValue = 0,
            .spaceAfterValue = 0,
            .lineSpacingValue = 1.2D,
            .firstLineIndentValue = 0.85D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .firstLineIndentUnit = 2
        }

        ' The header and footer styles mirror each other: the same spacing, 1.2 line spacing,
        ' alignment 1, and a distance value of 1.8 from the page edge field.
        ttSetup.headerStyle = New ModTypeDef.ThesisHeaderStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruHeaderFont,
            .fontSize = My.Resources.TadStrings.mruHeaderFontSize,
            .spaceBeforeValue = 0,
            .spaceAfterValue = 0,
            .lineSpacingValue = 1.2D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .headerDistValue = 1.8D,
            .alignment = 1
        }

        ttSetup.footerStyle = New ModTypeDef.ThesisFooterStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruFooterFont,
            .fontSize = My.Resources.TadStrings.mruFooterFontSize,
            .spaceBeforeValue = 0,
            .spaceAfterValue = 0,
            .lineSpacingValue = 1.2D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1,
            .footerDistValue = 1.8D,
            .alignment = 1
        }

        ' The reference list reuses the body-text font and size resources, so it matches normal
        ' text in typeface. It carries no indent field of its own.
        ttSetup.refsListStyle = New ModTypeDef.ThesisParaStyle With {
            .styleName = "",
            .fontName = My.Resources.TadStrings.mruNormalFont,
            .fontSize = My.Resources.TadStrings.mruNormalFontSize,
            .spaceBeforeValue = 0,
            .spaceAfterValue = 0,
            .lineSpacingValue = 1.2D,
            .spaceBeforeUnit = 0,
            .spaceAfterUnit = 0,
            .lineSpacingUnit = 1
        }

        ' Only four appendix heading fields are set. All others keep the defaults of a newly
        ' created ThesisHeadingStyle rather than copying heading 1. The style name and the "附录 "
        ' prefix, including its trailing space, are literals, not resources.
        ttSetup.appendixHeadStyle = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = "附录标题 1",
            .numStyle = 4,
            .leftModi = "附录 ",
            .rightModi = ""
        }

        ' The margins are asymmetric: left 3 and right 2. Top and bottom are both 2.5.
        ttSetup.thesisMargins = New ModTypeDef.ThesisMargins With {
            .marginTop = 2.5D,
            .marginBottom = 2.5D,
            .marginLeft = 3,
            .marginRight = 2
        }

        ' Mirror pages are off here, so the uneven left and right margins above apply identically
        ' to every page. Header and footer rules are on, with width code 0.
        ttSetup.pageLayout = New ModTypeDef.ThesisPageLayout With {
            .mirrorPage = False,
            .topHoriLine = True,
            .bottomHoriLine = True,
            .topHoriLineWidth = 0,
            .bottomHoriLineWidth = 0
        }
        ' All page-number settings start at code 0, and page numbering stays on the contents
        ' pages.
        ttSetup.pageNum = New ModTypeDef.ThesisPageNum With {
            .pageNumStyle4Fore = 0,
            .pageNumStyle4Remainder = 0,
            .pageNumLoc = 0,
            .contentsWithoutPage = False
        }

        ' Every template component flag starts enabled, from the cover through the appendix.
        ttSetup.templateComponents = New ModTypeDef.ThesisTemplateComponents With {
            .coverAdded = True,
            .prefaceAdded = True,
            .abstractChsAdded = True,
            .abstractEngAdded = True,
            .contentsAdded = True,
            .chapSecAdded = True,
            .refsAdded = True,
            .appendixAdded = True
        }

        ' The default outline has 3 chapters numbered to heading depth 4, with chapter numbering
        ' starting at zero and chapter titles centred.
        ttSetup.chapSec = New ModTypeDef.ThesisChapSec With {
            .headingNumIncluded = True,
            .chapterCount = 3,
            .headingLvl = 4,
            .delBlackDot = True,
            .headingBold = True,
            .chapAlignMiddle = True,
            .chapStartAtZero = True
        }
    End Sub
End Class
