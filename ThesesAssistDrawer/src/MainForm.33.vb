' Collects MainForm helpers that forward settings to mruObj, show localized message boxes through
' TadShowMsg, refresh tooltips, keep a single running instance with a named mutex, enable or
' disable tray submenu items, classify the current Word selection, toggle and show or hide the
' drawer, and position companion forms relative to the mouse. Most message helpers pick a caption,
' and sometimes the text, from the wpsVersion flag, so that flag must be set before any of them
' runs. The drawer helpers share isDrawerGuiVisible, isDrawerPopUp and isSetupOpenWhenDrawerPopUp
' with the rest of the class. TadMoveFormWithMouse reads the same state to decide whether a
' companion form is hidden.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports Application = Microsoft.Office.Interop.Word.Application
Imports Document = Microsoft.Office.Interop.Word.Document
Imports Word = Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "图文排序标题数配置属性成员"
#Region "图文排序标题数配置属性成员数据处理函数"

    ''' <summary>
    ''' Each UpdateMruXmlFile* wrapper below passes its arguments unchanged to the same-named method
    ''' on mruObj and adds no validation of its own, so mruObj must exist before any of them is
    ''' called.
    ''' </summary>
    Private Sub UpdateMruXmlFileUserSkinIgnoreCursor(ByVal bIgnore As Boolean)
        mruObj.UpdateMruXmlFileUserSkinIgnoreCursor(bIgnore)
    End Sub

    Private Sub UpdateMruXmlFileUserSkinLoc(ByVal x As Integer, _
                                            ByVal y As Integer)
        mruObj.UpdateMruXmlFileUserSkinLoc(x, y)
    End Sub

    Friend Sub UpdateMruXmlFileUserSkinPath(ByVal userSkinPath As String)
        mruObj.UpdateMruXmlFileUserSkinPath(userSkinPath)
    End Sub

    Friend Sub UpdateMruXmlFileUserSkinAudioPath(ByVal userSkinAudioPath As String)
        mruObj.UpdateMruXmlFileUserSkinAudioPath(userSkinAudioPath)
    End Sub

    ''' <summary>
    ''' Sets all four skin values in one call instead of through the separate path setters above.
    ''' </summary>
    Friend Sub UpdateMruXmlFileUserSkinSettings(ByVal userSkinScale As Decimal, _
                ByVal userSkinOpacity As Decimal, _
                ByVal userSkinPath As String, _
                ByVal userSkinAudioPath As String)
        mruObj.UpdateMruXmlFileUserSkinSettings(userSkinScale, userSkinOpacity, _
                 userSkinPath, userSkinAudioPath)
    End Sub

    Private Sub UpdateMruXmlFileWpsVersion(ByVal wpsVersion As Boolean)
        mruObj.UpdateMruXmlFileWpsVersion(wpsVersion)
    End Sub

    Friend Sub UpdateMruXmlFileRSCount(ByVal cnt As Integer)
        mruObj.UpdateMruXmlFileRSCount(cnt)
    End Sub

    ''' <summary>
    ''' The picture size and its three flags are passed together; how the flags combine is decided
    ''' inside mruObj, not here.
    ''' </summary>
    Public Sub UpdateMruXmlFileFigureSize(ByVal picSize As ModTypeDef.PictureSize, _
                                          ByVal bChangePicHeight As Boolean, _
                ByVal bChangePicWidth As Boolean, ByVal bAutoChangePicSize As Boolean)
        mruObj.UpdateMruXmlFileFigureSize(picSize, bChangePicHeight, _
                                          bChangePicWidth, bAutoChangePicSize)
    End Sub

    Public Sub UpdateMruXmlFileThreeLineTab(ByVal tlt As ModTypeDef.ThreeLineTable)
        mruObj.UpdateMruXmlFileThreeLineTab(tlt)
    End Sub

    Public Sub UpdateMruXmlFileParaDelSpaces(ByVal pds As ModTypeDef.ParaDelSpaces)
        mruObj.UpdateMruXmlFileParaDelSpaces(pds)
    End Sub

    Public Sub UpdateMruXmlFileParaClear(ByVal pc As ModTypeDef.ParaClear)
        mruObj.UpdateMruXmlFileParaClear(pc)
    End Sub

    Public Sub UpdateMruXmlFileCircleNum(ByVal cn As ModTypeDef.CircleNum)
        mruObj.UpdateMruXmlFileCircleNum(cn)
    End Sub

    ''' <summary>
    ''' The heading-name list is passed through as received, so an empty list reaches mruObj
    ''' unchanged.
    ''' </summary>
    Friend Sub UpdateMruXmlFileRSHeadingNames(ByVal hns As Generic.List(Of String))
        mruObj.UpdateMruXmlFileRSHeadingNames(hns)
    End Sub

