Imports System.IO
Imports ThesesAssistDrawer.ModTypeDef
Imports ThesesAssistDrawer.My.Resources

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 设置窗体只创建一次：关闭时隐藏，再次显示时从 mf 重新读入全部设置。
    ''' </summary>
    Private needsReload As Boolean
    Private oriFormHeight As Integer
    ''' <summary>
    ''' This holds the corner index chosen for the drawer, from 0 to 3, in the order upper-left,
    ''' upper-right, lower-left, lower-right used by SelDrawerStartPos. It reaches mf only on OK.
    ''' </summary>
    Private drawerStartPos As Integer

#Region "窗体"
    ''' <summary>
    ''' The timer is disposed alongside components. The base Dispose runs in Finally, so it runs
    ''' even if one of those disposals throws.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then components.Dispose()
                If timer IsNot Nothing Then timer.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Load runs once, because a user close only hides the form. Later showings reread the settings
    ''' through VisibleChanged.
    ''' </summary>
    Private Sub SetUpForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Registers this instance as the shared setup form before any setup code runs.
        TAD.sf = Me
        Me.Icon = My.Resources.AppIcon
        InitVars()
        ' Nine slots, 0 to 8, are allocated only when the arrays do not exist yet, so any values
        ' already held are kept.
        If IsNothing(thmoss) Then ReDim thmoss(8)
        If IsNothing(headingNumChars) Then ReDim headingNumChars(8)
        ' Fresh group lists are created here, and InitlblExpGrp then fills each one from its
        ' column's FlowLayoutPanel.
        lblExpRootGrp = New List(Of LabelExpand)
        lblExpGrp1 = New List(Of LabelExpand)
        lblExpGrp2 = New List(Of LabelExpand)
        lblExpGrp3 = New List(Of LabelExpand)
        lblExpGrp4 = New List(Of LabelExpand)
        lblExpGrp5 = New List(Of LabelExpand)
        InitlblExpGrp(lblExp1, lblExpGrp1, FlowLayoutPanel1)
        InitlblExpGrp(lblExp2, lblExpGrp2, FlowLayoutPanel2)
        InitlblExpGrp(lblExp3, lblExpGrp3, FlowLayoutPanel3)
        InitlblExpGrp(lblExp4, lblExpGrp4, FlowLayoutPanel4)
        InitlblExpGrp(lblExp5, lblExpGrp5, FlowLayoutPanel5)
        ' 这三个标签不在各列 FlowLayoutPanel 的第二层，InitlblExpGrp 收集不到。
        For Each lbl As LabelExpand In {lblExp131, lblExp371, lblExpSetup}
            lbl.InitializeComponent()
        Next
        InitCtrls()
        SetTooltip4Ctrls()
        txtUserSkinPath.Prompt = IIf(MainForm.enVersion, "Double-click to choose a picture", "双击选择皮肤图片")
        txtUserSkinAudioPath.Prompt = IIf(MainForm.enVersion, "Double-click to choose a .wav file", "双击选择 .wav 声音文件")
        ' The font name and size lists are filled before LoadItems4AllTabs puts the stored
        ' settings into the controls.
        LoadItems4FontCombos()
        LoadItems4AllTabs()
    End Sub

    Private Sub SetUpForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' needsReload becomes True only in HideMe. A reload therefore happens when the form is
        ' shown again after OK or Cancel, and not on the first showing that Load already filled.
        If Visible AndAlso needsReload Then LoadItems4AllTabs()
    End Sub

    ''' <summary>
    ''' 用户关闭窗口等同于取消；mf 持有此窗体并会再次显示它，所以只隐藏不销毁。
    ''' </summary>
    Private Sub SetUpForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a close by the user is turned into Cancel. Closes for other reasons go ahead and
        ' destroy the form.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            ' Cancel undoes the live switch of the reference buttons on the drawer and hides the
            ' form.
            btnCancel_Click(btnCancel, EventArgs.Empty)
        End If
    End Sub

    Private Sub HideMe()
        ' Marks the controls for rereading from mf on the next showing, which discards any edits
        ' still left in them.
        needsReload = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' 从 mf 读入三页的全部设置；期间 isFormLoaded 为 False，各控件的处理程序不写回。
    ''' </summary>
    Private Sub LoadItems4AllTabs()
        needsReload = False
        ' With isFormLoaded False, the control handlers skip their write-back while the values
        ' below are set.
        isFormLoaded = False
        isSetupChanging = True
        styleBackups.Clear()
        InitProps()
        LoadItemsForComboSelectTemplateSetup()
        If comboSelectTemplateSetup.Items.Count > 0 Then
            ' A stored ID past the end of the list falls back to the first item, and a negative ID
            ' is raised to 0. For example, ID 5 with 3 items selects 0, and ID -1 selects 0.
            comboSelectTemplateSetup.SelectedIndex = IIf(mf.CurTemplateSetupID < comboSelectTemplateSetup.Items.Count, Math.Max(0, mf.CurTemplateSetupID), 0)
        End If
        ' 第 2 页先显示：版式信息里也有题注，题注须以 mf 的工作副本为准，放在其后显示。
        SelItemsForTabPage2Ctrls(Nothing)
        SelItems4Caps()
        ' Passing Nothing as dflt makes SelItems4Table show mf's current values rather than the
        ' defaults.
        SelItems4Table(Tab1Items(), Nothing)
        SelItems4Table(Tab3Items(), Nothing)
        ToggleExpandable4lblExpChapSec()
        ToggleExpandable4lblExpRefsList()
        ToggleExpandable4lblExpTOC()
        ToggleExpandable4lblExpAppendixHead()
        ' This runs after every value is set, because each enabled state follows a checkbox that
        ' has just been loaded.
        ToggleEnabled4DependentCtrls()
        isSetupChanging = False
        ' Write-back resumes only after every control holds a consistent value.
        isFormLoaded = True
    End Sub

    Private Sub SelItems4Caps()
        ' The label combos are filled before the Sel… calls below pick items in them.
        LoadItemsForFigCapLblCombo()
        LoadItemsForTabCapLblCombo()
        LoadItemsForEqCapLblCombo()
        SelItemForFigCapCombosAndChks()
        SelItemForTabCapCombosAndChks()
        SelItemForEqCapComboAndChks()
        LoadItemsForFigCapBilinCombos()
        LoadItemsForTabCapBilinCombos()
    End Sub

    Private Sub LoadItems4FontCombos()
        ' Items are added only to empty combos, so repeated loads do not duplicate the lists. This
        ' covers the 14 combos from FontNameCbos14 plus the 3 caption font combos, and the same
        ' for sizes below.
        For Each cbo As ComboBox In FontNameCbos14().Concat({comboFigCaptionFontName, comboTabCaptionFontName, comboEqCaptionFontName})
            If cbo.Items.Count = 0 Then cbo.Items.AddRange(fontNames)
        Next
        For Each cbo As ComboBox In FontSizeCbos14().Concat({comboFigCaptionFontSize, comboTabCaptionFontSize, comboEqCaptionFontSize})
            If cbo.Items.Count = 0 Then cbo.Items.AddRange(fontSizes)
        Next
    End Sub
