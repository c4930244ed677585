Imports System.IO.Path
Imports Microsoft.Win32

Partial Public Class Mru

    ''' <summary>
    ''' Fills the caller's setup with the humanities degree thesis defaults. The setup is passed
    ''' ByRef, so the caller's variable receives the new objects even if TemplateSetup is a
    ''' Structure. Each style is assigned a New object, so earlier values are replaced rather than
    ''' merged.
    ''' </summary>
    Friend Sub InitSetupVars4DegreeThesisLiterature(ByRef ttSetup As TemplateSetup)

        ' This caption is a literal, not a resource string, so it stays the same whatever resource
        ' culture is loaded.
        ttSetup.caption = "学位论文（文史类）"

        ' Every leading-dot assignment in this block writes to the caller's setup through the
        ' ByRef parameter. Each member gets a freshly built object, and no style reads another, so
        ' the blocks can be reordered freely. The one exception is the TOC array, which must be
        ' sized by ReDim before the loop fills it.
        With ttSetup
            ' Fonts and sizes in this template are literal Chinese names, not resources. Each size
            ' label pairs the Chinese size name with its point value; for example, 四号 is 14 pt.
            ' Only level 1 uses alignment 1 and dispOnlySelf 0, while levels 2 to 9 use alignment
            ' 0 and dispOnlySelf 1.
            .heading1Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading1,
                                                          .fontName = "黑体", .fontSize = "四号(14)",
                                                          .spaceBeforeValue = 17, .spaceAfterValue = 16.5, .lineSpacingValue = 24.1,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 6, .leftModi = "", .rightModi = "、", .fontBold = True, .alignment = 1}

            ' Levels 1 and 2 share numStyle 6 and differ only in the characters around the number.
            ' Level 1 is followed by "、", and level 2 is wrapped in full-width parentheses.
            .heading2Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading2,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 6, .leftModi = "（", .rightModi = "）", .fontBold = True, .alignment = 0}

            ' Levels 3 and 4 likewise share numStyle 0. Level 3 ends with ".", and level 4 is
            ' wrapped in full-width parentheses. Levels 5 to 9 then use numStyle 1 to 5 in order.
            .heading3Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading3,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = "", .rightModi = ".", .fontBold = True, .alignment = 0}

            ' Apart from its style name, level 4 copies level 3 field for field; only leftModi and
            ' rightModi differ. An edit to the font, size, spacing or numStyle of one of these two
            ' levels usually has to be made in the other as well to keep them matching.
            .heading4Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading4,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = "（", .rightModi = "）", .fontBold = True, .alignment = 0}

            ' Level 5 is the only level from 2 to 9 whose leftModi and rightModi are both empty,
            ' so its number gets no surrounding text. Levels 6 to 9 add "." after the number, and
            ' none of them adds anything before it.
            .heading5Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading5,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 1, .leftModi = "", .rightModi = "", .fontBold = True, .alignment = 0}

            ' Levels 6 to 9 are field-for-field identical except for styleName and numStyle, which
            ' runs 2, 3, 4, 5. A change to spacing, font or surrounding text meant for all deep
            ' levels has to be repeated in each of these four entries.
            .heading6Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading6,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 2, .leftModi = "", .rightModi = ".", .fontBold = True, .alignment = 0}

            ' Level 7 takes numStyle 3. The spacing here is 13 before, 13 after and 17.3 line
            ' spacing, with unit codes 0, 0, 1. These are the same as every level from 2 to 9 in
            ' both templates, while level 1 uses 17, 16.5 and 24.1.
            .heading7Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading7,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 3, .leftModi = "", .rightModi = ".", .fontBold = True, .alignment = 0}

            ' Level 8 takes numStyle 4. Like every heading style in both templates, modiOnlySelf
            ' is 0 and mosLM and mosRM are False, so these three fields never vary between levels
            ' or templates.
            .heading8Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading8,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 4, .leftModi = "", .rightModi = ".", .fontBold = True, .alignment = 0}

            ' Level 9 is the last heading style set. The nine heading styles match the nine TOC
            ' entries built below, where TOC index i belongs to heading level i + 1.
            .heading9Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading9,
                                                          .fontName = "宋体", .fontSize = "小四(12)",
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 1, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 5, .leftModi = "", .rightModi = ".", .fontBold = True, .alignment = 0}

            ' tocLvl is set to 2, but the loop below still builds a TOC style for all nine heading
            ' levels, independent of this value.
            .tocLvl = 2
            ' ReDim without Preserve drops any earlier TOC styles. The upper bound 8 gives nine
            ' entries, indices 0 to 8, one per heading level.
            ReDim .tocStyles(8)
            ' The upper bound 8 must match the ReDim bound above; raising it without raising the
            ' ReDim throws IndexOutOfRangeException. For i = 3, the entry for heading level 4 gets
            ' leftIndentValue 3 and mf.GetTocStyleName(3) as its name.
            For i = 0 To 8
                ' The left indent grows by one per level in unit code 4. Level 1 (i = 0) gets 0,
                ' and level 9 (i = 8) gets 8. Style names come from mf.GetTocStyleName with the
                ' same zero-based index.
                .tocStyles(i) = New ThesisTocStyle With {.styleName = mf.GetTocStyleName(i),
                                                         .fontName = My.Resources.TadStrings.mruTocFont, .fontSize = My.Resources.TadStrings.mruTocFontSize,
                                                         .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0, .lineSpacingValue = 1.2, .leftIndentValue = i,
                                                         .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                         .leftIndentUnit = 4}
            Next

            ' Body text uses the literal 宋体 and 小四(12), the same as heading levels 2 to 9 and the
            ' reference list. Changing the body size alone leaves those unchanged. The first-line
            ' indent 0.85 uses unit code 2, unlike the TOC indent, which uses unit code 4.
            .normalStyle = New ThesisNormalStyle With {.styleName = My.Resources.TadStrings.mruNormal,
                                                       .fontName = "宋体", .fontSize = "小四(12)",
                                                       .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0,
                                                       .lineSpacingValue = 1.2, .firstLineIndentValue = 0.85,
                                                       .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                       .firstLineIndentUnit = 2}

            ' Unlike the body and heading styles in this template, the header takes its font and
            ' size from resource strings, so they follow the loaded resource culture.
            ' headerDistValue 1.8 and alignment 1 are repeated unchanged in the academic paper
            ' template.
            .headerStyle = New ThesisHeaderStyle With {.styleName = My.Resources.TadStrings.mruHeader,
                                                       .fontName = My.Resources.TadStrings.mruHeaderFont, .fontSize = My.Resources.TadStrings.mruHeaderFontSize,
                                                       .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0, .lineSpacingValue = 1.2,
                                                       .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                       .headerDistValue = 1.8, .alignment = 1}

            ' The footer mirrors the header field for field: resource font and size, zero space
            ' before and after, line spacing 1.2, a distance of 1.8 and alignment 1. Only its
            ' style-name and font resources differ.
            .footerStyle = New ThesisFooterStyle With {.styleName = My.Resources.TadStrings.mruFooter,
                                                        .fontName = My.Resources.TadStrings.mruFooterFont, .fontSize = My.Resources.TadStrings.mruFooterFontSize,
                                                        .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0, .lineSpacingValue = 1.2,
                                                        .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                        .footerDistValue = 1.8, .alignment = 1}

            ' The reference list takes the same resource style name as body text, so changing
            ' mruNormal changes both.
            .refsListStyle = New ThesisParaStyle With {.styleName = My.Resources.TadStrings.mruNormal,
                                                       .fontName = "宋体", .fontSize = "小四(12)",
                                                       .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0, .lineSpacingValue = 1.2,
                                                       .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1}

            ' Only the name, number style and surrounding text are set here, and every other field
            ' keeps its default. The trailing space in leftModi keeps the prefix apart from the
            ' number that follows.
            .appendixHeadStyle = New ThesisHeadingStyle With {.styleName = "附录标题 1", .numStyle = 0, .leftModi = "附录 ", .rightModi = "："}

            ' Margins, page layout, page numbering, header and footer are identical in both
            ' templates, so a change meant for both has to be made in both methods.
            .thesisMargins = New ThesisMargins With {.marginTop = 2.5, .marginBottom = 2.5, .marginLeft = 3, .marginRight = 2}

            ' Mirrored pages are off, and both horizontal rules are on with width code 0. The
            ' academic paper template assigns exactly these values too.
            .pageLayout = New ThesisPageLayout With {.mirrorPage = False, .topHoriLine = True, .bottomHoriLine = True,
                                                     .topHoriLineWidth = 0, .bottomHoriLineWidth = 0}

            ' Every page-number code is 0 and contentsWithoutPage is False, so the front matter
            ' and the remainder share the same number style code.
            .pageNum = New ThesisPageNum With {.pageNumStyle4Fore = 0, .pageNumStyle4Remainder = 0, .pageNumLoc = 0, .contentsWithoutPage = False}

            ' Every component is included for the degree thesis.
            .templateComponents = New ThesisTemplateComponents With {.coverAdded = True, .prefaceAdded = True, .abstractChsAdded = True,
                                                                     .abstractEngAdded = True, .contentsAdded = True, .chapSecAdded = True,
                                                                     .refsAdded = True, .appendixAdded = True}

            ' chapterCount 3 and headingLvl 4 are plain literals. Nothing here checks them against
            ' the heading styles, which are defined for all nine levels whatever headingLvl holds.
            .chapSec = New ThesisChapSec With {.headingNumIncluded = True, .chapterCount = 3, .headingLvl = 4, .delBlackDot = True,
                                               .headingBold = True, .chapAlignMiddle = True, .chapStartAtZero = False}
        End With

        ' Captions, footnotes, cross-references, reference entries and three-line tables are
        ' filled by the same helpers in both templates, so a change inside one of them affects
        ' both.
        InitThesisCaption(ttSetup.thesisCaption)

        ' Each helper is called after the With block ends, so it runs on a setup whose styles are
        ' already assigned. The caption, footnote, cross-reference, reference and table helpers
        ' run in this order in both templates.
        InitThesisFootNotes(ttSetup.thesisFootNotes)

        ' Cross-reference settings get their own helper, called with the same member that
        ' InitSetupVars4AcademicPaper passes, so the two templates cannot diverge here without
        ' editing the helper itself.
        InitThesisCrossRefs(ttSetup.thesisCrossRefs)

        ' InitThesisRefs fills the reference-entry settings. This is separate from refsListStyle
        ' above, which only gives the reference list its paragraph style.
        InitThesisRefs(ttSetup.thesisRefs)

        ' The three-line table setup is the last step, and nothing in this method touches the
        ' setup after it returns.
        InitThreeLineTab(ttSetup.threeLineTab)

    End Sub

    '初始化学术论文页面数据到内存变量
    Friend Sub InitSetupVars4AcademicPaper(ByRef ttSetup As TemplateSetup)

        ' This method fills the same setup members as the degree thesis method, with academic
        ' paper defaults. Here the caption comes from a resource string, so it changes with the
        ' loaded resource culture, unlike the degree thesis caption.
        ttSetup.caption = My.Resources.TadStrings.mruAcademicPaperCaption

        ' This template never sets tocLvl, tocStyles or appendixHeadStyle, so those keep whatever
        ' the passed-in setup already held. Its template components below switch the contents and
        ' the appendix off.
        With ttSetup

            ' Here fonts and sizes come from resource strings rather than literals. Level 1 has no
            ' surrounding text. Levels 2 to 9 all use "." as the left text, nothing on the right
            ' and numStyle 0.
            .heading1Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading1,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading1FontSize,
                                                          .spaceBeforeValue = 17, .spaceAfterValue = 16.5, .lineSpacingValue = 24.1,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = "", .rightModi = "", .fontBold = True, .alignment = 0}

            ' Levels 2 and 3 each have their own font-size resource, while levels 4 to 9 share
            ' mruHeading4to9FontSize, so editing that one resource resizes six levels at once.
            ' Every level here uses dispOnlySelf 0, whereas the degree thesis uses 1 for levels 2
            ' to 9.
            .heading2Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading2,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading2FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' Level 3 matches level 2 in every field but the style name and the font-size
            ' resource, including the "." as left text and numStyle 0.
            .heading3Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading3,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading3FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' Level 4 is the first level to use the shared mruHeading4to9FontSize resource. All
            ' nine levels here take their font name from mruHeadingFont.
            .heading4Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading4,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' From level 4 to level 9 the entries differ only in styleName. A change to spacing,
            ' numbering or surrounding text for these deep levels has to be repeated in all six.
            .heading5Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading5,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' Every level in this template uses alignment 0, including level 1, whereas the degree
            ' thesis gives level 1 alignment 1 and the other levels 0.
            .heading6Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading6,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' Levels 2 to 9 keep the 13, 13 and 17.3 spacing with unit codes 0, 0, 1, the same
            ' numbers used for levels 2 to 9 of the degree thesis. Level 1 keeps 17, 16.5 and 24.1
            ' in both templates.
            .heading7Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading7,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' All nine levels here share numStyle 0, so the levels differ only by the surrounding
            ' text, "" for level 1 and "." on the left for the others, and by font size.
            .heading8Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading8,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' Level 9 closes the heading set. Unlike the degree thesis, no TOC styles follow,
            ' because this template leaves tocStyles untouched.
            .heading9Style = New ThesisHeadingStyle With {.styleName = My.Resources.TadStrings.mruHeading9,
                                                          .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                                                          .spaceBeforeValue = 13, .spaceAfterValue = 13, .lineSpacingValue = 17.3,
                                                          .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                          .dispOnlySelf = 0, .modiOnlySelf = 0,
                                                          .mosLM = False, .mosRM = False,
                                                          .numStyle = 0, .leftModi = ".", .rightModi = "", .fontBold = True, .alignment = 0}

            ' The numbers match the degree thesis body style exactly, but font and size come from
            ' mruNormalFont and mruNormalFontSize. Editing those resources changes this template's
            ' body text and reference list together, without affecting the degree thesis.
            .normalStyle = New ThesisNormalStyle With {.styleName = My.Resources.TadStrings.mruNormal,
                                                       .fontName = My.Resources.TadStrings.mruNormalFont, .fontSize = My.Resources.TadStrings.mruNormalFontSize,
                                                       .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0,
                                                       .lineSpacingValue = 1.2, .firstLineIndentValue = 0.85,
                                                       .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                       .firstLineIndentUnit = 2}

            ' The header is identical to the degree thesis header, and in both it is built wholly
            ' from resources plus the same literals, so a change meant for both can often be made
            ' in the resources alone.
            .headerStyle = New ThesisHeaderStyle With {.styleName = My.Resources.TadStrings.mruHeader,
                                                       .fontName = My.Resources.TadStrings.mruHeaderFont, .fontSize = My.Resources.TadStrings.mruHeaderFontSize,
                                                       .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0, .lineSpacingValue = 1.2,
                                                       .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                       .headerDistValue = 1.8, .alignment = 1}

            ' The footer likewise repeats the degree thesis footer, with a distance of 1.8 and
            ' alignment 1.
            .footerStyle = New ThesisFooterStyle With {.styleName = My.Resources.TadStrings.mruFooter,
                                                       .fontName = My.Resources.TadStrings.mruFooterFont, .fontSize = My.Resources.TadStrings.mruFooterFontSize,
                                                       .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0, .lineSpacingValue = 1.2,
                                                       .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1,
                                                       .footerDistValue = 1.8, .alignment = 1}

            ' The reference list shares the mruNormal style name and also the normal font and size
            ' resources, so here it stays in step with body text through those resources.
            .refsListStyle = New ThesisParaStyle With {.styleName = My.Resources.TadStrings.mruNormal,
                                                       .fontName = My.Resources.TadStrings.mruNormalFont, .fontSize = My.Resources.TadStrings.mruNormalFontSize,
                                                       .spaceBeforeValue = 0.0, .spaceAfterValue = 0.0, .lineSpacingValue = 1.2,
                                                       .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1}

            ' The margins repeat the degree thesis values: 2.5 top and bottom, 3 left and 2 right,
            ' so the left margin is 1 wider than the right.
            .thesisMargins = New ThesisMargins With {.marginTop = 2.5, .marginBottom = 2.5, .marginLeft = 3, .marginRight = 2}

            ' Page layout repeats the degree thesis values, with no mirrored pages and both
            ' horizontal rules at width code 0.
            .pageLayout = New ThesisPageLayout With {.mirrorPage = False, .topHoriLine = True, .bottomHoriLine = True,
                                                     .topHoriLineWidth = 0, .bottomHoriLineWidth = 0}

            ' Page numbering repeats the degree thesis values, with all codes 0 and
            ' contentsWithoutPage False. Contents are switched off below, so contentsWithoutPage
            ' applies to a section this template leaves out.
            .pageNum = New ThesisPageNum With {.pageNumStyle4Fore = 0, .pageNumStyle4Remainder = 0, .pageNumLoc = 0, .contentsWithoutPage = False}

            ' Only the chapter body and the references are included. Cover, preface, both
            ' abstracts, contents and appendix are all off.
            .templateComponents = New ThesisTemplateComponents With {.coverAdded = False, .prefaceAdded = False, .abstractChsAdded = False,
                                                                     .abstractEngAdded = False, .contentsAdded = False, .chapSecAdded = True,
                                                                     .refsAdded = True, .appendixAdded = False}

            ' The only chapter setting that differs from the degree thesis is chapStartAtZero,
            ' which is True here and False there.
            .chapSec = New ThesisChapSec With {.headingNumIncluded = True, .chapterCount = 3, .headingLvl = 4, .delBlackDot = True,
                                               .headingBold = True, .chapAlignMiddle = True, .chapStartAtZero = True}

        End With

        ' The same five helpers run in the same order and on the same members as in the degree
        ' thesis method, so these settings come out the same for both templates.
        InitThesisCaption(ttSetup.thesisCaption)

        ' Footnote settings are filled here as well; the component flags set above have no
        ' footnote entry that could skip this step.
        InitThesisFootNotes(ttSetup.thesisFootNotes)

        ' Cross-reference settings are filled in the same way, even though the contents and
        ' appendix components are off in this template.
        InitThesisCrossRefs(ttSetup.thesisCrossRefs)

        ' The reference entries are filled, in line with refsAdded being True above, which
        ' together with chapSecAdded is one of only two components this template turns on.
        InitThesisRefs(ttSetup.thesisRefs)

        ' The three-line table setup is filled last, just as in the degree thesis. None of the
        ' component flags refers to tables, so nothing set in this method switches it off.
        InitThreeLineTab(ttSetup.threeLineTab)

    End Sub

End Class
