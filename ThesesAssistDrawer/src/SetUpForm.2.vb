' Imports and exports template layout XML, copies paragraph formatting from the current document
' selection into the active template, and keeps the header/footer and heading-level control groups
' in step. An import goes from ImportLayout to ImportLayoutTemplateSetup, which fills a fresh
' template, adds it or overwrites one with the same caption, optionally restores caption pairings,
' and finally warns about unknown fonts through CheckFontNames and CheckFontNameExist. Export
' takes the template picked in comboSelectTemplateSetup, serialises it to XML and can reveal the
' file. The methods share the ThesisTemplateSetups list and the template chosen by
' mf.CurTemplateSetupID or GetCurTS.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Drawing.Text
Imports System.Windows.Automation
Imports System.Windows.Forms.ComboBox
Imports ThesesAssistDrawer.ModTypeDef
Imports ThesesAssistDrawer.SetUpForm.ContorlsDefaultValue
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.Logging
Imports ThesesAssistDrawer.My.Resources
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.CompilerServices

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form


#Region "Methods for MainForm To Call"
    ''' <summary>
    ''' Opens the payment page in the shell's default handler, passing RC and CountCharged as query
    ''' parameters appended to urlHome2. The parameter values are concatenated as they are, so they
    ''' must already be valid in a URL.
    ''' </summary>
    Private Sub ChargeCount4Purch()
        Dim turlOpenMarket As String = MainForm.urlHome2 & "/Ali/alipay/tad_charge_purch/page.pay.asp?"
        turlOpenMarket &= "RC=" & mf.rc
        turlOpenMarket &= "&" & "CountCharged=" & mf.CountCharged
        ' A failure to launch is reported to the user instead of propagating, with the dialog
        ' title chosen by mf.wpsVersion.
        Try
            Process.Start(turlOpenMarket)
        Catch ex As Exception
            Dim title = IIf(mf.wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            mf.TadShowMsg(ex.Message, title, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End Try
    End Sub
#End Region

#Region "Private and Internal Functions"
    ''' <summary>
    ''' 检查输入的fontname是否存在于常用字体清单中。
    ''' </summary>
    ''' <param name="fn">给定的字体名称</param>
    ''' <returns>True:字体存在;False:字体不存在</returns>
    Friend Function CheckFontNameExist(ByVal fn As String) As Boolean
        If Array.IndexOf(fontNames, fn) = -1 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns False as soon as any stored template has the same caption as newTS, and True
    ''' otherwise, including when the list is empty. The result decides between adding a template
    ''' and asking to overwrite one.
    ''' </summary>
    Private Function Check4DiffTemplate(ByVal newTS As TemplateSetup) As Boolean
        Dim turlOpenMarket As String = newTS.caption
        For Each ts As TemplateSetup In ThesisTemplateSetups
            If ts.caption = turlOpenMarket Then Return False ''if template exists, return False
        Next
        Return True ''if template not exists, return True
    End Function

    ''' <summary>
    ''' 通过xLayout和xTs装配caption的各项数据，应用到窗体上(从公式到图题表题的关联),
    ''' 仅用于ImportLayoutTemplateSetup过程。
    ''' </summary>
    ''' <param name="xBilinForFig"></param>
    ''' <param name="xBilinForTab"></param>
    ''' <remarks></remarks>
    Private Sub LoadAndSelItems4Caps(ByVal xBilinForFig As XElement, ByVal xBilinForTab As XElement)
        ' Refreshes the caption selection controls first, so the bilingual settings below are
        ' applied on top of them.
        Me.SelItems4Caps()

        Dim oBilinForFig As New BilinForFigAndTab With {
            .isBilin = CBool(xBilinForFig.Element("isBilin").Value),
            .idxLbl1 = CInt(xBilinForFig.Element("idxLbl1").Value)
        }
        Dim oBilinForTab As New BilinForFigAndTab With {
            .isBilin = CBool(xBilinForTab.Element("isBilin").Value),
            .idxLbl1 = CInt(xBilinForTab.Element("idxLbl1").Value)
        }
        With oBilinForFig
            Me.chkFigCapBilingual.Checked = .isBilin
            Me.comboFigCapBilingual1.SelectedIndex = .idxLbl1
            ' The second label combo always gets the other entry of a two-item pair: idxLbl1 = 0
            ' gives 1, and idxLbl1 = 1 gives (1+1) Mod 2 = 0.
            Me.comboFigCapBilingual2.SelectedIndex = (.idxLbl1 + 1) Mod 2
        End With
        With oBilinForTab
            Me.chkTabCapBilingual.Checked = .isBilin
            Me.comboTabCapBilingual1.SelectedIndex = .idxLbl1
            Me.comboTabCapBilingual2.SelectedIndex = (.idxLbl1 + 1) Mod 2
        End With
    End Sub
    ''' <summary>
    ''' 通过xLayout装配caption相关信息，应用到窗体上(从公式到图题表题的关联)。
    ''' </summary>
    ''' <param name="xLayout"></param>
    ''' <remarks></remarks>
    Private Sub ImportLayoutCaptionSetup(ByVal xLayout As XElement)
        ' Caption data is updated from the whole layout before the bilingual figure and table
        ' pairings are read from their own child elements.
        Me.UpdateCaptionSetup(xLayout)
        Dim xBilinForFig = xLayout.Element("BilinForFig")
        Dim xBilinForTab = xLayout.Element("BilinForTab")
        Me.LoadAndSelItems4Caps(xBilinForFig, xBilinForTab)
    End Sub
    ''' <summary>
    ''' 根据所给定的xTS初始化临时模板配置变量ts，将ts显示到窗体上。
    ''' </summary>
    ''' <param name="ts"></param>
    ''' <param name="xTS"></param>
    ''' <remarks></remarks>
    Private Sub ImportLayoutTemplateSetup(ByRef ts As TemplateSetup, ByVal xTS As XElement, Optional ByVal xLayout As XElement = Nothing)
        ' An element with attributes is treated as a complete named template that goes into the
        ' library. One without attributes only fills the tab page 2 controls of the form.
        If xTS.HasAttributes Then
            mf.AssignTemplateSetup(ts, xTS, True)
            If Me.Check4DiffTemplate(ts) Then ''如果模板库中没有相同的
                Me.AddThesisTemplate(ts)
            Else
                Dim title = IIf(mf.wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
                ' Answering No abandons the import before the success message and the font check,
                ' so the existing template with that caption is left untouched.
                If DialogResult.No = mf.TadShowMsg(TadStrings.msgTemplateNameAlreadyExist1 & ts.caption & TadStrings.msgTemplateNameAlreadyExist2, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing) Then
                    Exit Sub
                Else
                    Me.UpdateThesisTemplate(ts)
                End If
            End If
            ' Only a full Layout file carries caption pairings. They are loaded and then applied
            ' by simulating a click on the apply button.
            If Not IsNothing(xLayout) Then
                Me.ImportLayoutCaptionSetup(xLayout)
                Me.btnApplyTemplate.PerformClick()
            End If
        Else
            mf.AssignTemplateSetup(ts, xTS, False)
            Me.SelItemsForTabPage2Ctrls(ts)
        End If
        Dim titleInfo = IIf(mf.wpsVersion, TadStrings.msgInfoWPS, TadStrings.msgInfoWord)
        mf.TadShowMsg(TadStrings.msgImportLayoutSuccess, titleInfo, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        ' Runs after the success message, so any missing-font warnings appear as separate dialogs
        ' once the import is done.
        Me.CheckFontNames(ts)
    End Sub
    Private Sub ImportLayoutTemplateSetup2(ByRef ts As TemplateSetup, ByVal xTS As XElement, Optional ByVal xLayout As XElement = Nothing)
    End Sub

    ''' <summary>
    ''' Collects the 22 font names used by the template (nine headings, nine TOC levels, normal,
    ''' header, footer and reference list). It keeps each distinct name once and shows one warning
    ''' per name not found in fontNames. For example, if every heading uses font A and the rest use
    ''' B, at most two warnings appear.
    ''' </summary>
    Private Sub CheckFontNames(ByRef ts As TemplateSetup)
        Dim turlOpenMarket As String
        Dim turlOpenMarket2 As ArrayList = New ArrayList
        Dim msgFNNotExist, title
        ' Reads tocStyles indices 0 to 8, so the array must have been sized to nine entries, as
        ' ImportLayout does with ReDim.
        Dim str = {ts.heading1Style.fontName,
                       ts.heading2Style.fontName,
                       ts.heading3Style.fontName,
                       ts.heading4Style.fontName,
                       ts.heading5Style.fontName,
                       ts.heading6Style.fontName,
                       ts.heading7Style.fontName,
                       ts.heading8Style.fontName,
                       ts.heading9Style.fontName,
                       ts.tocStyles(0).fontName,
                       ts.tocStyles(1).fontName,
                       ts.tocStyles(2).fontName,
                       ts.tocStyles(3).fontName,
                       ts.tocStyles(4).fontName,
                       ts.tocStyles(5).fontName,
                       ts.tocStyles(6).fontName,
                       ts.tocStyles(7).fontName,
                       ts.tocStyles(8).fontName,
                       ts.normalStyle.fontName,
                       ts.headerStyle.fontName,
                       ts.footerStyle.fontName,
                       ts.refsListStyle.fontName}
        ' ArrayList.Contains removes duplicates, so a missing font shared by many styles triggers
        ' only one warning.
        For Each turlOpenMarket In str
            If Not turlOpenMarket2.Contains(turlOpenMarket) Then turlOpenMarket2.Add(turlOpenMarket)
        Next
        For Each turlOpenMarket In turlOpenMarket2
            If Not CheckFontNameExist(turlOpenMarket) Then
                msgFNNotExist = IIf(mf.wpsVersion, TadStrings.msgFontNameNotExistWPS, TadStrings.msgFontNameNotExistWord)
                title = IIf(mf.wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
                mf.TadShowMsg(msgFNNotExist & vbNewLine & vbNewLine & turlOpenMarket, title, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 从文件导入论文模板设置信息。
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ImportLayout(ByVal importPath As String)
        Dim ts As TemplateSetup
        Dim xLayout As XElement
        Dim xTS As XElement
        Dim title
        Try
            ' tocStyles is sized to nine entries (0 to 8) before loading, matching the TOC levels
            ' that CheckFontNames and the style lookups index.
            ts = New TemplateSetup() : ReDim ts.tocStyles(8)
            xLayout = XElement.Load(importPath)
            If xLayout.Name = "Layout" Then
                xTS = xLayout.Element("TemplateSetup")
                Me.ImportLayoutTemplateSetup(ts, xTS, xLayout)
            ElseIf xLayout.Name = "TemplateSetup" Then
                xTS = xLayout
                Me.ImportLayoutTemplateSetup(ts, xTS)
            Else
                ' Sends an unrecognised root name to the shared catch block so it is reported like
                ' any other bad file.
                Throw New Exception()
            End If
        Catch ex As Exception
            title = IIf(mf.wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            mf.TadShowMsg(TadStrings.msgLayoutFileInvalid, title, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' 导出论文模板设置信息到文档，其中包括论文题注中的公式，图，表题的对应关系。
    ''' </summary>
    ''' <param name="exportPath"></param>
    ''' <remarks></remarks>
    Private Sub ExportLayout(ByVal exportPath As String)
        Dim idxCurTs As Integer
        Dim xLayout As XElement

        idxCurTs = Me.comboSelectTemplateSetup.SelectedIndex
        Dim ts As TemplateSetup = ThesisTemplateSetups(idxCurTs)
        Me.ApplyItems4Caps()    '将题注中的公式，图题表题的对应关系存放在窗体的CapBiLin4Fig与CapBiLin4Tab变量中
        Dim biLinFig As New BilinForFigAndTab With {
            .isBilin = chkFigCapBilingual.Checked,
            .idxLbl1 = comboFigCapBilingual1.SelectedIndex
        }   '将窗体上图题公式的关联关系分离出来，以便创建caption的xElement节点
        Dim biLinTab As New BilinForFigAndTab With {
            .isBilin = chkTabCapBilingual.Checked,
            .idxLbl1 = comboTabCapBilingual1.SelectedIndex
        }   '将窗体上表题公式的关联关系分离出来，以便创建caption的xElement节点
        xLayout = mf.mruObj.CreateXElem4LayoutExport(ts)    '根据以上的ts创建xLayout元素
        xLayout.Save(exportPath)    '将layout元素存放到xml文件中
        Dim title = IIf(mf.wpsVersion, TadStrings.msgInfoWPS, TadStrings.msgInfoWord)

        ' Only when the user answers Yes does it start Explorer with "/select," so the saved file
        ' is highlighted in its folder. A launch failure is shown as an error message.
        If DialogResult.Yes = mf.TadShowMsg(TadStrings.msgExportLayoutSuccess, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing) Then
            Try
                Dim cmd As String = "/select, " & """" & exportPath & " " & """"
                Process.Start("explorer.exe", cmd)
            Catch ex As Exception
                Dim titleEx As String = IIf(mf.wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
                mf.TadShowMsg(ex.Message, titleEx, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the margins of the template at mf.CurTemplateSetupID rather than the one selected in
    ''' the combo box.
    ''' </summary>
    Private Function GetThesisMargin() As ThesisMargins
        Dim margins As ThesisMargins
        Dim ts As TemplateSetup = ThesisTemplateSetups(mf.CurTemplateSetupID)
        margins = ts.thesisMargins
        Return margins
    End Function
    ''' <summary>
    ''' Maps a group box to its style by reference identity, testing each Select Case in order and
    ''' returning at the first match. For the TOC group, the level comes from comboTocLvl. Any group
    ''' not listed, including caption and margin groups, falls through to refsListStyle.
    ''' </summary>
    Private Function GetThesisStyle(ByVal grp As System.Windows.Forms.GroupBox) As ThesisParaStyle
        Dim idx As Integer
        Dim ts As TemplateSetup = ThesisTemplateSetups(mf.CurTemplateSetupID)
        Select Case grp Is grpLvl1Heading
            Case True : Return ts.heading1Style
        End Select
        Select Case grp Is grpLvl2Heading
            Case True : Return ts.heading2Style
        End Select
        Select Case grp Is grpLvl3Heading
            Case True : Return ts.heading3Style
        End Select
        Select Case grp Is grpLvl4Heading
            Case True : Return ts.heading4Style
        End Select
        Select Case grp Is grpLvl5Heading
            Case True : Return ts.heading5Style
        End Select
        Select Case grp Is grpLvl6Heading
            Case True : Return ts.heading6Style
        End Select
        Select Case grp Is grpLvl7Heading
            Case True : Return ts.heading7Style
        End Select
        Select Case grp Is grpLvl8Heading
            Case True : Return ts.heading8Style
        End Select
        Select Case grp Is grpLvl9Heading
            Case True : Return ts.heading9Style
        End Select
        Select Case grp Is grpTOC
            Case True
                idx = comboTocLvl.SelectedIndex
                Return ts.tocStyles(idx)
        End Select
        Select Case grp Is grpNormal
            Case True : Return ts.normalStyle
        End Select
        Select Case grp Is grpHeader
            Case True : Return ts.headerStyle
        End Select
        Select Case grp Is grpFooter
            Case True : Return ts.footerStyle
        End Select
        Return ts.refsListStyle
    End Function
    ''' <summary>
    ''' Works like GetThesisStyle but resolves the template through GetCurTS and the TOC level
    ''' through ts.tocLvl. It also maps the figure, table and equation caption groups, using the
    ''' caption's current figure or table index.
    ''' </summary>
    Private Function GetTpsObject(ByVal grp As System.Windows.Forms.GroupBox) As ThesisParaStyle
        Dim ts As TemplateSetup = GetCurTS()
        Select Case grp Is grpLvl1Heading
            Case True : Return ts.heading1Style
        End Select
        Select Case grp Is grpLvl2Heading
            Case True : Return ts.heading2Style
        End Select
        Select Case grp Is grpLvl3Heading
            Case True : Return ts.heading3Style
        End Select
        Select Case grp Is grpLvl4Heading
            Case True : Return ts.heading4Style
        End Select
        Select Case grp Is grpLvl5Heading
            Case True : Return ts.heading5Style
        End Select
        Select Case grp Is grpLvl6Heading
            Case True : Return ts.heading6Style
        End Select
        Select Case grp Is grpLvl7Heading
            Case True : Return ts.heading7Style
        End Select
        Select Case grp Is grpLvl8Heading
            Case True : Return ts.heading8Style
        End Select
        Select Case grp Is grpLvl9Heading
            Case True : Return ts.heading9Style
        End Select
        Select Case grp Is grpTOC
            Case True : Return ts.tocStyles(ts.tocLvl)
        End Select
        Select Case grp Is grpNormal
            Case True : Return ts.normalStyle
        End Select
        Select Case grp Is grpHeader
            Case True : Return ts.headerStyle
        End Select
        Select Case grp Is grpFooter
            Case True : Return ts.footerStyle
        End Select
        Select Case grp Is grpFigCap
            Case True : Return ts.thesisCaption.capParsForFig(ts.thesisCaption.capParsForFigCur)
        End Select
        Select Case grp Is grpTabCap
            Case True : Return ts.thesisCaption.capParsForTab(ts.thesisCaption.capParsForTabCur)
        End Select
        Select Case grp Is grpEquCap
            Case True : Return ts.thesisCaption.capParsForEqu
        End Select
        Return ts.refsListStyle
    End Function

    ''' <summary>
    ''' 从当前选择位置开始，获取指定组的信息，load进登记表控件.
    ''' 这是大量代码精简的关键过程，也是关键的创新点的体现。
    ''' </summary>
    ''' <param name="grp"></param>
    ''' <remarks></remarks>
    Private Sub LoadStyleInfo4mPara(ByVal grp As System.Windows.Forms.GroupBox, ByVal doc As Word.Document)
        If isCancelClicking = True Then Exit Sub
        Dim tps As ThesisParaStyle
        Dim ts As TemplateSetup = GetCurTS()
        Dim msgException As String
        Try
            ' The margin group is handled on its own: it reads only page margins and returns
            ' before any font or paragraph values are touched.
            If grp Is Me.grpPageMargin Then
                With doc
                    ' A margin in points outside the range (0, 999] is replaced by the fixed value
                    ' 0.42. Otherwise it is converted to centimetres, so 72 points becomes 2.54
                    ' cm.
                    If (.PageSetup.TopMargin <= 0.0 OrElse .PageSetup.TopMargin > 999.0) Then ''遇到LibreOffice时，可能会返回0，因为其不支持page.TopMargin功能
                        ts.thesisMargins.marginTop = 0.42
                    Else
                        ts.thesisMargins.marginTop = .Application.PointsToCentimeters(.PageSetup.TopMargin) ''遇到LibreOffice时，可能需要获得docx格式的数据，来自doc.PageSetup.TopMargin
                    End If
                    If (.PageSetup.BottomMargin <= 0.0 OrElse .PageSetup.BottomMargin > 999.0) Then ts.thesisMargins.marginBottom = 0.42 Else ts.thesisMargins.marginBottom = .Application.PointsToCentimeters(.PageSetup.BottomMargin)
                    If (.PageSetup.LeftMargin <= 0.0 OrElse .PageSetup.LeftMargin > 999.0) Then ts.thesisMargins.marginLeft = 0.42 Else ts.thesisMargins.marginLeft = .Application.PointsToCentimeters(.PageSetup.LeftMargin)
                    If (.PageSetup.RightMargin <= 0.0 OrElse .PageSetup.RightMargin > 999.0) Then ts.thesisMargins.marginRight = 0.42 Else ts.thesisMargins.marginRight = .Application.PointsToCentimeters(.PageSetup.RightMargin)
                End With
                Exit Sub
            End If
            tps = GetTpsObject(grp)
            With mf.wdObj.Selection
                ' enVersion chooses between the Latin font name and the East Asian font name of
                ' the selection.
                If MainForm.enVersion = True Then tps.fontName = .Font.Name Else tps.fontName = .Font.NameFarEast
                tps.fontSize = .Font.Size
                tps.fontBold = .Font.Bold
                tps.fontItalic = .Font.Italic
                tps.fontUnderline = .Font.Underline
                With .ParagraphFormat
                    tps.alignment = .Alignment
                    tps.spaceBeforeValue = .SpaceBefore
                    tps.spaceAfterValue = .SpaceAfter
                    ' PointsToLines takes 12 points as one line, so a 12-point spacing is stored
                    ' as 1 and an 18-point spacing as 1.5.
                    tps.lineSpacingValue = doc.Application.PointsToLines(.LineSpacing)  ''该函数不能转换批注中的行距，因为单位是磅
                    ' Space before and after stay as raw point values, paired with unit code 0.
                    ' The converted line count is paired with unit code 1.
                    tps.spaceBeforeUnit = 0
                    tps.spaceAfterUnit = 0
                    tps.lineSpacingUnit = 1
                    ' A non-zero character-unit indent takes priority and is stored with unit code
                    ' 4. Otherwise the indent in points is stored in centimetres with unit code 2,
                    ' and zero is written directly.
                    If Not .CharacterUnitLeftIndent = 0.0 Then
                        tps.leftIndentUnit = 4
                        tps.leftIndentValue = .CharacterUnitLeftIndent
                    ElseIf .LeftIndent = 0.0 Then
                        tps.leftIndentUnit = 2
                        tps.leftIndentValue = 0.0
                    Else : tps.leftIndentUnit = 2
                        tps.leftIndentValue = doc.Application.PointsToCentimeters(.LeftIndent)
                    End If
                    ' Only a positive character-unit first-line indent is kept in characters. Zero
                    ' or negative values fall back to centimetres, so a hanging indent keeps its
                    ' negative sign after conversion.
                    If .CharacterUnitFirstLineIndent > 0.0 Then
                        tps.firstLineIndentUnit = 4
                        tps.firstLineIndentValue = .CharacterUnitFirstLineIndent
                    Else : tps.firstLineIndentUnit = 2
                        If .FirstLineIndent = 0.0 Then
                            tps.firstLineIndentValue = 0.0
                        Else
                            tps.firstLineIndentValue = doc.Application.PointsToCentimeters(.FirstLineIndent)
                        End If
                    End If
                End With
                ' Header and footer distances use the same (0, 999] range check as the margins,
                ' but fall back to 0 instead of 0.42.
                If grp Is grpHeader Then
                    With doc
                        If (.PageSetup.HeaderDistance <= 0.0 OrElse .PageSetup.HeaderDistance > 999.0) Then ts.headerStyle.headerDistValue = 0 Else ts.headerStyle.headerDistValue = .Application.PointsToCentimeters(.PageSetup.HeaderDistance)
                    End With
                ElseIf grp Is grpFooter Then
                    With doc
                        If (.PageSetup.FooterDistance <= 0.0 OrElse .PageSetup.FooterDistance > 999.0) Then ts.footerStyle.footerDistValue = 0 Else ts.footerStyle.footerDistValue = .Application.PointsToCentimeters(.PageSetup.FooterDistance)
                    End With
                ElseIf grp Is grpFigCap Then
                    ' Caption groups also pass the captured style to CopyCP, together with the
                    ' form's caption parameters for the current figure, table or equation.
                    CopyCP(CapParsForFig(CapParsForFigCur), tps)
                ElseIf grp Is grpTabCap Then
                    CopyCP(CapParsForTab(CapParsForTabCur), tps)
                ElseIf grp Is grpEquCap Then
                    CopyCP(CapParsForEqu, tps)
                End If
            End With
        Catch ex As Exception
            msgException = IIf(mf.wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord)
            mf.TadShowMsg(ex.Message, msgException, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
        End Try
    End Sub

#End Region

#Region "Sub for trvThesisLayoutSpecs"
    ''' <summary>
    ''' Disables the footer group and mirrors every header setting into the footer controls, so the
    ''' footer shows the header's values while they are linked.
    ''' </summary>
    Private Sub HeaderStyleSyncFooter()
        Me.grpFooter.Enabled = False
        Me.comboFooterFontName.Text = Me.comboHeaderFontName.Text
        Me.comboFooterFontSize.Text = Me.comboHeaderFontSize.Text
        Me.comboFooterSpaceBeforeUnit.SelectedIndex = Me.comboHeaderSpaceBeforeUnit.SelectedIndex
        Me.comboFooterSpaceAfterUnit.SelectedIndex = Me.comboHeaderSpaceAfterUnit.SelectedIndex
        Me.comboFooterLineSpacingUnit.SelectedIndex = Me.comboHeaderLineSpacingUnit.SelectedIndex
        Me.nudFooterSpaceBeforeValue.Value = Me.nudHeaderSpaceBeforeValue.Value
        Me.nudFooterSpaceAfterValue.Value = Me.nudHeaderSpaceAfterValue.Value
        Me.nudFooterLineSpacingValue.Value = Me.nudHeaderLineSpacingValue.Value
        Me.nudFooterDistValue.Value = Me.nudHeaderDistValue.Value
    End Sub
    ''' <summary>
    ''' Unlinking only re-enables the footer group; the copied values stay until the user edits
    ''' them.
    ''' </summary>
    Private Sub HeaderStyleAsyncFooter()
        Me.grpFooter.Enabled = True
    End Sub


    ''' <summary>
    ''' idx is the checkbox position. Groups idx to 5 are disabled, and sync boxes below idx are
    ''' cleared so that only this level drives the copy. The font arrays are indexed one step behind
    ''' their targets and the spacing arrays sit two slots ahead of the font arrays. With idx = 2,
    ''' the font source at index 2 is copied to 3 to 6, and the spacing source at 4 is copied to 5
    ''' to 8.
    ''' </summary>
    Private Sub HeadingStyleSyncOthers(ByVal idx As Integer)
        Dim i As Integer
        For i = idx To 5
            grpHeadingGrp(i).Enabled = False
        Next
        For i = idx + 1 To 5
            chkSyncOthersGrp(i).Checked = False
        Next
        ' The source values are captured into hs before the loop, so each copy within the loop
        ' reads the same snapshot.
        Dim hs As ThesisHeadingStyle
        hs = New ThesisHeadingStyle
        With hs
            .fontName = cboFontNameGrp(idx).Text
            .fontSize = cboFontSizeGrp(idx).Text
            .spaceBeforeUnit = cboSpaceBeforeUnitGrp(idx + 2).SelectedIndex
            .spaceAfterUnit = cboSpaceAfterUnitGrp(idx + 2).SelectedIndex
            .lineSpacingUnit = cboLineSpacingUnitGrp(idx + 2).SelectedIndex
            .spaceBeforeValue = nudSpaceBeforeValueGrp(idx + 2).Value
            .spaceAfterValue = nudSpaceAfterValueGrp(idx + 2).Value
            .lineSpacingValue = nudLineSpacingValueGrp(idx + 2).Value
            .dispOnlySelf = chkDispOnlySelfGrp(idx + 2).Checked
            .modiOnlySelf = chkModiOnlySelfGrp(idx + 2).Checked
            .numStyle = cboNumStyleGrp(idx + 2).SelectedIndex
            .leftModi = txtLeftModiGrp(idx + 2).Text
            .rightModi = txtRightModiGrp(idx + 2).Text
        End With
        With hs
            For i = idx To 5
                cboFontNameGrp(i + 1).Text = .fontName
                cboFontSizeGrp(i + 1).Text = .fontSize
                cboSpaceBeforeUnitGrp(i + 3).SelectedIndex = .spaceBeforeUnit
                cboSpaceAfterUnitGrp(i + 3).SelectedIndex = .spaceAfterUnit
                cboLineSpacingUnitGrp(i + 3).SelectedIndex = .lineSpacingUnit
                nudSpaceBeforeValueGrp(i + 3).Value = .spaceBeforeValue
                nudSpaceAfterValueGrp(i + 3).Value = .spaceAfterValue
                nudLineSpacingValueGrp(i + 3).Value = .lineSpacingValue
                chkDispOnlySelfGrp(i + 3).Checked = .dispOnlySelf
                chkModiOnlySelfGrp(i + 3).Checked = .modiOnlySelf
                cboNumStyleGrp(i + 3).SelectedIndex = .numStyle
                txtLeftModiGrp(i + 3).Text = .leftModi
                txtRightModiGrp(i + 3).Text = .rightModi
            Next
        End With
    End Sub
    Private Sub HeadingStyleAsyncOthers(ByVal idx As Integer)
        Dim i As Integer
        For i = idx To 5
            grpHeadingGrp(i).Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' After the loop, k holds the deepest checked sync box below idx. All checked boxes are
    ''' cleared, and groups k to 5 are enabled again. For example, with idx = 1 and boxes 3 and 4
    ''' checked, k ends at 4. If none is checked, k stays 0 and groups 0 to 5 are enabled.
    ''' </summary>
    Private Sub HeadingStyleAsyncOthersUncheckBelow(ByVal idx As Integer)
        Dim i, j, k As Integer
        For i = idx + 1 To 5
            If chkSyncOthersGrp(i).Checked Then
                k = i
                chkSyncOthersGrp(i).Checked = False
            End If
        Next
        For j = k To 5
            grpHeadingGrp(j).Enabled = True
        Next
    End Sub


#End Region

#Region "Sub for trvFormatOptions - Start"
    ''' <summary>
    ''' The integer is a packed 32-bit ARGB value with alpha in the high byte, so -1 (all bits set)
    ''' gives opaque white.
    ''' </summary>
    Private Sub SetCmsColor(cmsColor As Integer)
        Me.cmsLoadStyles.BackColor = System.Drawing.Color.FromArgb(cmsColor)
        Me.cmsColorButtonBG.BackColor = System.Drawing.Color.FromArgb(cmsColor)
    End Sub

    ''' <summary>
    ''' Applies the same colour to the form, all three tab pages and their panels, so they look like
    ''' one surface.
    ''' </summary>
    Private Sub SetFormColor(formColor As Integer)
        Me.BackColor = System.Drawing.Color.FromArgb(formColor)
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(formColor)
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(formColor)
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(formColor)
        Me.pnl4TabPage1.BackColor = System.Drawing.Color.FromArgb(formColor)
        Me.pnl4TabPage2.BackColor = System.Drawing.Color.FromArgb(formColor)
        Me.pnl4TabPage3.BackColor = System.Drawing.Color.FromArgb(formColor)
    End Sub
#End Region

#Region "Sub for trvPGTabPages - "
    ''' <summary>
    ''' Keeps the chapter/section expander in step with chkChapSecAdded. When checked, it expands
    ''' and can be expanded. When unchecked, it is shrunk before expanding is turned off, and its
    ''' tooltip changes to match the state.
    ''' </summary>
    Private Sub ToggleExpandable4lblExpChapSec()
        If chkChapSecAdded.Checked Then
            lblExpChapSec.Expand()
            lblExpChapSec.Expandable = True
            lblExpChapSec.SetToolTip(TadStrings.tttShrinkItem)
        Else
            lblExpChapSec.Shrink()
            lblExpChapSec.Expandable = False
            lblExpChapSec.SetToolTip(TadStrings.tttExpandLblExpChapSecFail)
        End If
    End Sub
#End Region

End Class
