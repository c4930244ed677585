Partial Public Class Mru

    ''' <summary>
    ''' 首次运行时建立默认设置：MainForm.InitProps、各 UpdateMruXmlFile* 与注册检查读取的每个元素都在其中。
    ''' 题注、脚注、交叉引用、参考文献与三线表的默认值取自当前默认模板（InitSetupVars4*），
    ''' 模板与星轮由 CreateXElem4ThesisTemplateSetup / CreateXElem4PlanetWheelSetup 写出。
    ''' </summary>
    Private Sub CreateXElem4Mru()
        ' ts is a single TemplateSetup that is reused for every built-in template below. Each
        ' InitSetupVars4* call refills it in place. Its science defaults therefore have to be read
        ' into the MRU literal and the first template entry before any later initializer
        ' overwrites them.
        Dim ts As New ModTypeDef.TemplateSetup
        InitSetupVars4DegreeThesisScience(ts)
        Dim tc As ModTypeDef.ThesisCaption = ts.thesisCaption
        Dim fn As ModTypeDef.ThesisFootNotes = ts.thesisFootNotes
        Dim cr As ModTypeDef.ThesisCrossRefs = ts.thesisCrossRefs
        Dim tr As ModTypeDef.ThesisRefs = ts.thesisRefs
        Dim tlt As ModTypeDef.ThreeLineTable = ts.threeLineTab

        ' InitMruXElemWithPrevRecur later merges the older file into this tree. It writes only to
        ' elements and attributes that already exist here, so a setting missing from this literal
        ' is lost on upgrade. The exception is a repeated list, where the older file's extra
        ' entries are appended. The CurWheelSetupID and CurTemplateSetupID attributes are declared
        ' here for that reason: it lets the older file's selection be copied over.
        ' CurTemplateSetupID="0" selects the first entry added at 625. CapParsForFig and
        ' CapParsForTab read indices 0 and 1, so tc must carry at least two entries in each of
        ' those arrays.
        mruXElem =
            <MRU>
                <SerialNumber></SerialNumber>
                <TadId></TadId>
                <RegTime></RegTime>
                <PurchPeriod>0</PurchPeriod>
                <SuppressTrialNotify><%= False %></SuppressTrialNotify>
                <Miscellaneous>1</Miscellaneous>
                <FnSBW>1</FnSBW>
                <FnSBX>1</FnSBX>
                <EmailRC></EmailRC>
                <EmailTC></EmailTC>
                <WpsVersion><%= False %></WpsVersion>
                <PicItems>
                    <PicItem Name="SamplePic.bmp">1</PicItem>
                </PicItems>
                <DrawerSize>2</DrawerSize>
                <PhotoFrmPos>0</PhotoFrmPos>
                <PhotoFrmPortrait><%= False %></PhotoFrmPortrait>
                <DrawerStartPos>1</DrawerStartPos>
                <TrailingChar><%= My.Resources.TadStrings.mruTrailingChar %></TrailingChar>
                <TrailingChar4CapLbl><%= My.Resources.TadStrings.mruTrailingChar %></TrailingChar4CapLbl>
                <FormatSettings><%= cr.formatSettings %></FormatSettings>
                <RefStyleNormal><%= tr.refStyleNormal %></RefStyleNormal>
                <RefListPara><%= tr.refListPara %></RefListPara>
                <AutoMergeConsecRefs><%= tr.autoMergeConsecRefs %></AutoMergeConsecRefs>
                <AutoPopRefTypeOptions><%= tr.autoPopRefTypeOptions %></AutoPopRefTypeOptions>
                <AutoCaption><%= tc.autoCaption %></AutoCaption>
                <ChapNumLegal><%= tc.chapNumLegal %></ChapNumLegal>
                <AutoCapLvl><%= tc.autoCapLvl %></AutoCapLvl>
                <AutoCapUpdate><%= tc.autoCapUpdate %></AutoCapUpdate>
                <AutoInsertRef><%= cr.autoInsertRef %></AutoInsertRef>
                <AutoChangePicSize><%= False %></AutoChangePicSize>
                <ChangePicHeight><%= True %></ChangePicHeight>
                <ChangePicWidth><%= True %></ChangePicWidth>
                <PopUpDrawer><%= False %></PopUpDrawer>
                <PopUpDrawerSCKeys>0</PopUpDrawerSCKeys>
                <PopUpFuncMenu><%= False %></PopUpFuncMenu>
                <MfFmPopupPixels>100</MfFmPopupPixels>
                <CmsColor><%= Drawing.SystemColors.Control.ToArgb %></CmsColor>
                <FormColor><%= Drawing.SystemColors.Control.ToArgb %></FormColor>
                <AdjustPicViaMW><%= False %></AdjustPicViaMW>
                <ScrollDocViaMW><%= False %></ScrollDocViaMW>
                <RegSCKeys><%= False %></RegSCKeys>
                <PlanetWheelOn><%= False %></PlanetWheelOn>
                <ShowWheelKey>3</ShowWheelKey>
                <SwitchWheelKey>1</SwitchWheelKey>
                <FnIndent><%= fn.fnIndent %></FnIndent>
                <FnSepIndent><%= fn.fnSepIndent %></FnSepIndent>
                <NumberStyle><%= fn.numberStyle %></NumberStyle>
                <NumberRule><%= fn.numberRule %></NumberRule>
                <FnSBV><%= fn.fnSBV %></FnSBV>
                <FnSBU><%= fn.fnSBU %></FnSBU>
                <FigCapCRheadText><%= cr.figCapCRheadText %></FigCapCRheadText>
                <FigCapCRendText><%= cr.figCapCRendText %></FigCapCRendText>
                <TabCapCRheadText><%= cr.tabCapCRheadText %></TabCapCRheadText>
                <TabCapCRendText><%= cr.tabCapCRendText %></TabCapCRendText>
                <EquCapCRheadText><%= cr.equCapCRheadText %></EquCapCRheadText>
                <EquCapCRendText><%= cr.equCapCRendText %></EquCapCRendText>
                <RecommendedTsmi><%= True %></RecommendedTsmi>
                <ContentsTsmi><%= True %></ContentsTsmi>
                <ParaTsmi><%= True %></ParaTsmi>
                <ChapSecTsmi><%= True %></ChapSecTsmi>
                <FigTsmi><%= True %></FigTsmi>
                <TabTsmi><%= True %></TabTsmi>
                <RefsTsmi><%= True %></RefsTsmi>
                <TemplateTsmi><%= True %></TemplateTsmi>
                <FieldsTsmi><%= True %></FieldsTsmi>
                <MultiFigLayoutTsmi><%= True %></MultiFigLayoutTsmi>
                <PageOrientationTsmi><%= True %></PageOrientationTsmi>
                <LayoutAdjustmentTsmi><%= True %></LayoutAdjustmentTsmi>
                <BmManagementTsmi><%= True %></BmManagementTsmi>
                <StyleManageTsmi><%= True %></StyleManageTsmi>
                <PaperCheck><%= True %></PaperCheck>
                <PaperModify><%= True %></PaperModify>
                <SysUtilsTsmi><%= True %></SysUtilsTsmi>
                <SelectedTsmi><%= True %></SelectedTsmi>
                <ShowButtons><%= True %></ShowButtons>
                <CustomColorButtons><%= False %></CustomColorButtons>
                <ButtonTextColor><%= Drawing.Color.Black.ToArgb %></ButtonTextColor>
                <ButtonBGColor><%= Drawing.Color.White.ToArgb %></ButtonBGColor>
                <ButtonHighlightColor><%= Drawing.Color.LightSkyBlue.ToArgb %></ButtonHighlightColor>
                <CountLeft>0</CountLeft>
                <CountCharged>0</CountCharged>
                <DrawerAudio><%= True %></DrawerAudio>
                <DrawerMat>0</DrawerMat>
                <PrizeType>0</PrizeType>
                <RefFormatSimplified><%= False %></RefFormatSimplified>
                <NavSelectOn><%= False %></NavSelectOn>
                <LockAspectOn><%= True %></LockAspectOn>
                <CapParsForFigCur><%= tc.capParsForFigCur %></CapParsForFigCur>
                <CapParsForTabCur><%= tc.capParsForTabCur %></CapParsForTabCur>
                <UserSkinPath></UserSkinPath>
                <UserSkinAudioPath></UserSkinAudioPath>
                <UserSkinScale>100</UserSkinScale>
                <UserSkinOpacity>255</UserSkinOpacity>
                <UserSkinLag>0</UserSkinLag>
                <UserSkinLocX>0</UserSkinLocX>
                <UserSkinLocY>0</UserSkinLocY>
                <UserSkinIgnoreCursor><%= False %></UserSkinIgnoreCursor>
                <AutoStart><%= False %></AutoStart>
                <%= CreateXElem4TCS_CapParsForFigAndTab("CapParsForFig0", tc.capParsForFig(0)) %>
                <%= CreateXElem4TCS_CapParsForFigAndTab("CapParsForFig1", tc.capParsForFig(1)) %>
                <%= CreateXElem4TCS_CapParsForFigAndTab("CapParsForTab0", tc.capParsForTab(0)) %>
                <%= CreateXElem4TCS_CapParsForFigAndTab("CapParsForTab1", tc.capParsForTab(1)) %>
                <%= CreateXElem4TCS_CapParsForEqu("CapParsForEqu", tc.capParsForEqu) %>
                <%= CreateXElem4TCS_BilinForFigAndTab("BilinForFig", tc.bilinForFig) %>
                <%= CreateXElem4TCS_BilinForFigAndTab("BilinForTab", tc.bilinForTab) %>
                <PicSize>
                    <height>9</height>
                    <width>12</width>
                </PicSize>
                <ThreeLineTab>
                    <rowCnt><%= tlt.rowCnt %></rowCnt>
                    <colCnt><%= tlt.colCnt %></colCnt>
                    <thinRowNum><%= tlt.thinRowNum %></thinRowNum>
                    <thinWidth><%= tlt.thinWidth %></thinWidth>
                    <thickWidth><%= tlt.thickWidth %></thickWidth>
                </ThreeLineTab>
                <ParaDelSpaces>
                    <halfWidthSpace><%= True %></halfWidthSpace>
                    <fullWidthSpace><%= True %></fullWidthSpace>
                    <nonBreakSpace><%= True %></nonBreakSpace>
                </ParaDelSpaces>
                <ParaClear>
                    <space>0</space>
                    <emptyPara>1</emptyPara>
                    <punc>0</punc>
                    <alphaNumeric>0</alphaNumeric>
                    <paraSign4Replace>※</paraSign4Replace>
                </ParaClear>
                <CircleNum>
                    <num>1</num>
                    <superScript><%= False %></superScript>
                    <autoIncre><%= True %></autoIncre>
                    <noNum><%= False %></noNum>
                    <seqField><%= False %></seqField>
                    <seqName></seqName>
                </CircleNum>
                <SCKeysForBtns>
                    <SCQuickCap>Alt+F</SCQuickCap>
                    <SCFigCap>Alt+A</SCFigCap>
                    <SCTabCap>Alt+S</SCTabCap>
                    <SCEquCap>Alt+D</SCEquCap>
                    <SCRecordRef>Ctrl+W</SCRecordRef>
                    <SCInsertRef>Ctrl+E</SCInsertRef>
                    <SCReturnLocB4Jump>Ctrl+B</SCReturnLocB4Jump>
                    <SCEditRefs>Ctrl+Q</SCEditRefs>
                    <SCReturnLoc>Ctrl+T</SCReturnLoc>
                    <SCNoteJump>Ctrl+J</SCNoteJump>
                    <SCRecordLoc>Ctrl+R</SCRecordLoc>
                    <SCRecInsRng>Ctrl+G</SCRecInsRng>
                    <SCRepeatCmd>Ctrl+Y</SCRepeatCmd>
                </SCKeysForBtns>
                <RSCount>5</RSCount>
                <RSHeadingNames/>
                <PlanetWheelSetups CurWheelSetupID="0"/>
                <ThesisTemplateSetups CurTemplateSetupID="0"/>
            </MRU>

        ' This has to run after mruXElem is assigned, because it appends to the empty
        ' RSHeadingNames element declared above. Older HN entries are later paired with these by
        ' position. For example, an older Chinese file with 18 names overwrites these 16 and
        ' appends its last 2. An older file with just one name replaces only the first entry.
        AddXElemUnderRSHeadingNames()

        ' 星轮按行星数 2 至 6 排列，CurWheelSetupID 即行星数减 2（UsrCtrl_PlanetWheel 以 ID + 1 为最后一颗行星）。
        Dim pws As New ModTypeDef.PlanetWheelSetup
        ' Each initializer refills the shared pws and is followed right away by its Add, before
        ' the next initializer reuses pws. The order of these five lines fixes each wheel's
        ' position under PlanetWheelSetups.
        With mruXElem.Element("PlanetWheelSetups")
            InitSetupVars4TwoPlanetsWheel(pws) : .Add(CreateXElem4PlanetWheelSetup(pws))
            InitSetupVars4ThreePlanetsWheel(pws) : .Add(CreateXElem4PlanetWheelSetup(pws))
            InitSetupVars4FourPlanetsWheel(pws) : .Add(CreateXElem4PlanetWheelSetup(pws))
            InitSetupVars4FivePlanetsWheel(pws) : .Add(CreateXElem4PlanetWheelSetup(pws))
            InitSetupVars4SixPlanetsWheel(pws) : .Add(CreateXElem4PlanetWheelSetup(pws))
        End With

        ' 内置模板：中文版四个、英文版两个（与 RetrieveUserTScaptions 的计数一致）；其后为旧版本中的用户模板。
        ' 学术论文不设目录与附录标题，沿用前一模板的值。
        With mruXElem.Element("ThesisTemplateSetups")
            ' ts still holds the science defaults set at 443. This Add must therefore come before
            ' any other InitSetupVars4* call on ts, and the entry becomes index 0.
            .Add(CreateXElem4ThesisTemplateSetup(ts))
            ' The interface language decides the positions of the templates. In the Chinese build
            ' they are science 0, literature 1, academic paper 2 and technical report 3. In the
            ' English build they are science 0 and academic paper 1. A stored CurTemplateSetupID
            ' points at different templates in the two builds.
            If Not MainForm.enVersion Then
                InitSetupVars4DegreeThesisLiterature(ts) : .Add(CreateXElem4ThesisTemplateSetup(ts))
            End If
            InitSetupVars4AcademicPaper(ts) : .Add(CreateXElem4ThesisTemplateSetup(ts))
            If Not MainForm.enVersion Then
                InitSetupVars4TechnicalReport(ts) : .Add(CreateXElem4ThesisTemplateSetup(ts))
            End If
            ' RetrieveUserTScaptions fills userTScaptions from the older file before this method
            ' runs. When no older file is found it is not called, and the loop adds only what the
            ' list already holds. InitMruXElemWithPrevRecur pairs the older file's template
            ' entries with these by position. An entry created here gives an older template
            ' something to merge into, so it is not appended as a copy.
            For Each caption As String In userTScaptions
                ' ts still holds the values of the last built-in template added above when each
                ' user template is initialized from it. Which of those values InitSetupVars4UserTS
                ' keeps is decided by that method.
                InitSetupVars4UserTS(ts, caption) : .Add(CreateXElem4ThesisTemplateSetup(ts))
            Next
        End With
    End Sub

End Class
