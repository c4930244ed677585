' Keeps a list of recently used file names in step with a per-user XML settings file, and mirrors
' that list onto the drop-down items of a menu. The constructor loads the XML file into mruXElem,
' writing a default file first if none exists, then copies its PicItem entries into mruQue, oldest
' first. AddMenuItems changes mruQue and the drop-down entries together, but only in memory. The
' Update methods write values into mruXElem and save the whole tree to the same path, so each save
' also persists every earlier unsaved edit to that tree.
Imports System.IO

''' <summary>
''' Each instance holds its own copy of the XML tree, so two instances on the same path would each
''' save their own tree over the other's.
''' </summary>
Public Class clsMRU

    ''' <summary>
    ''' ValuePair is a reference type, so changing State while looping over mruQue changes the
    ''' queued objects themselves.
    ''' </summary>
    Public Class ValuePair
        ''' <summary>
        ''' Text shown on the matching drop-down item and written as the Name attribute of a PicItem
        ''' element.
        ''' </summary>
        Public Name As String
        ''' <summary>
        ''' 1 for the entry last added by AddMenuItems and 0 for the others; it is stored as the
        ''' PicItem element's text and read back with CInt.
        ''' </summary>
        Public State As Integer
    End Class

    'To allow get/set from outside
    Public Property mruQue As Queue(Of ValuePair)
    ''' <summary>
    ''' Root MRU element of the settings file. Every Update method looks up child elements by name
    ''' under it, so a loaded file must contain each element they touch; otherwise Element returns
    ''' Nothing and the assignment throws.
    ''' </summary>
    Public Property mruXElem As XElement

    'mruXPath: Path of .xml file which stores the mru  , which can vary depends on which user is logged on the machine(dirs of MruXmlFile vary for different user), so need to pass the argument
    Dim mruXPath As String
    'mruCount: count of recent documents (items in the mru que)
    Dim mruCount As Integer

    ''' <summary>
    ''' xmlPath must point into a directory that already exists, because a missing file is created
    ''' there with Save. mruItemCount must not exceed the number of drop-down items in the menu that
    ''' is later passed to AddMenuItems.
    ''' </summary>
    Sub New(ByVal xmlPath As String, ByVal mruItemCount As Integer)
        ' Both fields must be set before InitMruXElem, which reads mruXPath, and the queue must
        ' exist before PopulateMruQue enqueues into it.
        mruXPath = xmlPath
        mruCount = mruItemCount
        'Check for the existance of the .xml file
        mruQue = New Queue(Of ValuePair)
        'If .xml doesn't exists already, the AddDefaultXElem() would create one ; else this .xml will be loaded into mruXElem
        InitMruXElem()
        'from MruXElem, filled in the mru items to mruQue
        PopulateMruQue()
    End Sub


    ''' <summary>
    ''' Adds newFileName as the newest entry and shows it checked in the menu; it does nothing when
    ''' an enabled drop-down item already has that text. Queue position i is shown by drop-down item
    ''' i, so mnuItem must already hold at least mruCount drop-down items. The change reaches the
    ''' file only when UpdateMruXmlFile later rebuilds the PicItems.
    ''' </summary>
    Public Sub AddMenuItems(ByVal newFileName As String, ByVal mnuItem As ToolStripMenuItem)

        Dim count As Integer = 0
        Dim newItem As New ValuePair
        Dim currentItem As ValuePair
        Dim currentMnuItem As ToolStripMenuItem
        Dim dropDownItem As ToolStripItem

        'Add the file into the Queue only if it is not listed yet
        If CheckForUniqueItem(newFileName, mnuItem) Then

            ' The new item is not queued yet when the queue states are cleared below, so
            ' afterwards it is the only entry with State 1.
            newItem.Name = newFileName
            newItem.State = 1

            'Uncheck all existing MRU drawer items
            UncheckAllMruDropDownItems(mnuItem)

            'Uncheck all MRU queue items
            UncheckAllMruQueStates()

            ' Below capacity, the new item goes at the end and takes the next unused slot. Example
            ' with mruCount 5 and three queued names: after Enqueue the count is 4, so drop-down
            ' item 3 is filled and checked.
            If mruQue.Count < mruCount Then

                mruQue.Enqueue(newItem)

                currentMnuItem = mnuItem.DropDownItems(mruQue.Count - 1)
                With currentMnuItem
                    .Text = newItem.Name
                    .Checked = True
                    ' Enabling the slot matters because CheckForUniqueItem only compares enabled
                    ' items, so from now on this name blocks duplicates.
                    .Enabled = True
                    .Visible = True
                End With

            Else

                ' At capacity, the oldest entry is dropped and every slot is relabelled so slot
                ' order again matches queue order. Example with mruCount 3 and queue a, b, c:
                ' adding d leaves b, c, d, slots 0 to 2 read b, c, d, and slot 2 is checked.
                count = 0

                ' One item popped from the queue
                mruQue.Dequeue()
                mruQue.Enqueue(newItem)

                'Rename Menu items
                For Each currentItem In mruQue
                    ' count walks the slots in the same order as the queue is enumerated, oldest
                    ' first.
                    dropDownItem = mnuItem.DropDownItems(count)
                    dropDownItem.Text = currentItem.Name
                    count += 1
                Next

                'Check the latest opened file
                currentMnuItem = mnuItem.DropDownItems(mruCount - 1)
                ' The newest entry always sits at the end of a full queue, which is slot mruCount
                ' - 1; the uncheck step above already cleared every other slot.
                currentMnuItem.Checked = True

            End If

        End If

    End Sub


    ''' <summary>
    ''' Clears the check mark on every drop-down item, including slots with no queue entry. Every
    ''' entry must be a ToolStripMenuItem, because the loop variable casts each item to that type.
    ''' </summary>
    Public Sub UncheckAllMruDropDownItems(ByVal mnuItem As ToolStripMenuItem)

        For Each ThesesAssistDrawerItem As ToolStripMenuItem In mnuItem.DropDownItems
            ThesesAssistDrawerItem.Checked = False
        Next

    End Sub


    ''' <summary>
    ''' Sets State to 0 on every queued entry in place; since ValuePair is a class, nothing needs to
    ''' be re-enqueued.
    ''' </summary>
    Public Sub UncheckAllMruQueStates()

        Dim count As Integer = 0
        Dim ThesesAssistDrawerItem As ValuePair

        For Each ThesesAssistDrawerItem In mruQue
            ThesesAssistDrawerItem.State = 0
            count += 1
        Next

    End Sub


    ''' <summary>
    ''' Saves immediately, which writes the whole tree and not just this element; queue changes are
    ''' still left out, because only UpdateMruXmlFile rebuilds the PicItem elements.
    ''' </summary>
    Public Sub UpdateMruXmlFileSerialNum(ByVal serialNum As String)

        mruXElem.Element("SerialNumber").Value = serialNum
        mruXElem.Save(mruXPath)

    End Sub


    Public Sub UpdateMruXmlFileSuppressTrialNotify(ByVal suppressTrialNotify As Boolean)

        ' The Boolean is converted to its string form when assigned to Value; the numeric values
        ' in UpdateMruXmlFile are converted the same way.
        mruXElem.Element("SuppressTrialNotify").Value = suppressTrialNotify
        mruXElem.Save(mruXPath)

    End Sub


    Public Sub UpdateMruXmlFileMisc(ByVal misc As String)

        ' Same write-then-save pattern as the two methods above, for the Miscellaneous element.
        mruXElem.Element("Miscellaneous").Value = misc
        mruXElem.Save(mruXPath)

    End Sub


    ''' <summary>
    ''' Copies the current queue and every passed setting into mruXElem, then saves the file once at
    ''' the end. Each target element must already exist under the root; the default tree built by
    ''' InitMruXElem has all of them. If a lookup throws partway, nothing is saved, but mruXElem
    ''' keeps the edits made before the failure.
    ''' </summary>
    Public Sub UpdateMruXmlFile(ByVal drawerSize As Integer, ByVal photoFrmPos As Integer, _
                                ByVal photoFrmPortrait As Boolean, ByVal startPos As Integer, _
                                ByVal trailingChar As String, ByVal trailingChar4CapLbl As String, ByVal formatSettings As Integer, _
                                ByVal refStyleNormal As Boolean, ByVal refListPara As Boolean, _
                                ByVal autoCaption As Boolean, ByVal autoInsertRef As Boolean, _
                                ByVal autoChangePicSize As Boolean, _
                                ByVal changePicHeight As Boolean, ByVal changePicWidth As Boolean, _
                                ByVal popUpDrawer As Boolean, _
                                ByVal popUpDrawerSCKeys As Integer, ByVal regSCKeys As Boolean, _
                                ByVal capParsForFigCur As Integer, ByVal capParsForTabCur As Integer, _
                                ByVal CapParsForFig() As ModTypeDef.CaptionParamsForFigAndTab, _
                                ByVal CapParsForTab() As ModTypeDef.CaptionParamsForFigAndTab, _
                                ByVal CapParsForEqu As ModTypeDef.CaptionParamsForEqu, _
                                ByVal BilinForFig As ModTypeDef.BilinForFigAndTab, _
                                ByVal BilinForTab As ModTypeDef.BilinForFigAndTab, _
                                ByVal PicSize As ModTypeDef.PictureSize, _
                                ByVal SCKeysForBtns As ModTypeDef.ShortCutKeysForBtns, _
                                ByVal Margins As ModTypeDef.ThesisMargins, _
                                ByVal LevelOneHeading As MainForm.ThesisStyles, _
                                ByVal LevelTwoHeading As MainForm.ThesisStyles, _
                                ByVal LevelThreeHeading As MainForm.ThesisStyles, _
                                ByVal LevelFourHeading As MainForm.ThesisStyles, _
                                ByVal NormalText As MainForm.ThesisStyles, _
                                ByVal PageLayout As ModTypeDef.ThesisPageLayout, _
                                ByVal ThesisType As Integer)

        'Update Content for MruQue items
        mruXElem.Descendants("PicItem").Remove()

        Dim element As XElement
        Dim item As ValuePair

        ' All PicItem elements were removed just before this, so the loop rebuilds them from
        ' mruQue in queue order. PopulateMruQue reads them back in that order, which keeps queue
        ' positions and drop-down slots aligned across runs. Example: a queue b, c, d with d
        ' newest gives PicItems b=0, c=0, d=1.
        For Each item In mruQue
            ' XML literal: the Name attribute comes from item.Name and the State integer becomes
            ' the element text.
            element = <PicItem Name=<%= item.Name %>><%= item.State %></PicItem>
            ' New items always go under the PicItems element, which must exist, even though the
            ' removal step deleted PicItem elements at any depth.
            mruXElem.Element("PicItems").Add(element)
        Next

        ' Update Content for the rest items

        mruXElem.Element("DrawerSize").Value = drawerSize
        ' Each scalar setting replaces the text of its element; numbers and Booleans become their
        ' string forms.
        mruXElem.Element("PhotoFrmPos").Value = photoFrmPos
        mruXElem.Element("PhotoFrmPortrait").Value = photoFrmPortrait
        mruXElem.Element("DrawerStartPos").Value = startPos
        mruXElem.Element("TrailingChar").Value = trailingChar
        mruXElem.Element("TrailingChar4CapLbl").Value = trailingChar4CapLbl
        mruXElem.Element("FormatSettings").Value = formatSettings
        mruXElem.Element("RefStyleNormal").Value = refStyleNormal
        mruXElem.Element("RefListPara").Value = refListPara
        mruXElem.Element("AutoCaption").Value = autoCaption
        mruXElem.Element("AutoInsertRef").Value = autoInsertRef
        mruXElem.Element("AutoChangePicSize").Value = autoChangePicSize
        mruXElem.Element("ChangePicHeight").Value = changePicHeight
        mruXElem.Element("ChangePicWidth").Value = changePicWidth
        mruXElem.Element("PopUpDrawer").Value = popUpDrawer
        mruXElem.Element("PopUpDrawerSCKeys").Value = popUpDrawerSCKeys
        mruXElem.Element("RegSCKeys").Value = regSCKeys
        mruXElem.Element("CapParsForFigCur").Value = capParsForFigCur
        mruXElem.Element("CapParsForTabCur").Value = capParsForTabCur
        ' Only the first two entries of CapParsForFig and CapParsForTab are stored, as the 0 and 1
        ' elements, so both arrays need at least indices 0 and 1 or an IndexOutOfRangeException is
        ' thrown.
        With mruXElem.Element("CapParsForFig0")
            .Element("lbl").Value = CapParsForFig(0).lbl
            .Element("pos").Value = CapParsForFig(0).pos
            .Element("fontName").Value = CapParsForFig(0).fontName
            .Element("fontSize").Value = CapParsForFig(0).fontSize
            .Element("chapterLevel").Value = CapParsForFig(0).chapterLevel
            .Element("sepSymbol").Value = CapParsForFig(0).sepSymbol
            .Element("notInclLbl").Value = CapParsForFig(0).notInclLbl
        End With
        With mruXElem.Element("CapParsForFig1")
            .Element("lbl").Value = CapParsForFig(1).lbl
            .Element("pos").Value = CapParsForFig(1).pos
            .Element("fontName").Value = CapParsForFig(1).fontName
            .Element("fontSize").Value = CapParsForFig(1).fontSize
            .Element("chapterLevel").Value = CapParsForFig(1).chapterLevel
            .Element("sepSymbol").Value = CapParsForFig(1).sepSymbol
            .Element("notInclLbl").Value = CapParsForFig(1).notInclLbl
        End With
        With mruXElem.Element("CapParsForTab0")
            .Element("lbl").Value = CapParsForTab(0).lbl
            .Element("pos").Value = CapParsForTab(0).pos
            .Element("fontName").Value = CapParsForTab(0).fontName
            .Element("fontSize").Value = CapParsForTab(0).fontSize
            .Element("chapterLevel").Value = CapParsForTab(0).chapterLevel
            .Element("sepSymbol").Value = CapParsForTab(0).sepSymbol
            .Element("notInclLbl").Value = CapParsForTab(0).notInclLbl
        End With
        With mruXElem.Element("CapParsForTab1")
            .Element("lbl").Value = CapParsForTab(1).lbl
            .Element("pos").Value = CapParsForTab(1).pos
            .Element("fontName").Value = CapParsForTab(1).fontName
            .Element("fontSize").Value = CapParsForTab(1).fontSize
            .Element("chapterLevel").Value = CapParsForTab(1).chapterLevel
            .Element("sepSymbol").Value = CapParsForTab(1).sepSymbol
            .Element("notInclLbl").Value = CapParsForTab(1).notInclLbl
        End With
        ' The equation settings carry the same seven fields as the figure and table ones, plus
        ' leftModifier and rightModifier.
        With mruXElem.Element("CapParsForEqu")
            .Element("lbl").Value = CapParsForEqu.lbl
            .Element("pos").Value = CapParsForEqu.pos
            .Element("fontName").Value = CapParsForEqu.fontName
            .Element("fontSize").Value = CapParsForEqu.fontSize
            .Element("chapterLevel").Value = CapParsForEqu.chapterLevel
            .Element("sepSymbol").Value = CapParsForEqu.sepSymbol
            .Element("notInclLbl").Value = CapParsForEqu.notInclLbl
            .Element("leftModifier").Value = CapParsForEqu.leftModifier
            .Element("rightModifier").Value = CapParsForEqu.rightModifier
        End With
        ' BilinForFig and BilinForTab each store two fields, isBilin and idxLbl1, in the same way.
        With mruXElem.Element("BilinForFig")
            .Element("isBilin").Value = BilinForFig.isBilin
            .Element("idxLbl1").Value = BilinForFig.idxLbl1
        End With
        With mruXElem.Element("BilinForTab")
            .Element("isBilin").Value = BilinForTab.isBilin
            .Element("idxLbl1").Value = BilinForTab.idxLbl1
        End With
        With mruXElem.Element("PicSize")
            .Element("height").Value = PicSize.height
            .Element("width").Value = PicSize.width
        End With
        ' Each shortcut is stored under its own element, with no check here for clashes between
        ' buttons.
        With mruXElem.Element("SCKeysForBtns")
            .Element("SCQuickCap").Value = SCKeysForBtns.SCQuickCap
            .Element("SCFigCap").Value = SCKeysForBtns.SCFigCap
            .Element("SCTabCap").Value = SCKeysForBtns.SCTabCap
            .Element("SCEquCap").Value = SCKeysForBtns.SCEquCap
            .Element("SCRecordRef").Value = SCKeysForBtns.SCRecordRef
            .Element("SCInsertRef").Value = SCKeysForBtns.SCInsertRef
            .Element("SCEditRefs").Value = SCKeysForBtns.SCEditRefs
            .Element("SCRecordLoc").Value = SCKeysForBtns.SCRecordLoc
            .Element("SCReturnLoc").Value = SCKeysForBtns.SCReturnLoc
        End With
        ' VB is case-insensitive, so .value here is the same Value property used elsewhere.
        With mruXElem.Element("Margins")
            .Element("MarginTop").value = Margins.MarginTop
            .Element("MarginBottom").value = Margins.MarginBottom
            .Element("MarginLeft").value = Margins.MarginLeft
            .Element("MarginRight").value = Margins.MarginRight
        End With
        ' The four heading levels and NormalText share one layout of nine child elements, each
        ' filled from the ThesisStyles value of the same name.
        With mruXElem.Element("LevelOneHeading")
            .Element("styleName").Value = LevelOneHeading.styleName
            .Element("fontName").Value = LevelOneHeading.fontName
            .Element("fontSize").Value = LevelOneHeading.fontSize
            .Element("spaceBeforeValue").Value = LevelOneHeading.spaceBeforeValue
            .Element("spaceAfterValue").Value = LevelOneHeading.spaceAfterValue
            .Element("lineSpacingValue").Value = LevelOneHeading.lineSpacingValue
            .Element("spaceBeforeUnit").Value = LevelOneHeading.spaceBeforeUnit
            .Element("spaceAfterUnit").Value = LevelOneHeading.spaceAfterUnit
            .Element("lineSpacingUnit").Value = LevelOneHeading.lineSpacingUnit
        End With
        With mruXElem.Element("LevelTwoHeading")
            .Element("styleName").Value = LevelTwoHeading.styleName
            .Element("fontName").Value = LevelTwoHeading.fontName
            .Element("fontSize").Value = LevelTwoHeading.fontSize
            .Element("spaceBeforeValue").Value = LevelTwoHeading.spaceBeforeValue
            .Element("spaceAfterValue").Value = LevelTwoHeading.spaceAfterValue
            .Element("lineSpacingValue").Value = LevelTwoHeading.lineSpacingValue
            .Element("spaceBeforeUnit").Value = LevelTwoHeading.spaceBeforeUnit
            .Element("spaceAfterUnit").Value = LevelTwoHeading.spaceAfterUnit
            .Element("lineSpacingUnit").Value = LevelTwoHeading.lineSpacingUnit
        End With
        With mruXElem.Element("LevelThreeHeading")
            .Element("styleName").Value = LevelThreeHeading.styleName
            .Element("fontName").Value = LevelThreeHeading.fontName
            .Element("fontSize").Value = LevelThreeHeading.fontSize
            .Element("spaceBeforeValue").Value = LevelThreeHeading.spaceBeforeValue
            .Element("spaceAfterValue").Value = LevelThreeHeading.spaceAfterValue
            .Element("lineSpacingValue").Value = LevelThreeHeading.lineSpacingValue
            .Element("spaceBeforeUnit").Value = LevelThreeHeading.spaceBeforeUnit
            .Element("spaceAfterUnit").Value = LevelThreeHeading.spaceAfterUnit
            .Element("lineSpacingUnit").Value = LevelThreeHeading.lineSpacingUnit
        End With
        With mruXElem.Element("LevelFourHeading")
            .Element("styleName").Value = LevelFourHeading.styleName
            .Element("fontName").Value = LevelFourHeading.fontName
            .Element("fontSize").Value = LevelFourHeading.fontSize
            .Element("spaceBeforeValue").Value = LevelFourHeading.spaceBeforeValue
            .Element("spaceAfterValue").Value = LevelFourHeading.spaceAfterValue
            .Element("lineSpacingValue").Value = LevelFourHeading.lineSpacingValue
            .Element("spaceBeforeUnit").Value = LevelFourHeading.spaceBeforeUnit
            .Element("spaceAfterUnit").Value = LevelFourHeading.spaceAfterUnit
            .Element("lineSpacingUnit").Value = LevelFourHeading.lineSpacingUnit
        End With
        With mruXElem.Element("NormalText")
            .Element("styleName").Value = NormalText.styleName
            .Element("fontName").Value = NormalText.fontName
            .Element("fontSize").Value = NormalText.fontSize
            .Element("spaceBeforeValue").Value = NormalText.spaceBeforeValue
            .Element("spaceAfterValue").Value = NormalText.spaceAfterValue
            .Element("lineSpacingValue").Value = NormalText.lineSpacingValue
            .Element("spaceBeforeUnit").Value = NormalText.spaceBeforeUnit
            .Element("spaceAfterUnit").Value = NormalText.spaceAfterUnit
            .Element("lineSpacingUnit").Value = NormalText.lineSpacingUnit
        End With
        ' PageLayout mixes Boolean, integer and count fields, all stored as text like the rest.
        With mruXElem.Element("PageLayout")
            .Element("TopHoriLine").value = PageLayout.TopHoriLine
            .Element("BottomHoriLine").value = PageLayout.BottomHoriLine
            .Element("TopHoriLineWidth").value = PageLayout.TopHoriLineWidth
            .Element("BottomHoriLineWidth").value = PageLayout.BottomHoriLineWidth
            .Element("PageNumStyle").Value = PageLayout.PageNumStyle
            .Element("AppendixAdded").Value = PageLayout.AppendixAdded
            .Element("HeadingTitleIncluded").Value = PageLayout.HeadingTitleIncluded
            .Element("ChapterCount").Value = PageLayout.ChapterCount
            .Element("HeadingLvl").Value = PageLayout.HeadingLvl
        End With
        ' Last value written; the Save that follows persists it together with all edits above and
        ' any earlier unsaved ones.
        mruXElem.Element("ThesisType").Value = ThesisType
        ' save the XElement
        mruXElem.Save(mruXPath)

    End Sub

    'If the xml doesn't exist, create one with default value
    Private Sub InitMruXElem()

        ' An existing file is used as it is and no default elements are merged in, so a file
        ' lacking an element the Update methods need stays lacking it.
        If File.Exists(mruXPath) Then
            ' Load throws if the file is not well-formed XML, and the default tree below is not
            ' used in that case.
            mruXElem = XElement.Load(mruXPath)
        Else
            '2013-03-27 add Mru Item
            mruXElem = _
