' Builds and serializes the default layout settings for a user-defined thesis template style.
' InitSetupVars4UserTS fills a caller-owned TemplateSetup with fixed numbers and resource-string
' defaults for headings, table of contents, body text, header, footer, page setup and template
' components, then passes five further sections to their own Init routines.
' CreateXElem4LayoutExport and CreateXElem4ThesisTemplateSetup turn a TemplateSetup into one
' TemplateSetup XML element by calling a per-section CreateXElem4 builder for each field. The
' heading and TOC builders are shown here. A setup must be fully initialized before export, in
' particular tocStyles must hold nine entries, because export reads every field directly.
Partial Public Class Mru

#Region "Static Variables Define - Other (Private)"

#Region "Preference Menu MRU Settings"

    ''' <summary>
    ''' Preference Menu MRU Settings - Initialize setup values
    ''' for Create User-Customized Template Style
    ''' </summary>
    Friend Sub InitSetupVars4UserTS(ByRef ttSetup As ModTypeDef.TemplateSetup, ByVal tsCaption As String)
        ' All assignments inside this block go to the caller's ttSetup, which is passed ByRef.
        ' Each style block is a freshly created object, so any field not listed in its initializer
        ' keeps whatever value a new instance of that type starts with.
        ' CreateXElem4StyleSetupHeading later writes such fields too (FontItalic, FontUnderline,
        ' indents and their units).
        With ttSetup
            ' The caption becomes the Caption attribute on the exported TemplateSetup root
            ' element.
            .caption = tsCaption

            ' Style Setup

            .heading1Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading1FontSize,
                .spaceBeforeValue = 17,
                .spaceAfterValue = 16.5,
                .lineSpacingValue = 2.41,
                .spaceBeforeUnit = 0,
                .spaceAfterUnit = 0,
                .lineSpacingUnit = 1,
                .dispOnlySelf = False,
                .modiOnlySelf = True,
                .mosLM = True,
                .mosRM = True,
                .numStyle = 0,
                .leftModi = My.Resources.TadStrings.mruHeading1LeftModi,
                .rightModi = My.Resources.TadStrings.mruHeading1RightModi,
                .fontBold = True,
                .alignment = ModTypeDef.TextAlignment.ALIGN_CENTER
            }

            ' Level 2 differs from level 1 in several ways. It takes its own font-size resource,
            ' spacing is 13 before and 13 after instead of 17 and 16.5, and line spacing is 1.73
            ' instead of 2.41. It is left-aligned, modiOnlySelf, mosLM and mosRM are False, and it
            ' uses a literal "." left modifier with an empty right modifier instead of resource
            ' strings.
            .heading2Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading2FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' Level 3 repeats the level 2 settings and changes only the font-size resource. Any
            ' change to the shared heading values has to be made in each of these blocks
            ' separately.
            .heading3Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading3FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' Levels 4 through 9 all read the same mruHeading4to9FontSize resource, so editing
            ' that one resource resizes all six levels together. Their other values match levels 2
            ' and 3.
            .heading4Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' Identical to level 4. Kept as a separate object so each level can later be edited on
            ' its own.
            .heading5Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' Identical to level 4, with the shared 4-to-9 font size.
            .heading6Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' Identical to level 4, with the shared 4-to-9 font size.
            .heading7Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' Identical to level 4, with the shared 4-to-9 font size.
            .heading8Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' Level 9 closes the heading set. Its values match levels 4 to 8, and export writes it
            ' as the Lvl9Heading element.
            .heading9Style = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeadingFont,
                .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                .spaceBeforeValue = 13,
                .spaceAfterValue = 13,
                .lineSpacingValue = 1.73,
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
                .alignment = ModTypeDef.TextAlignment.ALIGN_LEFT
            }

            ' The TOC depth default of 2 is exported as the TocLvl element, placed between the
            ' heading and TOC style blocks.
            .tocLvl = 2
            ' ReDim with upper bound 8 gives nine elements, indices 0 to 8, one per heading level.
            ' Both export functions read tocStyles(0) through tocStyles(8) directly, so a shorter
            ' array would make export fail with an index error.
            ReDim .tocStyles(8)
            ' Index j maps to TOC level j+1, for example j = 0 is exported as Lvl1Toc and j = 8 as
            ' Lvl9Toc.
            For j As Integer = 0 To 8
                ' The style name comes from mf.GetTocStyleName(j), the only per-level name filled
                ' in here. The left indent grows with the level, for example level 1 (j = 0) gets
                ' 0 and level 9 (j = 8) gets 8, all in unit 4. Every level shares the same TOC
                ' font resources and 1.2 line spacing.
                .tocStyles(j) = New ModTypeDef.ThesisTocStyle With {
                    .styleName = mf.GetTocStyleName(j),
                    .fontName = My.Resources.TadStrings.mruTocFont,
                    .fontSize = My.Resources.TadStrings.mruTocFontSize,
                    .spaceBeforeValue = 0,
                    .spaceAfterValue = 0,
                    .lineSpacingValue = 1.2,
                    .leftIndentValue = j,
                    .spaceBeforeUnit = 0,
                    .spaceAfterUnit = 0,
                    .lineSpacingUnit = 1,
                    .leftIndentUnit = 4
                }
            Next j

            ' The body style is the only one with a first-line indent, 0.85 in unit 2. Line
            ' spacing 1.2 in unit 1 matches the TOC, header, footer and reference-list styles.
            .normalStyle = New ModTypeDef.ThesisNormalStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruNormalFont,
                .fontSize = My.Resources.TadStrings.mruNormalFontSize,
                .spaceBeforeValue = 0,
                .spaceAfterValue = 0,
                .lineSpacingValue = 1.2,
                .firstLineIndentValue = 0.85,
                .spaceBeforeUnit = 0,
                .spaceAfterUnit = 0,
                .lineSpacingUnit = 1,
                .firstLineIndentUnit = 2
            }

            ' The header sets headerDistValue 1.8 and center alignment. The footer below mirrors
            ' it with footerDistValue 1.8, so both distances are changed independently.
            .headerStyle = New ModTypeDef.ThesisHeaderStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruHeaderFont,
                .fontSize = My.Resources.TadStrings.mruHeaderFontSize,
                .spaceBeforeValue = 0,
                .spaceAfterValue = 0,
                .lineSpacingValue = 1.2,
                .spaceBeforeUnit = 0,
                .spaceAfterUnit = 0,
                .lineSpacingUnit = 1,
                .headerDistValue = 1.8,
                .alignment = ModTypeDef.TextAlignment.ALIGN_CENTER
            }

            ' The footer has its own font resources and uses center alignment like the header.
            .footerStyle = New ModTypeDef.ThesisFooterStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruFooterFont,
                .fontSize = My.Resources.TadStrings.mruFooterFontSize,
                .spaceBeforeValue = 0,
                .spaceAfterValue = 0,
                .lineSpacingValue = 1.2,
                .spaceBeforeUnit = 0,
                .spaceAfterUnit = 0,
                .lineSpacingUnit = 1,
                .footerDistValue = 1.8,
                .alignment = ModTypeDef.TextAlignment.ALIGN_CENTER
            }

            ' The reference-list style reuses the normal-style font name and size resources, so
            ' changing mruNormalFont or mruNormalFontSize affects both body text and references.
            .refsListStyle = New ModTypeDef.ThesisParaStyle With {
                .styleName = "",
                .fontName = My.Resources.TadStrings.mruNormalFont,
                .fontSize = My.Resources.TadStrings.mruNormalFontSize,
                .spaceBeforeValue = 0,
                .spaceAfterValue = 0,
                .lineSpacingValue = 1.2,
                .spaceBeforeUnit = 0,
                .spaceAfterUnit = 0,
                .lineSpacingUnit = 1
            }

            ' Only four fields are set here: style name, numStyle 4, a resource left modifier and
            ' an empty right modifier. Font, spacing and alignment keep the new object's initial
            ' values. This differs from every other style block in this method.
            .appendixHeadStyle = New ModTypeDef.ThesisHeadingStyle With {
                .styleName = My.Resources.TadStrings.mruAppendixHeading1,
                .numStyle = 4,
                .leftModi = My.Resources.TadStrings.mruAppendixHeading1LeftModi,
                .rightModi = ""
            }

            ' The margins are asymmetric: top and bottom are 2.5, left is 3 and right is 2. The
            ' left margin is therefore 1 larger than the right one.
            .thesisMargins = New ModTypeDef.ThesisMargins With {
                .marginTop = 2.5,
                .marginBottom = 2.5,
                .marginLeft = 3,
                .marginRight = 2
            }

            ' Both horizontal rules are switched on with width 0, and mirror pages are off.
            .pageLayout = New ModTypeDef.ThesisPageLayout With {
                .mirrorPage = False,
                .topHoriLine = True,
                .bottomHoriLine = True,
                .topHoriLineWidth = 0,
                .bottomHoriLineWidth = 0
            }

            ' All page-number options start at 0 or False.
            .pageNum = New ModTypeDef.ThesisPageNum With {
                .pageNumStyle4Fore = 0,
                .pageNumStyle4Remainder = 0,
                .pageNumLoc = 0,
                .contentsWithoutPage = False
            }

            ' All eight component flags start as True, so a new user template includes every part,
            ' from cover through appendix.
            .templateComponents = New ModTypeDef.ThesisTemplateComponents With {
                .coverAdded = True,
                .prefaceAdded = True,
                .abstractChsAdded = True,
                .abstractEngAdded = True,
                .contentsAdded = True,
                .chapSecAdded = True,
                .refsAdded = True,
                .appendixAdded = True
            }

            ' Three chapters at heading depth 4 are the starting structure, with numbered, bold,
            ' centered chapter headings. Numbering does not start at zero.
            .chapSec = New ModTypeDef.ThesisChapSec With {
                .headingNumIncluded = True,
                .chapterCount = 3,
                .headingLvl = 4,
                .delBlackDot = True,
                .headingBold = True,
                .chapAlignMiddle = True,
                .chapStartAtZero = False
            }

            ' The caption, footnote, cross-reference, reference and three-line-table sections are
            ' set by their own Init routines rather than inline. Each is exported later by a
            ' matching CreateXElem4 call.
            InitThesisCaption(.thesisCaption)
            InitThesisFootNotes(.thesisFootNotes)
            InitThesisCrossRefs(.thesisCrossRefs)
            InitThesisRefs(.thesisRefs)
            InitThreeLineTab(.threeLineTab)
        End With
    End Sub

