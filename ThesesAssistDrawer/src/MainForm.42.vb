' Handles the main form's menu events. Some items hand web addresses to the shell, built either as
' fixed strings or from urlHome plus a path. Others insert reference formats or header and footer
' fields into the document, and the label items type a short code at the Word selection. The
' handlers that change the document share one shape: mark the item, update the recently and
' frequently used dropdowns, call preTad with an action name, do the work in a Try, then call
' postTad(True); wpsVersion and RefFormatSimplified choose which routine does the work. The
' contextual label popups come from timerShowCms, which shows at most one popup per tick. Boolean
' fields carry state between events: opening flags tell the label menus how they were opened, and
' mouse-button flags let closing handlers keep a dropdown open.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports System.ComponentModel
Imports System.Deployment.Application
Imports System.Runtime.InteropServices
Imports wb = Microsoft.Office.Interop.Word.Application
Imports wd = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gate for timerShowCms_Tick: the popup is shown only while this is True, and the Closing
    ''' handler shared by both label menus sets it back to False.
    ''' </summary>
    Private isOneFieldSelected As Boolean
    ''' <summary>
    ''' Set by tsmiRefTypeLbl_DropDownOpening and read and cleared by cmsRefTypeLabels_Opening, so
    ''' that Opening can tell the owner-item case from any other opening of the reference-type
    ''' labels.
    ''' </summary>
    Private isTsmiRTLDropDownOpening As Boolean
    ''' <summary>
    ''' Media-type counterpart of the flag above, set by tsmiMediaTypeLbl_DropDownOpening and read
    ''' and cleared by cmsMediaTypeLabels_Opening.
    ''' </summary>
    Private isTsmiMTLDropDownOpening As Boolean
    ''' <summary>
    ''' While True, tsmiChapSec_DropDownClosing cancels exactly one closing of that dropdown and
    ''' then resets the flag.
    ''' </summary>
    Private isMouseDownOnNavSelect As Boolean
    ''' <summary>
    ''' While True, tsmiFig_DropDownClosing cancels exactly one closing of that dropdown and then
    ''' resets the flag.
    ''' </summary>
    Private isMouseDownOnLockAspect As Boolean
    ''' <summary>
    ''' Checked together with tsmiEdifRefsRMB in tsmiMainFuncs_DropDownClosing; while either is
    ''' True, the main functions dropdown refuses to close.
    ''' </summary>
    Private tsmiRecordLocRMB As Boolean
    ''' <summary>
    ''' One-shot flag: when True, the next tsmiRefFormat click clears it and returns without calling
    ''' ClickTsmiDropDownOwner.
    ''' </summary>
    Private tsmiRefFormatRMB As Boolean
    ''' <summary>
    ''' Second flag read by tsmiMainFuncs_DropDownClosing; it is not cleared anywhere in these
    ''' handlers.
    ''' </summary>
    Private tsmiEdifRefsRMB As Boolean

    ''' <summary>
    ''' Shared base for the support-center addresses; every path appended to it starts with a slash,
    ''' so it is joined as it stands. If it is Nothing, VB string concatenation treats it as empty
    ''' and only the path reaches Process.Start.
    ''' </summary>
    Friend Shared urlHome As String

    '=============================================
    '功能菜单
    '=============================================