<MRU>
    <SerialNumber>XXXXX-XXXXX-XXXXX-XXXXX-XXXXX</SerialNumber>
    <SuppressTrialNotify><%= False %></SuppressTrialNotify>
    <PicItems>
        <PicItem Name="SamplePic.jpg">1</PicItem>
    </PicItems>
    <DrawerSize>2</DrawerSize>
    <PhotoFrmPos>0</PhotoFrmPos>
    <PhotoFrmPortrait><%= False %></PhotoFrmPortrait>
    <DrawerStartPos>1</DrawerStartPos>
    <TrailingChar>空格(Space)</TrailingChar>
    <TrailingChar4CapLbl>空格(Space)</TrailingChar4CapLbl>
    <FormatSettings>0</FormatSettings>
    <Miscellaneous>1</Miscellaneous>
    <RefStyleNormal><%= False %></RefStyleNormal>
    <RefListPara><%= True %></RefListPara>
    <AutoCaption><%= False %></AutoCaption>
    <AutoInsertRef><%= False %></AutoInsertRef>
    <AutoChangePicSize><%= False %></AutoChangePicSize>
    <ChangePicHeight><%= True %></ChangePicHeight>
    <ChangePicWidth><%= True %></ChangePicWidth>
    <PopUpDrawer><%= False %></PopUpDrawer>
    <PopUpDrawerSCKeys>0</PopUpDrawerSCKeys>
    <RegSCKeys><%= False %></RegSCKeys>
    <CapParsForFigCur>0</CapParsForFigCur>
    <CapParsForTabCur>0</CapParsForTabCur>
    <CapParsForFig0>
        <lbl>图</lbl>
        <pos>1</pos>
        <fontName>Times New Roman</fontName>
        <fontSize>9</fontSize>
        <chapterLevel>0</chapterLevel>
        <sepSymbol>1</sepSymbol>
        <notInclLbl><%= False %></notInclLbl>
    </CapParsForFig0>
    <CapParsForFig1>
        <lbl>Fig.</lbl>
        <pos>1</pos>
        <fontName>Times New Roman</fontName>
        <fontSize>9</fontSize>
        <chapterLevel>0</chapterLevel>
        <sepSymbol>1</sepSymbol>
        <notInclLbl><%= False %></notInclLbl>
    </CapParsForFig1>
    <CapParsForTab0>
        <lbl>表</lbl>
        <pos>0</pos>
        <fontName>Times New Roman</fontName>
        <fontSize>9</fontSize>
        <chapterLevel>0</chapterLevel>
        <sepSymbol>1</sepSymbol>
        <notInclLbl><%= False %></notInclLbl>
    </CapParsForTab0>
    <CapParsForTab1>
        <lbl>Table</lbl>
        <pos>0</pos>
        <fontName>Times New Roman</fontName>
        <fontSize>9</fontSize>
        <chapterLevel>0</chapterLevel>
        <sepSymbol>1</sepSymbol>
        <notInclLbl><%= False %></notInclLbl>
    </CapParsForTab1>
    <CapParsForEqu>
        <lbl>式</lbl>
        <pos>1</pos>
        <fontName>Times New Roman</fontName>
        <fontSize>9</fontSize>
        <chapterLevel>0</chapterLevel>
        <sepSymbol>1</sepSymbol>
        <notInclLbl><%= True %></notInclLbl>
        <leftModifier>1</leftModifier>
        <rightModifier>1</rightModifier>
    </CapParsForEqu>
    <BilinForFig>
        <isBilin><%= False %></isBilin>
        <idxLbl1>0</idxLbl1>
    </BilinForFig>
    <BilinForTab>
        <isBilin><%= False %></isBilin>
        <idxLbl1>0</idxLbl1>
    </BilinForTab>
    <PicSize>
        <height>9</height>
        <width>12</width>
    </PicSize>
    <SCKeysForBtns>
        <SCQuickCap>Alt+F</SCQuickCap>
        <SCFigCap>Alt+A</SCFigCap>
        <SCTabCap>Alt+S</SCTabCap>
        <SCEquCap>Alt+D</SCEquCap>
        <SCRecordRef>Ctrl+W</SCRecordRef>
        <SCInsertRef>Ctrl+E</SCInsertRef>
        <SCEditRefs>Ctrl+Q</SCEditRefs>
        <SCRecordLoc>Ctrl+R</SCRecordLoc>
        <SCReturnLoc>Ctrl+T</SCReturnLoc>
    </SCKeysForBtns>
    <Margins>
        <MarginTop>2.5</MarginTop>
        <MarginBottom>2.5</MarginBottom>
        <MarginLeft>3</MarginLeft>
        <MarginRight>2</MarginRight>
    </Margins>
    <LevelOneHeading>
        <styleName>标题 1</styleName>
        <fontName>黑体</fontName>
        <fontSize>小二(18)</fontSize>
        <spaceBeforeValue>17</spaceBeforeValue>
        <spaceAfterValue>16.5</spaceAfterValue>
        <lineSpacingValue>2.41</lineSpacingValue>
        <spaceBeforeUnit>0</spaceBeforeUnit>
        <spaceAfterUnit>0</spaceAfterUnit>
        <lineSpacingUnit>1</lineSpacingUnit>
    </LevelOneHeading>
    <LevelTwoHeading>
        <styleName>标题 2</styleName>
        <fontName>黑体</fontName>
        <fontSize>小三(15)</fontSize>
        <spaceBeforeValue>13</spaceBeforeValue>
        <spaceAfterValue>13</spaceAfterValue>
        <lineSpacingValue>1.73</lineSpacingValue>
        <spaceBeforeUnit>0</spaceBeforeUnit>
        <spaceAfterUnit>0</spaceAfterUnit>
        <lineSpacingUnit>1</lineSpacingUnit>
    </LevelTwoHeading>
    <LevelThreeHeading>
        <styleName>标题 3</styleName>
        <fontName>黑体</fontName>
        <fontSize>四号(14)</fontSize>
        <spaceBeforeValue>13</spaceBeforeValue>
        <spaceAfterValue>13</spaceAfterValue>
        <lineSpacingValue>1.73</lineSpacingValue>
        <spaceBeforeUnit>0</spaceBeforeUnit>
        <spaceAfterUnit>0</spaceAfterUnit>
        <lineSpacingUnit>1</lineSpacingUnit>
    </LevelThreeHeading>
    <LevelFourHeading>
        <styleName>标题 4</styleName>
        <fontName>黑体</fontName>
        <fontSize>小四(12)</fontSize>
        <spaceBeforeValue>13</spaceBeforeValue>
        <spaceAfterValue>13</spaceAfterValue>
        <lineSpacingValue>1.73</lineSpacingValue>
        <spaceBeforeUnit>0</spaceBeforeUnit>
        <spaceAfterUnit>0</spaceAfterUnit>
        <lineSpacingUnit>1</lineSpacingUnit>
    </LevelFourHeading>
    <NormalText>
        <styleName>正文</styleName>
        <fontName>宋体</fontName>
        <fontSize>小四(12)</fontSize>
        <spaceBeforeValue>0</spaceBeforeValue>
        <spaceAfterValue>0</spaceAfterValue>
        <lineSpacingValue>1.2</lineSpacingValue>
        <spaceBeforeUnit>0</spaceBeforeUnit>
        <spaceAfterUnit>0</spaceAfterUnit>
        <lineSpacingUnit>1</lineSpacingUnit>
    </NormalText>
    <PageLayout>
        <TopHoriLine><%= True %></TopHoriLine>
        <BottomHoriLine><%= True %></BottomHoriLine>
        <TopHoriLineWidth>0</TopHoriLineWidth>
        <BottomHoriLineWidth>0</BottomHoriLineWidth>
        <PageNumStyle>0</PageNumStyle>
        <AppendixAdded><%= False %></AppendixAdded>
        <HeadingTitleIncluded><%= True %></HeadingTitleIncluded>
        <ChapterCount>5</ChapterCount>
        <HeadingLvl>3</HeadingLvl>
    </PageLayout>
    <ThesisType>0</ThesisType>
