<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.cmsFunctions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsNotifyIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsDrawer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsRefTypeLabels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsMediaTypeLabels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMainFuncs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiQuickCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRecordRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecInsRng = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReturnLocB4Jump = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiEditRefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertFootNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNoteJump = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRecordLoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTopLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBottomLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiToggleIndent = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConvert2Normal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiToggleVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMarkSame = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelectPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectParaAndSign = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectParaSimilarStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCopyPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyParaAndSign = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiParaClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiParaPasteAndClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertParaSign4Replace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDelSpaces = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelConsecSpaces = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelEmptyParas = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelConsecEmptyParas = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapSec = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNavSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingLvlN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeadingNumLvl9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiChapNumStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapNumStyleChinese = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapNumStyleArabic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiChapNumStartAtOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapNumContiPrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiConvertAutoNum2Text = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectTextNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectTextNumPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClearTextNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiInsertCircledNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertFootnote2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertEndnote2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCircledNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFig = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLockAspect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPasteAndAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAdjustHeight = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAdjustWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAdjustSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportFigSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiShowFigBorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectAllFigs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThreeLineTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConvert2ThreeLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSwitchCell = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSwitchRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSwitchColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelectAllTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTabCapConti = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRefFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMonograph = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperCollection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDissertation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPatent = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStandard = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMonographSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiJournalSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNewspaperSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiElectronicResource = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOtherRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRefTypeLbl = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMediaTypeLbl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiConsecBookmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConsecToggleMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConsecUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSameRefAddSuffix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSameRefDelSuffix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSameRefMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSameRefMergeNoDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelectAllRefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSortRefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRegulateRefCR = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConvertEN2LP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsConvert2Text = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsShowCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCapNumUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCapNumLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCapNumUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiFieldsHeading = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsAppendixHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHeaderHeading1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderAppendixHead1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderHeadingSwitch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderAppendixHeadSwitch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFooterPageNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFooterPageTotal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBmManagement = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBmShowList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiBmInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBmInsertBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBmInsertBatchOtherRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertTOC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertLOF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertLOT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiLockRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUnlockRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTemplates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCreateTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLayoutAdjustment = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUpdateTocFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUpdateCaptionFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUpdateLayouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRegulateLayouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRegUpdLayouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStyleManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClearStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMultiFigLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShareFigCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSeparateFigCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiMakeSameDimension = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameHeight = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameScale = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecentlyUsed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFrequentlyUsed = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiMinorFuncs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWildcardSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDeleteFootNoteSeparator = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteEndNoteSeparator = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertCheckBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiStyleManage2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSysUtils = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFormTopMost = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperFree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperPass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCnkiCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVipCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVip1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVip2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiCnki = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiVip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperFree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperPass = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperYY = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiBiGan = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiGoCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiModiPianDuan = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChatAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiXiaoWeiAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiIntroPWS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIntroTMK = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSetup1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenDrawer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiMainFuncs2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesEdit2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesLayout2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMinorFuncs2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesCheck2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesModify2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelected2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSetUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSwitchWord2Wps = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddInWordRibbon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCheckUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReleaseNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUserMannual = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLidLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAbout2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiExit1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenDrawer2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiMruPics = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem9ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBrowse = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenPhotosDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDrawerMat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaint1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaint2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWood = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGold = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopper = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSilver = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDrawPrize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDrawPrizeRules = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSetup2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSwitchWord2Wps2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddInWordRibbon2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesCheck1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesModify1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelected1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReg2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMonographTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperCollTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReportTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDissertationTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPatentTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStandardTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiJournalTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNewspaperTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArchivesTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAssemblyTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDatabaseTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiProgramTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiElectronicBulletinTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMapTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDataSetTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOtherRefTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCloseRTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMagneticTapeTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDiskTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCdRomTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOnlineTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCloseMTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.timerActivateWdObj = New System.Windows.Forms.Timer(Me.components)
        Me.timerMP = New System.Windows.Forms.Timer(Me.components)
        Me.timerRP = New System.Windows.Forms.Timer(Me.components)
        Me.timerAutoChangeFigSize = New System.Windows.Forms.Timer(Me.components)
        Me.timerImportFigSize = New System.Windows.Forms.Timer(Me.components)
        Me.timerShowCms = New System.Windows.Forms.Timer(Me.components)
        Me.timerShowTsmiRecentlyUsedDropDown = New System.Windows.Forms.Timer(Me.components)
        Me.timerExecuteRecentCmd = New System.Windows.Forms.Timer(Me.components)
        Me.timerExecuteRecentMainFuncCmd = New System.Windows.Forms.Timer(Me.components)
        Me.timerDelay2ShowSetupForm = New System.Windows.Forms.Timer(Me.components)
        Me.timerCheckData4Trial = New System.Windows.Forms.Timer(Me.components)
        Me.timerCheckData4Purch = New System.Windows.Forms.Timer(Me.components)
        Me.timerTadScalePic = New System.Windows.Forms.Timer(Me.components)
        Me.timerTadScrollDocByLarge = New System.Windows.Forms.Timer(Me.components)
        Me.timerTadScrollDocByPage = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.btnQuickCaption = New System.Windows.Forms.Button()
        Me.btnFigCaption = New System.Windows.Forms.Button()
        Me.btnTabCaption = New System.Windows.Forms.Button()
        Me.btnEquCaption = New System.Windows.Forms.Button()
        Me.btnRecordRef = New System.Windows.Forms.Button()
        Me.btnInsertRef = New System.Windows.Forms.Button()
        Me.btnEditRefs = New System.Windows.Forms.Button()
        Me.btnInsertFootNote = New System.Windows.Forms.Button()
        Me.btnRecordLoc = New System.Windows.Forms.Button()
        Me.btnSetUp = New System.Windows.Forms.Button()
        Me.cmsFunctions.SuspendLayout()
        Me.cmsNotifyIcon.SuspendLayout()
        Me.cmsDrawer.SuspendLayout()
        Me.cmsRefTypeLabels.SuspendLayout()
        Me.cmsMediaTypeLabels.SuspendLayout()
        Me.SuspendLayout()
        Me.cmsFunctions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMainFuncs, Me.tsmiThesesEdit, Me.tsmiThesesLayout, _
            Me.tsmiRecentlyUsed, Me.tsmiFrequentlyUsed, Me.ToolStripSeparator1, Me.tsmiMinorFuncs, Me.tsmiThesesCheck, Me.tsmiThesesModify, _
            Me.tsmiSelected, Me.ToolStripSeparator2, Me.tsmiSetup1})
        Me.cmsFunctions.Name = "cmsFunctions"
        Me.cmsNotifyIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAction, Me.tsmiOpenDrawer, Me.ToolStripSeparator20, _
            Me.tsmiMainFuncs2, Me.tsmiThesesEdit2, Me.tsmiThesesLayout2, Me.tsmiMinorFuncs2, Me.tsmiThesesCheck2, Me.tsmiThesesModify2, _
            Me.tsmiSelected2, Me.ToolStripSeparator21, Me.tsmiSetUp, Me.tsmiSwitchWord2Wps, Me.tsmiAddInWordRibbon, Me.ToolStripSeparator22, _
            Me.tsmiUpdate, Me.tsmiUserMannual, Me.tsmiVideos, Me.tsmiLidLogin, Me.tsmiReg, Me.tsmiAbout2, Me.ToolStripSeparator40, Me.tsmiExit1})
        Me.cmsNotifyIcon.Name = "cmsNotifyIcon"
        Me.cmsDrawer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenDrawer2, Me.ToolStripSeparator41, Me.tsmiMruPics, _
            Me.tsmiBrowse, Me.tsmiFavorites, Me.tsmiOpenPhotosDir, Me.tsmiDrawerMat, Me.ToolStripSeparator42, Me.tsmiDrawPrize, _
            Me.tsmiDrawPrizeRules, Me.ToolStripSeparator43, Me.tsmiSetup2, Me.tsmiSwitchWord2Wps2, Me.tsmiAddInWordRibbon2, Me.tsmiThesesCheck1, _
            Me.tsmiThesesModify1, Me.tsmiSelected1, Me.tsmiReg2})
        Me.cmsDrawer.Name = "cmsDrawer"
        Me.cmsRefTypeLabels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMonographTL, Me.tsmiPaperCollTL, Me.tsmiReportTL, _
            Me.tsmiDissertationTL, Me.tsmiPatentTL, Me.tsmiStandardTL, Me.tsmiJournalTL, Me.tsmiNewspaperTL, Me.tsmiArchivesTL, Me.tsmiAssemblyTL, _
            Me.tsmiDatabaseTL, Me.tsmiProgramTL, Me.tsmiElectronicBulletinTL, Me.tsmiMapTL, Me.tsmiDataSetTL, Me.tsmiOtherRefTL, _
            Me.ToolStripSeparator12, Me.tsmiCloseRTL})
        Me.cmsRefTypeLabels.Name = "cmsRefTypeLabels"
        Me.cmsMediaTypeLabels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMagneticTapeTL, Me.tsmiDiskTL, Me.tsmiCdRomTL, _
            Me.tsmiOnlineTL, Me.ToolStripSeparator13, Me.tsmiCloseMTL})
        Me.cmsMediaTypeLabels.Name = "cmsMediaTypeLabels"
        Me.tsmiMainFuncs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiQuickCap, Me.ToolStripSeparator3, Me.tsmiRecordRef, _
            Me.tsmiRecInsRng, Me.tsmiReturnLocB4Jump, Me.ToolStripSeparator4, Me.tsmiEditRefs, Me.tsmiInsertFootNote, Me.tsmiNoteJump, _
            Me.ToolStripSeparator5, Me.tsmiRecordLoc})
        Me.tsmiMainFuncs.Name = "tsmiMainFuncs"
        resources.ApplyResources(Me.tsmiMainFuncs, "tsmiMainFuncs")
        Me.tsmiQuickCap.Name = "tsmiQuickCap"
        resources.ApplyResources(Me.tsmiQuickCap, "tsmiQuickCap")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.tsmiRecordRef.Name = "tsmiRecordRef"
        Me.tsmiRecordRef.Image = Global.ThesesAssistDrawer.My.Resources.Resources.z_RecRef_word16
        resources.ApplyResources(Me.tsmiRecordRef, "tsmiRecordRef")
        Me.tsmiRecInsRng.Name = "tsmiRecInsRng"
        resources.ApplyResources(Me.tsmiRecInsRng, "tsmiRecInsRng")
        Me.tsmiReturnLocB4Jump.Name = "tsmiReturnLocB4Jump"
        resources.ApplyResources(Me.tsmiReturnLocB4Jump, "tsmiReturnLocB4Jump")
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.tsmiEditRefs.Name = "tsmiEditRefs"
        Me.tsmiEditRefs.Image = Global.ThesesAssistDrawer.My.Resources.Resources.EditRefs_16
        resources.ApplyResources(Me.tsmiEditRefs, "tsmiEditRefs")
        Me.tsmiInsertFootNote.Name = "tsmiInsertFootNote"
        resources.ApplyResources(Me.tsmiInsertFootNote, "tsmiInsertFootNote")
        Me.tsmiNoteJump.Name = "tsmiNoteJump"
        resources.ApplyResources(Me.tsmiNoteJump, "tsmiNoteJump")
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.tsmiRecordLoc.Name = "tsmiRecordLoc"
        Me.tsmiRecordLoc.Image = Global.ThesesAssistDrawer.My.Resources.Resources.RecordLoc
        resources.ApplyResources(Me.tsmiRecordLoc, "tsmiRecordLoc")
        Me.tsmiThesesEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPara, Me.tsmiChapSec, Me.tsmiFig, Me.tsmiTab, _
            Me.tsmiRefs, Me.tsmiFields, Me.tsmiBmManagement})
        Me.tsmiThesesEdit.Name = "tsmiThesesEdit"
        resources.ApplyResources(Me.tsmiThesesEdit, "tsmiThesesEdit")
        Me.tsmiPara.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTopLine, Me.tsmiBottomLine, Me.ToolStripSeparator6, _
            Me.tsmiToggleIndent, Me.tsmiConvert2Normal, Me.tsmiToggleVisible, Me.tsmiMarkSame, Me.ToolStripSeparator7, Me.tsmiSelectPara, _
            Me.tsmiSelectParaAndSign, Me.tsmiSelectParaSimilarStyle, Me.ToolStripSeparator16, Me.tsmiCopyPara, Me.tsmiCopyParaAndSign, _
            Me.ToolStripSeparator8, Me.tsmiParaClear, Me.tsmiParaPasteAndClear, Me.tsmiInsertParaSign4Replace, Me.ToolStripSeparator26, _
            Me.tsmiDelSpaces, Me.tsmiDelConsecSpaces, Me.tsmiDelEmptyParas, Me.tsmiDelConsecEmptyParas})
        Me.tsmiPara.Name = "tsmiPara"
        resources.ApplyResources(Me.tsmiPara, "tsmiPara")
        Me.tsmiTopLine.Name = "tsmiTopLine"
        Me.tsmiTopLine.Image = Global.ThesesAssistDrawer.My.Resources.Resources.Para_TopLine
        resources.ApplyResources(Me.tsmiTopLine, "tsmiTopLine")
        Me.tsmiBottomLine.Name = "tsmiBottomLine"
        Me.tsmiBottomLine.Image = Global.ThesesAssistDrawer.My.Resources.Resources.Para_BottomLine
        resources.ApplyResources(Me.tsmiBottomLine, "tsmiBottomLine")
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.tsmiToggleIndent.Name = "tsmiToggleIndent"
        resources.ApplyResources(Me.tsmiToggleIndent, "tsmiToggleIndent")
        Me.tsmiConvert2Normal.Name = "tsmiConvert2Normal"
        resources.ApplyResources(Me.tsmiConvert2Normal, "tsmiConvert2Normal")
        Me.tsmiToggleVisible.Name = "tsmiToggleVisible"
        resources.ApplyResources(Me.tsmiToggleVisible, "tsmiToggleVisible")
        Me.tsmiMarkSame.Name = "tsmiMarkSame"
        resources.ApplyResources(Me.tsmiMarkSame, "tsmiMarkSame")
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.tsmiSelectPara.Name = "tsmiSelectPara"
        resources.ApplyResources(Me.tsmiSelectPara, "tsmiSelectPara")
        Me.tsmiSelectParaAndSign.Name = "tsmiSelectParaAndSign"
        resources.ApplyResources(Me.tsmiSelectParaAndSign, "tsmiSelectParaAndSign")
        Me.tsmiSelectParaSimilarStyle.Name = "tsmiSelectParaSimilarStyle"
        resources.ApplyResources(Me.tsmiSelectParaSimilarStyle, "tsmiSelectParaSimilarStyle")
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.tsmiCopyPara.Name = "tsmiCopyPara"
        resources.ApplyResources(Me.tsmiCopyPara, "tsmiCopyPara")
        Me.tsmiCopyParaAndSign.Name = "tsmiCopyParaAndSign"
        resources.ApplyResources(Me.tsmiCopyParaAndSign, "tsmiCopyParaAndSign")
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.tsmiParaClear.Name = "tsmiParaClear"
        resources.ApplyResources(Me.tsmiParaClear, "tsmiParaClear")
        Me.tsmiParaPasteAndClear.Name = "tsmiParaPasteAndClear"
        resources.ApplyResources(Me.tsmiParaPasteAndClear, "tsmiParaPasteAndClear")
        Me.tsmiInsertParaSign4Replace.Name = "tsmiInsertParaSign4Replace"
        resources.ApplyResources(Me.tsmiInsertParaSign4Replace, "tsmiInsertParaSign4Replace")
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.tsmiDelSpaces.Name = "tsmiDelSpaces"
        resources.ApplyResources(Me.tsmiDelSpaces, "tsmiDelSpaces")
        Me.tsmiDelConsecSpaces.Name = "tsmiDelConsecSpaces"
        resources.ApplyResources(Me.tsmiDelConsecSpaces, "tsmiDelConsecSpaces")
        Me.tsmiDelEmptyParas.Name = "tsmiDelEmptyParas"
        resources.ApplyResources(Me.tsmiDelEmptyParas, "tsmiDelEmptyParas")
        Me.tsmiDelConsecEmptyParas.Name = "tsmiDelConsecEmptyParas"
        resources.ApplyResources(Me.tsmiDelConsecEmptyParas, "tsmiDelConsecEmptyParas")
        Me.tsmiChapSec.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNavSelect, Me.tsmiHeadingLvlN, _
            Me.ToolStripSeparator18, Me.tsmiChapNumStyle})
        Me.tsmiChapSec.Name = "tsmiChapSec"
        resources.ApplyResources(Me.tsmiChapSec, "tsmiChapSec")
        Me.tsmiNavSelect.Name = "tsmiNavSelect"
        Me.tsmiNavSelect.Image = Global.ThesesAssistDrawer.My.Resources.Resources.NavSelectOff
        resources.ApplyResources(Me.tsmiNavSelect, "tsmiNavSelect")
        Me.tsmiHeadingLvlN.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHeadingNumLvl1, Me.tsmiHeadingNumLvl2, _
            Me.tsmiHeadingNumLvl3, Me.tsmiHeadingNumLvl4, Me.tsmiHeadingNumLvl5, Me.tsmiHeadingNumLvl6, Me.tsmiHeadingNumLvl7, Me.tsmiHeadingNumLvl8, _
            Me.tsmiHeadingNumLvl9})
        Me.tsmiHeadingLvlN.Name = "tsmiHeadingLvlN"
        resources.ApplyResources(Me.tsmiHeadingLvlN, "tsmiHeadingLvlN")
        Me.tsmiHeadingNumLvl1.Name = "tsmiHeadingNumLvl1"
        resources.ApplyResources(Me.tsmiHeadingNumLvl1, "tsmiHeadingNumLvl1")
        Me.tsmiHeadingNumLvl2.Name = "tsmiHeadingNumLvl2"
        resources.ApplyResources(Me.tsmiHeadingNumLvl2, "tsmiHeadingNumLvl2")
        Me.tsmiHeadingNumLvl3.Name = "tsmiHeadingNumLvl3"
        resources.ApplyResources(Me.tsmiHeadingNumLvl3, "tsmiHeadingNumLvl3")
        Me.tsmiHeadingNumLvl4.Name = "tsmiHeadingNumLvl4"
        resources.ApplyResources(Me.tsmiHeadingNumLvl4, "tsmiHeadingNumLvl4")
        Me.tsmiHeadingNumLvl5.Name = "tsmiHeadingNumLvl5"
        resources.ApplyResources(Me.tsmiHeadingNumLvl5, "tsmiHeadingNumLvl5")
        Me.tsmiHeadingNumLvl6.Name = "tsmiHeadingNumLvl6"
        resources.ApplyResources(Me.tsmiHeadingNumLvl6, "tsmiHeadingNumLvl6")
        Me.tsmiHeadingNumLvl7.Name = "tsmiHeadingNumLvl7"
        resources.ApplyResources(Me.tsmiHeadingNumLvl7, "tsmiHeadingNumLvl7")
        Me.tsmiHeadingNumLvl8.Name = "tsmiHeadingNumLvl8"
        resources.ApplyResources(Me.tsmiHeadingNumLvl8, "tsmiHeadingNumLvl8")
        Me.tsmiHeadingNumLvl9.Name = "tsmiHeadingNumLvl9"
        resources.ApplyResources(Me.tsmiHeadingNumLvl9, "tsmiHeadingNumLvl9")
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.tsmiChapNumStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChapNumStyleChinese, Me.tsmiChapNumStyleArabic, _
            Me.ToolStripSeparator19, Me.tsmiChapNumStartAtOne, Me.tsmiChapNumContiPrev, Me.ToolStripSeparator31, Me.tsmiConvertAutoNum2Text, _
            Me.tsmiSelectTextNum, Me.tsmiSelectTextNumPara, Me.tsmiClearTextNum, Me.ToolStripSeparator32, Me.tsmiInsertCircledNum, _
            Me.tsmiInsertFootnote2, Me.tsmiInsertEndnote2, Me.tsmiCircledNum})
        Me.tsmiChapNumStyle.Name = "tsmiChapNumStyle"
        resources.ApplyResources(Me.tsmiChapNumStyle, "tsmiChapNumStyle")
        Me.tsmiChapNumStyleChinese.Name = "tsmiChapNumStyleChinese"
        resources.ApplyResources(Me.tsmiChapNumStyleChinese, "tsmiChapNumStyleChinese")
        Me.tsmiChapNumStyleArabic.Name = "tsmiChapNumStyleArabic"
        resources.ApplyResources(Me.tsmiChapNumStyleArabic, "tsmiChapNumStyleArabic")
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.tsmiChapNumStartAtOne.Name = "tsmiChapNumStartAtOne"
        resources.ApplyResources(Me.tsmiChapNumStartAtOne, "tsmiChapNumStartAtOne")
        Me.tsmiChapNumContiPrev.Name = "tsmiChapNumContiPrev"
        resources.ApplyResources(Me.tsmiChapNumContiPrev, "tsmiChapNumContiPrev")
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.tsmiConvertAutoNum2Text.Name = "tsmiConvertAutoNum2Text"
        resources.ApplyResources(Me.tsmiConvertAutoNum2Text, "tsmiConvertAutoNum2Text")
        Me.tsmiSelectTextNum.Name = "tsmiSelectTextNum"
        resources.ApplyResources(Me.tsmiSelectTextNum, "tsmiSelectTextNum")
        Me.tsmiSelectTextNumPara.Name = "tsmiSelectTextNumPara"
        resources.ApplyResources(Me.tsmiSelectTextNumPara, "tsmiSelectTextNumPara")
        Me.tsmiClearTextNum.Name = "tsmiClearTextNum"
        resources.ApplyResources(Me.tsmiClearTextNum, "tsmiClearTextNum")
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.tsmiInsertCircledNum.Name = "tsmiInsertCircledNum"
        resources.ApplyResources(Me.tsmiInsertCircledNum, "tsmiInsertCircledNum")
        Me.tsmiInsertFootnote2.Name = "tsmiInsertFootnote2"
        resources.ApplyResources(Me.tsmiInsertFootnote2, "tsmiInsertFootnote2")
        Me.tsmiInsertEndnote2.Name = "tsmiInsertEndnote2"
        resources.ApplyResources(Me.tsmiInsertEndnote2, "tsmiInsertEndnote2")
        Me.tsmiCircledNum.Name = "tsmiCircledNum"
        resources.ApplyResources(Me.tsmiCircledNum, "tsmiCircledNum")
        Me.tsmiFig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLockAspect, Me.tsmiPasteAndAdjust, _
            Me.ToolStripSeparator10, Me.tsmiAdjustHeight, Me.tsmiAdjustWidth, Me.tsmiAdjustSize, Me.tsmiImportFigSize, Me.ToolStripSeparator24, _
            Me.tsmiShowFigBorder, Me.tsmiSelectAllFigs})
        Me.tsmiFig.Name = "tsmiFig"
        resources.ApplyResources(Me.tsmiFig, "tsmiFig")
        Me.tsmiLockAspect.Name = "tsmiLockAspect"
        Me.tsmiLockAspect.Image = Global.ThesesAssistDrawer.My.Resources.Resources.Fig_UnlockAspect
        resources.ApplyResources(Me.tsmiLockAspect, "tsmiLockAspect")
        Me.tsmiPasteAndAdjust.Name = "tsmiPasteAndAdjust"
        resources.ApplyResources(Me.tsmiPasteAndAdjust, "tsmiPasteAndAdjust")
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.tsmiAdjustHeight.Name = "tsmiAdjustHeight"
        resources.ApplyResources(Me.tsmiAdjustHeight, "tsmiAdjustHeight")
        Me.tsmiAdjustWidth.Name = "tsmiAdjustWidth"
        resources.ApplyResources(Me.tsmiAdjustWidth, "tsmiAdjustWidth")
        Me.tsmiAdjustSize.Name = "tsmiAdjustSize"
        resources.ApplyResources(Me.tsmiAdjustSize, "tsmiAdjustSize")
        Me.tsmiImportFigSize.Name = "tsmiImportFigSize"
        resources.ApplyResources(Me.tsmiImportFigSize, "tsmiImportFigSize")
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.tsmiShowFigBorder.Name = "tsmiShowFigBorder"
        Me.tsmiShowFigBorder.Image = Global.ThesesAssistDrawer.My.Resources.Resources.Fig_ShowFigBorder
        resources.ApplyResources(Me.tsmiShowFigBorder, "tsmiShowFigBorder")
        Me.tsmiSelectAllFigs.Name = "tsmiSelectAllFigs"
        resources.ApplyResources(Me.tsmiSelectAllFigs, "tsmiSelectAllFigs")
        Me.tsmiTab.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiThreeLineTab, Me.tsmiConvert2ThreeLine, _
            Me.ToolStripSeparator23, Me.tsmiSwitchCell, Me.tsmiSwitchRow, Me.tsmiSwitchColumn, Me.ToolStripSeparator25, Me.tsmiSelectAllTabs, _
            Me.tsmiTabCapConti})
        Me.tsmiTab.Name = "tsmiTab"
        resources.ApplyResources(Me.tsmiTab, "tsmiTab")
        Me.tsmiThreeLineTab.Name = "tsmiThreeLineTab"
        resources.ApplyResources(Me.tsmiThreeLineTab, "tsmiThreeLineTab")
        Me.tsmiConvert2ThreeLine.Name = "tsmiConvert2ThreeLine"
        resources.ApplyResources(Me.tsmiConvert2ThreeLine, "tsmiConvert2ThreeLine")
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.tsmiSwitchCell.Name = "tsmiSwitchCell"
        resources.ApplyResources(Me.tsmiSwitchCell, "tsmiSwitchCell")
        Me.tsmiSwitchRow.Name = "tsmiSwitchRow"
        resources.ApplyResources(Me.tsmiSwitchRow, "tsmiSwitchRow")
        Me.tsmiSwitchColumn.Name = "tsmiSwitchColumn"
        resources.ApplyResources(Me.tsmiSwitchColumn, "tsmiSwitchColumn")
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.tsmiSelectAllTabs.Name = "tsmiSelectAllTabs"
        resources.ApplyResources(Me.tsmiSelectAllTabs, "tsmiSelectAllTabs")
        Me.tsmiTabCapConti.Name = "tsmiTabCapConti"
        resources.ApplyResources(Me.tsmiTabCapConti, "tsmiTabCapConti")
        Me.tsmiRefs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRefFormat, Me.ToolStripSeparator11, _
            Me.tsmiConsecBookmark, Me.tsmiConsecToggleMerge, Me.tsmiConsecUpdate, Me.ToolStripSeparator33, Me.tsmiSameRefAddSuffix, _
            Me.tsmiSameRefDelSuffix, Me.tsmiSameRefMerge, Me.tsmiSameRefMergeNoDel, Me.ToolStripSeparator27, Me.tsmiSelectAllRefs, Me.tsmiSortRefs, _
            Me.tsmiRegulateRefCR, Me.tsmiConvertEN2LP})
        Me.tsmiRefs.Name = "tsmiRefs"
        resources.ApplyResources(Me.tsmiRefs, "tsmiRefs")
        Me.tsmiRefFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMonograph, Me.tsmiPaperCollection, Me.tsmiReport, _
            Me.tsmiDissertation, Me.tsmiPatent, Me.tsmiStandard, Me.tsmiMonographSub, Me.tsmiJournalSub, Me.tsmiNewspaperSub, _
            Me.tsmiElectronicResource, Me.tsmiOtherRef, Me.ToolStripSeparator14, Me.tsmiRefTypeLbl, Me.tsmiMediaTypeLbl})
        Me.tsmiRefFormat.Name = "tsmiRefFormat"
        Me.tsmiRefFormat.Image = Global.ThesesAssistDrawer.My.Resources.Resources.Refs_RefFormatSimple
        resources.ApplyResources(Me.tsmiRefFormat, "tsmiRefFormat")
        Me.tsmiMonograph.Name = "tsmiMonograph"
        resources.ApplyResources(Me.tsmiMonograph, "tsmiMonograph")
        Me.tsmiPaperCollection.Name = "tsmiPaperCollection"
        resources.ApplyResources(Me.tsmiPaperCollection, "tsmiPaperCollection")
        Me.tsmiReport.Name = "tsmiReport"
        resources.ApplyResources(Me.tsmiReport, "tsmiReport")
        Me.tsmiDissertation.Name = "tsmiDissertation"
        resources.ApplyResources(Me.tsmiDissertation, "tsmiDissertation")
        Me.tsmiPatent.Name = "tsmiPatent"
        resources.ApplyResources(Me.tsmiPatent, "tsmiPatent")
        Me.tsmiStandard.Name = "tsmiStandard"
        resources.ApplyResources(Me.tsmiStandard, "tsmiStandard")
        Me.tsmiMonographSub.Name = "tsmiMonographSub"
        resources.ApplyResources(Me.tsmiMonographSub, "tsmiMonographSub")
        Me.tsmiJournalSub.Name = "tsmiJournalSub"
        resources.ApplyResources(Me.tsmiJournalSub, "tsmiJournalSub")
        Me.tsmiNewspaperSub.Name = "tsmiNewspaperSub"
        resources.ApplyResources(Me.tsmiNewspaperSub, "tsmiNewspaperSub")
        Me.tsmiElectronicResource.Name = "tsmiElectronicResource"
        resources.ApplyResources(Me.tsmiElectronicResource, "tsmiElectronicResource")
        Me.tsmiOtherRef.Name = "tsmiOtherRef"
        resources.ApplyResources(Me.tsmiOtherRef, "tsmiOtherRef")
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.tsmiRefTypeLbl.Name = "tsmiRefTypeLbl"
        resources.ApplyResources(Me.tsmiRefTypeLbl, "tsmiRefTypeLbl")
        Me.tsmiMediaTypeLbl.Name = "tsmiMediaTypeLbl"
        resources.ApplyResources(Me.tsmiMediaTypeLbl, "tsmiMediaTypeLbl")
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.tsmiConsecBookmark.Name = "tsmiConsecBookmark"
        resources.ApplyResources(Me.tsmiConsecBookmark, "tsmiConsecBookmark")
        Me.tsmiConsecToggleMerge.Name = "tsmiConsecToggleMerge"
        Me.tsmiConsecToggleMerge.Image = Global.ThesesAssistDrawer.My.Resources.Resources.Refs_ConsecMerge
        resources.ApplyResources(Me.tsmiConsecToggleMerge, "tsmiConsecToggleMerge")
        Me.tsmiConsecUpdate.Name = "tsmiConsecUpdate"
        resources.ApplyResources(Me.tsmiConsecUpdate, "tsmiConsecUpdate")
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.tsmiSameRefAddSuffix.Name = "tsmiSameRefAddSuffix"
        resources.ApplyResources(Me.tsmiSameRefAddSuffix, "tsmiSameRefAddSuffix")
        Me.tsmiSameRefDelSuffix.Name = "tsmiSameRefDelSuffix"
        resources.ApplyResources(Me.tsmiSameRefDelSuffix, "tsmiSameRefDelSuffix")
        Me.tsmiSameRefMerge.Name = "tsmiSameRefMerge"
        resources.ApplyResources(Me.tsmiSameRefMerge, "tsmiSameRefMerge")
        Me.tsmiSameRefMergeNoDel.Name = "tsmiSameRefMergeNoDel"
        resources.ApplyResources(Me.tsmiSameRefMergeNoDel, "tsmiSameRefMergeNoDel")
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.tsmiSelectAllRefs.Name = "tsmiSelectAllRefs"
        resources.ApplyResources(Me.tsmiSelectAllRefs, "tsmiSelectAllRefs")
        Me.tsmiSortRefs.Name = "tsmiSortRefs"
        resources.ApplyResources(Me.tsmiSortRefs, "tsmiSortRefs")
        Me.tsmiRegulateRefCR.Name = "tsmiRegulateRefCR"
        resources.ApplyResources(Me.tsmiRegulateRefCR, "tsmiRegulateRefCR")
        Me.tsmiConvertEN2LP.Name = "tsmiConvertEN2LP"
        resources.ApplyResources(Me.tsmiConvertEN2LP, "tsmiConvertEN2LP")
        Me.tsmiFields.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFieldsUpdate, Me.tsmiFieldsLock, Me.tsmiFieldsUnlock, _
            Me.tsmiFieldsConvert2Text, Me.tsmiFieldsShowCode, Me.ToolStripSeparator34, Me.tsmiCapNumUpdate, Me.tsmiCapNumLock, Me.tsmiCapNumUnlock, _
            Me.ToolStripSeparator9, Me.tsmiFieldsHeading, Me.tsmiFieldsAppendixHead, Me.ToolStripSeparator15, Me.tsmiHeaderHeading1, _
            Me.tsmiHeaderAppendixHead1, Me.tsmiHeaderHeadingSwitch, Me.tsmiHeaderAppendixHeadSwitch, Me.tsmiFooterPageNum, Me.tsmiFooterPageTotal})
        Me.tsmiFields.Name = "tsmiFields"
        resources.ApplyResources(Me.tsmiFields, "tsmiFields")
        Me.tsmiFieldsUpdate.Name = "tsmiFieldsUpdate"
        resources.ApplyResources(Me.tsmiFieldsUpdate, "tsmiFieldsUpdate")
        Me.tsmiFieldsLock.Name = "tsmiFieldsLock"
        resources.ApplyResources(Me.tsmiFieldsLock, "tsmiFieldsLock")
        Me.tsmiFieldsUnlock.Name = "tsmiFieldsUnlock"
        resources.ApplyResources(Me.tsmiFieldsUnlock, "tsmiFieldsUnlock")
        Me.tsmiFieldsConvert2Text.Name = "tsmiFieldsConvert2Text"
        resources.ApplyResources(Me.tsmiFieldsConvert2Text, "tsmiFieldsConvert2Text")
        Me.tsmiFieldsShowCode.Name = "tsmiFieldsShowCode"
        Me.tsmiFieldsShowCode.Image = Global.ThesesAssistDrawer.My.Resources.Resources.Fields_ShowCode
        resources.ApplyResources(Me.tsmiFieldsShowCode, "tsmiFieldsShowCode")
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.tsmiCapNumUpdate.Name = "tsmiCapNumUpdate"
        resources.ApplyResources(Me.tsmiCapNumUpdate, "tsmiCapNumUpdate")
        Me.tsmiCapNumLock.Name = "tsmiCapNumLock"
        resources.ApplyResources(Me.tsmiCapNumLock, "tsmiCapNumLock")
        Me.tsmiCapNumUnlock.Name = "tsmiCapNumUnlock"
        resources.ApplyResources(Me.tsmiCapNumUnlock, "tsmiCapNumUnlock")
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.tsmiFieldsHeading.Name = "tsmiFieldsHeading"
        resources.ApplyResources(Me.tsmiFieldsHeading, "tsmiFieldsHeading")
        Me.tsmiFieldsAppendixHead.Name = "tsmiFieldsAppendixHead"
        resources.ApplyResources(Me.tsmiFieldsAppendixHead, "tsmiFieldsAppendixHead")
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.tsmiHeaderHeading1.Name = "tsmiHeaderHeading1"
        resources.ApplyResources(Me.tsmiHeaderHeading1, "tsmiHeaderHeading1")
        Me.tsmiHeaderAppendixHead1.Name = "tsmiHeaderAppendixHead1"
        resources.ApplyResources(Me.tsmiHeaderAppendixHead1, "tsmiHeaderAppendixHead1")
        Me.tsmiHeaderHeadingSwitch.Name = "tsmiHeaderHeadingSwitch"
        resources.ApplyResources(Me.tsmiHeaderHeadingSwitch, "tsmiHeaderHeadingSwitch")
        Me.tsmiHeaderAppendixHeadSwitch.Name = "tsmiHeaderAppendixHeadSwitch"
        resources.ApplyResources(Me.tsmiHeaderAppendixHeadSwitch, "tsmiHeaderAppendixHeadSwitch")
        Me.tsmiFooterPageNum.Name = "tsmiFooterPageNum"
        resources.ApplyResources(Me.tsmiFooterPageNum, "tsmiFooterPageNum")
        Me.tsmiFooterPageTotal.Name = "tsmiFooterPageTotal"
        resources.ApplyResources(Me.tsmiFooterPageTotal, "tsmiFooterPageTotal")
        Me.tsmiBmManagement.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiBmShowList, Me.tsmiBmAdd, _
            Me.ToolStripSeparator35, Me.tsmiBmInsert, Me.tsmiBmInsertBatch, Me.tsmiBmInsertBatchOtherRow})
        Me.tsmiBmManagement.Name = "tsmiBmManagement"
        resources.ApplyResources(Me.tsmiBmManagement, "tsmiBmManagement")
        Me.tsmiBmShowList.Name = "tsmiBmShowList"
        resources.ApplyResources(Me.tsmiBmShowList, "tsmiBmShowList")
        Me.tsmiBmAdd.Name = "tsmiBmAdd"
        resources.ApplyResources(Me.tsmiBmAdd, "tsmiBmAdd")
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.tsmiBmInsert.Name = "tsmiBmInsert"
        resources.ApplyResources(Me.tsmiBmInsert, "tsmiBmInsert")
        Me.tsmiBmInsertBatch.Name = "tsmiBmInsertBatch"
        resources.ApplyResources(Me.tsmiBmInsertBatch, "tsmiBmInsertBatch")
        Me.tsmiBmInsertBatchOtherRow.Name = "tsmiBmInsertBatchOtherRow"
        resources.ApplyResources(Me.tsmiBmInsertBatchOtherRow, "tsmiBmInsertBatchOtherRow")
        Me.tsmiThesesLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiContents, Me.tsmiTemplates, _
            Me.tsmiLayoutAdjustment, Me.tsmiStyleManage, Me.tsmiMultiFigLayout})
        Me.tsmiThesesLayout.Name = "tsmiThesesLayout"
        resources.ApplyResources(Me.tsmiThesesLayout, "tsmiThesesLayout")
        Me.tsmiContents.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiInsertTOC, Me.tsmiInsertLOF, Me.tsmiInsertLOT, _
            Me.ToolStripSeparator17, Me.tsmiLockRange, Me.tsmiUnlockRange, Me.tsmiShowRange})
        Me.tsmiContents.Name = "tsmiContents"
        resources.ApplyResources(Me.tsmiContents, "tsmiContents")
        Me.tsmiInsertTOC.Name = "tsmiInsertTOC"
        resources.ApplyResources(Me.tsmiInsertTOC, "tsmiInsertTOC")
        Me.tsmiInsertLOF.Name = "tsmiInsertLOF"
        resources.ApplyResources(Me.tsmiInsertLOF, "tsmiInsertLOF")
        Me.tsmiInsertLOT.Name = "tsmiInsertLOT"
        resources.ApplyResources(Me.tsmiInsertLOT, "tsmiInsertLOT")
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.tsmiLockRange.Name = "tsmiLockRange"
        resources.ApplyResources(Me.tsmiLockRange, "tsmiLockRange")
        Me.tsmiUnlockRange.Name = "tsmiUnlockRange"
        resources.ApplyResources(Me.tsmiUnlockRange, "tsmiUnlockRange")
        Me.tsmiShowRange.Name = "tsmiShowRange"
        resources.ApplyResources(Me.tsmiShowRange, "tsmiShowRange")
        Me.tsmiTemplates.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCreateTemplate, Me.tsmiOpenTemplate, _
            Me.tsmiSaveTemplate})
        Me.tsmiTemplates.Name = "tsmiTemplates"
        resources.ApplyResources(Me.tsmiTemplates, "tsmiTemplates")
        Me.tsmiCreateTemplate.Name = "tsmiCreateTemplate"
        resources.ApplyResources(Me.tsmiCreateTemplate, "tsmiCreateTemplate")
        Me.tsmiOpenTemplate.Name = "tsmiOpenTemplate"
        resources.ApplyResources(Me.tsmiOpenTemplate, "tsmiOpenTemplate")
        Me.tsmiSaveTemplate.Name = "tsmiSaveTemplate"
        resources.ApplyResources(Me.tsmiSaveTemplate, "tsmiSaveTemplate")
        Me.tsmiLayoutAdjustment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiUpdateTocFormat, Me.tsmiUpdateCaptionFormat, _
            Me.tsmiUpdateLayouts, Me.ToolStripSeparator28, Me.tsmiRegulateLayouts, Me.tsmiRegUpdLayouts})
        Me.tsmiLayoutAdjustment.Name = "tsmiLayoutAdjustment"
        resources.ApplyResources(Me.tsmiLayoutAdjustment, "tsmiLayoutAdjustment")
        Me.tsmiUpdateTocFormat.Name = "tsmiUpdateTocFormat"
        resources.ApplyResources(Me.tsmiUpdateTocFormat, "tsmiUpdateTocFormat")
        Me.tsmiUpdateCaptionFormat.Name = "tsmiUpdateCaptionFormat"
        resources.ApplyResources(Me.tsmiUpdateCaptionFormat, "tsmiUpdateCaptionFormat")
        Me.tsmiUpdateLayouts.Name = "tsmiUpdateLayouts"
        resources.ApplyResources(Me.tsmiUpdateLayouts, "tsmiUpdateLayouts")
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.tsmiRegulateLayouts.Name = "tsmiRegulateLayouts"
        resources.ApplyResources(Me.tsmiRegulateLayouts, "tsmiRegulateLayouts")
        Me.tsmiRegUpdLayouts.Name = "tsmiRegUpdLayouts"
        resources.ApplyResources(Me.tsmiRegUpdLayouts, "tsmiRegUpdLayouts")
        Me.tsmiStyleManage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddStyle, Me.tsmiDeleteStyle, Me.tsmiClearStyle})
        Me.tsmiStyleManage.Name = "tsmiStyleManage"
        resources.ApplyResources(Me.tsmiStyleManage, "tsmiStyleManage")
        Me.tsmiAddStyle.Name = "tsmiAddStyle"
        resources.ApplyResources(Me.tsmiAddStyle, "tsmiAddStyle")
        Me.tsmiDeleteStyle.Name = "tsmiDeleteStyle"
        resources.ApplyResources(Me.tsmiDeleteStyle, "tsmiDeleteStyle")
        Me.tsmiClearStyle.Name = "tsmiClearStyle"
        resources.ApplyResources(Me.tsmiClearStyle, "tsmiClearStyle")
        Me.tsmiMultiFigLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShareFigCap, Me.tsmiSeparateFigCap, _
            Me.ToolStripSeparator29, Me.tsmiMakeSameDimension})
        Me.tsmiMultiFigLayout.Name = "tsmiMultiFigLayout"
        resources.ApplyResources(Me.tsmiMultiFigLayout, "tsmiMultiFigLayout")
        Me.tsmiShareFigCap.Name = "tsmiShareFigCap"
        resources.ApplyResources(Me.tsmiShareFigCap, "tsmiShareFigCap")
        Me.tsmiSeparateFigCap.Name = "tsmiSeparateFigCap"
        resources.ApplyResources(Me.tsmiSeparateFigCap, "tsmiSeparateFigCap")
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.tsmiMakeSameDimension.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMakeSameHeight, Me.tsmiMakeSameWidth, _
            Me.tsmiMakeSameSize, Me.tsmiMakeSameScale})
        Me.tsmiMakeSameDimension.Name = "tsmiMakeSameDimension"
        resources.ApplyResources(Me.tsmiMakeSameDimension, "tsmiMakeSameDimension")
        Me.tsmiMakeSameHeight.Name = "tsmiMakeSameHeight"
        resources.ApplyResources(Me.tsmiMakeSameHeight, "tsmiMakeSameHeight")
        Me.tsmiMakeSameWidth.Name = "tsmiMakeSameWidth"
        resources.ApplyResources(Me.tsmiMakeSameWidth, "tsmiMakeSameWidth")
        Me.tsmiMakeSameSize.Name = "tsmiMakeSameSize"
        resources.ApplyResources(Me.tsmiMakeSameSize, "tsmiMakeSameSize")
        Me.tsmiMakeSameScale.Name = "tsmiMakeSameScale"
        resources.ApplyResources(Me.tsmiMakeSameScale, "tsmiMakeSameScale")
        Me.tsmiRecentlyUsed.Name = "tsmiRecentlyUsed"
        resources.ApplyResources(Me.tsmiRecentlyUsed, "tsmiRecentlyUsed")
        Me.tsmiFrequentlyUsed.Name = "tsmiFrequentlyUsed"
        resources.ApplyResources(Me.tsmiFrequentlyUsed, "tsmiFrequentlyUsed")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.tsmiMinorFuncs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiWildcardSearch, Me.ToolStripSeparator30, _
            Me.tsmiDeleteFootNoteSeparator, Me.tsmiDeleteEndNoteSeparator, Me.tsmiInsertCheckBox, Me.ToolStripSeparator36, Me.tsmiStyleManage2, _
            Me.tsmiSysUtils})
        Me.tsmiMinorFuncs.Name = "tsmiMinorFuncs"
        resources.ApplyResources(Me.tsmiMinorFuncs, "tsmiMinorFuncs")
        Me.tsmiWildcardSearch.Name = "tsmiWildcardSearch"
        resources.ApplyResources(Me.tsmiWildcardSearch, "tsmiWildcardSearch")
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.tsmiDeleteFootNoteSeparator.Name = "tsmiDeleteFootNoteSeparator"
        resources.ApplyResources(Me.tsmiDeleteFootNoteSeparator, "tsmiDeleteFootNoteSeparator")
        Me.tsmiDeleteEndNoteSeparator.Name = "tsmiDeleteEndNoteSeparator"
        resources.ApplyResources(Me.tsmiDeleteEndNoteSeparator, "tsmiDeleteEndNoteSeparator")
        Me.tsmiInsertCheckBox.Name = "tsmiInsertCheckBox"
        resources.ApplyResources(Me.tsmiInsertCheckBox, "tsmiInsertCheckBox")
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.tsmiStyleManage2.Name = "tsmiStyleManage2"
        resources.ApplyResources(Me.tsmiStyleManage2, "tsmiStyleManage2")
        Me.tsmiSysUtils.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFormTopMost})
        Me.tsmiSysUtils.Name = "tsmiSysUtils"
        resources.ApplyResources(Me.tsmiSysUtils, "tsmiSysUtils")
        Me.tsmiFormTopMost.Name = "tsmiFormTopMost"
        resources.ApplyResources(Me.tsmiFormTopMost, "tsmiFormTopMost")
        Me.tsmiThesesCheck.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPaperTime, Me.tsmiPaperFree, Me.tsmiPaperPass, _
            Me.ToolStripSeparator37, Me.tsmiCnkiCheck, Me.tsmiVipCheck})
        Me.tsmiThesesCheck.Name = "tsmiThesesCheck"
        resources.ApplyResources(Me.tsmiThesesCheck, "tsmiThesesCheck")
        Me.tsmiPaperTime.Name = "tsmiPaperTime"
        resources.ApplyResources(Me.tsmiPaperTime, "tsmiPaperTime")
        Me.tsmiPaperFree.Name = "tsmiPaperFree"
        resources.ApplyResources(Me.tsmiPaperFree, "tsmiPaperFree")
        Me.tsmiPaperPass.Name = "tsmiPaperPass"
        resources.ApplyResources(Me.tsmiPaperPass, "tsmiPaperPass")
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.tsmiCnkiCheck.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCnki1, Me.tsmiCnki2, Me.tsmiCnki3, Me.tsmiCnki4, _
            Me.tsmiCnki5})
        Me.tsmiCnkiCheck.Name = "tsmiCnkiCheck"
        resources.ApplyResources(Me.tsmiCnkiCheck, "tsmiCnkiCheck")
        Me.tsmiCnki1.Name = "tsmiCnki1"
        resources.ApplyResources(Me.tsmiCnki1, "tsmiCnki1")
        Me.tsmiCnki2.Name = "tsmiCnki2"
        resources.ApplyResources(Me.tsmiCnki2, "tsmiCnki2")
        Me.tsmiCnki3.Name = "tsmiCnki3"
        resources.ApplyResources(Me.tsmiCnki3, "tsmiCnki3")
        Me.tsmiCnki4.Name = "tsmiCnki4"
        resources.ApplyResources(Me.tsmiCnki4, "tsmiCnki4")
        Me.tsmiCnki5.Name = "tsmiCnki5"
        resources.ApplyResources(Me.tsmiCnki5, "tsmiCnki5")
        Me.tsmiVipCheck.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiVip1, Me.tsmiVip2})
        Me.tsmiVipCheck.Name = "tsmiVipCheck"
        resources.ApplyResources(Me.tsmiVipCheck, "tsmiVipCheck")
        Me.tsmiVip1.Name = "tsmiVip1"
        resources.ApplyResources(Me.tsmiVip1, "tsmiVip1")
        Me.tsmiVip2.Name = "tsmiVip2"
        resources.ApplyResources(Me.tsmiVip2, "tsmiVip2")
        Me.tsmiThesesModify.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiModiCnki, Me.tsmiModiVip, Me.tsmiModiPaperTime, _
            Me.tsmiModiPaperFree, Me.tsmiModiPaperPass, Me.tsmiModiPaperTest, Me.tsmiModiPaperYY, Me.tsmiModiBiGan, Me.tsmiModiGoCheck, _
            Me.ToolStripSeparator38, Me.tsmiModiPianDuan})
        Me.tsmiThesesModify.Name = "tsmiThesesModify"
        resources.ApplyResources(Me.tsmiThesesModify, "tsmiThesesModify")
        Me.tsmiModiCnki.Name = "tsmiModiCnki"
        resources.ApplyResources(Me.tsmiModiCnki, "tsmiModiCnki")
        Me.tsmiModiVip.Name = "tsmiModiVip"
        resources.ApplyResources(Me.tsmiModiVip, "tsmiModiVip")
        Me.tsmiModiPaperTime.Name = "tsmiModiPaperTime"
        resources.ApplyResources(Me.tsmiModiPaperTime, "tsmiModiPaperTime")
        Me.tsmiModiPaperFree.Name = "tsmiModiPaperFree"
        resources.ApplyResources(Me.tsmiModiPaperFree, "tsmiModiPaperFree")
        Me.tsmiModiPaperPass.Name = "tsmiModiPaperPass"
        resources.ApplyResources(Me.tsmiModiPaperPass, "tsmiModiPaperPass")
        Me.tsmiModiPaperTest.Name = "tsmiModiPaperTest"
        resources.ApplyResources(Me.tsmiModiPaperTest, "tsmiModiPaperTest")
        Me.tsmiModiPaperYY.Name = "tsmiModiPaperYY"
        resources.ApplyResources(Me.tsmiModiPaperYY, "tsmiModiPaperYY")
        Me.tsmiModiBiGan.Name = "tsmiModiBiGan"
        resources.ApplyResources(Me.tsmiModiBiGan, "tsmiModiBiGan")
        Me.tsmiModiGoCheck.Name = "tsmiModiGoCheck"
        resources.ApplyResources(Me.tsmiModiGoCheck, "tsmiModiGoCheck")
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.tsmiModiPianDuan.Name = "tsmiModiPianDuan"
        resources.ApplyResources(Me.tsmiModiPianDuan, "tsmiModiPianDuan")
        Me.tsmiSelected.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChatAI, Me.tsmiXiaoWeiAI, Me.ToolStripSeparator39, _
            Me.tsmiIntroPWS, Me.tsmiIntroTMK})
        Me.tsmiSelected.Name = "tsmiSelected"
        resources.ApplyResources(Me.tsmiSelected, "tsmiSelected")
        Me.tsmiChatAI.Name = "tsmiChatAI"
        resources.ApplyResources(Me.tsmiChatAI, "tsmiChatAI")
        Me.tsmiXiaoWeiAI.Name = "tsmiXiaoWeiAI"
        resources.ApplyResources(Me.tsmiXiaoWeiAI, "tsmiXiaoWeiAI")
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.tsmiIntroPWS.Name = "tsmiIntroPWS"
        resources.ApplyResources(Me.tsmiIntroPWS, "tsmiIntroPWS")
        Me.tsmiIntroTMK.Name = "tsmiIntroTMK"
        resources.ApplyResources(Me.tsmiIntroTMK, "tsmiIntroTMK")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.tsmiSetup1.Name = "tsmiSetup1"
        resources.ApplyResources(Me.tsmiSetup1, "tsmiSetup1")
        Me.tsmiAction.Name = "tsmiAction"
        resources.ApplyResources(Me.tsmiAction, "tsmiAction")
        Me.tsmiOpenDrawer.Name = "tsmiOpenDrawer"
        resources.ApplyResources(Me.tsmiOpenDrawer, "tsmiOpenDrawer")
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.tsmiMainFuncs2.Name = "tsmiMainFuncs2"
        resources.ApplyResources(Me.tsmiMainFuncs2, "tsmiMainFuncs2")
        Me.tsmiThesesEdit2.Name = "tsmiThesesEdit2"
        resources.ApplyResources(Me.tsmiThesesEdit2, "tsmiThesesEdit2")
        Me.tsmiThesesLayout2.Name = "tsmiThesesLayout2"
        resources.ApplyResources(Me.tsmiThesesLayout2, "tsmiThesesLayout2")
        Me.tsmiMinorFuncs2.Name = "tsmiMinorFuncs2"
        resources.ApplyResources(Me.tsmiMinorFuncs2, "tsmiMinorFuncs2")
        Me.tsmiThesesCheck2.Name = "tsmiThesesCheck2"
        resources.ApplyResources(Me.tsmiThesesCheck2, "tsmiThesesCheck2")
        Me.tsmiThesesModify2.Name = "tsmiThesesModify2"
        resources.ApplyResources(Me.tsmiThesesModify2, "tsmiThesesModify2")
        Me.tsmiSelected2.Name = "tsmiSelected2"
        resources.ApplyResources(Me.tsmiSelected2, "tsmiSelected2")
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.tsmiSetUp.Name = "tsmiSetUp"
        resources.ApplyResources(Me.tsmiSetUp, "tsmiSetUp")
        Me.tsmiSwitchWord2Wps.Name = "tsmiSwitchWord2Wps"
        resources.ApplyResources(Me.tsmiSwitchWord2Wps, "tsmiSwitchWord2Wps")
        Me.tsmiAddInWordRibbon.Name = "tsmiAddInWordRibbon"
        Me.tsmiAddInWordRibbon.Image = Global.ThesesAssistDrawer.My.Resources.Resources.WordRibbonHook
        resources.ApplyResources(Me.tsmiAddInWordRibbon, "tsmiAddInWordRibbon")
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.tsmiUpdate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCheckUpdate, Me.tsmiReleaseNote})
        Me.tsmiUpdate.Name = "tsmiUpdate"
        resources.ApplyResources(Me.tsmiUpdate, "tsmiUpdate")
        Me.tsmiCheckUpdate.Name = "tsmiCheckUpdate"
        resources.ApplyResources(Me.tsmiCheckUpdate, "tsmiCheckUpdate")
        Me.tsmiReleaseNote.Name = "tsmiReleaseNote"
        resources.ApplyResources(Me.tsmiReleaseNote, "tsmiReleaseNote")
        Me.tsmiUserMannual.Name = "tsmiUserMannual"
        resources.ApplyResources(Me.tsmiUserMannual, "tsmiUserMannual")
        Me.tsmiVideos.Name = "tsmiVideos"
        resources.ApplyResources(Me.tsmiVideos, "tsmiVideos")
        Me.tsmiLidLogin.Name = "tsmiLidLogin"
        resources.ApplyResources(Me.tsmiLidLogin, "tsmiLidLogin")
        Me.tsmiReg.Name = "tsmiReg"
        resources.ApplyResources(Me.tsmiReg, "tsmiReg")
        Me.tsmiAbout2.Name = "tsmiAbout2"
        resources.ApplyResources(Me.tsmiAbout2, "tsmiAbout2")
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.tsmiExit1.Name = "tsmiExit1"
        resources.ApplyResources(Me.tsmiExit1, "tsmiExit1")
        Me.tsmiOpenDrawer2.Name = "tsmiOpenDrawer2"
        resources.ApplyResources(Me.tsmiOpenDrawer2, "tsmiOpenDrawer2")
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.tsmiMruPics.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PicItem0ToolStripMenuItem, Me.PicItem1ToolStripMenuItem, _
            Me.PicItem2ToolStripMenuItem, Me.PicItem3ToolStripMenuItem, Me.PicItem4ToolStripMenuItem, Me.PicItem5ToolStripMenuItem, _
            Me.PicItem6ToolStripMenuItem, Me.PicItem7ToolStripMenuItem, Me.PicItem8ToolStripMenuItem, Me.PicItem9ToolStripMenuItem})
        Me.tsmiMruPics.Name = "tsmiMruPics"
        resources.ApplyResources(Me.tsmiMruPics, "tsmiMruPics")
        Me.PicItem0ToolStripMenuItem.Name = "PicItem0ToolStripMenuItem"
        Me.PicItem0ToolStripMenuItem.Visible = False
        Me.PicItem1ToolStripMenuItem.Name = "PicItem1ToolStripMenuItem"
        Me.PicItem1ToolStripMenuItem.Visible = False
        Me.PicItem2ToolStripMenuItem.Name = "PicItem2ToolStripMenuItem"
        Me.PicItem2ToolStripMenuItem.Visible = False
        Me.PicItem3ToolStripMenuItem.Name = "PicItem3ToolStripMenuItem"
        Me.PicItem3ToolStripMenuItem.Visible = False
        Me.PicItem4ToolStripMenuItem.Name = "PicItem4ToolStripMenuItem"
        Me.PicItem4ToolStripMenuItem.Visible = False
        Me.PicItem5ToolStripMenuItem.Name = "PicItem5ToolStripMenuItem"
        Me.PicItem5ToolStripMenuItem.Visible = False
        Me.PicItem6ToolStripMenuItem.Name = "PicItem6ToolStripMenuItem"
        Me.PicItem6ToolStripMenuItem.Visible = False
        Me.PicItem7ToolStripMenuItem.Name = "PicItem7ToolStripMenuItem"
        Me.PicItem7ToolStripMenuItem.Visible = False
        Me.PicItem8ToolStripMenuItem.Name = "PicItem8ToolStripMenuItem"
        Me.PicItem8ToolStripMenuItem.Visible = False
        Me.PicItem9ToolStripMenuItem.Name = "PicItem9ToolStripMenuItem"
        Me.PicItem9ToolStripMenuItem.Visible = False
        Me.tsmiBrowse.Name = "tsmiBrowse"
        resources.ApplyResources(Me.tsmiBrowse, "tsmiBrowse")
        Me.tsmiFavorites.Name = "tsmiFavorites"
        resources.ApplyResources(Me.tsmiFavorites, "tsmiFavorites")
        Me.tsmiOpenPhotosDir.Name = "tsmiOpenPhotosDir"
        resources.ApplyResources(Me.tsmiOpenPhotosDir, "tsmiOpenPhotosDir")
        Me.tsmiDrawerMat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPaint1, Me.tsmiPaint2, Me.tsmiWood, Me.tsmiGold, _
            Me.tsmiCopper, Me.tsmiSilver})
        Me.tsmiDrawerMat.Name = "tsmiDrawerMat"
        resources.ApplyResources(Me.tsmiDrawerMat, "tsmiDrawerMat")
        Me.tsmiPaint1.Name = "tsmiPaint1"
        resources.ApplyResources(Me.tsmiPaint1, "tsmiPaint1")
        Me.tsmiPaint2.Name = "tsmiPaint2"
        resources.ApplyResources(Me.tsmiPaint2, "tsmiPaint2")
        Me.tsmiWood.Name = "tsmiWood"
        resources.ApplyResources(Me.tsmiWood, "tsmiWood")
        Me.tsmiGold.Name = "tsmiGold"
        resources.ApplyResources(Me.tsmiGold, "tsmiGold")
        Me.tsmiCopper.Name = "tsmiCopper"
        resources.ApplyResources(Me.tsmiCopper, "tsmiCopper")
        Me.tsmiSilver.Name = "tsmiSilver"
        resources.ApplyResources(Me.tsmiSilver, "tsmiSilver")
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.tsmiDrawPrize.Name = "tsmiDrawPrize"
        resources.ApplyResources(Me.tsmiDrawPrize, "tsmiDrawPrize")
        Me.tsmiDrawPrizeRules.Name = "tsmiDrawPrizeRules"
        resources.ApplyResources(Me.tsmiDrawPrizeRules, "tsmiDrawPrizeRules")
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.tsmiSetup2.Name = "tsmiSetup2"
        resources.ApplyResources(Me.tsmiSetup2, "tsmiSetup2")
        Me.tsmiSwitchWord2Wps2.Name = "tsmiSwitchWord2Wps2"
        resources.ApplyResources(Me.tsmiSwitchWord2Wps2, "tsmiSwitchWord2Wps2")
        Me.tsmiAddInWordRibbon2.Name = "tsmiAddInWordRibbon2"
        resources.ApplyResources(Me.tsmiAddInWordRibbon2, "tsmiAddInWordRibbon2")
        Me.tsmiThesesCheck1.Name = "tsmiThesesCheck1"
        resources.ApplyResources(Me.tsmiThesesCheck1, "tsmiThesesCheck1")
        Me.tsmiThesesModify1.Name = "tsmiThesesModify1"
        resources.ApplyResources(Me.tsmiThesesModify1, "tsmiThesesModify1")
        Me.tsmiSelected1.Name = "tsmiSelected1"
        resources.ApplyResources(Me.tsmiSelected1, "tsmiSelected1")
        Me.tsmiReg2.Name = "tsmiReg2"
        resources.ApplyResources(Me.tsmiReg2, "tsmiReg2")
        Me.tsmiMonographTL.Name = "tsmiMonographTL"
        resources.ApplyResources(Me.tsmiMonographTL, "tsmiMonographTL")
        Me.tsmiPaperCollTL.Name = "tsmiPaperCollTL"
        resources.ApplyResources(Me.tsmiPaperCollTL, "tsmiPaperCollTL")
        Me.tsmiReportTL.Name = "tsmiReportTL"
        resources.ApplyResources(Me.tsmiReportTL, "tsmiReportTL")
        Me.tsmiDissertationTL.Name = "tsmiDissertationTL"
        resources.ApplyResources(Me.tsmiDissertationTL, "tsmiDissertationTL")
        Me.tsmiPatentTL.Name = "tsmiPatentTL"
        resources.ApplyResources(Me.tsmiPatentTL, "tsmiPatentTL")
        Me.tsmiStandardTL.Name = "tsmiStandardTL"
        resources.ApplyResources(Me.tsmiStandardTL, "tsmiStandardTL")
        Me.tsmiJournalTL.Name = "tsmiJournalTL"
        resources.ApplyResources(Me.tsmiJournalTL, "tsmiJournalTL")
        Me.tsmiNewspaperTL.Name = "tsmiNewspaperTL"
        resources.ApplyResources(Me.tsmiNewspaperTL, "tsmiNewspaperTL")
        Me.tsmiArchivesTL.Name = "tsmiArchivesTL"
        resources.ApplyResources(Me.tsmiArchivesTL, "tsmiArchivesTL")
        Me.tsmiAssemblyTL.Name = "tsmiAssemblyTL"
        resources.ApplyResources(Me.tsmiAssemblyTL, "tsmiAssemblyTL")
        Me.tsmiDatabaseTL.Name = "tsmiDatabaseTL"
        resources.ApplyResources(Me.tsmiDatabaseTL, "tsmiDatabaseTL")
        Me.tsmiProgramTL.Name = "tsmiProgramTL"
        resources.ApplyResources(Me.tsmiProgramTL, "tsmiProgramTL")
        Me.tsmiElectronicBulletinTL.Name = "tsmiElectronicBulletinTL"
        resources.ApplyResources(Me.tsmiElectronicBulletinTL, "tsmiElectronicBulletinTL")
        Me.tsmiMapTL.Name = "tsmiMapTL"
        resources.ApplyResources(Me.tsmiMapTL, "tsmiMapTL")
        Me.tsmiDataSetTL.Name = "tsmiDataSetTL"
        resources.ApplyResources(Me.tsmiDataSetTL, "tsmiDataSetTL")
        Me.tsmiOtherRefTL.Name = "tsmiOtherRefTL"
        resources.ApplyResources(Me.tsmiOtherRefTL, "tsmiOtherRefTL")
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.tsmiCloseRTL.Name = "tsmiCloseRTL"
        resources.ApplyResources(Me.tsmiCloseRTL, "tsmiCloseRTL")
        Me.tsmiMagneticTapeTL.Name = "tsmiMagneticTapeTL"
        resources.ApplyResources(Me.tsmiMagneticTapeTL, "tsmiMagneticTapeTL")
        Me.tsmiDiskTL.Name = "tsmiDiskTL"
        resources.ApplyResources(Me.tsmiDiskTL, "tsmiDiskTL")
        Me.tsmiCdRomTL.Name = "tsmiCdRomTL"
        resources.ApplyResources(Me.tsmiCdRomTL, "tsmiCdRomTL")
        Me.tsmiOnlineTL.Name = "tsmiOnlineTL"
        resources.ApplyResources(Me.tsmiOnlineTL, "tsmiOnlineTL")
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.tsmiCloseMTL.Name = "tsmiCloseMTL"
        resources.ApplyResources(Me.tsmiCloseMTL, "tsmiCloseMTL")
        Me.tsmiRefTypeLbl.DropDown = Me.cmsRefTypeLabels
        Me.tsmiMediaTypeLbl.DropDown = Me.cmsMediaTypeLabels
        Me.tsmiMainFuncs2.DropDown = Me.tsmiMainFuncs.DropDown
        Me.tsmiThesesEdit2.DropDown = Me.tsmiThesesEdit.DropDown
        Me.tsmiThesesLayout2.DropDown = Me.tsmiThesesLayout.DropDown
        Me.tsmiMinorFuncs2.DropDown = Me.tsmiMinorFuncs.DropDown
        Me.tsmiStyleManage2.DropDown = Me.tsmiStyleManage.DropDown
        Me.tsmiThesesCheck1.DropDown = Me.tsmiThesesCheck.DropDown
        Me.tsmiThesesCheck2.DropDown = Me.tsmiThesesCheck.DropDown
        Me.tsmiThesesModify1.DropDown = Me.tsmiThesesModify.DropDown
        Me.tsmiThesesModify2.DropDown = Me.tsmiThesesModify.DropDown
        Me.tsmiSelected1.DropDown = Me.tsmiSelected.DropDown
        Me.tsmiSelected2.DropDown = Me.tsmiSelected.DropDown
        Me.timerActivateWdObj.Interval = 100
        Me.timerMP.Interval = 60000
        Me.timerRP.Interval = 1000
        Me.timerAutoChangeFigSize.Interval = 500
        Me.timerImportFigSize.Interval = 200
        Me.timerShowCms.Interval = 300
        Me.timerShowTsmiRecentlyUsedDropDown.Interval = 300
        Me.timerExecuteRecentCmd.Interval = 100
        Me.timerExecuteRecentMainFuncCmd.Interval = 100
        Me.timerDelay2ShowSetupForm.Interval = 200
        Me.timerCheckData4Trial.Interval = 1800000
        Me.timerCheckData4Purch.Interval = 1800000
        Me.timerTadScalePic.Interval = 100
        Me.timerTadScrollDocByLarge.Interval = 100
        Me.timerTadScrollDocByPage.Interval = 100
        Me.NotifyIcon1.ContextMenuStrip = Me.cmsNotifyIcon
        Me.NotifyIcon1.Icon = Global.ThesesAssistDrawer.My.Resources.Resources.AppIcon
        resources.ApplyResources(Me.NotifyIcon1, "NotifyIcon1")
        Me.NotifyIcon1.Visible = True
        resources.ApplyResources(Me.btnQuickCaption, "btnQuickCaption")
        Me.btnQuickCaption.Name = "btnQuickCaption"
        Me.btnQuickCaption.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnQuickCaption, resources.GetString("btnQuickCaption.ToolTip"))
        Me.btnQuickCaption.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnFigCaption, "btnFigCaption")
        Me.btnFigCaption.Name = "btnFigCaption"
        Me.btnFigCaption.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnFigCaption, resources.GetString("btnFigCaption.ToolTip"))
        Me.btnFigCaption.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnTabCaption, "btnTabCaption")
        Me.btnTabCaption.Name = "btnTabCaption"
        Me.btnTabCaption.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnTabCaption, resources.GetString("btnTabCaption.ToolTip"))
        Me.btnTabCaption.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnEquCaption, "btnEquCaption")
        Me.btnEquCaption.Name = "btnEquCaption"
        Me.btnEquCaption.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnEquCaption, resources.GetString("btnEquCaption.ToolTip"))
        Me.btnEquCaption.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnRecordRef, "btnRecordRef")
        Me.btnRecordRef.Name = "btnRecordRef"
        Me.btnRecordRef.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnRecordRef, resources.GetString("btnRecordRef.ToolTip"))
        Me.btnRecordRef.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnInsertRef, "btnInsertRef")
        Me.btnInsertRef.Name = "btnInsertRef"
        Me.btnInsertRef.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnInsertRef, resources.GetString("btnInsertRef.ToolTip"))
        Me.btnInsertRef.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnEditRefs, "btnEditRefs")
        Me.btnEditRefs.Name = "btnEditRefs"
        Me.btnEditRefs.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnEditRefs, resources.GetString("btnEditRefs.ToolTip"))
        Me.btnEditRefs.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnInsertFootNote, "btnInsertFootNote")
        Me.btnInsertFootNote.Name = "btnInsertFootNote"
        Me.btnInsertFootNote.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnInsertFootNote, resources.GetString("btnInsertFootNote.ToolTip"))
        Me.btnInsertFootNote.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnRecordLoc, "btnRecordLoc")
        Me.btnRecordLoc.Name = "btnRecordLoc"
        Me.btnRecordLoc.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnRecordLoc, resources.GetString("btnRecordLoc.ToolTip"))
        Me.btnRecordLoc.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.btnSetUp, "btnSetUp")
        Me.btnSetUp.Name = "btnSetUp"
        Me.btnSetUp.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnSetUp, resources.GetString("btnSetUp.ToolTip"))
        Me.btnSetUp.UseVisualStyleBackColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ContextMenuStrip = Me.cmsDrawer
        Me.Controls.Add(Me.btnSetUp)
        Me.Controls.Add(Me.btnRecordLoc)
        Me.Controls.Add(Me.btnInsertFootNote)
        Me.Controls.Add(Me.btnEditRefs)
        Me.Controls.Add(Me.btnInsertRef)
        Me.Controls.Add(Me.btnRecordRef)
        Me.Controls.Add(Me.btnEquCaption)
        Me.Controls.Add(Me.btnTabCaption)
        Me.Controls.Add(Me.btnFigCaption)
        Me.Controls.Add(Me.btnQuickCaption)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Global.ThesesAssistDrawer.My.Resources.Resources.AppIcon
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.cmsFunctions.ResumeLayout(False)
        Me.cmsNotifyIcon.ResumeLayout(False)
        Me.cmsDrawer.ResumeLayout(False)
        Me.cmsRefTypeLabels.ResumeLayout(False)
        Me.cmsMediaTypeLabels.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents timerActivateWdObj As System.Windows.Forms.Timer
    Friend WithEvents timerMP As System.Windows.Forms.Timer
    Friend WithEvents timerRP As System.Windows.Forms.Timer
    Friend WithEvents tsmiSetup1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPara As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTopLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBottomLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUserMannual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFieldsUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFieldsLock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFieldsUnlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiFieldsAppendixHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPasteAndAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAdjustHeight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAdjustWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAdjustSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFrequentlyUsed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timerAutoChangeFigSize As System.Windows.Forms.Timer
    Friend WithEvents timerImportFigSize As System.Windows.Forms.Timer
    Friend WithEvents tsmiUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCheckUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiReleaseNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiThesesCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCnkiCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCnki1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCnki2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCnki3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCnki4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCnki5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVipCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVip1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVip2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPaperTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPaperFree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPaperPass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiThesesModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModiCnki As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModiVip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModiPaperTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModiPaperFree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModiPaperPass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModiPaperTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDrawer As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiThesesEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiThesesLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChapNumStyle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBmManagement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLayoutAdjustment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMultiFigLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator43 As System.Windows.Forms.ToolStripSeparator
End Class