#Region "自动格式化"


    ''' <summary>
    ''' Each of these handlers marks the clicked item through ClearAndCheckMenuItem and then passes
    ''' a fixed address to Process.Start, which opens it through the shell's default handler; none
    ''' of them has a Try block.
    ''' </summary>
    Private Sub tsmiModiVip_Click(sender As Object, e As EventArgs) Handles tsmiModiVip.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/vip.html")

    End Sub

    Private Sub tsmiModiPaperTime_Click(sender As Object, e As EventArgs) Handles tsmiModiPaperTime.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/papertime.html")

    End Sub

    Private Sub tsmiModiPaperFree_Click(sender As Object, e As EventArgs) Handles tsmiModiPaperFree.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/paperfree.html")

    End Sub

    Private Sub tsmiModiPaperPass_Click(sender As Object, e As EventArgs) Handles tsmiModiPaperPass.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/pp.html")

    End Sub

    Private Sub tsmiModiPaperTest_Click(sender As Object, e As EventArgs) Handles tsmiModiPaperTest.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/pt.html")

    End Sub

    Private Sub tsmiModiPaperYY_Click(sender As Object, e As EventArgs) Handles tsmiModiPaperYY.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/yy.html")

    End Sub

    Private Sub tsmiModiBiGan_Click(sender As Object, e As EventArgs) Handles tsmiModiBiGan.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/bigan.html")

    End Sub

    Private Sub tsmiModiGoCheck_Click(sender As Object, e As EventArgs) Handles tsmiModiGoCheck.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/gocheck.html")

    End Sub

    Private Sub tsmiModiPianDuan_Click(sender As Object, e As EventArgs) Handles tsmiModiPianDuan.Click

        ClearAndCheckMenuItem(sender)
        Process.Start("https://www.thesis-links.example/studio/help/segment.html")

    End Sub

    ''' <summary>
    ''' One handler serves five menu items that all open the same address, so sender is never read
    ''' and no item is checked or recorded.
    ''' </summary>
    Private Sub tsmiThesesCheck_Click(sender As Object, e As EventArgs) Handles _
        tsmiThesesCheck.Click,
        tsmiCnkiCheck.Click,
        tsmiVipCheck.Click,
        tsmiThesesCheck1.Click,
        tsmiThesesCheck2.Click

        Try
            Process.Start("https://www.thesis-links.example/studio/check/vipdxs.html")
        Catch ex As Exception

            ' IIf evaluates both resource strings and returns an Object; wpsVersion decides only
            ' which caption the error box gets, the msgExceptionWPS text when True and the
            ' msgExceptionWord text otherwise. The other guarded link handlers repeat this choice.
            Dim caption As Object = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Three menu items share this handler and its single fixed address, with the same caption
    ''' choice and TadShowMsg report on failure.
    ''' </summary>
    Private Sub tsmiThesesModify_Click(sender As Object, e As EventArgs) Handles _
        tsmiThesesModify.Click,
        tsmiThesesModify1.Click,
        tsmiThesesModify2.Click

        Try
            Process.Start("https://www.thesis-links.example/studio/help/cnki.html")
        Catch ex As Exception

            Dim caption As Object = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)

        End Try

    End Sub


#End Region

#Region "支持中心"

    ''' <summary>
    ''' The support-center links append a fixed path to urlHome, so the address they open depends on
    ''' urlHome having been assigned before the click.
    ''' </summary>
    Private Sub tsmiChatAI_Click(sender As Object, e As EventArgs) Handles tsmiChatAI.Click

        Try
            Process.Start(urlHome & "/ai_chat/chat.asp")
        Catch ex As Exception

            Dim caption As Object = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)

        End Try

    End Sub

    Private Sub tsmiXiaoWeiAI_Click(sender As Object, e As EventArgs) Handles tsmiXiaoWeiAI.Click

        Try

            Process.Start(urlHome & "/ai_generate/generate.asp")

        Catch ex As Exception

            Dim caption As Object = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

            TadShowMsg(ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)

        End Try

    End Sub

    ''' <summary>
    ''' These two links report failures with MessageBox.Show and the generic msgException caption
    ''' instead of TadShowMsg, so their caption does not depend on wpsVersion and no owner form is
    ''' passed.
    ''' </summary>
    Private Sub tsmiIntroPWS_Click(sender As Object, e As EventArgs) Handles tsmiIntroPWS.Click

        Try
            Process.Start(urlHome & "/prod_nic/ch/resources/intro_pws.asp")
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub tsmiIntroTMK_Click(sender As Object, e As EventArgs) Handles tsmiIntroTMK.Click

        Try
            Process.Start(urlHome & "/prod_nic/ch/resources/intro_tmk.asp")
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

    '-----------------------------------------------------------------------------------------------
    '调整弹出菜单（@CursorName @DefaultField）中的信息，然后在光标处显示此菜单
    '此过程由timerShowCms，在timerCheckSelection中调用
    Private Sub timerShowCms_Tick(sender As Object, e As EventArgs) Handles timerShowCms.Tick

        ' Stopping on entry makes each start of the timer produce at most one tick, even if
        ' showing the popup takes a while.
        timerShowCms.Stop()

        ' The flag may have been cleared since the timer started, for example when a label menu
        ' closed and its Closing handler reset it; in that case nothing is shown.
        If isOneFieldSelected = False Then Return

        ' The foreground window is recorded in fgHwndB4PopUp before either popup appears, so it
        ' holds the window that was active before the menu took focus.
        fgHwndB4PopUp = GetForegroundWindow()

        ' The reference-type check runs first and wins if both could match; if neither kind of
        ' field is selected, the tick ends without showing a menu.
        If IsRTLfieldSelected() Then

            '将引用类型标注与当前域关联，在光标处显示引用类型的快捷菜单，并在必要时更新域内容
            ShowCmsRefTypeLabelsAtMousePos()

        ElseIf IsMTLfieldSelected() Then

            '将媒介类型标注与当前域关联，在光标处显示媒介类型的快捷菜单，并在必要时更新域内容
            ShowCmsMediaTypeLabelsAtMousePos()

        End If

    End Sub

    ''' <summary>
    ''' Hides the reference-type popup, which raises its Closing event and so clears
    ''' isOneFieldSelected, then calls ActivateWdObj2 with the shared wdObj.
    ''' </summary>
    Private Sub tsmiCloseRTL_Click(sender As Object, e As EventArgs) Handles tsmiCloseRTL.Click

        cmsRefTypeLabels.Hide()

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub cmsRefTypeLabels_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) _
        Handles cmsRefTypeLabels.Closing, cmsMediaTypeLabels.Closing

        ' One handler serves both label popups: closing either one, for any reason, shuts the gate
        ' so that a later timerShowCms tick shows nothing until the flag is set to True again.
        isOneFieldSelected = False

    End Sub

    '------------------------------------------------------------
    '功能菜单下插入引用
    Private Sub tsmiRefFormat_Click(sender As Object, e As EventArgs) Handles tsmiRefFormat.Click

        ' A pending right-button flag turns this one click into a no-op; it is cleared at once, so
        ' only a single click is swallowed.
        If tsmiRefFormatRMB Then

            tsmiRefFormatRMB = False
            Return
        End If

        ' In the normal case this item is passed on to ClickTsmiDropDownOwner as sender.
        ClickTsmiDropDownOwner(sender)

    End Sub

    ''' <summary>
    ''' Every reference-format handler from here to tsmiOtherRef_Click does the same steps: mark the
    ''' item, record it in the recently and frequently used dropdowns, wrap the insert in
    ''' preTad("TAD_InsertRefFormat") and postTad(True), and pick the routine by
    ''' RefFormatSimplified.
    ''' </summary>
    Private Sub tsmiMonograph_Click(sender As Object, e As EventArgs) Handles tsmiMonograph.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' Because postTad sits in Finally, it runs whether the insert succeeds, fails, or
        ' ShowTadException itself throws, so each preTad call is always matched.
        preTad("TAD_InsertRefFormat")
        Try
            ' True selects the plain routine for this reference kind; False selects its Detail
            ' variant.
            If RefFormatSimplified Then
                InsertRefFormatMonograph()
            Else
                InsertRefFormatMonographDetail()
            End If
        Catch ex As Exception
            ' Errors from either routine are reported through ShowTadException and not rethrown,
            ' so the click handler returns normally.
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiPaperCollection_Click(sender As Object, e As EventArgs) Handles tsmiPaperCollection.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatPaperCollection()
            Else
                InsertRefFormatPaperCollectionDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiDissertation_Click(sender As Object, e As EventArgs) Handles tsmiDissertation.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatDissertation()
            Else
                InsertRefFormatDissertationDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiReport_Click(sender As Object, e As EventArgs) Handles tsmiReport.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatReport()
            Else
                InsertRefFormatReportDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiPatent_Click(sender As Object, e As EventArgs) Handles tsmiPatent.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatPatent()
            Else
                InsertRefFormatPatentDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiStandard_Click(sender As Object, e As EventArgs) Handles tsmiStandard.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatStandard()
            Else
                InsertRefFormatStandardDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    ''' <summary>
    ''' The Sub handlers below keep the same shape and differ only in the pair of routines they
    ''' call.
    ''' </summary>
    Private Sub tsmiMonographSub_Click(sender As Object, e As EventArgs) Handles tsmiMonographSub.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatMonographSub()
            Else
                InsertRefFormatMonographSubDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiJournalSub_Click(sender As Object, e As EventArgs) Handles tsmiJournalSub.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatJournalSub()
            Else
                InsertRefFormatJournalSubDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiNewspaperSub_Click(sender As Object, e As EventArgs) Handles tsmiNewspaperSub.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatNewspaperSub()
            Else
                InsertRefFormatNewspaperSubDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiElectronicResource_Click(sender As Object, e As EventArgs) Handles tsmiElectronicResource.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatElectronicResource()
            Else
                InsertRefFormatElectronicResourceDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    Private Sub tsmiOtherRef_Click(sender As Object, e As EventArgs) Handles tsmiOtherRef.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified Then
                InsertRefFormatOtherRef()
            Else
                InsertRefFormatOtherRefDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)
        Finally
            postTad(True)
        End Try

    End Sub

    '=============================================
    '选择编号章节
    '=====================================================================
    '这种事件处理方式无法阻止子菜单收起
    Private Sub tsmiChapSec_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)

        ' While the flag is True, one closing is cancelled; the flag is then cleared so that the
        ' next closing goes through.
        If isMouseDownOnNavSelect Then

            e.Cancel = True

            isMouseDownOnNavSelect = False

        End If

    End Sub

    '选择图片
    Private Sub tsmiFig_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)

        ' Same one-shot cancel as tsmiChapSec_DropDownClosing, keyed on isMouseDownOnLockAspect.
        If isMouseDownOnLockAspect Then

            e.Cancel = True

            isMouseDownOnLockAspect = False

        End If

    End Sub

    '=====================================================================
    '功能菜单
    Private Sub tsmiMainFuncs_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)

        ' Neither flag is cleared here, so every closing attempt is cancelled for as long as
        ' either one stays True.
        If tsmiRecordLocRMB OrElse tsmiEdifRefsRMB Then

            e.Cancel = True

        End If

    End Sub

    '=====================================================================
    '域切换标注
    '======================================================
    '在显示菜单时（不会反复执行），对菜单集合进行修改，或更新菜单集合的选择状态
    Private Sub tsmiRefTypeLbl_DropDownOpening(sender As Object, e As EventArgs) Handles _
        tsmiRefTypeLbl.DropDownOpening

        ' Marks that the reference-type labels are opening from this owner item;
        ' cmsRefTypeLabels_Opening reads the mark and resets it.
        isTsmiRTLDropDownOpening = True

        ' When opened from the owner item, the close entry and its separator are hidden; only an
        ' opening without the mark shows them again.
        ToolStripSeparator12.Visible = False
        tsmiCloseRTL.Visible = False

    End Sub

    Private Sub tsmiMediaTypeLbl_DropDownOpening(sender As Object, e As EventArgs) Handles _
        tsmiMediaTypeLbl.DropDownOpening

        isTsmiMTLDropDownOpening = True

        ToolStripSeparator13.Visible = False
        tsmiCloseMTL.Visible = False

    End Sub

    '-----------------------------------------------------------------------------
    '在显示菜单时（不会反复执行），对菜单集合进行修改，或更新菜单集合的选择状态
    '开始时引发，先于DropDownOpening
    Private Sub cmsRefTypeLabels_Opening(sender As Object, e As CancelEventArgs) Handles _
        cmsRefTypeLabels.Opening

        ' With the mark set, the close entry stays hidden and the mark is cleared for the next
        ' opening; any other opening shows the separator and tsmiCloseRTL, so a standalone popup
        ' can be dismissed from inside itself.
        If isTsmiRTLDropDownOpening Then

            isTsmiRTLDropDownOpening = False

        Else

            ToolStripSeparator12.Visible = True
            tsmiCloseRTL.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Media-type counterpart of cmsRefTypeLabels_Opening, using isTsmiMTLDropDownOpening,
    ''' ToolStripSeparator13 and tsmiCloseMTL.
    ''' </summary>
    Private Sub cmsMediaTypeLabels_Opening(sender As Object, e As CancelEventArgs) Handles _
        cmsMediaTypeLabels.Opening

        If isTsmiMTLDropDownOpening Then

            isTsmiMTLDropDownOpening = False

        Else

            ToolStripSeparator13.Visible = True
            tsmiCloseMTL.Visible = True

        End If

    End Sub

    '====================================================
    Private Sub tsmiMonographTL_Click(sender As Object, e As EventArgs) Handles tsmiMonographTL.Click

        ' Each type-label handler types its fixed code at the current selection of the shared
        ' wdObj and then calls ActivateWdObj2 with it. TypeText replaces selected text when Word's
        ' replace-selection option is on; otherwise it inserts the code before the selection.
        With wdObj.Selection
            .TypeText("M")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiPaperCollTL_Click(sender As Object, e As EventArgs) Handles tsmiPaperCollTL.Click

        With wdObj.Selection
            .TypeText("C")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiReportTL_Click(sender As Object, e As EventArgs) Handles tsmiReportTL.Click

        With wdObj.Selection
            .TypeText("R")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiDissertationTL_Click(sender As Object, e As EventArgs) Handles tsmiDissertationTL.Click

        With wdObj.Selection
            .TypeText("D")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiPatentTL_Click(sender As Object, e As EventArgs) Handles tsmiPatentTL.Click

        With wdObj.Selection
            .TypeText("P")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiStandardTL_Click(sender As Object, e As EventArgs) Handles tsmiStandardTL.Click

        With wdObj.Selection
            .TypeText("S")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiJournalTL_Click(sender As Object, e As EventArgs) Handles tsmiJournalTL.Click

        With wdObj.Selection
            .TypeText("J")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiNewspaperTL_Click(sender As Object, e As EventArgs) Handles tsmiNewspaperTL.Click

        With wdObj.Selection
            .TypeText("N")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiArchivesTL_Click(sender As Object, e As EventArgs) Handles tsmiArchivesTL.Click

        With wdObj.Selection
            .TypeText("A")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiAssemblyTL_Click(sender As Object, e As EventArgs) Handles tsmiAssemblyTL.Click

        With wdObj.Selection
            .TypeText("G")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    ''' <summary>
    ''' From here on some codes have two letters; TypeText writes the whole string in one call, so
    ''' the flow is the same as for one-letter codes.
    ''' </summary>
    Private Sub tsmiDatabaseTL_Click(sender As Object, e As EventArgs) Handles tsmiDatabaseTL.Click

        With wdObj.Selection
            .TypeText("DB")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiProgramTL_Click(sender As Object, e As EventArgs) Handles tsmiProgramTL.Click

        With wdObj.Selection
            .TypeText("CP")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiElectronicBulletinTL_Click(sender As Object, e As EventArgs) _
        Handles tsmiElectronicBulletinTL.Click

        With wdObj.Selection
            .TypeText("EB")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiMapTL_Click(sender As Object, e As EventArgs) Handles tsmiMapTL.Click

        With wdObj.Selection
            .TypeText("CM")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiDataSetTL_Click(sender As Object, e As EventArgs) Handles tsmiDataSetTL.Click

        With wdObj.Selection
            .TypeText("DS")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiOtherRefTL_Click(sender As Object, e As EventArgs) Handles tsmiOtherRefTL.Click

        With wdObj.Selection
            .TypeText("Z")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiMagneticTapeTL_Click(sender As Object, e As EventArgs) Handles tsmiMagneticTapeTL.Click

        With wdObj.Selection
            .TypeText("MT")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiDiskTL_Click(sender As Object, e As EventArgs) Handles tsmiDiskTL.Click

        With wdObj.Selection
            .TypeText("DK")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiCdRomTL_Click(sender As Object, e As EventArgs) Handles tsmiCdRomTL.Click

        With wdObj.Selection
            .TypeText("CD")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    Private Sub tsmiOnlineTL_Click(sender As Object, e As EventArgs) Handles tsmiOnlineTL.Click

        With wdObj.Selection
            .TypeText("OL")
        End With

        ActivateWdObj2(wdObj)

    End Sub

    ''' <summary>
    ''' Media-type counterpart of tsmiCloseRTL_Click: hiding cmsMediaTypeLabels runs the shared
    ''' Closing handler, which clears isOneFieldSelected, and then ActivateWdObj2 is called.
    ''' </summary>
    Private Sub tsmiCloseMTL_Click(sender As Object, e As EventArgs) Handles tsmiCloseMTL.Click

        cmsMediaTypeLabels.Hide()

        ActivateWdObj2(wdObj)

    End Sub

    '=============================================
    '页眉
    '-----------------------------------------------------
    Private Sub tsmiHeaderHeading1_Click(sender As Object, e As EventArgs) _
        Handles tsmiHeaderHeading1.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' Every header and footer handler uses this same call pattern; the Catch means
        ' postTad below is always reached.
        preTad("TAD_AddFields")
        Try
            ' wpsVersion True selects the routine ending in WPS; otherwise the Word routine runs,
            ' and it is the only one of the two that takes an argument, passed here as True.
            If wpsVersion Then
                AppendHeading1Fields4HeaderWPS()
            Else
                AppendHeading1Fields4HeaderWord(True)
            End If
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)

    End Sub

    Private Sub tsmiHeaderHeadingSwitch_Click(sender As Object, e As EventArgs) _
        Handles tsmiHeaderHeadingSwitch.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_AddFields")
        Try
            ' The heading-switch handler calls one routine whatever the value of wpsVersion.
            AppendHeadingSwitchFields4Header()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)

    End Sub

    Private Sub tsmiHeaderAppendixHead1_Click(sender As Object, e As EventArgs) _
        Handles tsmiHeaderAppendixHead1.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_AddFields")
        Try
            ' Same wpsVersion choice as the heading-1 handler, applied to the appendix heading
            ' fields, with True again passed only to the Word routine.
            If wpsVersion Then
                AppendAppendixHead1Fields4HeaderWPS()
            Else
                AppendAppendixHead1Fields4HeaderWord(True)
            End If
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)

    End Sub

    Private Sub tsmiHeaderAppendixHeadSwitch_Click(sender As Object, e As EventArgs) _
        Handles tsmiHeaderAppendixHeadSwitch.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_AddFields")
        Try
            ' Like the heading-switch handler, this calls a single routine with no wpsVersion
            ' branch.
            AppendAppendixHeadSwitchFields4Header()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)

    End Sub

    '=============================================
    '页脚
    '-----------------------------------------------------
    Private Sub tsmiFooterPageNum_Click(sender As Object, e As EventArgs) Handles tsmiFooterPageNum.Click

        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' The footer page-number action passes "TAD_AddField", in the singular, to preTad, while
        ' the header handlers pass "TAD_AddFields".
        preTad("TAD_AddField")
        Try
            AddFieldPageNum()
        Catch ex As Exception
            ShowTadException(ex)
        End Try
        postTad(True)

    End Sub

End Class