#End Region
#End Region

#Region "注册信息属性成员"
#Region "注册信息属性成员数据处理函数"
    ''' <summary>
    ''' Registration values follow the same forwarding pattern and arrive as strings, except
    ''' UpdateMruXmlFileCountLeft, which takes a Decimal.
    ''' </summary>
    Friend Sub UpdateMruXmlFileSerialNum(ByVal serialNum As String)
        mruObj.UpdateMruXmlFileSerialNum(serialNum)
    End Sub

    Friend Sub UpdateMruXmlFileTadId(ByVal tadId As String)
        mruObj.UpdateMruXmlFileTadId(tadId)
    End Sub

    Friend Sub UpdateMruXmlFileRegTime(ByVal regTime As String)
        mruObj.UpdateMruXmlFileRegTime(regTime)
    End Sub

    Friend Sub UpdateMruXmlFilePurchPeriod(ByVal purchPeriod As String)
        mruObj.UpdateMruXmlFilePurchPeriod(purchPeriod)
    End Sub

    Friend Sub UpdateMruXmlFileMisc(ByVal misc As String)
        mruObj.UpdateMruXmlFileMisc(misc)
    End Sub

    Friend Sub UpdateMruXmlFileFnsbW(ByVal fnsbw As String)
        mruObj.UpdateMruXmlFileFnsbW(fnsbw)
    End Sub

    Friend Sub UpdateMruXmlFileFnsbX(ByVal fnsbx As String)
        mruObj.UpdateMruXmlFileFnsbX(fnsbx)
    End Sub

    Friend Sub UpdateMruXmlFileCountLeft(ByVal countLeft As Decimal)
        mruObj.UpdateMruXmlFileCountLeft(countLeft)
    End Sub
#End Region
#End Region

