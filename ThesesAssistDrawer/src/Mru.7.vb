' Converts the thesis-template settings held in ModTypeDef structures into LINQ to XML elements
' for the MRU save data. Each private builder takes one structure by reference and returns one
' XElement whose child elements are named after that structure's fields and carry the field values
' as text. Most builders are leaves; CreateXElem4ThesisCaptionSetup is the one composite, calling
' the figure/table, equation and bilingual helpers and nesting their results under a single
' ThesisCaption element. No builder keeps state or writes anything to disk, so the caller chooses
' where each returned element is attached and saved, and the element and child names together make
' up the saved format.
Option Explicit On
Option Strict On

Imports System.Xml.Linq

Partial Public Class Mru

#Region "Create XElement for saving MRU"

    '创建正文各级标题样式的XElement
    Private Function CreateXElem4StyleSetupNormal(ByRef styleSetupNormal As ModTypeDef.ThesisNormalStyle) As System.Xml.Linq.XElement
        ' The With block lets every child read a field of styleSetupNormal through the leading-dot
        ' shorthand; the Return sits inside it, so the block ends as soon as the element is built.
        With styleSetupNormal
            ' Builds NormalText with seventeen children in a fixed order. Each measurement is
            ' split into a value element and a matching unit element (SpaceBeforeValue pairs with
            ' SpaceBeforeUnit, LineSpacingValue with LineSpacingUnit), so adding or removing one
            ' half of a pair should be matched by the other. LINQ to XML turns each non-node field
            ' into element text, and a field that is Nothing is ignored as content, giving an
            ' empty element rather than an error. Renaming any tag changes the saved format.
            Return New XElement("NormalText",
                                New XElement("StyleName", .styleName),
                                New XElement("FontName", .fontName),
                                New XElement("FontSize", .fontSize),
                                New XElement("SpaceBeforeValue", .spaceBeforeValue),
                                New XElement("SpaceAfterValue", .spaceAfterValue),
                                New XElement("LineSpacingValue", .lineSpacingValue),
                                New XElement("FirstLineIndentValue", .firstLineIndentValue),
                                New XElement("SpaceBeforeUnit", .spaceBeforeUnit),
                                New XElement("SpaceAfterUnit", .spaceAfterUnit),
                                New XElement("LineSpacingUnit", .lineSpacingUnit),
                                New XElement("FirstLineIndentUnit", .firstLineIndentUnit),
                                New XElement("FontBold", .fontBold),
                                New XElement("FontItalic", .fontItalic),
                                New XElement("FontUnderline", .fontUnderline),
                                New XElement("Alignment", .alignment),
                                New XElement("LeftIndentValue", .leftIndentValue),
                                New XElement("LeftIndentUnit", .leftIndentUnit))
        End With
    End Function

    '创建页眉页脚样式的XElement
    Private Function CreateXElem4StyleSetupHeader(ByRef styleSetupHeader As ModTypeDef.ThesisHeaderStyle) As System.Xml.Linq.XElement
        ' Same pattern as the normal-text builder, reading fields of styleSetupHeader through
        ' With.
        With styleSetupHeader
            ' HeaderText has eighteen children: the NormalText set plus HeaderDistValue, which has
            ' no unit partner, with FirstLineIndentValue and FirstLineIndentUnit moved after
            ' LeftIndentValue. Child order does not matter when elements are found by name, but it
            ' does change the written text.
            Return New XElement("HeaderText",
                                New XElement("StyleName", .styleName),
                                New XElement("FontName", .fontName),
                                New XElement("FontSize", .fontSize),
                                New XElement("SpaceBeforeValue", .spaceBeforeValue),
                                New XElement("SpaceAfterValue", .spaceAfterValue),
                                New XElement("LineSpacingValue", .lineSpacingValue),
                                New XElement("SpaceBeforeUnit", .spaceBeforeUnit),
                                New XElement("SpaceAfterUnit", .spaceAfterUnit),
                                New XElement("LineSpacingUnit", .lineSpacingUnit),
                                New XElement("HeaderDistValue", .headerDistValue),
                                New XElement("FontBold", .fontBold),
                                New XElement("FontItalic", .fontItalic),
                                New XElement("FontUnderline", .fontUnderline),
                                New XElement("Alignment", .alignment),
                                New XElement("LeftIndentValue", .leftIndentValue),
                                New XElement("FirstLineIndentValue", .firstLineIndentValue),
                                New XElement("LeftIndentUnit", .leftIndentUnit),
                                New XElement("FirstLineIndentUnit", .firstLineIndentUnit))
        End With
    End Function
    '创建页眉页脚样式的XElement
    Private Function CreateXElem4StyleSetupFooter(ByRef styleSetupFooter As ModTypeDef.ThesisFooterStyle) As System.Xml.Linq.XElement
        ' Mirrors the header builder element for element, differing only in the root name
        ' FooterText and in FooterDistValue replacing HeaderDistValue, so a field added to one of
        ' the two usually belongs in the other as well.
        With styleSetupFooter
            ' Like HeaderDistValue, FooterDistValue is written as a single value with no unit
            ' element beside it.
            Return New XElement("FooterText",
                                New XElement("StyleName", .styleName),
                                New XElement("FontName", .fontName),
                                New XElement("FontSize", .fontSize),
                                New XElement("SpaceBeforeValue", .spaceBeforeValue),
                                New XElement("SpaceAfterValue", .spaceAfterValue),
                                New XElement("LineSpacingValue", .lineSpacingValue),
                                New XElement("SpaceBeforeUnit", .spaceBeforeUnit),
                                New XElement("SpaceAfterUnit", .spaceAfterUnit),
                                New XElement("LineSpacingUnit", .lineSpacingUnit),
                                New XElement("FooterDistValue", .footerDistValue),
                                New XElement("FontBold", .fontBold),
                                New XElement("FontItalic", .fontItalic),
                                New XElement("FontUnderline", .fontUnderline),
                                New XElement("Alignment", .alignment),
                                New XElement("LeftIndentValue", .leftIndentValue),
                                New XElement("FirstLineIndentValue", .firstLineIndentValue),
                                New XElement("LeftIndentUnit", .leftIndentUnit),
                                New XElement("FirstLineIndentUnit", .firstLineIndentUnit))
        End With
    End Function
    '创建参考文献列表样式的XElement
    Private Function CreateXElem4StyleSetupRefsList(ByRef styleSetupRefsList As ModTypeDef.ThesisParaStyle) As System.Xml.Linq.XElement
        ' Takes a ThesisParaStyle, a different structure type from the normal, header and footer
        ' builders, though it writes the same kind of paragraph fields.
        With styleSetupRefsList
            ' RefsList holds seventeen children: the header layout without any distance element,
            ' keeping every value/unit pair for spacing and indents.
            Return New XElement("RefsList",
                                New XElement("StyleName", .styleName),
                                New XElement("FontName", .fontName),
                                New XElement("FontSize", .fontSize),
                                New XElement("SpaceBeforeValue", .spaceBeforeValue),
                                New XElement("SpaceAfterValue", .spaceAfterValue),
                                New XElement("LineSpacingValue", .lineSpacingValue),
                                New XElement("SpaceBeforeUnit", .spaceBeforeUnit),
                                New XElement("SpaceAfterUnit", .spaceAfterUnit),
                                New XElement("LineSpacingUnit", .lineSpacingUnit),
                                New XElement("FontBold", .fontBold),
                                New XElement("FontItalic", .fontItalic),
                                New XElement("FontUnderline", .fontUnderline),
                                New XElement("Alignment", .alignment),
                                New XElement("LeftIndentValue", .leftIndentValue),
                                New XElement("FirstLineIndentValue", .firstLineIndentValue),
                                New XElement("LeftIndentUnit", .leftIndentUnit),
                                New XElement("FirstLineIndentUnit", .firstLineIndentUnit))
        End With
    End Function

    '创建附录、各级标题、样式中“编号样式合法”属性的XElement
    Private Function CreateXElem4StyleSetupAppendixHead(ByRef styleSetupAppendixHead As ModTypeDef.ThesisHeadingStyle) As System.Xml.Linq.XElement
        ' Appendix heading data is small: no font, spacing or indent fields are read here.
        With styleSetupAppendixHead
            ' Five children. The NumStyleLegal element is filled from the modiOnlySelf field, so
            ' the tag and the field name differ; anything that maps this XML back onto
            ' ThesisHeadingStyle has to use this exact pairing.
            Return New XElement("AppendixHead",
                                New XElement("StyleName", .styleName),
                                New XElement("NumStyleLegal", .modiOnlySelf),
                                New XElement("NumStyle", .numStyle),
                                New XElement("LeftModi", .leftModi),
                                New XElement("RightModi", .rightModi))
        End With
    End Function

    '创建页边距XElement
    Private Function CreateXElem4MarginsSetup(ByRef thesisMargins As ModTypeDef.ThesisMargins) As System.Xml.Linq.XElement
        ' Reads the four margins of thesisMargins.
        With thesisMargins
            ' One child per page edge and no unit elements, so each margin is saved in whatever
            ' unit the structure itself stores.
            Return New XElement("Margins",
                                New XElement("MarginTop",
                                             .marginTop),
                                New XElement("MarginBottom",
                                             .marginBottom),
                                New XElement("MarginLeft",
                                             .marginLeft),
                                New XElement("MarginRight",
                                             .marginRight))
        End With
    End Function

    '创建xml的PageLayout对象
    Private Function CreateXElem4PageLayoutSetup(ByRef pageLayout As ModTypeDef.ThesisPageLayout) As System.Xml.Linq.XElement
        ' Reads page-layout switches and line widths from pageLayout.
        With pageLayout
            ' Five children: the mirror-page setting, then a top and a bottom horizontal-line
            ' setting each followed later by its width, written in that order.
            Return New XElement("PageLayout",
                                New XElement("MirrorPage",
                                             .mirrorPage),
                                New XElement("TopHoriLine",
                                             .topHoriLine),
                                New XElement("BottomHoriLine",
                                             .bottomHoriLine),
                                New XElement("TopHoriLineWidth",
                                             .topHoriLineWidth),
                                New XElement("BottomHoriLineWidth",
                                             .bottomHoriLineWidth))
        End With
    End Function

    '创建页码设置xml
    Private Function CreateXElem4PageNumSetup(ByRef pageNum As ModTypeDef.ThesisPageNum) As System.Xml.Linq.XElement
        ' Reads page-numbering choices from pageNum.
        With pageNum
            ' Four children: separate numbering styles for the fore pages and for the remainder,
            ' the number location, and ContentsWithoutPage, each stored as the structure's raw
            ' value.
            Return New XElement("PageNum",
                                New XElement("PageNumStyle4Fore",
                                             .pageNumStyle4Fore),
                                New XElement("PageNumStyle4Remainder",
                                             .pageNumStyle4Remainder),
                                New XElement("PageNumLoc",
                                             .pageNumLoc),
                                New XElement("ContentsWithoutPage",
                                             .contentsWithoutPage))
        End With
    End Function

    '创建生成模板主要组成部分XElement
    Private Function CreateXElem4TemplateComponentsSetup(ByRef templateComponents As ModTypeDef.ThesisTemplateComponents) As System.Xml.Linq.XElement
        ' Reads the per-part inclusion fields from templateComponents.
        With templateComponents
            ' Eight children, one per template part, listed from cover through preface, both
            ' abstracts, contents, chapters, references to appendix; each holds the structure's
            ' value for whether that part is added.
            Return New XElement("TemplateComponents",
                                New XElement("CoverAdded",
                                             .coverAdded),
                                New XElement("PrefaceAdded",
                                             .prefaceAdded),
                                New XElement("AbstractChsAdded",
                                             .abstractChsAdded),
                                New XElement("AbstractEngAdded",
                                             .abstractEngAdded),
                                New XElement("ContentsAdded",
                                             .contentsAdded),
                                New XElement("ChapSecAdded",
                                             .chapSecAdded),
                                New XElement("RefsAdded",
                                             .refsAdded),
                                New XElement("AppendixAdded",
                                             .appendixAdded))
        End With
    End Function

    '创建章节模式设置XElement
    Private Function CreateXElem4ChapSecSetup(ByRef chapSec As ModTypeDef.ThesisChapSec) As System.Xml.Linq.XElement
        ' Reads chapter and section numbering options from chapSec.
        With chapSec
            ' Seven children covering heading numbering, chapter count, heading level depth and
            ' four formatting switches (black-dot removal, bold headings, centred chapters,
            ' chapter numbering from zero).
            Return New XElement("ChapSec",
                                New XElement("HeadingNumIncluded",
                                             .headingNumIncluded),
                                New XElement("ChapterCount",
                                             .chapterCount),
                                New XElement("HeadingLvl",
                                             .headingLvl),
                                New XElement("DelBlackDot",
                                             .delBlackDot),
                                New XElement("HeadingBold",
                                             .headingBold),
                                New XElement("ChapAlignMiddle",
                                             .chapAlignMiddle),
                                New XElement("ChapStartAtZero",
                                             .chapStartAtZero))
        End With
    End Function

    '根据给定的cpName，创建图表题注参数的某种XElement
    Private Function CreateXElem4TCS_CapParsForFigAndTab(cpName As String, ByRef capPars As ModTypeDef.CaptionParamsForFigAndTab) As System.Xml.Linq.XElement
        ' The root tag comes from cpName rather than being fixed, so one builder serves both
        ' figure and table captions; callers pass distinct names such as CapParsForFig0 and
        ' CapParsForTab1 so sibling outputs can be told apart under one parent.
        With capPars
            ' Twenty-four children whose tags are camelCase, unlike the PascalCase tags of the
            ' style builders, so lookups for caption data must use these exact lower-case-first
            ' names. Label, position and chapter-numbering fields come first, then the same
            ' spacing and indent value/unit pairs used by the paragraph styles.
            Dim elem As System.Xml.Linq.XElement = New XElement(cpName,
                                     New XElement("lbl", .lbl),
                                     New XElement("pos", .pos),
                                     New XElement("styleName", .styleName),
                                     New XElement("fontName", .fontName),
                                     New XElement("fontSize", .fontSize),
                                     New XElement("fontBold", .fontBold),
                                     New XElement("fontItalic", .fontItalic),
                                     New XElement("chapterLevel", .chapterLevel),
                                     New XElement("sepSymbol", .sepSymbol),
                                     New XElement("notInclLbl", .notInclLbl),
                                     New XElement("lblTrailing", .lblTrailing),
                                     New XElement("numTrailing", .numTrailing),
                                     New XElement("spaceBeforeValue", .spaceBeforeValue),
                                     New XElement("spaceAfterValue", .spaceAfterValue),
                                     New XElement("lineSpacingValue", .lineSpacingValue),
                                     New XElement("spaceBeforeUnit", .spaceBeforeUnit),
                                     New XElement("spaceAfterUnit", .spaceAfterUnit),
                                     New XElement("lineSpacingUnit", .lineSpacingUnit),
                                     New XElement("fontUnderline", .fontUnderline),
                                     New XElement("alignment", .alignment),
                                     New XElement("leftIndentValue", .leftIndentValue),
                                     New XElement("firstLineIndentValue", .firstLineIndentValue),
                                     New XElement("leftIndentUnit", .leftIndentUnit),
                                     New XElement("firstLineIndentUnit", .firstLineIndentUnit))
            ' Building into a local and returning it gives the same result as returning the
            ' constructor directly.
            Return elem
        End With
    End Function
    '根据给定的cpName，创建图表题注参数的某种XElement
    Private Function CreateXElem4TCS_CapParsForEqu(cpName As String, ByRef capPars As ModTypeDef.CaptionParamsForEqu) As System.Xml.Linq.XElement
        ' Equation captions use their own structure type, so they cannot share the figure/table
        ' builder even though most tags match.
        With capPars
            ' Twenty-five children: the figure/table list with numTrailing dropped and
            ' leftModifier and rightModifier added right after lblTrailing. A field moved between
            ' the two caption structures needs the matching change in both builders.
            Dim elem As System.Xml.Linq.XElement = New XElement(cpName,
                                     New XElement("lbl", .lbl),
                                     New XElement("pos", .pos),
                                     New XElement("styleName", .styleName),
                                     New XElement("fontName", .fontName),
                                     New XElement("fontSize", .fontSize),
                                     New XElement("fontBold", .fontBold),
                                     New XElement("fontItalic", .fontItalic),
                                     New XElement("chapterLevel", .chapterLevel),
                                     New XElement("sepSymbol", .sepSymbol),
                                     New XElement("notInclLbl", .notInclLbl),
                                     New XElement("lblTrailing", .lblTrailing),
                                     New XElement("leftModifier", .leftModifier),
                                     New XElement("rightModifier", .rightModifier),
                                     New XElement("spaceBeforeValue", .spaceBeforeValue),
                                     New XElement("spaceAfterValue", .spaceAfterValue),
                                     New XElement("lineSpacingValue", .lineSpacingValue),
                                     New XElement("spaceBeforeUnit", .spaceBeforeUnit),
                                     New XElement("spaceAfterUnit", .spaceAfterUnit),
                                     New XElement("lineSpacingUnit", .lineSpacingUnit),
                                     New XElement("fontUnderline", .fontUnderline),
                                     New XElement("alignment", .alignment),
                                     New XElement("leftIndentValue", .leftIndentValue),
                                     New XElement("firstLineIndentValue", .firstLineIndentValue),
                                     New XElement("leftIndentUnit", .leftIndentUnit),
                                     New XElement("firstLineIndentUnit", .firstLineIndentUnit))
            ' Returns the caption element unattached; the caller nests it under its own parent.
            Return elem
        End With
    End Function
    '根据给定的cpName，创建图表题注参数的某种XElement
    Private Function CreateXElem4TCS_BilinForFigAndTab(cpName As String, ByRef bilin As ModTypeDef.BilinForFigAndTab) As System.Xml.Linq.XElement
        ' Bilingual caption settings are written under the caller-supplied name, letting figures
        ' and tables share this builder.
        With bilin
            ' Three children only: isBilin, idxLbl1 and delSpace, with camelCase tags like the
            ' other caption helpers.
            Dim elem As System.Xml.Linq.XElement = New XElement(cpName,
                                                                    New XElement("isBilin", .isBilin),
                                                                    New XElement("idxLbl1", .idxLbl1),
                                                                    New XElement("delSpace", .delSpace))
            ' Returns the small bilingual element for nesting by the caller.
            Return elem
        End With
    End Function

    '创建thesisCaptionSetup的XElement
    Private Function CreateXElem4ThesisCaptionSetup(ByRef thesisCaption As ModTypeDef.ThesisCaption) As System.Xml.Linq.XElement
        ' Assembles the whole caption configuration from thesisCaption by combining the caption
        ' helpers above.
        With thesisCaption
            ' Six scalar settings come first, then seven nested elements built by the helpers; a
            ' newly built element with no parent is added as a child directly. Only indexes 0 and
            ' 1 of capParsForFig and capParsForTab are read, so each array needs at least two
            ' entries, or the call throws IndexOutOfRangeException (NullReferenceException if the
            ' array is Nothing), and any entries past index 1 are not saved. The digit in each tag
            ' matches the array index, e.g. CapParsForTab1 holds capParsForTab(1).
            Dim elemCap As System.Xml.Linq.XElement =
                New XElement(
                    "ThesisCaption",
                    New XElement("CapParsForFigCur", .capParsForFigCur),
                    New XElement("CapParsForTabCur", .capParsForTabCur),
                    New XElement("AutoCaption", .autoCaption),
                    New XElement("ChapNumLegal", .chapNumLegal),
                    New XElement("AutoCapLvl", .autoCapLvl),
                    New XElement("AutoCapUpdate", .autoCapUpdate),
                    CreateXElem4TCS_CapParsForFigAndTab("CapParsForFig0", .capParsForFig(0)),
                    CreateXElem4TCS_CapParsForFigAndTab("CapParsForFig1", .capParsForFig(1)),
                    CreateXElem4TCS_CapParsForFigAndTab("CapParsForTab0", .capParsForTab(0)),
                    CreateXElem4TCS_CapParsForFigAndTab("CapParsForTab1", .capParsForTab(1)),
                    CreateXElem4TCS_CapParsForEqu("CapParsForEqu", .capParsForEqu),
                    CreateXElem4TCS_BilinForFigAndTab("BilinForFig", .bilinForFig),
                    CreateXElem4TCS_BilinForFigAndTab("BilinForTab", .bilinForTab)
                )

            ' Returns the assembled ThesisCaption tree, with all thirteen children attached, to
            ' the caller.
            Return elemCap
        End With
    End Function

#End Region

End Class