#End Region

#Region "第 1、3 页的设置与控件"
    ''' <summary>
    ''' 每三项一组：控件、默认设置中的元素路径（"!" 开头取反）、mf 中的当前值。
    ''' 单位下拉框须排在其数值框之前，因为单位决定数值框的范围。
    ''' </summary>
    Private Function Tab1Items() As Object()
        With mf
            ' The array is built anew on each call, so each third element reads mf's value at that
            ' moment. Each radio pair shares one setting, with the second entry negated by "!", so
            ' only one button of a pair ends up checked.
            Return {txtQuickCaption, "SCKeysForBtns/SCQuickCap", .SCKeysForBtns.scQuickCap,
                    txtFigCaption, "SCKeysForBtns/SCFigCap", .SCKeysForBtns.scFigCap,
                    txtTabCaption, "SCKeysForBtns/SCTabCap", .SCKeysForBtns.scTabCap,
                    txtEquCaption, "SCKeysForBtns/SCEquCap", .SCKeysForBtns.scEquCap,
                    txtRecordRef, "SCKeysForBtns/SCRecordRef", .SCKeysForBtns.scRecordRef,
                    txtInsertRef, "SCKeysForBtns/SCInsertRef", .SCKeysForBtns.scInsertRef,
                    txtReturnLocB4Jump, "SCKeysForBtns/SCReturnLocB4Jump", .SCKeysForBtns.scReturnLocB4Jump,
                    txtEditRefs, "SCKeysForBtns/SCEditRefs", .SCKeysForBtns.scEditRefs,
                    txtReturnLoc, "SCKeysForBtns/SCReturnLoc", .SCKeysForBtns.scInsertFootNote,
                    txtNoteJump, "SCKeysForBtns/SCNoteJump", .SCKeysForBtns.scNoteJump,
                    txtRecordLoc, "SCKeysForBtns/SCRecordLoc", .SCKeysForBtns.scRecordLoc,
                    txtRecInsRng, "SCKeysForBtns/SCRecInsRng", .SCKeysForBtns.scRecInsRng,
                    txtRepeatCmd, "SCKeysForBtns/SCRepeatCmd", .SCKeysForBtns.scRepeatCmd,
                    chkFigCapBilingual, "BilinForFig/isBilin", .BilinForFig.isBilin,
                    comboFigCapBilingual1, "BilinForFig/idxLbl1", .BilinForFig.idxLbl1,
                    chkFigCapDelSpace, "BilinForFig/delSpace", .BilinForFig.delSpace,
                    chkTabCapBilingual, "BilinForTab/isBilin", .BilinForTab.isBilin,
                    comboTabCapBilingual1, "BilinForTab/idxLbl1", .BilinForTab.idxLbl1,
                    chkTabCapDelSpace, "BilinForTab/delSpace", .BilinForTab.delSpace,
                    comboFormatSettings, "FormatSettings", .FormatSettings,
                    radioRefStyleNormal, "RefStyleNormal", .RefStyleNormal,
                    radioRefStyleSuperScript, "!RefStyleNormal", Not .RefStyleNormal,
                    radioRefListPara, "RefListPara", .RefListPara,
                    radioRefEndNote, "!RefListPara", Not .RefListPara,
                    chkAutoMergeConsecRefs, "AutoMergeConsecRefs", .AutoMergeConsecRefs,
                    chkAutoPopRefTypeOptions, "AutoPopRefTypeOptions", .AutoPopRefTypeOptions,
                    chkAutoCaption, "AutoCaption", .AutoCaption,
                    chkChapNumLegal, "ChapNumLegal", .ChapNumLegal,
                    chkAutoCapLvl, "AutoCapLvl", .AutoCapLvl,
                    chkAutoCapUpdate, "AutoCapUpdate", .AutoCapUpdate,
                    chkAutoInsertRef, "AutoInsertRef", .AutoInsertRef,
                    chkAutoChangePicSize, "AutoChangePicSize", .AutoChangePicSize,
                    chkChangePicHeight, "ChangePicHeight", .ChangePicHeight,
                    chkChangePicWidth, "ChangePicWidth", .ChangePicWidth,
                    chkRegSCKeys, "RegSCKeys", .RegSCKeys,
                    txtFigCapCRheadText, "FigCapCRheadText", .FigCapCRheadText,
                    txtFigCapCRendText, "FigCapCRendText", .FigCapCRendText,
                    txtTabCapCRheadText, "TabCapCRheadText", .TabCapCRheadText,
                    txtTabCapCRendText, "TabCapCRendText", .TabCapCRendText,
                    txtEquCapCRheadText, "EquCapCRheadText", .EquCapCRheadText,
                    txtEquCapCRendText, "EquCapCRendText", .EquCapCRendText,
                    chkRecommendedTsmis, "RecommendedTsmi", .RecommendedTsmi,
                    chkContentsTsmi, "ContentsTsmi", .ContentsTsmi,
                    chkParaTsmi, "ParaTsmi", .ParaTsmi,
                    chkChapSecTsmi, "ChapSecTsmi", .ChapSecTsmi,
                    chkFigTsmi, "FigTsmi", .FigTsmi,
                    chkTabTsmi, "TabTsmi", .TabTsmi,
                    chkRefsTsmi, "RefsTsmi", .RefsTsmi,
                    chkTemplateTsmi, "TemplateTsmi", .TemplateTsmi,
                    chkFieldsTsmi, "FieldsTsmi", .FieldsTsmi,
                    chkMultiFigLayoutTsmi, "MultiFigLayoutTsmi", .MultiFigLayoutTsmi,
                    chkPageOrientationTsmi, "PageOrientationTsmi", .PageOrientationTsmi,
                    chkLayoutAdjustmentTsmi, "LayoutAdjustmentTsmi", .LayoutAdjustmentTsmi,
                    chkBmManagementTsmi, "BmManagementTsmi", .BmManagementTsmi,
                    chkStyleManageTsmi, "StyleManageTsmi", .StyleManageTsmi,
                    chkPaperCheck, "PaperCheck", .PaperCheck,
                    chkPaperModify, "PaperModify", .PaperModify,
                    chkSysUtils, "SysUtilsTsmi", .SysUtilsTsmi,
                    chkSelected, "SelectedTsmi", .SelectedTsmi,
                    chkShowButtons, "ShowButtons", .ShowButtons,
                    chkCustomColorButtons, "CustomColorButtons", .CustomColorButtons,
                    lblColorButtonText, "ButtonTextColor", .ButtonTextColor,
                    lblColorButtonBG, "ButtonBGColor", .ButtonBGColor,
                    lblColorButtonHighlight, "ButtonHighlightColor", .ButtonHighlightColor,
                    nudHeight, "PicSize/height", .PicSize.height,
                    nudWidth, "PicSize/width", .PicSize.width,
                    nudRowCnt, "ThreeLineTab/rowCnt", .ThreeLineTab.rowCnt,
                    nudColCnt, "ThreeLineTab/colCnt", .ThreeLineTab.colCnt,
                    nudThinRowNum, "ThreeLineTab/thinRowNum", .ThreeLineTab.thinRowNum,
                    cboThinWidth, "ThreeLineTab/thinWidth", .ThreeLineTab.thinWidth,
                    cboThickWidth, "ThreeLineTab/thickWidth", .ThreeLineTab.thickWidth,
                    chkHalfWidthSpace, "ParaDelSpaces/halfWidthSpace", .ParaDelSpaces.halfWidthSpace,
                    chkFullWidthSpace, "ParaDelSpaces/fullWidthSpace", .ParaDelSpaces.fullWidthSpace,
                    chkNonBreakSpace, "ParaDelSpaces/nonBreakSpace", .ParaDelSpaces.nonBreakSpace,
                    cboSpace, "ParaClear/space", .ParaClear.space,
                    cboEmptyPara, "ParaClear/emptyPara", .ParaClear.emptyPara,
                    cboPunc, "ParaClear/punc", .ParaClear.punc,
                    cboAlphaNumeric, "ParaClear/alphaNumeric", .ParaClear.alphaNumeric,
                    txtParaSign4Replace, "ParaClear/paraSign4Replace", .ParaClear.paraSign4Replace,
                    chkFnIndent, "FnIndent", .FnIndent,
                    chkFnSepIndent, "FnSepIndent", .FnSepIndent,
                    cboNumberStyle, "NumberStyle", .NumberStyle,
                    cboNumberRule, "NumberRule", .NumberRule,
                    cboFnSBU, "FnSBU", .FnSBU,
                    nudFnSBV, "FnSBV", .FnSBV}
        End With
    End Function

    Private Function Tab3Items() As Object()
        With mf
            ' Besides ordinary controls, this list holds pnlScreen, the form itself and
            ' cmsLoadStyles, which SetCtrlValue handles as special cases.
            Return {txtUserSkinPath, "UserSkinPath", .UserSkinPath,
                    txtUserSkinAudioPath, "UserSkinAudioPath", .UserSkinAudioPath,
                    nudUserSkinScale, "UserSkinScale", .UserSkinScale,
                    nudUserSkinOpacity, "UserSkinOpacity", .UserSkinOpacity,
                    nudUserSkinLag, "UserSkinLag", .UserSkinLag,
                    chkDrawerAudio, "DrawerAudio", .DrawerAudio,
                    chkAutoStart, "AutoStart", .AutoStart,
                    chkPopUpDrawer, "PopUpDrawer", .PopUpDrawer,
                    comboPopUpDrawerSCKeys, "PopUpDrawerSCKeys", .PopUpDrawerSCKeys,
                    rdoPopupFuncMenu, "PopUpFuncMenu", .PopUpFuncMenu,
                    rdoPopupMainForm, "!PopUpFuncMenu", Not .PopUpFuncMenu,
                    nudMfFmPopupPixels, "MfFmPopupPixels", .MfFmPopupPixels,
                    chkAdjustPicViaMW, "AdjustPicViaMW", .AdjustPicViaMW,
                    chkScrollDocViaMW, "ScrollDocViaMW", .ScrollDocViaMW,
                    pnlScreen, "DrawerStartPos", .DrawerStartPos,
                    Me, "FormColor", .FormColor,
                    cmsLoadStyles, "CmsColor", .CmsColor}
        End With
    End Function

    ''' <summary>
    ''' 把表中的值显示到控件上：dflt 为 Nothing 时取 mf 的当前值，否则取 dflt 中的默认值。
    ''' </summary>
    Private Sub SelItems4Table(ByVal items As Object(), ByVal dflt As XElement)
        ' Each step of 3 takes one triple, so the item count must be a multiple of 3.
        For i As Integer = 0 To items.Length - 1 Step 3
            Dim v As Object = items(i + 2)
            If dflt IsNot Nothing Then
                Dim key As String = CStr(items(i + 1))
                Dim x As XElement = dflt
                ' The path is walked one element at a time. For example, "PicSize/height" goes to
                ' PicSize and then to height, and "!RefStyleNormal" drops the "!" and finds
                ' RefStyleNormal. A missing element leaves x as Nothing, and the next access
                ' throws.
                For Each n As String In key.TrimStart("!"c).Split("/"c)
                    x = x.Element(n)
                Next
                ' Default values arrive as strings, so a "!" key is parsed with CBool before it is
                ' negated; a default of "true" therefore unchecks the second radio button. Other
                ' strings are left for SetCtrlValue to convert.
                v = If(key.StartsWith("!"), CObj(Not CBool(x.Value)), x.Value)
            End If
            SetCtrlValue(items(i), v)
        Next
    End Sub

    Private Sub SetCtrlValue(ByVal ctrl As Object, ByVal v As Object)
        If TypeOf ctrl Is CheckBox Then
            DirectCast(ctrl, CheckBox).Checked = CBool(v)
        ElseIf TypeOf ctrl Is RadioButton Then
            DirectCast(ctrl, RadioButton).Checked = CBool(v)
        ElseIf TypeOf ctrl Is NumericUpDown Then
            SetNud(ctrl, CDec(v))
        ElseIf TypeOf ctrl Is ComboBox AndAlso DirectCast(ctrl, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
            SetIdx(ctrl, CInt(v))
        ElseIf TypeOf ctrl Is TextBoxPrompt Then
            SetPromptText(ctrl, CStr(v))
        ElseIf TypeOf ctrl Is Label Then
            ' A colour label shows its stored ARGB integer as its background colour.
            DirectCast(ctrl, Label).BackColor = Color.FromArgb(CInt(v))
        ElseIf ctrl Is pnlScreen Then
            SelDrawerStartPos(CInt(v))
        ElseIf ctrl Is Me Then
            ' 窗体不能用透明背景色。
            SetFormColor(IIf(Color.FromArgb(CInt(v)).A = 255, CInt(v), SystemColors.Control.ToArgb))
        ElseIf ctrl Is cmsLoadStyles Then
            SetCmsColor(CInt(v))
        Else
            ' Any other control, such as a plain text box or an editable combo, gets the value as
            ' its Text.
            DirectCast(ctrl, Control).Text = CStr(v)
        End If
    End Sub

    Private Sub SelDrawerStartPos(ByVal pos As Integer)
        ' The position is kept in the field so that WriteBackItemForTabPage3Ctrls can store it on
        ' OK.
        drawerStartPos = pos
        Dim pnls As Panel() = {pnlUpperLeft, pnlUpperRight, pnlLowerLeft, pnlLowerRight}
        For i As Integer = 0 To pnls.Length - 1
            ' Only the panel whose index equals pos is highlighted. A pos outside 0 to 3 leaves
            ' all four panels plain.
            pnls(i).BackColor = IIf(i = pos, SystemColors.Highlight, SystemColors.ControlLight)
        Next
    End Sub

    Private Sub WriteBackItemForTabPage3Ctrls()
        With mf
            .UserSkinPath = txtUserSkinPath.Value
            .UserSkinAudioPath = txtUserSkinAudioPath.Value
            .UserSkinScale = nudUserSkinScale.Value
            .UserSkinOpacity = nudUserSkinOpacity.Value
            .UserSkinLag = nudUserSkinLag.Value
            .DrawerAudio = chkDrawerAudio.Checked
            .AutoStart = chkAutoStart.Checked
            .PopUpDrawer = chkPopUpDrawer.Checked
            .PopUpDrawerSCKeys = comboPopUpDrawerSCKeys.SelectedIndex
            .PopUpFuncMenu = rdoPopupFuncMenu.Checked
            .MfFmPopupPixels = nudMfFmPopupPixels.Value
            .AdjustPicViaMW = chkAdjustPicViaMW.Checked
            .ScrollDocViaMW = chkScrollDocViaMW.Checked
            .DrawerStartPos = drawerStartPos
            ' The form and menu colours are read back from the controls, where SetCtrlValue placed
            ' them.
            .FormColor = Me.BackColor.ToArgb
            .CmsColor = cmsLoadStyles.BackColor.ToArgb
        End With
    End Sub

    ''' <summary>
    ''' 版式列表整体写回 mf；当前版式取下拉框所选的一项。
    ''' </summary>
    Private Sub WriteBackTemplateSetups()
        ' A SelectedIndex of -1, meaning nothing is selected, is stored as 0.
        mf.CurTemplateSetupID = Math.Max(0, comboSelectTemplateSetup.SelectedIndex)
        ' When the form holds its own list, mf's list object is kept and only its contents are
        ' replaced. When both names refer to the same list, there is nothing to copy.
        If ThesisTemplateSetups IsNot mf.ThesisTemplateSetups Then
            mf.ThesisTemplateSetups.Clear()
            mf.ThesisTemplateSetups.AddRange(ThesisTemplateSetups)
        End If
    End Sub

    ''' <summary>
    ''' 设置窗体打开期间，依赖某个复选框的控件随之启用或停用。
    ''' </summary>
    Private Sub ToggleEnabled4DependentCtrls()
        chkChangePicHeight.Enabled = chkAutoChangePicSize.Checked
        chkChangePicWidth.Enabled = chkAutoChangePicSize.Checked
        ' Each size box needs both the auto-resize switch and its own height or width checkbox to
        ' be on.
        nudHeight.Enabled = chkAutoChangePicSize.Checked AndAlso chkChangePicHeight.Checked
        nudWidth.Enabled = chkAutoChangePicSize.Checked AndAlso chkChangePicWidth.Checked
        For Each txt As TextBox In SCKeysTextBoxes()
            txt.Enabled = chkRegSCKeys.Checked
        Next
        comboPopUpDrawerSCKeys.Enabled = chkPopUpDrawer.Checked
        chkCustomColorButtons.Enabled = chkShowButtons.Checked
        GrpFuncButtonCtrlsDisable()
        pnlBilingualFigCap.Enabled = chkFigCapBilingual.Checked
        pnlBilingualTabCap.Enabled = chkTabCapBilingual.Checked
    End Sub
#End Region

#Region "确定、取消与默认"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ApplyItems4Caps()
        UpdateThesisTemplateSetup()
        WriteBackItemForTabPage1Ctrls()
        WriteBackItemForTabPage3Ctrls()
        WriteBackTemplateSetups()
        ' Every value is written into mf before UpdateMruXmlFile runs, so the saved file holds the
        ' new settings.
        mf.UpdateMruXmlFile()
        With mf
            ' The drawer's controls and tooltips are refreshed from the values just written.
            .ToggleCtrl4RecordRef(.AutoInsertRef)
            .UpdateTooltip4BifuncBtns()
            .UpdateTooltip4BifuncTsmis()
        End With
        ' Hiding instead of closing keeps the form for reuse, and the next showing rereads mf.
        HideMe()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The flag is True only while Cancel runs, so handlers reached during the cancel can tell
        ' it apart from a user change.
        isCancelClicking = True
        ' 参考文献方式的单选按钮会即时切换抽屉上的按钮，取消时切换回去。
        If radioRefListPara.Checked <> mf.RefListPara Then mf.ToggleCtrl4EditRefs(mf.RefListPara)
        HideMe()
        isCancelClicking = False
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' Page 2 comes first; RestoreDefaults explains why.
        RestoreDefaults({TabPage2, TabPage1, TabPage3})
    End Sub

    Private Sub btnDefaultThisTabPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultThisTabPage.Click
        ' With a single page, RestoreTemplateSetups restores only the current template.
        RestoreDefaults({TabControl1.SelectedTab})
    End Sub

    ''' <summary>
    ''' 把给定各页恢复为首次运行时的默认设置；只改窗体中的值，确定后才写回 mf。
    ''' 全部默认时先恢复版式（第 2 页），因为选中版式会改动第 1 页的题注。
    ''' </summary>
    Private Sub RestoreDefaults(ByVal pages As TabPage())
        ' A fresh default tree is built on every call through a temporary settings store.
        Dim dflt As XElement = GetDefaultMruXElem()
        isSetupChanging = True
        For Each pg As TabPage In pages
            If pg Is TabPage1 Then
                ' The page-1 properties and caption controls are restored before the table values
                ' are applied from the defaults.
                RestoreProps4TabPage1()
                SelItems4Caps()
                SelItems4Table(Tab1Items(), dflt)
            ElseIf pg Is TabPage2 Then
                ' More than one page means the restore-all button, which restores every template
                ' and the default current template. The single-page button restores only the
                ' current template.
                RestoreTemplateSetups(dflt.Element("ThesisTemplateSetups"), pages.Length > 1)
                ShowStyleOf(Nothing)
            Else
                ' Any page other than 1 and 2 is treated as page 3.
                SelItems4Table(Tab3Items(), dflt)
            End If
        Next
        ' Enabled states are recomputed from the restored checkboxes.
        ToggleEnabled4DependentCtrls()
        isSetupChanging = False
    End Sub

    ''' <summary>
    ''' 内置版式按名称取默认设置中的同名版式，用户版式按新建版式的默认值。all 为 False 时只恢复当前版式。
    ''' </summary>
    Private Sub RestoreTemplateSetups(ByVal xTSs As XElement, ByVal all As Boolean)
        ' When nothing is selected, cur is -1. If all is also False, no index matches it, so
        ' nothing is restored.
        Dim cur As Integer = comboSelectTemplateSetup.SelectedIndex
        For i As Integer = 0 To ThesisTemplateSetups.Count - 1
            If Not all AndAlso i <> cur Then Continue For
            Dim caption As String = ThesisTemplateSetups(i).caption
            ' The table-of-contents styles get nine slots, 0 to 8.
            Dim ts As New TemplateSetup() : ReDim ts.tocStyles(8)
            ' The default template is matched by its Caption attribute, and the first match wins.
            ' A template with no default of the same name gets the values of a new template.
            Dim xTS As XElement = xTSs.Elements().FirstOrDefault(Function(x) CStr(x.Attribute("Caption")) = caption)
            If xTS Is Nothing Then
                mf.mruObj.InitSetupVars4UserTS(ts, caption)
            Else
                mf.AssignTemplateSetup(ts, xTS, True)
            End If
            ' The new template is stored in the form's list. WriteBackTemplateSetups copies that
            ' list into mf on OK when it is a separate list.
            ThesisTemplateSetups(i) = ts
        Next
        If all Then
            ' The default current ID is applied only when the combo has that many items.
            Dim id As Integer = CInt(xTSs.Attribute("CurTemplateSetupID").Value)
            If id < comboSelectTemplateSetup.Items.Count Then
                ' isFormLoaded is set False around the selection so that handlers checking it skip
                ' their work while the index changes.
                isFormLoaded = False
                comboSelectTemplateSetup.SelectedIndex = id
                isFormLoaded = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' 在临时文件夹里让设置存储按首次运行建立一份默认设置，读出后删除。
    ''' </summary>
    Private Function GetDefaultMruXElem() As XElement
        ' A new GUID in the folder name gives each call its own folder, so repeated or overlapping
        ' calls do not collide.
        Dim tmpDir As String = Path.Combine(Path.GetTempPath(), "TadDefault" & Guid.NewGuid().ToString("N"))
        Dim datDir As String = Path.Combine(tmpDir, "0")
        Directory.CreateDirectory(datDir)
        Try
            ' Mru is given a path in an empty folder, so it builds first-run settings. The return
            ' value is taken before Finally deletes the folder.
            Return New Mru(Path.Combine(datDir, "default.xdat"), 1).mruXElem
        Finally
            ' The recursive delete removes everything Mru wrote there, and it runs even when the
            ' Mru constructor throws.
            Directory.Delete(tmpDir, True)
        End Try
    End Function
#End Region

End Class
