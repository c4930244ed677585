Imports System.Runtime.InteropServices
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "鼠标钩子事件"
    ''' <summary>
    ''' Each event hands its handlers a MouseEventArgs, so Button, Location and wheel Delta travel
    ''' with it; with no handler attached, RaiseEvent on any of these six does nothing.
    ''' </summary>
    Public Event TadScrollDocByLarge(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event TadScrollDocByPage(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event TadScalePic(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event TadScalePicFast(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event TadPopUpFuncMenu(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event TadPopUpDrawer(ByVal sender As Object, ByVal e As MouseEventArgs)
#End Region

#Region "控件"
    ''' <summary>
    ''' Declaring controls WithEvents is what lets handlers in any part of MainForm attach with a
    ''' Handles clause; assigning a new object to one of these fields moves that wiring to the new
    ''' object.
    ''' </summary>
    Friend WithEvents timerCheckData4Purch As System.Windows.Forms.Timer
    Friend WithEvents timerCheckData4Trial As System.Windows.Forms.Timer
    Friend WithEvents timerExecuteRecentMainFuncCmd As System.Windows.Forms.Timer
    Friend WithEvents timerTadScalePic As System.Windows.Forms.Timer
    Friend WithEvents timerTadScrollDocByLarge As System.Windows.Forms.Timer
    Friend WithEvents timerTadScrollDocByPage As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmsNotifyIcon As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' tsmiMainFuncs_DropDownClosing cancels a close for as long as tsmiRecordLocRMB or
    ''' tsmiEdifRefsRMB is set, because it never clears either flag.
    ''' </summary>
    Friend WithEvents tsmiMainFuncs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBrowse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFavorites As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExit1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicItem9ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' tsmiChapSec_DropDownClosing blocks a single close while isMouseDownOnNavSelect is set, then
    ''' clears the flag, so the next close goes through.
    ''' </summary>
    Friend WithEvents tsmiChapSec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChapNumStyleChinese As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChapNumStyleArabic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiQuickCap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUpdateCaptionFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUpdateLayouts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRegulateLayouts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRegUpdLayouts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCapNumUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCapNumLock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCapNumUnlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFigSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLockAspect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMakeSameDimension As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMakeSameHeight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMakeSameWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMakeSameSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMakeSameScale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShareFigCap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSeparateFigCap As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' tsmiEdifRefsRMB and tsmiRecordLocRMB are the two flags that tsmiMainFuncs_DropDownClosing
    ''' checks before it lets the main menu close.
    ''' </summary>
    Friend WithEvents tsmiEditRefs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSortRefs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSameRefMergeNoDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRecordRef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRecordLoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInsertFootNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInsertEndnote2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDeleteEndNoteSeparator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBmShowList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBmInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBmInsertBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBmInsertBatchOtherRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCreateTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSaveTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenTemplate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The click handlers of these two items open pages under urlHome. Unlike the check items, they
    ''' report a browser failure with MessageBox and the generic msgException caption, not
    ''' TadShowMsg.
    ''' </summary>
    Friend WithEvents tsmiIntroPWS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiIntroTMK As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "加载项读写的状态（Public）"
    ''' <summary>
    ''' These Public fields carry no initializers, so every Boolean starts False and every String
    ''' starts Nothing until it is assigned.
    ''' </summary>
    Public ribbonUseAllowed, bUnreged, bDocScientific As Boolean
    Public AutoChangePicSize, ChangePicHeight, ChangePicWidth As Boolean
    Public PicSize As ModTypeDef.PictureSize
    Public ThreeLineTab As ModTypeDef.ThreeLineTable
    Public ParaDelSpaces As ModTypeDef.ParaDelSpaces
    Public ParaClear As ModTypeDef.ParaClear
    Public DrawerMat As Integer
    ''' <summary>
    ''' Each reference-format click handler reads RefFormatSimplified. True inserts the short
    ''' template, such as InsertRefFormatMonograph, and False inserts the matching Detail routine.
    ''' </summary>
    Public NavSelectOn, LockAspectOn, RefFormatSimplified As Boolean
    Public bBmAdd, bBmList, bBmShowList As Boolean
    Public sBmListCur As String
    Public bCircledNumIns, bConsecUnmerge2 As Boolean
    Public bSameHeight, bSameWidth, bSameSize, bSameScale As Boolean
    Public bShareFigCap, bSeparateFigCap As Boolean
    Public isAppendixHeadParaSelected, isHeadParaSelected, isBmOfTadHea As Boolean
    Public isParaTopLined, isParaBottomLined As Boolean
    Public noteCurHeadingNumAndText As String
    ''' <summary>
    ''' 功能区“编辑参考文献”组按钮的可见性，由编辑状态切换时设置。
    ''' </summary>
    Public visEditRefs As Boolean = True
    ''' <summary>
    ''' Unlike visEditRefs above, these two have no initializer and so start False.
    ''' </summary>
    Public visEditRefsRestore, visEditRefsEndNote As Boolean
#End Region

#Region "设置（InitProps 读入，UpdateMruXmlFile 写回）"
    ''' <summary>
    ''' Settings fields keep their type defaults (0, False or Nothing) until values are read in, so
    ''' code that runs earlier sees TrailingChar as Nothing.
    ''' </summary>
    Friend DrawerSize, PhotoFrmPos, DrawerStartPos As Integer
    Friend PhotoFrmPortrait As Boolean
    Friend TrailingChar, TrailingChar4CapLbl As String
    Friend FormatSettings As Integer
    Friend RefStyleNormal, AutoMergeConsecRefs, AutoPopRefTypeOptions As Boolean
    Friend AutoCaption, ChapNumLegal, AutoCapLvl, AutoCapUpdate, AutoInsertRef As Boolean
    Friend PopUpDrawer, PopUpFuncMenu As Boolean
    Friend PopUpDrawerSCKeys As Integer
    Friend MfFmPopupPixels As Decimal
    Friend CmsColor, FormColor As Integer
    Friend AdjustPicViaMW, ScrollDocViaMW, RegSCKeys, PlanetWheelOn As Boolean
    Friend ShowWheelKey, SwitchWheelKey As Integer
    Friend FnIndent, FnSepIndent As Boolean
    Friend NumberStyle As String
    Friend NumberRule As Integer
    Friend FnSBV As Decimal
    Friend FnSBU As Integer
    Friend FigCapCRheadText, FigCapCRendText, TabCapCRheadText, TabCapCRendText, EquCapCRheadText, EquCapCRendText As String
    Friend RecommendedTsmi, ContentsTsmi, ParaTsmi, ChapSecTsmi, FigTsmi, TabTsmi, RefsTsmi, TemplateTsmi, FieldsTsmi As Boolean
    Friend MultiFigLayoutTsmi, PageOrientationTsmi, LayoutAdjustmentTsmi, BmManagementTsmi, StyleManageTsmi As Boolean
    Friend PaperCheck, PaperModify, SysUtilsTsmi, SelectedTsmi As Boolean
    Friend ShowButtons, CustomColorButtons As Boolean
    Friend ButtonTextColor, ButtonBGColor, ButtonHighlightColor As Integer
    Friend CountLeft, CountCharged As Decimal
    Friend DrawerAudio As Boolean
    Friend PrizeType As Integer
    Friend UserSkinPath, UserSkinAudioPath As String
    Friend UserSkinScale, UserSkinOpacity, UserSkinLag As Decimal
    Friend UserSkinLocX, UserSkinLocY As Integer
    Friend UserSkinIgnoreCursor As Boolean
    Friend AutoStart As Boolean
    ''' <summary>
    ''' 图、表各有两套题注参数，下标 0 和 1；Cur 为当前所用一套的下标。
    ''' </summary>
    Friend CapParsForFig(1) As ModTypeDef.CaptionParamsForFigAndTab
    Friend CapParsForTab(1) As ModTypeDef.CaptionParamsForFigAndTab
    ''' <summary>
    ''' Both indexes start at 0, so the first parameter set of each array is used until one is
    ''' assigned. Any value other than 0 or 1 throws IndexOutOfRangeException when it indexes the
    ''' two-element arrays.
    ''' </summary>
    Friend CapParsForFigCur, CapParsForTabCur As Integer
    Friend CapParsForEqu As ModTypeDef.CaptionParamsForEqu
    Friend BilinForFig, BilinForTab As ModTypeDef.BilinForFigAndTab
    Friend CircleNum As ModTypeDef.CircleNum
    Friend SCKeysForBtns As ModTypeDef.ShortCutKeysForBtns
    Friend RSCount As Integer
    ''' <summary>
    ''' RSHeadingNames is created with the form, so it is never Nothing and starts empty. RSCount is
    ''' a separate Integer and is not computed from the list's Count.
    ''' </summary>
    Friend RSHeadingNames As New List(Of String)
    Friend CurWheelSetupID As Integer
    ''' <summary>
    ''' Both setup lists are created empty with the form, and CurWheelSetupID and CurTemplateSetupID
    ''' are plain Integers that start at 0.
    ''' </summary>
    Friend PlanetWheelSetups As New List(Of ModTypeDef.PlanetWheelSetup)
    Friend CurTemplateSetupID As Integer
    Friend ThesisTemplateSetups As New List(Of ModTypeDef.TemplateSetup)
#End Region

#Region "注册与试用"
    ''' <summary>
    ''' Registered, TryIt and the other registration flags all start False, and updaterPath and
    ''' vstorInstPath start as Nothing.
    ''' </summary>
    Friend Registered, RegWhileTryIt, TryIt, onLine As Boolean
    Friend registeringWhileTry As Boolean
    Friend updateAfterClose, vstorInstCancelled As Boolean
    Friend updaterPath, vstorInstPath As String
    ''' <summary>
    ''' -1 表示使用设置中保存的奖励类型，其他值直接作为 PrizeType。
    ''' </summary>
    Friend prizeInstant As Integer = -1
    Friend appMutex As System.Threading.Mutex
#End Region

#Region "Word 与文档状态"
    Friend ArrFontNames As Word.FontNames
    Friend WordLanguage As Integer
    Friend WordVersion As String
    ''' <summary>
    ''' 下标 0 至 8 为一至九级标题的内置样式名。
    ''' </summary>
    Friend snHeading() As String
    Friend snHeader, snFooter As String
    Friend snRefListUser, snAppendixHeadUser As String
    Friend NumOfFigs4MultiFigCap As Integer
    ''' <summary>
    ''' The same holds for InlineShapes4MultiFigCap. NumOfFigs4MultiFigCap is kept separately and
    ''' does not follow the array's Length.
    ''' </summary>
    Friend InlineShapes4MultiFigCap() As Word.InlineShape
    Friend MultiFigLayouting As Boolean
    Friend capPlaceHolder, wsFormDefaultSrchTxt As String
    Friend fldsUpdateLoc As FieldsUpdateLoc
    Friend selAllFigOpt As TAD.SelectAllFigOption
    Friend selAllTabOpt As TAD.SelectAllTabOption
    Friend removeCirclesInBatch As Boolean
    Friend startNum4Sorting As Integer
    Friend bHeadingLvlNBatSelNum, bInsertFootnote, bReturnLoc As Boolean
#End Region

#Region "抽屉、鼠标与快捷键"
    Friend isTsmiMainFuncUsed, isSetupOpenWhenDrawerPopUp, isEditingSCkeys, msgShowing As Boolean
    Friend mmbCounter4Scroll, mmbCounterPre4Scroll, mmbCounter4Scale, mmbCounterPre4Scale As Integer
    Friend mmbCounting4Scroll, mmbCounting4Scale As Boolean
    Friend circleCenter, mouseOffset, oriDrawerLoc As Point
    ''' <summary>
    ''' prevKeyCode starts as Keys.None, the enum's zero value.
    ''' </summary>
    Friend prevKeyCode As Keys
    ''' <summary>
    ''' 键码与快捷键下拉菜单所显示键名的对照表。
    ''' </summary>
    Friend dicKeyCode As New Dictionary(Of UInt16, String)
#End Region

#Region "子窗体"
    ''' <summary>
    ''' Every child-form field starts as Nothing, so code that uses one must create it or check for
    ''' Nothing first.
    ''' </summary>
    Friend autoInsertRefForm As FormAlphaChannel
    Friend fldsUpdateForm As FieldsUpdateForm
    Friend cnsForm As CircledNumSortForm
    Friend ussForm As Form
    Friend planetWheelForm As Form
    Friend ucPlanetWheel As UsrCtrl_PlanetWheel
    Friend regTryForm As RegistrationTrialForm
    Friend selAllFigsForm As SelectAllFigForm
    Friend selAllTabsForm As SelectAllTabForm
    Friend vdForm As VstorDownloadForm
#End Region

#Region "user32"
    ''' <summary>
    ''' CharSet.Auto binds FindWindowW with Unicode strings on current Windows. The call returns
    ''' IntPtr.Zero when no top-level window matches, and Nothing for either argument matches any
    ''' class or any title.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function
    ''' <summary>
    ''' Windows may refuse to change the foreground window and then returns False, so a call here
    ''' does not guarantee that focus moves.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' timerShowCms_Tick stores this result in fgHwndB4PopUp before a label menu is shown. The call
    ''' can return IntPtr.Zero when no window is in front, for example while focus is changing.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function
    ''' <summary>
    ''' nIndex selects the value that is read, for example -16 for the window style; a return of 0
    ''' may be either a real value or a failure.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    End Function
    ''' <summary>
    ''' On success the window's bounds are written into lpRect in screen coordinates, in the order
    ''' left, top, right, bottom, so the RECT layout must keep that field order.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function
    ''' <summary>
    ''' hWndInsertAfter sets the z-order, for example -1 to keep the window topmost. Flags in uFlags
    ''' can tell Windows to ignore X and Y or cx and cy.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer,
                                         ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Boolean
    End Function
#End Region

End Class