#End Region

#End Region

#Region "Functions"

#Region "XElement Relative"

    ''' <summary>
    ''' 将用户自定义的Word文档排版设置转储为XElement
    ''' </summary>
    ''' <param name="ttSetup">TAD文档排版设置结构</param>
    ''' <returns>TAD文档排版设置结构转存的XElement</returns>
    Friend Function CreateXElem4LayoutExport(ByRef ttSetup As ModTypeDef.TemplateSetup) As XElement
        ' The child elements appear in this fixed order: nine headings, TocLvl, nine TOC styles,
        ' the remaining styles, then the page and component sections. xml:space="preserve" asks
        ' XML readers to keep whitespace, so values such as modifiers or captions with leading or
        ' trailing spaces survive a round trip.
        CreateXElem4LayoutExport =
            <TemplateSetup Caption=<%= ttSetup.caption %> <%= XNamespace.Xml + "space" %>="preserve">
                <%= CreateXElem4StyleSetupHeading("Lvl1Heading", ttSetup.heading1Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl2Heading", ttSetup.heading2Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl3Heading", ttSetup.heading3Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl4Heading", ttSetup.heading4Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl5Heading", ttSetup.heading5Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl6Heading", ttSetup.heading6Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl7Heading", ttSetup.heading7Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl8Heading", ttSetup.heading8Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl9Heading", ttSetup.heading9Style) %>
                <TocLvl><%= ttSetup.tocLvl %></TocLvl>
                <%= CreateXElem4StyleSetupToc("Lvl1Toc", ttSetup.tocStyles(0)) %>
                <%= CreateXElem4StyleSetupToc("Lvl2Toc", ttSetup.tocStyles(1)) %>
                <%= CreateXElem4StyleSetupToc("Lvl3Toc", ttSetup.tocStyles(2)) %>
                <%= CreateXElem4StyleSetupToc("Lvl4Toc", ttSetup.tocStyles(3)) %>
                <%= CreateXElem4StyleSetupToc("Lvl5Toc", ttSetup.tocStyles(4)) %>
                <%= CreateXElem4StyleSetupToc("Lvl6Toc", ttSetup.tocStyles(5)) %>
                <%= CreateXElem4StyleSetupToc("Lvl7Toc", ttSetup.tocStyles(6)) %>
                <%= CreateXElem4StyleSetupToc("Lvl8Toc", ttSetup.tocStyles(7)) %>
                <%= CreateXElem4StyleSetupToc("Lvl9Toc", ttSetup.tocStyles(8)) %>
                <%= CreateXElem4StyleSetupNormal(ttSetup.normalStyle) %>
                <%= CreateXElem4StyleSetupHeader(ttSetup.headerStyle) %>
                <%= CreateXElem4StyleSetupFooter(ttSetup.footerStyle) %>
                <%= CreateXElem4StyleSetupRefsList(ttSetup.refsListStyle) %>
                <%= CreateXElem4StyleSetupAppendixHead(ttSetup.appendixHeadStyle) %>
                <%= CreateXElem4MarginsSetup(ttSetup.thesisMargins) %>
                <%= CreateXElem4PageLayoutSetup(ttSetup.pageLayout) %>
                <%= CreateXElem4PageNumSetup(ttSetup.pageNum) %>
                <%= CreateXElem4TemplateComponentsSetup(ttSetup.templateComponents) %>
                <%= CreateXElem4ChapSecSetup(ttSetup.chapSec) %>
                <%= CreateXElem4ThesisCaptionSetup(ttSetup.thesisCaption) %>
                <%= CreateXElem4ThesisFootNotes(ttSetup.thesisFootNotes) %>
                <%= CreateXElem4ThesisCrossRefs(ttSetup.thesisCrossRefs) %>
                <%= CreateXElem4ThesisRefs(ttSetup.thesisRefs) %>
                <%= CreateXElem4ThreeLineTabSetup(ttSetup.threeLineTab) %>
            </TemplateSetup>
    End Function

    ''' <summary>
    ''' 将TAD文档排版设置结构转存为XElement
    ''' </summary>
    ''' <param name="ttSetup">TAD文档排版设置结构</param>
    ''' <returns>TAD文档排版设置结构转存的XElement</returns>
    Private Function CreateXElem4ThesisTemplateSetup(ByRef ttSetup As ModTypeDef.TemplateSetup) As XElement
        ' This builds exactly the same element as CreateXElem4LayoutExport but is Private. A field
        ' added to TemplateSetup has to be added to both literals, or the two outputs will
        ' diverge.
        CreateXElem4ThesisTemplateSetup =
            <TemplateSetup Caption=<%= ttSetup.caption %> <%= XNamespace.Xml + "space" %>="preserve">
                <%= CreateXElem4StyleSetupHeading("Lvl1Heading", ttSetup.heading1Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl2Heading", ttSetup.heading2Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl3Heading", ttSetup.heading3Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl4Heading", ttSetup.heading4Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl5Heading", ttSetup.heading5Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl6Heading", ttSetup.heading6Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl7Heading", ttSetup.heading7Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl8Heading", ttSetup.heading8Style) %>
                <%= CreateXElem4StyleSetupHeading("Lvl9Heading", ttSetup.heading9Style) %>
                <TocLvl><%= ttSetup.tocLvl %></TocLvl>
                <%= CreateXElem4StyleSetupToc("Lvl1Toc", ttSetup.tocStyles(0)) %>
                <%= CreateXElem4StyleSetupToc("Lvl2Toc", ttSetup.tocStyles(1)) %>
                <%= CreateXElem4StyleSetupToc("Lvl3Toc", ttSetup.tocStyles(2)) %>
                <%= CreateXElem4StyleSetupToc("Lvl4Toc", ttSetup.tocStyles(3)) %>
                <%= CreateXElem4StyleSetupToc("Lvl5Toc", ttSetup.tocStyles(4)) %>
                <%= CreateXElem4StyleSetupToc("Lvl6Toc", ttSetup.tocStyles(5)) %>
                <%= CreateXElem4StyleSetupToc("Lvl7Toc", ttSetup.tocStyles(6)) %>
                <%= CreateXElem4StyleSetupToc("Lvl8Toc", ttSetup.tocStyles(7)) %>
                <%= CreateXElem4StyleSetupToc("Lvl9Toc", ttSetup.tocStyles(8)) %>
                <%= CreateXElem4StyleSetupNormal(ttSetup.normalStyle) %>
                <%= CreateXElem4StyleSetupHeader(ttSetup.headerStyle) %>
                <%= CreateXElem4StyleSetupFooter(ttSetup.footerStyle) %>
                <%= CreateXElem4StyleSetupRefsList(ttSetup.refsListStyle) %>
                <%= CreateXElem4StyleSetupAppendixHead(ttSetup.appendixHeadStyle) %>
                <%= CreateXElem4MarginsSetup(ttSetup.thesisMargins) %>
                <%= CreateXElem4PageLayoutSetup(ttSetup.pageLayout) %>
                <%= CreateXElem4PageNumSetup(ttSetup.pageNum) %>
                <%= CreateXElem4TemplateComponentsSetup(ttSetup.templateComponents) %>
                <%= CreateXElem4ChapSecSetup(ttSetup.chapSec) %>
                <%= CreateXElem4ThesisCaptionSetup(ttSetup.thesisCaption) %>
                <%= CreateXElem4ThesisFootNotes(ttSetup.thesisFootNotes) %>
                <%= CreateXElem4ThesisCrossRefs(ttSetup.thesisCrossRefs) %>
                <%= CreateXElem4ThesisRefs(ttSetup.thesisRefs) %>
                <%= CreateXElem4ThreeLineTabSetup(ttSetup.threeLineTab) %>
            </TemplateSetup>
    End Function

    ''' <summary>
    ''' 创建保存Heading标题排版设置的XElement
    ''' </summary>
    ''' <param name="XElemName">XElement标签名</param>
    ''' <param name="styleSetupHeading">存储Heading标题排版设置的结构</param>
    ''' <returns>保存Heading标题排版设置的XElement</returns>
    Private Function CreateXElem4StyleSetupHeading(ByVal XElemName As String,
                                                   ByRef styleSetupHeading As ModTypeDef.ThesisHeadingStyle) As XElement
        ' The With block lets each embedded expression read one field of the passed heading style.
        ' The element name comes from XElemName, so the caller decides whether it appears as
        ' Lvl1Heading, Lvl2Heading and so on.
        With styleSetupHeading
            ' Every heading field is written, including italic, underline and the indent fields
            ' that InitSetupVars4UserTS leaves unset. Unset fields are exported with the type's
            ' initial values rather than omitted. XElemName is turned into an XName, so it must be
            ' a valid XML name or LINQ to XML throws.
            CreateXElem4StyleSetupHeading =
                <<%= XElemName %>>
                    <StyleName><%= .styleName %></StyleName>
                    <FontName><%= .fontName %></FontName>
                    <FontSize><%= .fontSize %></FontSize>
                    <SpaceBeforeValue><%= .spaceBeforeValue %></SpaceBeforeValue>
                    <SpaceAfterValue><%= .spaceAfterValue %></SpaceAfterValue>
                    <LineSpacingValue><%= .lineSpacingValue %></LineSpacingValue>
                    <SpaceBeforeUnit><%= .spaceBeforeUnit %></SpaceBeforeUnit>
                    <SpaceAfterUnit><%= .spaceAfterUnit %></SpaceAfterUnit>
                    <LineSpacingUnit><%= .lineSpacingUnit %></LineSpacingUnit>
                    <DispOnlySelf><%= .dispOnlySelf %></DispOnlySelf>
                    <ModiOnlySelf><%= .modiOnlySelf %></ModiOnlySelf>
                    <NumStyle><%= .numStyle %></NumStyle>
                    <LeftModi><%= .leftModi %></LeftModi>
                    <RightModi><%= .rightModi %></RightModi>
                    <FontBold><%= .fontBold %></FontBold>
                    <FontItalic><%= .fontItalic %></FontItalic>
                    <FontUnderline><%= .fontUnderline %></FontUnderline>
                    <Alignment><%= .alignment %></Alignment>
                    <LeftIndentValue><%= .leftIndentValue %></LeftIndentValue>
                    <FirstLineIndentValue><%= .firstLineIndentValue %></FirstLineIndentValue>
                    <LeftIndentUnit><%= .leftIndentUnit %></LeftIndentUnit>
                    <FirstLineIndentUnit><%= .firstLineIndentUnit %></FirstLineIndentUnit>
                    <MosLM><%= .mosLM %></MosLM>
                    <MosRM><%= .mosRM %></MosRM>
                </>
        End With
    End Function

    ''' <summary>
    ''' 创建保存Toc目录排版设置的XElement
    ''' </summary>
    ''' <param name="XElemName">XElement标签名</param>
    ''' <param name="styleSetupToc">存储Toc目录段落排版设置的结构</param>
    ''' <returns>保存Toc目录排版设置的XElement</returns>
    Private Function CreateXElem4StyleSetupToc(ByVal XElemName As String,
                                               ByRef styleSetupToc As ModTypeDef.ThesisTocStyle) As XElement
        ' The element name comes from the caller, for example "Lvl3Toc" for tocStyles(2). It must
        ' be a valid XML name.
        With styleSetupToc
            ' The TOC element carries fewer children than a heading element: no DispOnlySelf,
            ' ModiOnlySelf, NumStyle, modifiers or MosLM/MosRM. Its children are also in a
            ' different order, with FontBold and FontItalic placed right after FontSize. Fields
            ' not set by the TOC loop, such as alignment and first-line indent, are still written
            ' with their initial values.
            CreateXElem4StyleSetupToc =
                <<%= XElemName %>>
                    <StyleName><%= .styleName %></StyleName>
                    <FontName><%= .fontName %></FontName>
                    <FontSize><%= .fontSize %></FontSize>
                    <FontBold><%= .fontBold %></FontBold>
                    <FontItalic><%= .fontItalic %></FontItalic>
                    <SpaceBeforeValue><%= .spaceBeforeValue %></SpaceBeforeValue>
                    <SpaceAfterValue><%= .spaceAfterValue %></SpaceAfterValue>
                    <LineSpacingValue><%= .lineSpacingValue %></LineSpacingValue>
                    <SpaceBeforeUnit><%= .spaceBeforeUnit %></SpaceBeforeUnit>
                    <SpaceAfterUnit><%= .spaceAfterUnit %></SpaceAfterUnit>
                    <LineSpacingUnit><%= .lineSpacingUnit %></LineSpacingUnit>
                    <FontUnderline><%= .fontUnderline %></FontUnderline>
                    <Alignment><%= .alignment %></Alignment>
                    <LeftIndentValue><%= .leftIndentValue %></LeftIndentValue>
                    <FirstLineIndentValue><%= .firstLineIndentValue %></FirstLineIndentValue>
                    <LeftIndentUnit><%= .leftIndentUnit %></LeftIndentUnit>
                    <FirstLineIndentUnit><%= .firstLineIndentUnit %></FirstLineIndentUnit>
                </>
        End With
    End Function

#End Region

#End Region

End Class