#Region "显示自适应信息"
    ''' <summary>
    ''' Message helpers in this region pass a resource text and a caption to TadShowMsg. IIf
    ''' evaluates both resource properties and returns an Object, so the caption chosen by
    ''' wpsVersion reaches the String parameter through implicit conversion.
    ''' </summary>
    Friend Sub ShowMsgRmbOnNavPane()
        TadShowMsg(My.Resources.TadStrings.msgRmbOnNavPane, _
                    IIf(wpsVersion, _
                        My.Resources.TadStrings.msgPromptWPS, _
                        My.Resources.TadStrings.msgPromptWord), _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The caught exception text comes first, then a blank line, then the general explanation; the
    ''' Asterisk icon sets it apart from the plain prompts.
    ''' </summary>
    Friend Sub ShowMsgInterfaceCaseException(ByVal ex_msg As String)
        TadShowMsg(ex_msg + ControlChars.NewLine + ControlChars.NewLine + _
                    My.Resources.TadStrings.msgInterfaceCaseException, _
                    IIf(wpsVersion, _
                        My.Resources.TadStrings.msgExceptionWPS, _
                        My.Resources.TadStrings.msgExceptionWord), _
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Friend Sub ShowMsgSelNotInTabCells()
        ' When the form was not created from the ribbon, the tray context menu is disabled while
        ' the message call runs and the form is passed as owner. The menu is enabled again once
        ' TadShowMsg returns.
        If created4mRibbon Then
            TadShowMsg(My.Resources.TadStrings.msgSelNotInTabCells, _
                    IIf(wpsVersion, _
                        My.Resources.TadStrings.msgPromptWPS, _
                        My.Resources.TadStrings.msgPromptWord), _
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            NotifyIcon1.ContextMenuStrip.Enabled = False
            TadShowMsg(My.Resources.TadStrings.msgSelNotInTabCells, _
                    IIf(wpsVersion, _
                        My.Resources.TadStrings.msgPromptWPS, _
                        My.Resources.TadStrings.msgPromptWord), _
                       MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            NotifyIcon1.ContextMenuStrip.Enabled = True
        End If
    End Sub

    Friend Sub ShowMsgDocNotEditable()
        ' Unlike its neighbours, this message always uses the Word text and caption, whatever
        ' wpsVersion holds.
        TadShowMsg(My.Resources.TadStrings.msgDocNotEditableWord, _
                  My.Resources.TadStrings.msgPromptWord, _
                  MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    End Sub

    Friend Sub ShowMsgDrawerNotWorkProperly()
        ' Both the text and the caption depend on wpsVersion here.
        TadShowMsg(IIf(wpsVersion, _
                        My.Resources.TadStrings.msgDrawerNotWorkProperlyWPS, _
                        My.Resources.TadStrings.msgDrawerNotWorkProperlyWord), _
                  IIf(wpsVersion, _
                        My.Resources.TadStrings.msgPromptWPS, _
                        My.Resources.TadStrings.msgPromptWord), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    End Sub

    ''' <summary>
    ''' The trial, purchase, coupon and serial-number messages below differ only in resource text,
    ''' caption family (Exception or Info), icon and whether Activate runs first.
    ''' </summary>
    Friend Sub ShowMsg4ChkData4TrialException()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4TrialException, _
                (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgExceptionWPS, _
                        My.Resources.TadStrings.msgExceptionWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4TrialFailSN()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4TrialFailSN, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4TrialFailOnlineCnt()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4TrialFailOnlineCnt, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4TrialFailEndTime()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4TrialFailEndTime, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4PurchException()
        ' Activate brings this form forward before the message. The coupon and serial-number
        ' exception messages do the same.
        Activate()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4PurchException, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgExceptionWPS, _
                        My.Resources.TadStrings.msgExceptionWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Friend Sub ShowMsg4ChkChargedException()
        TadShowMsg(My.Resources.TadStrings.msg4ChkChargedException, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgExceptionWPS, _
                        My.Resources.TadStrings.msgExceptionWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Friend Sub ShowMsg4PieryDectected()
        TadShowMsg(My.Resources.TadStrings.msg4PieryDectected, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkCouponNotExisted()
        TadShowMsg(My.Resources.TadStrings.msgChkCouponNotExisted, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkSnAlreadyActivated()
        TadShowMsg(My.Resources.TadStrings.msg4ChkSnAlreadyActivated, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkCouponException()
        Activate()
        TadShowMsg(My.Resources.TadStrings.msg4ChkCouponException, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgExceptionWPS, _
                        My.Resources.TadStrings.msgExceptionWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Friend Sub ShowMsg4ChkSnException()
        Activate()
        TadShowMsg(My.Resources.TadStrings.msg4ChkSnException, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgExceptionWPS, _
                        My.Resources.TadStrings.msgExceptionWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Friend Sub ShowMsg4ChkData4PurchFailSN()
        ' Uses the msg4ChkData4PurchFailNormal text, so this message and
        ' ShowMsg4ChkData4PurchFailNormal show the same words.
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4PurchFailNormal, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4PurchFailOnlineCnt()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4PurchFailOnlineCnt, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4PurchFailWordTWpsF()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4PurchFailWordTWpsF, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4PurchFailEndTime()
        ' Joins two resource strings with a line break to form one message.
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4PurchFailEndTime + ControlChars.NewLine + _
                   My.Resources.TadStrings.msg4ChkData4PurchFailEndTime2, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Sub ShowMsg4ChkData4PurchFailNormal()
        TadShowMsg(My.Resources.TadStrings.msg4ChkData4PurchFailNormal, _
                   (IIf(wpsVersion, _
                        My.Resources.TadStrings.msgInfoWPS, _
                        My.Resources.TadStrings.msgInfoWord)), _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "释放窗体资源函数"
    ''' <summary>
    ''' frm is ByRef, so the caller's variable is set to Nothing after disposal and later IsNothing
    ''' checks on it see the form as released. A reference that is already Nothing is ignored.
    ''' </summary>
    Friend Sub DisposeFormAndEmptySpace(ByRef frm As Windows.Forms.Form)
        If Not IsNothing(frm) Then
            frm.Dispose()
            frm = Nothing
        End If
    End Sub
#End Region

#Region "更新双功能按钮的工具提示文本"
    ''' <summary>
    ''' btnRecordRef's tooltip follows AutoInsertRef, and btnEditRefs's tooltip follows RefListPara,
    ''' with the list-paragraph text further split by wpsVersion. Call this again after any of these
    ''' flags changes.
    ''' </summary>
    Friend Sub UpdateTooltip4BifuncBtns()
        If AutoInsertRef Then
            ToolTip1.SetToolTip(Me.btnRecordRef, My.Resources.TadStrings.ttt4RecordRef_Sel_Ins)
        Else
            ToolTip1.SetToolTip(Me.btnRecordRef, My.Resources.TadStrings.ttt4RecordRef_Rec)
        End If

        If RefListPara Then
            If wpsVersion Then
                ToolTip1.SetToolTip(Me.btnEditRefs, _
                                    My.Resources.TadStrings.ttt4EditRefs_ListParaWPS)
            Else
                ToolTip1.SetToolTip(Me.btnEditRefs, _
                                    My.Resources.TadStrings.ttt4EditRefs_ListParaWord)
            End If
        Else
            ToolTip1.SetToolTip(Me.btnEditRefs, _
                                My.Resources.TadStrings.ttt4EditRefs_Endnote)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same flag logic as UpdateTooltip4BifuncBtns to the tray menu items, so the two
    ''' should be called together to keep buttons and menu items consistent.
    ''' </summary>
    Friend Sub UpdateTooltip4BifuncTsmis()
        If AutoInsertRef Then
            tsmiRecordRef.ToolTipText = My.Resources.TadStrings.ttt4RecordRef_Sel_Ins
        Else
            tsmiRecordRef.ToolTipText = My.Resources.TadStrings.ttt4RecordRef_Rec
        End If

        If RefListPara Then
            If wpsVersion Then
                tsmiEditRefs.ToolTipText = _
                                    My.Resources.TadStrings.ttt4EditRefs_ListParaWPS
            Else
                tsmiEditRefs.ToolTipText = _
                                    My.Resources.TadStrings.ttt4EditRefs_ListParaWord
            End If
        Else
            tsmiEditRefs.ToolTipText = _
                                My.Resources.TadStrings.ttt4EditRefs_Endnote
        End If
    End Sub

    ''' <summary>
    ''' RefFormatSimplified chooses between the short tooltips and the *Detail variants.
    ''' tsmiMonographSub reuses the tsmiMonograph text in both branches.
    ''' </summary>
    Private Sub UpdateTooltip4RefFormatTsmis()
        If RefFormatSimplified Then
            tsmiMonograph.ToolTipText = My.Resources.TadStrings.tttMonograph
            tsmiPaperCollection.ToolTipText = My.Resources.TadStrings.tttPaperCollection
            tsmiReport.ToolTipText = My.Resources.TadStrings.tttReport
            tsmiDissertation.ToolTipText = My.Resources.TadStrings.tttDissertation
            tsmiPatent.ToolTipText = My.Resources.TadStrings.tttPatent
            tsmiStandard.ToolTipText = My.Resources.TadStrings.tttStandard

            tsmiMonographSub.ToolTipText = My.Resources.TadStrings.tttMonograph
            tsmiJournalSub.ToolTipText = My.Resources.TadStrings.tttJournalSub
            tsmiNewspaperSub.ToolTipText = My.Resources.TadStrings.tttNewspaperSub

            tsmiElectronicResource.ToolTipText = My.Resources.TadStrings.tttElectronicResource
            tsmiOtherRef.ToolTipText = My.Resources.TadStrings.tttOtherRef
        Else
            tsmiMonograph.ToolTipText = My.Resources.TadStrings.tttMonographDetail
            tsmiPaperCollection.ToolTipText = My.Resources.TadStrings.tttPaperCollectionDetail
            tsmiReport.ToolTipText = My.Resources.TadStrings.tttReportDetail
            tsmiDissertation.ToolTipText = My.Resources.TadStrings.tttDissertationDetail
            tsmiPatent.ToolTipText = My.Resources.TadStrings.tttPatentDetail
            tsmiStandard.ToolTipText = My.Resources.TadStrings.tttStandardDetail

            tsmiMonographSub.ToolTipText = My.Resources.TadStrings.tttMonographDetail
            tsmiJournalSub.ToolTipText = My.Resources.TadStrings.tttJournalSubDetail
            tsmiNewspaperSub.ToolTipText = My.Resources.TadStrings.tttNewspaperSubDetail

            tsmiElectronicResource.ToolTipText = My.Resources.TadStrings.tttElectronicResourceDetail
            tsmiOtherRef.ToolTipText = My.Resources.TadStrings.tttOtherRefDetail
        End If
    End Sub

