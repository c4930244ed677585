Partial Public Class Mru

    ''' <summary>
    ''' 把主窗体的全部设置写回 mruXElem 并保存一次。元素名与 MainForm.InitProps 读取的相同：
    ''' 顶层数值按当前区域格式写（InitProps 用 CInt/CDec 读），题注参数组由 CreateXElem4TCS_* 重建
    ''' （InitProps 用 InvariantCulture 读）。参数顺序须与 MainForm.UpdateMruXmlFile 的实参一致。
    ''' 未列出的 CountLeft、UserSkinLoc*、UserSkinIgnoreCursor、CircleNum、RSCount、RSHeadingNames
    ''' 由各自的 UpdateMruXmlFile* 写。
    ''' </summary>
    Public Sub UpdateMruXmlFile(ByVal drawerSize As Integer, ByVal photoFrmPos As Integer, ByVal photoFrmPortrait As Boolean,
                                ByVal drawerStartPos As Integer, ByVal trailingChar As String, ByVal trailingChar4CapLbl As String,
                                ByVal formatSettings As Integer, ByVal refStyleNormal As Boolean, ByVal refListPara As Boolean,
                                ByVal autoMergeConsecRefs As Boolean, ByVal autoPopRefTypeOptions As Boolean,
                                ByVal autoCaption As Boolean, ByVal chapNumLegal As Boolean, ByVal autoCapLvl As Boolean,
                                ByVal autoCapUpdate As Boolean, ByVal autoInsertRef As Boolean, ByVal autoChangePicSize As Boolean,
                                ByVal changePicHeight As Boolean, ByVal changePicWidth As Boolean, ByVal popUpDrawer As Boolean,
                                ByVal popUpDrawerSCKeys As Integer, ByVal popUpFuncMenu As Boolean, ByVal mfFmPopupPixels As Decimal,
                                ByVal cmsColor As Integer, ByVal formColor As Integer, ByVal adjustPicViaMW As Boolean,
                                ByVal scrollDocViaMW As Boolean, ByVal regSCKeys As Boolean, ByVal planetWheelOn As Boolean,
                                ByVal showWheelKey As Integer, ByVal switchWheelKey As Integer,
                                ByVal fnIndent As Boolean, ByVal fnSepIndent As Boolean, ByVal numberStyle As String,
                                ByVal numberRule As Integer, ByVal fnSBV As Decimal, ByVal fnSBU As Integer,
                                ByVal figCapCRheadText As String, ByVal figCapCRendText As String,
                                ByVal tabCapCRheadText As String, ByVal tabCapCRendText As String,
                                ByVal equCapCRheadText As String, ByVal equCapCRendText As String,
                                ByVal recommendedTsmi As Boolean, ByVal contentsTsmi As Boolean, ByVal paraTsmi As Boolean,
                                ByVal chapSecTsmi As Boolean, ByVal figTsmi As Boolean, ByVal tabTsmi As Boolean,
                                ByVal refsTsmi As Boolean, ByVal templateTsmi As Boolean, ByVal fieldsTsmi As Boolean,
                                ByVal multiFigLayoutTsmi As Boolean, ByVal pageOrientationTsmi As Boolean,
                                ByVal layoutAdjustmentTsmi As Boolean, ByVal bmManagementTsmi As Boolean,
                                ByVal styleManageTsmi As Boolean, ByVal paperCheck As Boolean, ByVal paperModify As Boolean,
                                ByVal sysUtilsTsmi As Boolean, ByVal selectedTsmi As Boolean,
                                ByVal showButtons As Boolean, ByVal customColorButtons As Boolean, ByVal buttonTextColor As Integer,
                                ByVal buttonBGColor As Integer, ByVal buttonHighlightColor As Integer, ByVal countCharged As Decimal,
                                ByVal drawerAudio As Boolean, ByVal drawerMat As Integer, ByVal prizeType As Integer,
                                ByVal refFormatSimplified As Boolean, ByVal navSelectOn As Boolean, ByVal lockAspectOn As Boolean,
                                ByVal userSkinScale As Decimal, ByVal userSkinOpacity As Decimal, ByVal userSkinPath As String,
                                ByVal userSkinAudioPath As String, ByVal userSkinLag As Decimal, ByVal autoStart As Boolean,
                                ByVal capParsForFigCur As Integer, ByVal capParsForTabCur As Integer,
                                ByVal capParsForFig() As CaptionParamsForFigAndTab, ByVal capParsForTab() As CaptionParamsForFigAndTab,
                                ByVal capParsForEqu As CaptionParamsForEqu,
                                ByVal bilinForFig As BilinForFigAndTab, ByVal bilinForTab As BilinForFigAndTab,
                                ByVal picSize As PictureSize, ByVal threeLineTab As ThreeLineTable,
                                ByVal paraDelSpaces As ParaDelSpaces, ByVal paraClear As ParaClear,
                                ByVal scKeysForBtns As ShortCutKeysForBtns,
                                ByVal curWheelSetupID As Integer, ByVal planetWheelSetups As List(Of PlanetWheelSetup),
                                ByVal curTemplateSetupID As Integer, ByVal thesisTemplateSetups As List(Of TemplateSetup))

        ' 最近使用的图片：按队列顺序重写 PicItem，PopulateMruQue 读回时顺序不变。
        Dim picItems As XElement = _mruXElem.Element("PicItems")
        ' When the loaded document has no PicItems element, the queue is simply not saved, because
        ' nothing here creates the element.
        If Not IsNothing(picItems) Then
            ' Clearing first makes the element match mruQue exactly. Entries dropped from the
            ' queue disappear, and saving twice does not leave the same item as two copies.
            picItems.RemoveNodes()
            For Each item As ValuePair In mruQue
                ' The XML literal puts Name in an attribute and State in the element text, one
                ' PicItem per queue entry, so a queue of three pairs leaves exactly three
                ' children.
                picItems.Add(<PicItem Name=<%= item.Name %>><%= item.State %></PicItem>)
            Next
        End If

        ' Every element named below must already exist. Element returns Nothing for a missing
        ' name, and the following .Value or ReplaceWith then throws NullReferenceException. That
        ' stops the method before MruSave, so the file on disk is unchanged, but _mruXElem is left
        ' partly updated (PicItems and any earlier values are already rewritten).
        With _mruXElem
            ' Assigning a number or Boolean to Value converts it to text implicitly, so a Boolean
            ' is stored as "True" or "False" and an Integer as its decimal digits, for example 320
            ' becomes "320".
            .Element("DrawerSize").Value = drawerSize
            .Element("PhotoFrmPos").Value = photoFrmPos
            .Element("PhotoFrmPortrait").Value = photoFrmPortrait
            .Element("DrawerStartPos").Value = drawerStartPos
            ' The XElement.Value setter rejects Nothing with ArgumentNullException. Every String
            ' argument (trailing characters, number style, cross-reference texts, skin paths) must
            ' therefore be at least an empty string before this method is called.
            .Element("TrailingChar").Value = trailingChar
            .Element("TrailingChar4CapLbl").Value = trailingChar4CapLbl
            .Element("FormatSettings").Value = formatSettings
            .Element("RefStyleNormal").Value = refStyleNormal
            .Element("RefListPara").Value = refListPara
            .Element("AutoMergeConsecRefs").Value = autoMergeConsecRefs
            .Element("AutoPopRefTypeOptions").Value = autoPopRefTypeOptions
            .Element("AutoCaption").Value = autoCaption
            .Element("ChapNumLegal").Value = chapNumLegal
            .Element("AutoCapLvl").Value = autoCapLvl
            .Element("AutoCapUpdate").Value = autoCapUpdate
            .Element("AutoInsertRef").Value = autoInsertRef
            .Element("AutoChangePicSize").Value = autoChangePicSize
            .Element("ChangePicHeight").Value = changePicHeight
            .Element("ChangePicWidth").Value = changePicWidth
            .Element("PopUpDrawer").Value = popUpDrawer
            .Element("PopUpDrawerSCKeys").Value = popUpDrawerSCKeys
            .Element("PopUpFuncMenu").Value = popUpFuncMenu
            ' Decimals carry the current culture's separator: 2.5 is written "2.5" under a culture
            ' using a point and "2,5" under one using a comma. CDec reads it back correctly only
            ' under a culture with the same separator.
            .Element("MfFmPopupPixels").Value = mfFmPopupPixels
            .Element("CmsColor").Value = cmsColor
            .Element("FormColor").Value = formColor
            .Element("AdjustPicViaMW").Value = adjustPicViaMW
            .Element("ScrollDocViaMW").Value = scrollDocViaMW
            .Element("RegSCKeys").Value = regSCKeys
            .Element("PlanetWheelOn").Value = planetWheelOn
            .Element("ShowWheelKey").Value = showWheelKey
            .Element("SwitchWheelKey").Value = switchWheelKey
            .Element("FnIndent").Value = fnIndent
            .Element("FnSepIndent").Value = fnSepIndent
            .Element("NumberStyle").Value = numberStyle
            .Element("NumberRule").Value = numberRule
            .Element("FnSBV").Value = fnSBV
            .Element("FnSBU").Value = fnSBU
            .Element("FigCapCRheadText").Value = figCapCRheadText
            .Element("FigCapCRendText").Value = figCapCRendText
            .Element("TabCapCRheadText").Value = tabCapCRheadText
            .Element("TabCapCRendText").Value = tabCapCRendText
            .Element("EquCapCRheadText").Value = equCapCRheadText
            .Element("EquCapCRendText").Value = equCapCRendText
            .Element("RecommendedTsmi").Value = recommendedTsmi
            .Element("ContentsTsmi").Value = contentsTsmi
            .Element("ParaTsmi").Value = paraTsmi
            .Element("ChapSecTsmi").Value = chapSecTsmi
            .Element("FigTsmi").Value = figTsmi
            .Element("TabTsmi").Value = tabTsmi
            .Element("RefsTsmi").Value = refsTsmi
            .Element("TemplateTsmi").Value = templateTsmi
            .Element("FieldsTsmi").Value = fieldsTsmi
            .Element("MultiFigLayoutTsmi").Value = multiFigLayoutTsmi
            .Element("PageOrientationTsmi").Value = pageOrientationTsmi
            .Element("LayoutAdjustmentTsmi").Value = layoutAdjustmentTsmi
            .Element("BmManagementTsmi").Value = bmManagementTsmi
            .Element("StyleManageTsmi").Value = styleManageTsmi
            .Element("PaperCheck").Value = paperCheck
            .Element("PaperModify").Value = paperModify
            .Element("SysUtilsTsmi").Value = sysUtilsTsmi
            .Element("SelectedTsmi").Value = selectedTsmi
            .Element("ShowButtons").Value = showButtons
            .Element("CustomColorButtons").Value = customColorButtons
            .Element("ButtonTextColor").Value = buttonTextColor
            .Element("ButtonBGColor").Value = buttonBGColor
            .Element("ButtonHighlightColor").Value = buttonHighlightColor
            ' countCharged, userSkinScale, userSkinOpacity, userSkinLag and fnSBV are Decimals
            ' too, so they follow the same separator behaviour as MfFmPopupPixels.
            .Element("CountCharged").Value = countCharged
            .Element("DrawerAudio").Value = drawerAudio
            .Element("DrawerMat").Value = drawerMat
            .Element("PrizeType").Value = prizeType
            .Element("RefFormatSimplified").Value = refFormatSimplified
            .Element("NavSelectOn").Value = navSelectOn
            .Element("LockAspectOn").Value = lockAspectOn
            .Element("UserSkinScale").Value = userSkinScale
            .Element("UserSkinOpacity").Value = userSkinOpacity
            .Element("UserSkinPath").Value = userSkinPath
            .Element("UserSkinAudioPath").Value = userSkinAudioPath
            .Element("UserSkinLag").Value = userSkinLag
            .Element("AutoStart").Value = autoStart
            .Element("CapParsForFigCur").Value = capParsForFigCur
            .Element("CapParsForTabCur").Value = capParsForTabCur

            ' capParsForFig and capParsForTab must each hold at least two elements, or index 1
            ' throws IndexOutOfRangeException. ReplaceWith swaps the whole subtree instead of
            ' editing children, so children absent from an older file are recreated. The new
            ' element has the same name, so the next lookup still finds it.
            .Element("CapParsForFig0").ReplaceWith(CreateXElem4TCS_CapParsForFigAndTab("CapParsForFig0", capParsForFig(0)))
            .Element("CapParsForFig1").ReplaceWith(CreateXElem4TCS_CapParsForFigAndTab("CapParsForFig1", capParsForFig(1)))
            .Element("CapParsForTab0").ReplaceWith(CreateXElem4TCS_CapParsForFigAndTab("CapParsForTab0", capParsForTab(0)))
            .Element("CapParsForTab1").ReplaceWith(CreateXElem4TCS_CapParsForFigAndTab("CapParsForTab1", capParsForTab(1)))
            ' The equation group and both bilingual groups use the same rebuild-by-replacement
            ' pattern. Each passes its own element name, so the replacement keeps that name and
            ' its position in the document.
            .Element("CapParsForEqu").ReplaceWith(CreateXElem4TCS_CapParsForEqu("CapParsForEqu", capParsForEqu))
            .Element("BilinForFig").ReplaceWith(CreateXElem4TCS_BilinForFigAndTab("BilinForFig", bilinForFig))
            .Element("BilinForTab").ReplaceWith(CreateXElem4TCS_BilinForFigAndTab("BilinForTab", bilinForTab))

            ' Inside the nested With, .Element resolves against PicSize, not the root. Only
            ' existing children get new values, so a missing height or width child throws instead
            ' of being added.
            With .Element("PicSize")
                .Element("height").Value = picSize.height
                .Element("width").Value = picSize.width
            End With
            ' The table, space-deletion, paragraph-clearing and shortcut-key groups work the same
            ' way: child values are overwritten in place. Unlike the caption groups above, the
            ' group elements themselves are never recreated, so their child set never changes
            ' here.
            With .Element("ThreeLineTab")
                .Element("rowCnt").Value = threeLineTab.rowCnt
                .Element("colCnt").Value = threeLineTab.colCnt
                .Element("thinRowNum").Value = threeLineTab.thinRowNum
                .Element("thinWidth").Value = threeLineTab.thinWidth
                .Element("thickWidth").Value = threeLineTab.thickWidth
            End With
            With .Element("ParaDelSpaces")
                .Element("halfWidthSpace").Value = paraDelSpaces.halfWidthSpace
                .Element("fullWidthSpace").Value = paraDelSpaces.fullWidthSpace
                .Element("nonBreakSpace").Value = paraDelSpaces.nonBreakSpace
            End With
            With .Element("ParaClear")
                .Element("space").Value = paraClear.space
                .Element("emptyPara").Value = paraClear.emptyPara
                .Element("punc").Value = paraClear.punc
                .Element("alphaNumeric").Value = paraClear.alphaNumeric
                .Element("paraSign4Replace").Value = paraClear.paraSign4Replace
            End With
            With .Element("SCKeysForBtns")
                .Element("SCQuickCap").Value = scKeysForBtns.scQuickCap
                .Element("SCFigCap").Value = scKeysForBtns.scFigCap
                .Element("SCTabCap").Value = scKeysForBtns.scTabCap
                .Element("SCEquCap").Value = scKeysForBtns.scEquCap
                .Element("SCRecordRef").Value = scKeysForBtns.scRecordRef
                .Element("SCInsertRef").Value = scKeysForBtns.scInsertRef
                .Element("SCReturnLocB4Jump").Value = scKeysForBtns.scReturnLocB4Jump
                .Element("SCEditRefs").Value = scKeysForBtns.scEditRefs
                .Element("SCReturnLoc").Value = scKeysForBtns.scInsertFootNote
                .Element("SCNoteJump").Value = scKeysForBtns.scNoteJump
                .Element("SCRecordLoc").Value = scKeysForBtns.scRecordLoc
                .Element("SCRecInsRng").Value = scKeysForBtns.scRecInsRng
                .Element("SCRepeatCmd").Value = scKeysForBtns.scRepeatCmd
            End With

            ' 空列表说明该组设置尚未读入，保留文件中原有的内容。
            With .Element("PlanetWheelSetups")
                ' The current ID is written even when the list is empty and the stored setups are
                ' kept, so the selection can change without the setups being rewritten.
                .Attribute("CurWheelSetupID").Value = curWheelSetupID
                If Not IsNothing(planetWheelSetups) AndAlso planetWheelSetups.Count > 0 Then
                    ' RemoveNodes drops only child nodes, not attributes, so the CurWheelSetupID
                    ' just written survives the clear. The new children then follow the list's
                    ' order, one element per setup.
                    .RemoveNodes()
                    For Each pws As PlanetWheelSetup In planetWheelSetups
                        .Add(CreateXElem4PlanetWheelSetup(pws))
                    Next
                End If
            End With

            ' Only the ID attribute is written inside this block. The template list itself is
            ' written after End With through UpdateMruXmlFileThesisTemplateSetups.
            .Element("ThesisTemplateSetups").Attribute("CurTemplateSetupID").Value = curTemplateSetupID
        End With
        ' As with the wheel setups, Nothing and an empty list are treated alike: the file's
        ' existing template entries are kept, while the ID from the line above has still been
        ' updated.
        If Not IsNothing(thesisTemplateSetups) AndAlso thesisTemplateSetups.Count > 0 Then
            UpdateMruXmlFileThesisTemplateSetups(thesisTemplateSetups)
        End If

        ' The file is saved once, after every edit, so each call writes it a single time. If any
        ' step above throws, this line is never reached.
        Call MruSave(mruXPath)
    End Sub

End Class
