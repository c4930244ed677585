' Keeps the settings tree mruXElem in step with the settings file at mruXPath, and fills a
' TemplateSetup with fixed degree-thesis defaults. InitMruXElem either loads the existing file or
' builds a default tree, overlays values from an earlier tree through InitMruXElemWithPrevRecur,
' and saves the result, so later runs take the load branch. The overlay writes old values into the
' nodes that the new defaults already define; only in repeated lists are surplus old entries
' appended. AddXElemUnderRSHeadingNames appends language-dependent heading names to that tree,
' while InitSetupVars4DegreeThesisScience sets style, page and component values and hands caption,
' footnote, cross-reference, reference and three-line-table parts to their own initializers.
Partial Public Class Mru
#Region "Variable Definitions"
#End Region

#Region "MruXElem with Default Settings"
    ''' <summary>
    ''' Initialize 'mruXElem' with 'prevXElem'
    ''' </summary>
    Private Sub InitMruXElemWithPrevRecur(ByRef prevXElem As XElement, ByRef curXElem As XElement)
        ' Copies prev onto cur in place: attributes first, then matching children, then leaf text.
        ' Each attribute of prev that cur also carries is written through cur; others are dropped.
        If prevXElem.HasAttributes Then
            For Each mAttribute As XAttribute In prevXElem.Attributes
                If curXElem.Attribute(mAttribute.Name) IsNot Nothing Then curXElem.Attribute(mAttribute.Name).Value = mAttribute.Value
            Next
        End If
        ' A leaf (no child elements in prev) goes to the value-copy branch at the bottom;
        ' otherwise the children are matched either as a repeated list or by unique name.
        If prevXElem.HasElements Then
            Dim curXElems As New List(Of XElement)()
            Dim prevElem As XElement = prevXElem.Elements.ElementAt(0)
            ' prev counts as a repeated list when its first child's name occurs more than once
            ' among its children, e.g. three HN entries; otherwise each child is treated as a
            ' uniquely named setting.
            If prevXElem.Elements(prevElem.Name).Count > 1 Then
                ' jj is the child's position among all of prev's children, and it is used as the
                ' index into cur's children that carry that child's name.
                Dim jj As Integer = 0
                For Each ele As XElement In prevXElem.Elements
                    Try
                        ' ElementAt throws ArgumentOutOfRangeException when cur has fewer
                        ' same-named children than jj + 1, which is how surplus old entries are
                        ' detected.
                        Dim eleCur As XElement = curXElem.Elements(ele.Name).ElementAt(jj)
                        InitMruXElemWithPrevRecur(ele, eleCur)
                    Catch ex As ArgumentOutOfRangeException
                        ' Surplus old entries are kept aside instead of being merged, so none of
                        ' prev's list entries is lost.
                        curXElems.Add(ele)
                    End Try
                    jj += 1
                Next
                If curXElems.Count > 0 Then
                    ' Example: prev has three HN children and cur has two; jj 0 and 1 merge in
                    ' place, jj 2 throws and is collected, and cur's content becomes its two HN
                    ' elements followed by the third from prev. Nodes in cur with any other name
                    ' are not part of the replacement set.
                    curXElem.ReplaceNodes(curXElem.Elements(prevElem.Name).Concat(curXElems))
                End If
            Else
                For Each ele As XElement In prevXElem.Elements
                    ' Element returns the first same-named child or Nothing, so settings that no
                    ' longer exist in the new default tree are skipped instead of created.
                    Dim eleCur As XElement = curXElem.Element(ele.Name)
                    If Not IsNothing(eleCur) Then
                        InitMruXElemWithPrevRecur(ele, eleCur)
                    End If
                Next
            End If
        Else
            If curXElem.Name = "SerialNumber" Then
                ' A serial number already present in the new tree wins; the old one is used only
                ' when the new value is the empty string.
                If curXElem.Value = "" Then
                    curXElem.Value = prevXElem.Value
                End If
            ElseIf curXElem.Name = "leftModifier" AndAlso curXElem.Parent.Name = "CapParsForEqu" Then
                ' Equation caption modifiers are not copied verbatim but passed through
                ' TAD.mf.GetLeftModifier or GetRightModifier with the old value as input.
                curXElem.Value = TAD.mf.GetLeftModifier(prevXElem.Value)
            ElseIf curXElem.Name = "rightModifier" AndAlso curXElem.Parent.Name = "CapParsForEqu" Then
                curXElem.Value = TAD.mf.GetRightModifier(prevXElem.Value)
            Else
                ' Assigning Value replaces all of cur's content with the old text, so the old
                ' value overrides the default.
                curXElem.Value = prevXElem.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts userTScaptions as an empty list, discarding any captions gathered before.
    ''' </summary>
    Private Sub InitVars()
        userTScaptions = New List(Of String)
    End Sub

    ''' <summary>
    ''' Decides where the settings tree comes from: an existing file at mruXPath is loaded as is;
    ''' otherwise a fresh default tree is merged with the earlier one (if any) and written out.
    ''' </summary>
    Private Sub InitMruXElem()
        If IO.File.Exists(mruXPath) Then
            MruLoad(mruXPath)
        Else
            ' GetPrevMru receives the same path and may return Nothing, e.g. on a first install
            ' with no earlier settings; then the defaults are saved unchanged.
            Dim prevXElem As XElement = GetPrevMru(mruXPath)
            If Not IsNothing(prevXElem) Then
                ' User captions are read from the earlier tree before the default tree is built.
                RetrieveUserTScaptions(prevXElem)
            End If
            ' mruXElem must exist before the merge, because InitMruXElemWithPrevRecur writes into
            ' it as the target.
            CreateXElem4Mru()
            If Not IsNothing(prevXElem) Then
                InitMruXElemWithPrevRecur(prevXElem, mruXElem)
            End If
            ' Saving creates the file, so the next call to InitMruXElem takes the MruLoad branch
            ' and does not merge again.
            MruSave(mruXPath)
        End If
    End Sub

    ''' <summary>
    ''' Needs mruXElem to already hold an RSHeadingNames child; otherwise rsHeadingNames is Nothing
    ''' and the first Add fails. Entries are appended without checking for existing ones, so each
    ''' call adds another full set.
    ''' </summary>
    Private Sub AddXElemUnderRSHeadingNames()
        '添加缺少的1.4.3.0版本以前的标题名称
        Dim rsHeadingNames As XElement = mruXElem.Element("RSHeadingNames")
        ' MainForm.enVersion selects the set: 13 English names, or 16 names for the other build,
        ' which also includes the English "Abstract".
        If MainForm.enVersion Then
            rsHeadingNames.Add(<HN>Approval</HN>)
            rsHeadingNames.Add(<HN>Ethics Statement</HN>)
            rsHeadingNames.Add(<HN>Abstract</HN>)
            rsHeadingNames.Add(<HN>Dedication</HN>)
            rsHeadingNames.Add(<HN>Acknowledgements</HN>)
            rsHeadingNames.Add(<HN>Contents</HN>)
            rsHeadingNames.Add(<HN>Table of Contents</HN>)
            rsHeadingNames.Add(<HN>List of Tables</HN>)
            rsHeadingNames.Add(<HN>List of Figures</HN>)
            rsHeadingNames.Add(<HN>List of Acronyms</HN>)
            rsHeadingNames.Add(<HN>Glossary</HN>)
            rsHeadingNames.Add(<HN>Preface</HN>)
            rsHeadingNames.Add(<HN>Executive Summary</HN>)
        Else
            rsHeadingNames.Add(<HN>序言</HN>)
            rsHeadingNames.Add(<HN>前言</HN>)
            rsHeadingNames.Add(<HN>勘误</HN>)
            rsHeadingNames.Add(<HN>致谢</HN>)
            rsHeadingNames.Add(<HN>摘要</HN>)
            rsHeadingNames.Add(<HN>Abstract</HN>)
            rsHeadingNames.Add(<HN>目录</HN>)
            rsHeadingNames.Add(<HN>目次</HN>)
            rsHeadingNames.Add(<HN>图目录</HN>)
            rsHeadingNames.Add(<HN>表目录</HN>)
            rsHeadingNames.Add(<HN>参考文献</HN>)
            rsHeadingNames.Add(<HN>附录</HN>)
            rsHeadingNames.Add(<HN>分类索引</HN>)
            rsHeadingNames.Add(<HN>关键词索引</HN>)
            rsHeadingNames.Add(<HN>学位论文原创性声明</HN>)
            rsHeadingNames.Add(<HN>学位论文数据集</HN>)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every part of ttSetup assigned here; since it is passed ByRef, the caller's
    ''' variable receives the new values. Only heading 1 is centred (alignment 1) and uses the
    ''' resource modifiers on both sides; headings 2 to 9 share alignment 0, leftModi "." and no
    ''' right modifier.
    ''' </summary>
    Friend Sub InitSetupVars4DegreeThesisScience(ByRef ttSetup As ModTypeDef.TemplateSetup)
        'ThesesAssist
        ttSetup.caption = My.Resources.TadStrings.mruThesisCaption
        '格式设置（main part of the thesis）
        ttSetup.heading1Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading1, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading1FontSize,
                             .spaceBeforeValue = 17, .spaceAfterValue = 16.5,
                             .lineSpacingValue = 2.41, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = True, .mosLM = True, .mosRM = True,
                             .numStyle = 0, .leftModi = My.Resources.TadStrings.mruHeading1LeftModi, .rightModi = My.Resources.TadStrings.mruHeading1RightModi,
                             .fontBold = True, .alignment = 1}
        ttSetup.heading2Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading2, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading2FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ttSetup.heading3Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading3, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading3FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ' Headings 4 to 9 all take the same resource font size, mruHeading4to9FontSize, and
        ' otherwise match headings 2 and 3.
        ttSetup.heading4Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading4, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ttSetup.heading5Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading5, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ttSetup.heading6Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading6, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ttSetup.heading7Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading7, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ttSetup.heading8Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading8, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ttSetup.heading9Style = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruHeading9, .fontName = My.Resources.TadStrings.mruHeadingFont, .fontSize = My.Resources.TadStrings.mruHeading4to9FontSize,
                             .spaceBeforeValue = 13, .spaceAfterValue = 13,
                             .lineSpacingValue = 1.73, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .dispOnlySelf = False, .modiOnlySelf = False, .mosLM = False, .mosRM = False,
                             .numStyle = 0, .leftModi = ".", .rightModi = "",
                             .fontBold = True, .alignment = 0}
        ttSetup.tocLvl = 2
        ' ReDim with upper bound 8 gives nine entries, indices 0 to 8, one per TOC level.
        ReDim ttSetup.tocStyles(8)
        For i As Integer = 0 To 8
            ' The left indent grows with the level: entry 0 has indent 0 and entry 3 has indent 3,
            ' both in unit 4.
            ttSetup.tocStyles(i) = New ModTypeDef.ThesisTocStyle With
                {.styleName = TAD.mf.GetTocStyleName(i), .fontName = My.Resources.TadStrings.mruTocFont, .fontSize = My.Resources.TadStrings.mruTocFontSize,
                 .spaceBeforeValue = 0, .spaceAfterValue = 0, .lineSpacingValue = 1.2, .leftIndentValue = i, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .leftIndentUnit = 4}
        Next
        ttSetup.normalStyle = New ModTypeDef.ThesisNormalStyle With
            {.styleName = My.Resources.TadStrings.mruNormal, .fontName = My.Resources.TadStrings.mruNormalFont, .fontSize = My.Resources.TadStrings.mruNormalFontSize,
             .spaceBeforeValue = 0, .spaceAfterValue = 0, .lineSpacingValue = 1.2, .firstLineIndentValue = 0.85, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .firstLineIndentUnit = 2}
        ttSetup.headerStyle = New ModTypeDef.ThesisHeaderStyle With
            {.styleName = My.Resources.TadStrings.mruHeader, .fontName = My.Resources.TadStrings.mruHeaderFont, .fontSize = My.Resources.TadStrings.mruHeaderFontSize,
             .spaceBeforeValue = 0, .spaceAfterValue = 0, .lineSpacingValue = 1.2, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .headerDistValue = 1.8, .alignment = 1}
        ttSetup.footerStyle = New ModTypeDef.ThesisFooterStyle With
            {.styleName = My.Resources.TadStrings.mruFooter, .fontName = My.Resources.TadStrings.mruFooterFont, .fontSize = My.Resources.TadStrings.mruFooterFontSize,
             .spaceBeforeValue = 0, .spaceAfterValue = 0, .lineSpacingValue = 1.2, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1, .footerDistValue = 1.8, .alignment = 1}
        ttSetup.refsListStyle = New ModTypeDef.ThesisParaStyle With
            {.styleName = My.Resources.TadStrings.mruNormal, .fontName = My.Resources.TadStrings.mruNormalFont, .fontSize = My.Resources.TadStrings.mruNormalFontSize,
             .spaceBeforeValue = 0, .spaceAfterValue = 0, .lineSpacingValue = 1.2, .spaceBeforeUnit = 0, .spaceAfterUnit = 0, .lineSpacingUnit = 1}
        ' Only the name, number style 4 and modifiers are set; every other field of this heading
        ' style keeps its default value.
        ttSetup.appendixHeadStyle = New ModTypeDef.ThesisHeadingStyle With
                            {.styleName = My.Resources.TadStrings.mruAppendixHeading1, .numStyle = 4, .leftModi = My.Resources.TadStrings.mruAppendixHeading1LeftModi, .rightModi = ""}
        '页面设置
        ttSetup.thesisMargins = New ModTypeDef.ThesisMargins With
            {.marginTop = 2.5, .marginBottom = 2.5, .marginLeft = 3, .marginRight = 2}
        ttSetup.pageLayout = New ModTypeDef.ThesisPageLayout With
            {.mirrorPage = False, .topHoriLine = True, .bottomHoriLine = True, .topHoriLineWidth = 0, .bottomHoriLineWidth = 0}
        '页码设置
        ttSetup.pageNum = New ModTypeDef.ThesisPageNum With
            {.pageNumStyle4Fore = 0, .pageNumStyle4Remainder = 0, .pageNumLoc = 0, .contentsWithoutPage = False}
        '论文模版包含的组件
        ttSetup.templateComponents = New ModTypeDef.ThesisTemplateComponents With
            {.coverAdded = True, .prefaceAdded = True, .abstractChsAdded = True, .abstractEngAdded = True, .contentsAdded = True,
             .chapSecAdded = True, .refsAdded = True, .appendixAdded = True}
        '章节设置
        ttSetup.chapSec = New ModTypeDef.ThesisChapSec With
            {.headingNumIncluded = True, .chapterCount = 3, .headingLvl = 4, .delBlackDot = True,
             .headingBold = True, .chapAlignMiddle = True, .chapStartAtZero = False}
        '表格题注
        InitThesisCaption(ttSetup.thesisCaption)
        'footnotes
        InitThesisFootNotes(ttSetup.thesisFootNotes)
        'crosecRefs
        InitThesisCrossRefs(ttSetup.thesisCrossRefs)
        '参考文献
        InitThesisRefs(ttSetup.thesisRefs)
        '三线表
        InitThreeLineTab(ttSetup.threeLineTab)
    End Sub
#End Region

End Class