</MRU>
            ' Saving at once means the next run takes the File.Exists branch, and later Update
            ' calls work on a tree that is already on disk. The default tree holds one PicItem
            ' with State 1, so a fresh queue starts with a single current entry.
            mruXElem.Save(mruXPath)
        End If

    End Sub

    ' Fill the mru items stored in mruXElem into mruQue
    Private Sub PopulateMruQue()

        ' Descendants finds PicItem elements at any depth in document order, which is the order
        ' UpdateMruXmlFile wrote them.
        Dim selectedItems = mruXElem.Descendants("PicItem")

        Dim newItem As XElement

        For Each newItem In selectedItems
            ' Each PicItem needs a Name attribute and integer text, or the attribute read or CInt
            ' fails. Entries are not capped at mruCount here; the queue takes as many as the file
            ' lists.
            mruQue.Enqueue(New ValuePair With {.Name = newItem.@<Name>.ToString, .State = CInt(newItem.Value)})
        Next

    End Sub


    ''' <summary>
    ''' Returns False when any enabled drop-down item's text equals newFileName exactly, using
    ''' case-sensitive String.Equals, and True otherwise, including when there are no items.
    ''' Disabled slots are skipped, so leftover text in unused slots never blocks a name. Duplicates
    ''' are checked against the menu, not mruQue, so the two must stay in step.
    ''' </summary>
    Private Function CheckForUniqueItem(ByVal newFileName As String, ByVal mnuItem As ToolStripMenuItem) As Boolean

        Dim result As Boolean = True

        ' DropDown.Items is the same collection as the DropDownItems used by the other methods.
        For Each ThesesAssistDrawerItem As ToolStripMenuItem In mnuItem.DropDown.Items()
            If ThesesAssistDrawerItem.Enabled Then
                If ThesesAssistDrawerItem.Text.Equals(newFileName) Then
                    ' The loop keeps running after a match; result only ever changes from True to
                    ' False.
                    result = False
                End If
            End If
        Next

        Return result

    End Function


End Class
