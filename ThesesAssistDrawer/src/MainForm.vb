' Loads the form's saved settings from an XML element into the form's properties, converting each
' stored text to the type its property needs. InitProps walks mruObj.mruXElem. Scalar options come
' from direct child elements. Nested group elements become structured values of ModTypeDef types,
' and two setup IDs come from attributes on group elements. Every element and attribute it asks
' for has to be present and convertible, otherwise the method throws part way through. InitPiery
' runs first when created4mRibbon is False. GetRSHeadingNames, GetThesisTemplateSetups and
' UpdateSnCaptionUser run only after all values have been assigned.
Imports System.Globalization
Imports System.IO

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Fills the settings properties from mruObj.mruXElem in a fixed order: scalar options first,
    ''' then the caption, layout and shortcut groups, then the two setup ID attributes, and last the
    ''' three helper calls. It returns nothing and reports nothing. A missing element or a value
    ''' that will not convert raises an exception out of the method. Properties assigned before that
    ''' point keep their new values and the rest stay as they were.
    ''' </summary>
    Private Sub InitProps()

        ' InitPiery runs only when created4mRibbon is False. It runs before any setting is read,
        ' so whatever it prepares is in place before the assignments below.
        If Not created4mRibbon Then
            InitPiery()
        End If

        ' Holds the current nested group element. It is reassigned before each group is read, so
        ' each block below reads only the children of the group just looked up.
        Dim groupXElem As XElement

        ' The With expression is evaluated once, so every leading-dot Element call below looks up
        ' a direct child of this same element by its exact, case-sensitive name. XElement.Element
        ' returns Nothing when no child has that name, and reading .Value on Nothing throws a
        ' NullReferenceException, so every name listed here must exist in the stored XML.
        With mruObj.mruXElem
            ' Others

            DrawerSize = CInt(.Element("DrawerSize").Value)
            ' CInt converts the element text, for example "3" to 3. Text that is not a number
            ' throws an InvalidCastException, and fractional text is rounded to the nearest even
            ' integer, so "2.5" becomes 2 and "3.5" becomes 4.
            PhotoFrmPos = CInt(.Element("PhotoFrmPos").Value)
            ' CBool accepts "True" or "False" in any letter case. It also accepts numeric text,
            ' where 0 gives False and any other number gives True. Any other text throws an
            ' InvalidCastException.
            PhotoFrmPortrait = CBool(.Element("PhotoFrmPortrait").Value)
            DrawerStartPos = CInt(.Element("DrawerStartPos").Value)

            ' XElement.Value is already a String, so the two trailing-character settings are taken
            ' exactly as stored, with no conversion.
            TrailingChar = .Element("TrailingChar").Value
            TrailingChar4CapLbl = .Element("TrailingChar4CapLbl").Value

            FormatSettings = CInt(.Element("FormatSettings").Value)
            RefStyleNormal = CBool(.Element("RefStyleNormal").Value)
            RefListPara = CBool(.Element("RefListPara").Value)
            AutoMergeConsecRefs = CBool(.Element("AutoMergeConsecRefs").Value)
            AutoPopRefTypeOptions = CBool(.Element("AutoPopRefTypeOptions").Value)

            AutoCaption = CBool(.Element("AutoCaption").Value)
            ChapNumLegal = CBool(.Element("ChapNumLegal").Value)
            AutoCapLvl = CBool(.Element("AutoCapLvl").Value)
            AutoCapUpdate = CBool(.Element("AutoCapUpdate").Value)
            AutoInsertRef = CBool(.Element("AutoInsertRef").Value)
            AutoChangePicSize = CBool(.Element("AutoChangePicSize").Value)
            ChangePicHeight = CBool(.Element("ChangePicHeight").Value)
            ChangePicWidth = CBool(.Element("ChangePicWidth").Value)

            PopUpDrawer = CBool(.Element("PopUpDrawer").Value)
            PopUpDrawerSCKeys = CInt(.Element("PopUpDrawerSCKeys").Value)
            PopUpFuncMenu = CBool(.Element("PopUpFuncMenu").Value)
            ' CDec parses with the current culture's number format, unlike the Decimal.Parse calls
            ' with InvariantCulture in the caption groups below. The same stored text with a
            ' decimal point can therefore be read differently under a culture that uses another
            ' decimal separator; this holds for every CDec value in this method.
            MfFmPopupPixels = CDec(.Element("MfFmPopupPixels").Value)
            CmsColor = CInt(.Element("CmsColor").Value)
            FormColor = CInt(.Element("FormColor").Value)
            AdjustPicViaMW = CBool(.Element("AdjustPicViaMW").Value)
            ScrollDocViaMW = CBool(.Element("ScrollDocViaMW").Value)
            RegSCKeys = CBool(.Element("RegSCKeys").Value)
            PlanetWheelOn = CBool(.Element("PlanetWheelOn").Value)
            ShowWheelKey = CInt(.Element("ShowWheelKey").Value)
            SwitchWheelKey = CInt(.Element("SwitchWheelKey").Value)
            FnIndent = CBool(.Element("FnIndent").Value)
            FnSepIndent = CBool(.Element("FnSepIndent").Value)

            ' CStr on .Value changes nothing, since Value is already a String. The number style
            ' stays text while the rule beside it is converted to Integer.
            NumberStyle = CStr(.Element("NumberStyle").Value)
            NumberRule = CInt(.Element("NumberRule").Value)
            FnSBV = CDec(.Element("FnSBV").Value)
            FnSBU = CInt(.Element("FnSBU").Value)

            FigCapCRheadText = CStr(.Element("FigCapCRheadText").Value)
            FigCapCRendText = CStr(.Element("FigCapCRendText").Value)
            TabCapCRheadText = CStr(.Element("TabCapCRheadText").Value)
            TabCapCRendText = CStr(.Element("TabCapCRendText").Value)
            EquCapCRheadText = CStr(.Element("EquCapCRheadText").Value)
            EquCapCRendText = CStr(.Element("EquCapCRendText").Value)

            RecommendedTsmi = CBool(.Element("RecommendedTsmi").Value)
            ContentsTsmi = CBool(.Element("ContentsTsmi").Value)
            ParaTsmi = CBool(.Element("ParaTsmi").Value)
            ChapSecTsmi = CBool(.Element("ChapSecTsmi").Value)
            FigTsmi = CBool(.Element("FigTsmi").Value)
            TabTsmi = CBool(.Element("TabTsmi").Value)
            RefsTsmi = CBool(.Element("RefsTsmi").Value)
            TemplateTsmi = CBool(.Element("TemplateTsmi").Value)
            FieldsTsmi = CBool(.Element("FieldsTsmi").Value)
            MultiFigLayoutTsmi = CBool(.Element("MultiFigLayoutTsmi").Value)
            PageOrientationTsmi = CBool(.Element("PageOrientationTsmi").Value)
            LayoutAdjustmentTsmi = CBool(.Element("LayoutAdjustmentTsmi").Value)
            BmManagementTsmi = CBool(.Element("BmManagementTsmi").Value)
            StyleManageTsmi = CBool(.Element("StyleManageTsmi").Value)
            PaperCheck = CBool(.Element("PaperCheck").Value)
            PaperModify = CBool(.Element("PaperModify").Value)
            SysUtilsTsmi = CBool(.Element("SysUtilsTsmi").Value)
            SelectedTsmi = CBool(.Element("SelectedTsmi").Value)

            ShowButtons = CBool(.Element("ShowButtons").Value)

            CustomColorButtons = CBool(.Element("CustomColorButtons").Value)
            ButtonTextColor = CInt(.Element("ButtonTextColor").Value)
            ButtonBGColor = CInt(.Element("ButtonBGColor").Value)
            ButtonHighlightColor = CInt(.Element("ButtonHighlightColor").Value)

            CountLeft = CDec(.Element("CountLeft").Value)
            CountCharged = CDec(.Element("CountCharged").Value)

            DrawerAudio = CBool(.Element("DrawerAudio").Value)
            DrawerMat = CInt(.Element("DrawerMat").Value)

            ' IIf evaluates both of its arguments before choosing one, so the PrizeType element is
            ' read, and must exist, even when prizeInstant overrides it. When prizeInstant is -1
            ' the stored text is used, for example "2" gives 2. Any other prizeInstant, such as 5,
            ' is taken directly and the stored text is ignored. IIf returns Object, and CInt
            ' converts whichever value was chosen.
            PrizeType = CInt(IIf(prizeInstant = -1, .Element("PrizeType").Value, prizeInstant))

            RefFormatSimplified = CBool(.Element("RefFormatSimplified").Value)

            NavSelectOn = CBool(.Element("NavSelectOn").Value)

            LockAspectOn = CBool(.Element("LockAspectOn").Value)

            CapParsForFigCur = CInt(.Element("CapParsForFigCur").Value)
            CapParsForTabCur = CInt(.Element("CapParsForTabCur").Value)

            ' UserSkinPath is stored as read here and checked against the file system only after
            ' the remaining scalar settings are in.
            UserSkinPath = CStr(.Element("UserSkinPath").Value)
            UserSkinAudioPath = CStr(.Element("UserSkinAudioPath").Value)
            UserSkinScale = CDec(.Element("UserSkinScale").Value)
            UserSkinOpacity = CDec(.Element("UserSkinOpacity").Value)
            UserSkinLag = CDec(.Element("UserSkinLag").Value)
            UserSkinLocX = CInt(.Element("UserSkinLocX").Value)
            UserSkinLocY = CInt(.Element("UserSkinLocY").Value)
            UserSkinIgnoreCursor = CBool(.Element("UserSkinIgnoreCursor").Value)

            AutoStart = CBool(.Element("AutoStart").Value)

            ' File.Exists returns False rather than throwing for a path that is empty, malformed
            ' or inaccessible. A skin file that was moved or deleted since the settings were saved
            ' therefore leaves UserSkinPath cleared instead of naming a missing file. The check
            ' comes before the helper calls at the end of the method.
            If Not File.Exists(UserSkinPath) Then UserSkinPath = ""

            ' Parameters for customized figure/table/equation captions

            groupXElem = .Element("CapParsForFig0")
            ' Each caption group is a nested element whose children are looked up inside
            ' groupXElem, not in the outer element. Decimal children go through Decimal.Parse with
            ' InvariantCulture, so "6.5" is six and a half on every system locale. Integer and
            ' Boolean children use CInt and CBool as above, and fontSize is kept as text. The
            ' initializer builds a new CaptionParamsForFigAndTab and stores it in slot 0 of
            ' CapParsForFig.
            CapParsForFig(0) = New ModTypeDef.CaptionParamsForFigAndTab With {
                .lbl = CStr(groupXElem.Element("lbl").Value),
                .pos = CInt(groupXElem.Element("pos").Value),
                .styleName = CStr(groupXElem.Element("styleName").Value),
                .fontName = CStr(groupXElem.Element("fontName").Value),
                .fontSize = CStr(groupXElem.Element("fontSize").Value),
                .fontBold = CBool(groupXElem.Element("fontBold").Value),
                .fontItalic = CBool(groupXElem.Element("fontItalic").Value),
                .chapterLevel = CInt(groupXElem.Element("chapterLevel").Value),
                .sepSymbol = CInt(groupXElem.Element("sepSymbol").Value),
                .notInclLbl = CBool(groupXElem.Element("notInclLbl").Value),
                .lblTrailing = CStr(groupXElem.Element("lblTrailing").Value),
                .numTrailing = CStr(groupXElem.Element("numTrailing").Value),
                .spaceBeforeValue = Decimal.Parse(groupXElem.Element("spaceBeforeValue").Value, CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(groupXElem.Element("spaceAfterValue").Value, CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(groupXElem.Element("lineSpacingValue").Value, CultureInfo.InvariantCulture),
                .spaceBeforeUnit = CInt(groupXElem.Element("spaceBeforeUnit").Value),
                .spaceAfterUnit = CInt(groupXElem.Element("spaceAfterUnit").Value),
                .lineSpacingUnit = CInt(groupXElem.Element("lineSpacingUnit").Value),
                .fontUnderline = CBool(groupXElem.Element("fontUnderline").Value),
                .alignment = CInt(groupXElem.Element("alignment").Value),
                .leftIndentValue = Decimal.Parse(groupXElem.Element("leftIndentValue").Value, CultureInfo.InvariantCulture),
                .firstLineIndentValue = Decimal.Parse(groupXElem.Element("firstLineIndentValue").Value, CultureInfo.InvariantCulture),
                .leftIndentUnit = CInt(groupXElem.Element("leftIndentUnit").Value),
                .firstLineIndentUnit = CInt(groupXElem.Element("firstLineIndentUnit").Value)
            }

            ' Slot 1 is built from CapParsForFig1 with the same child names as slot 0. A new
            ' caption field therefore has to be added to each of the four figure and table blocks,
            ' and to the matching group elements in the XML.
            groupXElem = .Element("CapParsForFig1")
            CapParsForFig(1) = New ModTypeDef.CaptionParamsForFigAndTab With {
                .lbl = CStr(groupXElem.Element("lbl").Value),
                .pos = CInt(groupXElem.Element("pos").Value),
                .styleName = CStr(groupXElem.Element("styleName").Value),
                .fontName = CStr(groupXElem.Element("fontName").Value),
                .fontSize = CStr(groupXElem.Element("fontSize").Value),
                .fontBold = CBool(groupXElem.Element("fontBold").Value),
                .fontItalic = CBool(groupXElem.Element("fontItalic").Value),
                .chapterLevel = CInt(groupXElem.Element("chapterLevel").Value),
                .sepSymbol = CInt(groupXElem.Element("sepSymbol").Value),
                .notInclLbl = CBool(groupXElem.Element("notInclLbl").Value),
                .lblTrailing = CStr(groupXElem.Element("lblTrailing").Value),
                .numTrailing = CStr(groupXElem.Element("numTrailing").Value),
                .spaceBeforeValue = Decimal.Parse(groupXElem.Element("spaceBeforeValue").Value, CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(groupXElem.Element("spaceAfterValue").Value, CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(groupXElem.Element("lineSpacingValue").Value, CultureInfo.InvariantCulture),
                .spaceBeforeUnit = CInt(groupXElem.Element("spaceBeforeUnit").Value),
                .spaceAfterUnit = CInt(groupXElem.Element("spaceAfterUnit").Value),
                .lineSpacingUnit = CInt(groupXElem.Element("lineSpacingUnit").Value),
                .fontUnderline = CBool(groupXElem.Element("fontUnderline").Value),
                .alignment = CInt(groupXElem.Element("alignment").Value),
                .leftIndentValue = Decimal.Parse(groupXElem.Element("leftIndentValue").Value, CultureInfo.InvariantCulture),
                .firstLineIndentValue = Decimal.Parse(groupXElem.Element("firstLineIndentValue").Value, CultureInfo.InvariantCulture),
                .leftIndentUnit = CInt(groupXElem.Element("leftIndentUnit").Value),
                .firstLineIndentUnit = CInt(groupXElem.Element("firstLineIndentUnit").Value)
            }

            ' Table captions use the same CaptionParamsForFigAndTab type and the same child names
            ' as figure captions, with slots 0 and 1 read from CapParsForTab0 and CapParsForTab1.
            groupXElem = .Element("CapParsForTab0")
            CapParsForTab(0) = New ModTypeDef.CaptionParamsForFigAndTab With {
                .lbl = CStr(groupXElem.Element("lbl").Value),
                .pos = CInt(groupXElem.Element("pos").Value),
                .styleName = CStr(groupXElem.Element("styleName").Value),
                .fontName = CStr(groupXElem.Element("fontName").Value),
                .fontSize = CStr(groupXElem.Element("fontSize").Value),
                .fontBold = CBool(groupXElem.Element("fontBold").Value),
                .fontItalic = CBool(groupXElem.Element("fontItalic").Value),
                .chapterLevel = CInt(groupXElem.Element("chapterLevel").Value),
                .sepSymbol = CInt(groupXElem.Element("sepSymbol").Value),
                .notInclLbl = CBool(groupXElem.Element("notInclLbl").Value),
                .lblTrailing = CStr(groupXElem.Element("lblTrailing").Value),
                .numTrailing = CStr(groupXElem.Element("numTrailing").Value),
                .spaceBeforeValue = Decimal.Parse(groupXElem.Element("spaceBeforeValue").Value, CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(groupXElem.Element("spaceAfterValue").Value, CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(groupXElem.Element("lineSpacingValue").Value, CultureInfo.InvariantCulture),
                .spaceBeforeUnit = CInt(groupXElem.Element("spaceBeforeUnit").Value),
                .spaceAfterUnit = CInt(groupXElem.Element("spaceAfterUnit").Value),
                .lineSpacingUnit = CInt(groupXElem.Element("lineSpacingUnit").Value),
                .fontUnderline = CBool(groupXElem.Element("fontUnderline").Value),
                .alignment = CInt(groupXElem.Element("alignment").Value),
                .leftIndentValue = Decimal.Parse(groupXElem.Element("leftIndentValue").Value, CultureInfo.InvariantCulture),
                .firstLineIndentValue = Decimal.Parse(groupXElem.Element("firstLineIndentValue").Value, CultureInfo.InvariantCulture),
                .leftIndentUnit = CInt(groupXElem.Element("leftIndentUnit").Value),
                .firstLineIndentUnit = CInt(groupXElem.Element("firstLineIndentUnit").Value)
            }

            groupXElem = .Element("CapParsForTab1")
            CapParsForTab(1) = New ModTypeDef.CaptionParamsForFigAndTab With {
                .lbl = CStr(groupXElem.Element("lbl").Value),
                .pos = CInt(groupXElem.Element("pos").Value),
                .styleName = CStr(groupXElem.Element("styleName").Value),
                .fontName = CStr(groupXElem.Element("fontName").Value),
                .fontSize = CStr(groupXElem.Element("fontSize").Value),
                .fontBold = CBool(groupXElem.Element("fontBold").Value),
                .fontItalic = CBool(groupXElem.Element("fontItalic").Value),
                .chapterLevel = CInt(groupXElem.Element("chapterLevel").Value),
                .sepSymbol = CInt(groupXElem.Element("sepSymbol").Value),
                .notInclLbl = CBool(groupXElem.Element("notInclLbl").Value),
                .lblTrailing = CStr(groupXElem.Element("lblTrailing").Value),
                .numTrailing = CStr(groupXElem.Element("numTrailing").Value),
                .spaceBeforeValue = Decimal.Parse(groupXElem.Element("spaceBeforeValue").Value, CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(groupXElem.Element("spaceAfterValue").Value, CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(groupXElem.Element("lineSpacingValue").Value, CultureInfo.InvariantCulture),
                .spaceBeforeUnit = CInt(groupXElem.Element("spaceBeforeUnit").Value),
                .spaceAfterUnit = CInt(groupXElem.Element("spaceAfterUnit").Value),
                .lineSpacingUnit = CInt(groupXElem.Element("lineSpacingUnit").Value),
                .fontUnderline = CBool(groupXElem.Element("fontUnderline").Value),
                .alignment = CInt(groupXElem.Element("alignment").Value),
                .leftIndentValue = Decimal.Parse(groupXElem.Element("leftIndentValue").Value, CultureInfo.InvariantCulture),
                .firstLineIndentValue = Decimal.Parse(groupXElem.Element("firstLineIndentValue").Value, CultureInfo.InvariantCulture),
                .leftIndentUnit = CInt(groupXElem.Element("leftIndentUnit").Value),
                .firstLineIndentUnit = CInt(groupXElem.Element("firstLineIndentUnit").Value)
            }

            ' The equation group uses a different type, CaptionParamsForEqu. It reads leftModifier
            ' and rightModifier children and has no numTrailing, so its block differs from the
            ' four figure and table blocks above.
            groupXElem = .Element("CapParsForEqu")
            CapParsForEqu = New ModTypeDef.CaptionParamsForEqu With {
                .lbl = CStr(groupXElem.Element("lbl").Value),
                .pos = CInt(groupXElem.Element("pos").Value),
                .styleName = CStr(groupXElem.Element("styleName").Value),
                .fontName = CStr(groupXElem.Element("fontName").Value),
                .fontSize = CStr(groupXElem.Element("fontSize").Value),
                .fontBold = CBool(groupXElem.Element("fontBold").Value),
                .fontItalic = CBool(groupXElem.Element("fontItalic").Value),
                .chapterLevel = CInt(groupXElem.Element("chapterLevel").Value),
                .sepSymbol = CInt(groupXElem.Element("sepSymbol").Value),
                .notInclLbl = CBool(groupXElem.Element("notInclLbl").Value),
                .lblTrailing = CStr(groupXElem.Element("lblTrailing").Value),
                .leftModifier = CStr(groupXElem.Element("leftModifier").Value),
                .rightModifier = CStr(groupXElem.Element("rightModifier").Value),
                .spaceBeforeValue = Decimal.Parse(groupXElem.Element("spaceBeforeValue").Value, CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(groupXElem.Element("spaceAfterValue").Value, CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(groupXElem.Element("lineSpacingValue").Value, CultureInfo.InvariantCulture),
                .spaceBeforeUnit = CInt(groupXElem.Element("spaceBeforeUnit").Value),
                .spaceAfterUnit = CInt(groupXElem.Element("spaceAfterUnit").Value),
                .lineSpacingUnit = CInt(groupXElem.Element("lineSpacingUnit").Value),
                .fontUnderline = CBool(groupXElem.Element("fontUnderline").Value),
                .alignment = CInt(groupXElem.Element("alignment").Value),
                .leftIndentValue = Decimal.Parse(groupXElem.Element("leftIndentValue").Value, CultureInfo.InvariantCulture),
                .firstLineIndentValue = Decimal.Parse(groupXElem.Element("firstLineIndentValue").Value, CultureInfo.InvariantCulture),
                .leftIndentUnit = CInt(groupXElem.Element("leftIndentUnit").Value),
                .firstLineIndentUnit = CInt(groupXElem.Element("firstLineIndentUnit").Value)
            }

            ' BilinForFig and BilinForTab share the BilinForFigAndTab type, each read from its own
            ' group element with one integer child and two Boolean children.
            groupXElem = .Element("BilinForFig")
            BilinForFig = New ModTypeDef.BilinForFigAndTab With {
                .idxLbl1 = CInt(groupXElem.Element("idxLbl1").Value),
                .isBilin = CBool(groupXElem.Element("isBilin").Value),
                .delSpace = CBool(groupXElem.Element("delSpace").Value)
            }

            groupXElem = .Element("BilinForTab")
            BilinForTab = New ModTypeDef.BilinForFigAndTab With {
                .idxLbl1 = CInt(groupXElem.Element("idxLbl1").Value),
                .isBilin = CBool(groupXElem.Element("isBilin").Value),
                .delSpace = CBool(groupXElem.Element("delSpace").Value)
            }

            ' PicSize height and width are read with CDec, so they follow the current culture like
            ' the other CDec values, not the invariant parsing used in the caption groups.
            groupXElem = .Element("PicSize")
            PicSize = New ModTypeDef.PictureSize With {
                .height = CDec(groupXElem.Element("height").Value),
                .width = CDec(groupXElem.Element("width").Value)
            }

            ' rowCnt, colCnt and thinRowNum are converted with CDec, while the two widths use
            ' CInt. The counts keep any fractional part present in the stored text, and the widths
            ' are rounded to whole numbers.
            groupXElem = .Element("ThreeLineTab")
            ThreeLineTab = New ModTypeDef.ThreeLineTable With {
                .rowCnt = CDec(groupXElem.Element("rowCnt").Value),
                .colCnt = CDec(groupXElem.Element("colCnt").Value),
                .thinRowNum = CDec(groupXElem.Element("thinRowNum").Value),
                .thinWidth = CInt(groupXElem.Element("thinWidth").Value),
                .thickWidth = CInt(groupXElem.Element("thickWidth").Value)
            }
            groupXElem = .Element("ParaDelSpaces")
            ParaDelSpaces = New ModTypeDef.ParaDelSpaces With {
                .halfWidthSpace = CBool(groupXElem.Element("halfWidthSpace").Value),
                .fullWidthSpace = CBool(groupXElem.Element("fullWidthSpace").Value),
                .nonBreakSpace = CBool(groupXElem.Element("nonBreakSpace").Value)
            }
            ' ParaClear takes its four options as integers rather than Booleans, and
            ' paraSign4Replace is kept as text exactly as stored.
            groupXElem = .Element("ParaClear")
            ParaClear = New ModTypeDef.ParaClear With {
                .space = CInt(groupXElem.Element("space").Value),
                .emptyPara = CInt(groupXElem.Element("emptyPara").Value),
                .punc = CInt(groupXElem.Element("punc").Value),
                .alphaNumeric = CInt(groupXElem.Element("alphaNumeric").Value),
                .paraSign4Replace = CStr(groupXElem.Element("paraSign4Replace").Value)
            }
            ' CircleNum reads num with CDec, four Boolean switches with CBool, and seqName as
            ' plain text.
            groupXElem = .Element("CircleNum")
            CircleNum = New ModTypeDef.CircleNum With {
                .num = CDec(groupXElem.Element("num").Value),
                .superScript = CBool(groupXElem.Element("superScript").Value),
                .autoIncre = CBool(groupXElem.Element("autoIncre").Value),
                .noNum = CBool(groupXElem.Element("noNum").Value),
                .seqField = CBool(groupXElem.Element("seqField").Value),
                .seqName = CStr(groupXElem.Element("seqName").Value)
            }

            ' Each shortcut is kept as text. Element names start with "SC" while the fields start
            ' with "sc", for example scQuickCap from SCQuickCap. scInsertFootNote is filled from
            ' the SCReturnLoc element, so renaming either the field or the XML element needs this
            ' pairing kept in step.
            groupXElem = .Element("SCKeysForBtns")
            SCKeysForBtns = New ModTypeDef.ShortCutKeysForBtns With {
                .scQuickCap = CStr(groupXElem.Element("SCQuickCap").Value),
                .scFigCap = CStr(groupXElem.Element("SCFigCap").Value),
                .scTabCap = CStr(groupXElem.Element("SCTabCap").Value),
                .scEquCap = CStr(groupXElem.Element("SCEquCap").Value),
                .scRecordRef = CStr(groupXElem.Element("SCRecordRef").Value),
                .scInsertRef = CStr(groupXElem.Element("SCInsertRef").Value),
                .scReturnLocB4Jump = CStr(groupXElem.Element("SCReturnLocB4Jump").Value),
                .scEditRefs = CStr(groupXElem.Element("SCEditRefs").Value),
                .scInsertFootNote = CStr(groupXElem.Element("SCReturnLoc").Value),
                .scNoteJump = CStr(groupXElem.Element("SCNoteJump").Value),
                .scRecordLoc = CStr(groupXElem.Element("SCRecordLoc").Value),
                .scRecInsRng = CStr(groupXElem.Element("SCRecInsRng").Value),
                .scRepeatCmd = CStr(groupXElem.Element("SCRepeatCmd").Value)
            }

            ' RSCount comes from the outer element like the scalar settings. It is assigned after
            ' the groups and before the helper calls at the end.
            RSCount = CInt(.Element("RSCount").Value)

            groupXElem = .Element("PlanetWheelSetups")
            ' The current wheel setup ID is an attribute on the PlanetWheelSetups group, not a
            ' child element. XElement.Attribute returns Nothing when the attribute is absent, so a
            ' missing CurWheelSetupID throws here. Only this attribute is read in this method; the
            ' group's children are not touched.
            CurWheelSetupID = CInt(groupXElem.Attribute("CurWheelSetupID").Value)

            ' CurTemplateSetupID is read the same way from the ThesisTemplateSetups group. It is
            ' assigned before GetThesisTemplateSetups runs two lines later.
            groupXElem = .Element("ThesisTemplateSetups")
            CurTemplateSetupID = CInt(groupXElem.Attribute("CurTemplateSetupID").Value)

            ' The three calls come after every setting above is assigned. Any of them that reads
            ' these properties, including RSCount and the two setup IDs, therefore sees the values
            ' just loaded. The two Get results replace RSHeadingNames and ThesisTemplateSetups
            ' outright.
            RSHeadingNames = GetRSHeadingNames()

            ThesisTemplateSetups = GetThesisTemplateSetups()
            ' UpdateSnCaptionUser is called last, after both results above are stored. It takes no
            ' arguments, so it works from the state assigned in this method rather than from
            ' parameters.
            UpdateSnCaptionUser()

        End With

    End Sub


End Class