#End Region

#Region "应用程序单例辅助函数"
    Private Sub DisposeAppMutex()
        ' appMutex must already have been created by CreateAppMutex.
        appMutex.Dispose()
    End Sub

    Private Sub CreateAppMutex()
        ' The fixed name lets every instance in the same session open one shared mutex.
        Dim mtxName As String = "ThesesAssistDrawer"
        ' initiallyOwned is False, so ownership is taken only through WaitOne below.
        appMutex = New System.Threading.Mutex(False, mtxName)
        ' WaitOne with a zero timeout tests ownership without blocking. If another instance holds
        ' the mutex, it returns False, the notice is shown, and End stops the process at once, so
        ' no further form code runs.
        If Not appMutex.WaitOne(0, False) Then
            ' enVersion chooses the literal English text and caption, or the Chinese text with the
            ' resource caption.
            If enVersion Then
                TadShowMsg("The program is already running!", _
                            "ThesesAssistDrawer Info", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            Else
                TadShowMsg("程序已经运行！", _
                            My.Resources.TadStrings.msgInfo, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            End If
            End
        End If
    End Sub

#End Region

#Region "在托盘图标下拉菜单中禁用或者启用下级菜单项"

    ''' <summary>
    ''' CType throws InvalidCastException for any item that is not a ToolStripMenuItem, such as a
    ''' separator, and the Catch skips that item. Only direct menu-item children are disabled; items
    ''' in their own submenus keep their Enabled values.
    ''' </summary>
    Private Sub DisableDropDownItems(ByVal tsmiParent As ToolStripMenuItem)
        Dim tsmiChild As ToolStripMenuItem
        Dim tsiChild As ToolStripItem
        Dim ex As InvalidCastException

        ' Loop through all child menu items. 
        For Each tsiChild In tsmiParent.DropDownItems
            ' Convert ToolStripItem to ToolStripMenuItem. 
            Try
                tsmiChild = CType(tsiChild, ToolStripMenuItem)
            Catch ex
                ' Handle a separator ToolStripSeparator. 
                Continue For
            End Try
            ' Disable the menu item. 
            tsmiChild.Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Mirrors DisableDropDownItems. After this call every direct menu-item child is Enabled,
    ''' whatever state it had before it was disabled.
    ''' </summary>
    Private Sub EnableDropDownItems(ByVal tsmiParent As ToolStripMenuItem)
        Dim tsmiChild As ToolStripMenuItem
        Dim tsiChild As ToolStripItem
        Dim ex As InvalidCastException

        ' Loop through all child menu items. 
        For Each tsiChild In tsmiParent.DropDownItems
            ' Convert ToolStripItem to ToolStripMenuItem. 
            Try
                tsmiChild = CType(tsiChild, ToolStripMenuItem)
            Catch ex
                ' Handle a separator ToolStripSeparator. 
                Continue For
            End Try
            ' Enable the menu item. 
            tsmiChild.Enabled = True
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Classifies the Word selection for multi-figure layout. Two or more inline shapes give
    ''' InlineShapes2toInfinity. With no inline shapes, two or more floating shapes give
    ''' ShapeRanges2toInfinity. Everything else gives InvalidSel, including exactly one inline
    ''' shape, which returns without ShapeRange being checked. Example: three inline shapes plus two
    ''' floating ones yield InlineShapes2toInfinity.
    ''' </summary>
    Private Function GetMultiFigLayoutSelInfo() As TAD.MultiFigLayoutSelInfo
        With wdObj.Selection
            Dim cntRngShp As Integer = .InlineShapes.Count
            If cntRngShp > 0 Then
                If cntRngShp > 1 Then
                    Return TAD.MultiFigLayoutSelInfo.InlineShapes2toInfinity
                End If
            Else
                ' ShapeRange is read only when no inline shape is selected, so a mixed selection
                ' is judged by its inline shapes alone.
                Dim cntShp As Integer = .ShapeRange.Count
                If cntShp > 1 Then
                    Return TAD.MultiFigLayoutSelInfo.ShapeRanges2toInfinity
                End If
            End If
        End With
        Return TAD.MultiFigLayoutSelInfo.InvalidSel
    End Function

#Region "抽屉vb文件重命名为MainForm模块"
#Region "抽屉打开闭合切换函数"
    ''' <summary>
    ''' Toggles on bDrawerOpen. Opening runs DrawerOpenPrepared between OleMessageFilter.Register
    ''' and Revoke, so its COM calls run with the filter in place. The filter is revoked before
    ''' OpenDrawer, and OpenDrawer is skipped when preparation returns False.
    ''' </summary>
    Private Sub DrawerOpenCloseSwitch()
        If bDrawerOpen Then
            CloseDrawer()
        Else
            OleMessageFilter.Register()
            Dim bPrepared As Boolean = DrawerOpenPrepared(ArrFontNames, True)
            OleMessageFilter.Revoke()
            If bPrepared Then
                OpenDrawer()
            End If
        End If
    End Sub
#End Region

#Region "抽屉的显示隐藏控制函数"
    ''' <summary>
    ''' Hides the form and its two companion parts without changing isDrawerGuiVisible or stopping
    ''' audio, unlike DrawerShowHideSwitch.
    ''' </summary>
    Private Sub DrawerHide()
        Me.Visible = False
        PrizeHide()
        ButtonHide()
    End Sub

    Private Sub DrawerShow()
    End Sub

    ''' <summary>
    ''' isDrawerGuiVisible is ByRef, so the caller's flag is flipped here. When hiding,
    ''' isDrawerPopUp is cleared only if setup was not open; otherwise only
    ''' isSetupOpenWhenDrawerPopUp is cleared, and the pop-up state survives to the next show. Audio
    ''' stops before the companions hide. When showing, Activate runs only for a pop-up.
    ''' </summary>
    Friend Sub DrawerShowHideSwitch(ByRef isDrawerGuiVisible As Boolean)
        If isDrawerGuiVisible Then
            If isDrawerPopUp AndAlso _
                Not isSetupOpenWhenDrawerPopUp Then
                isDrawerPopUp = False
            End If
            If isSetupOpenWhenDrawerPopUp Then
                isSetupOpenWhenDrawerPopUp = False
            End If
            isDrawerGuiVisible = False
            Me.Visible = False
            StopPlayAudio()
            PrizeHide()
            ButtonHide()
        Else
            ' The location is reset before Visible is set, so the form appears at oriDrawerLoc
            ' rather than where it was last hidden.
            Me.Location = oriDrawerLoc
            isDrawerGuiVisible = True
            Me.Visible = True
            PlayAudio()
            PrizeShow()
            ButtonShow()
            If isDrawerPopUp Then
                Activate()
            End If
        End If
    End Sub

#End Region

#End Region

#Region "自动插入文献引用窗体辅助函数"
    ''' <summary>
    ''' autoInsertRefForm must be non-Nothing here. The field is cleared afterwards so later checks
    ''' see the form as released.
    ''' </summary>
    Private Sub DisposeAutoInsertRefForm()
        autoInsertRefForm.Dispose()
        autoInsertRefForm = Nothing
    End Sub
#End Region

#Region "计算光标方向"
    ''' <summary>
    ''' Turns an offset into an angle in radians within [0, 2π). For x &gt; 0 it adds π to
    ''' Atan(y/x). For x &lt; 0 it uses Atan alone when y &lt;= 0 and adds 2π when y &gt; 0. x = 0
    ''' is handled first to avoid dividing by zero. The / operator yields a Double, so y/x is not
    ''' truncated. Examples: (1, 0) gives π, (-1, 0) gives 0, (-1, 1) gives 7π/4, (0, 5) gives 3π/2,
    ''' and (0, 0) gives π/2.
    ''' </summary>
    Private Function GetCursorOrientAngle(ByVal x As Integer, ByVal y As Integer) As Single
        If x = 0 Then
            If y > 0 Then
                Return 3 * Math.PI / 2
            Else
                Return Math.PI / 2
            End If
        ElseIf x < 0 Then
            If y <= 0 Then
                Return Math.Atan(y / x)
            Else
                Return 2 * Math.PI + Math.Atan(y / x)
            End If
        Else
            Return Math.PI + Math.Atan(y / x)
        End If
    End Function
#End Region

#Region "移动窗体到鼠标当前位置中心"

    ''' <summary>
    ''' Subtracting half the width and height yields Doubles, which implicit conversion rounds to
    ''' Integer with banker's rounding. For example, the mouse at (500, 300) with a 201×101 form
    ''' gives 399.5 and 249.5, which become (400, 250).
    ''' </summary>
    Private Sub TadMovePlanetWheelFormWithMouse()
        ' 移动窗体到鼠标位置时应该使窗体中心对准鼠标位置
        Dim mouseX As Integer = MousePosition.X
        Dim mouseY As Integer = MousePosition.Y

        With planetWheelForm
            .Location = New Point( _
            mouseX - .Width / 2, _
            mouseY - .Height / 2)

        End With
    End Sub

    ''' <summary>
    ''' Uses the isDrawerGuiVisible field. While the drawer is visible, form hides when the cursor
    ''' is strictly inside the drawer's bounds and the drawer is not a pop-up, and shows otherwise.
    ''' When the drawer is hidden, form's visibility is left alone. Example: with the drawer at
    ''' (100, 100) sized 300×200, a cursor at (250, 150) hides form, while one at (100, 150) lies on
    ''' the edge and keeps it shown.
    ''' </summary>
    Private Sub TadMoveFormWithMouse(ByVal form As FormAlphaChannel)
        ' 移动窗体到鼠标位置时应该使窗体中心对准鼠标位置
        ' 否则，窗体中心应该与所对齐的控件中心对准
        Dim mouseX As Integer = MousePosition.X
        Dim mouseY As Integer = MousePosition.Y

        Dim lDrawerLeft As Integer = Me.Location.X
        Dim lDrawerRight As Integer = lDrawerLeft + Me.Width
        Dim lDrawerTop As Integer = Me.Location.Y
        Dim lDrawerBottom As Integer = lDrawerTop + Me.Height
        If isDrawerGuiVisible Then
            If mouseX > lDrawerLeft AndAlso mouseX < lDrawerRight _
                AndAlso mouseY > lDrawerTop AndAlso mouseY < _
        lDrawerBottom AndAlso Not isDrawerPopUp Then
                form.Hide()
            Else
                ' Show is called only when the form is hidden, which avoids a redundant Show call.
                If Not form.Visible Then form.Show()
            End If
        End If

        ' SetMyPos runs in every case, so the position is refreshed even while the form is hidden.
        form.SetMyPos()
    End Sub
#End Region

End Class
