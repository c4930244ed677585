' Ribbon callbacks on the main form pass each command to its worker routine, mostly between a call
' to AddinPreTad with a command name and a closing AddinPostTad(False). Shared state decides the
' path: wdObj is the Word or WPS application, and wpsVersion picks which product title the
' messages use. RefFormatSimplified picks between the short and Detail reference-format routines,
' and the autoRng and autoRef flags are only switched here. The layout commands follow a fixed
' order: status bar and progress form, then the work, the bracket close and a screen refresh.
' After that the progress form is disposed and a result box is shown.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports TAD.ThisAddIn
Imports TAD
Imports System.Drawing
Imports System.Math
Imports ThesesAssistDrawer.My.Resources.TadStrings

Partial Public Class MainForm
    Inherits Form

#Region "主对话框: 附加选项卡/菜单; 创建后记录界面语言; 初始化"
#End Region

#Region "自定义Ribbon的回调代码"

#Region "样式信息"
    ''' <summary>
    ''' Adds styles through CommitAddStyle. Because AddinPreTad sits inside the Try, a failure in
    ''' AddinPreTad is also reported. Finally calls AddinPostTad even when the commit throws.
    ''' </summary>
    Public Sub AddinAddStyle()
        Try
            AddinPreTad("TAD_AddStyle")
            CommitAddStyle()
        Catch ex As Exception
            ' If() returns a typed String and only evaluates the chosen branch. The title is the
            ' WPS or Word exception text, depending on the product being driven.
            Dim sProduct As String = If(wpsVersion, msgExceptionWPS, msgExceptionWord)
            TadShowMsg(ex.Message, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        Finally
            AddinPostTad(False)
        End Try
    End Sub
#End Region

#Region "文档格式"
    ''' <summary>
    ''' Runs the whole-document layout update and then regulates the paragraphs of the current
    ''' selection. It is the combination of AddinUpdateLayouts and AddinRegulateLayouts in one undo
    ''' bracket, with progress shown.
    ''' </summary>
    Public Sub AddinRegUpdLayouts()
        ' The paragraphs are taken from the selection before any work starts. Later changes to the
        ' selection therefore do not change which paragraphs are processed.
        Dim paras As Word.Paragraphs = wdObj.Selection.Range.Paragraphs
        Dim sPrgS As String = msgRegUpdDocLayoutsOn
        ' UL_GetPrgsMax gives the progress maximum, which sizes both the status text and the
        ' progress form.
        Dim lCount As Integer = UL_GetPrgsMax(paras)
        ' lIndex starts at the Integer default of zero. It is passed with sPrgS and lCount so the
        ' paragraph routine can report progress against the same maximum.
        Dim lIndex As Integer

        ' Both strings are assigned in the Try and in the Catch, so they always hold a value when
        ' used after the block.
        Dim sStatusBar, sProduct As String

        Try
            ' The status bar and the progress form appear before AddinPreTad, so the user sees
            ' progress from the start of the command.
            UpdateStatusBar(sPrgS, lCount, lIndex)
            ShowPrgsForm(sPrgS, lCount, False, True)
            AddinPreTad("TAD_RegUpdLayouts")
            ' UpdateDocLayoutsPre, UpdateDocLayouts and UpdateDocLayoutsPost are called as a fixed
            ' trio in this order. AddinUpdateLayouts uses the same sequence.
            UpdateDocLayoutsPre()
            UpdateDocLayouts(wdObj.ActiveDocument)
            UpdateDocLayoutsPost()
            ' IsDocScientific chooses the paragraph rules: the science routine for scientific
            ' documents, otherwise the literature routine. Both take the same arguments.
            If IsDocScientific() Then
                UpdateDocParasScience(wdObj.ActiveDocument, paras, sPrgS, lCount, lIndex)
            Else
                UpdateDocParasLiterature(wdObj.ActiveDocument, paras, sPrgS, lCount, lIndex)
            End If

            sStatusBar = msgRegUpdLayoutsComplete
            ' IIf evaluates both message names and returns an Object, which is converted to String
            ' on assignment. Success uses the info title.
            sProduct = IIf(wpsVersion, msgInfoWPS, msgInfoWord)
        Catch ex As Exception
            sStatusBar = ex.Message
            ' On failure the exception text becomes both the status bar text and the message. Only
            ' the title changes to the exception title.
            sProduct = IIf(wpsVersion, msgExceptionWPS, msgExceptionWord)
        Finally
            AddinPostTad(False)
            ' The screen is refreshed only when the command came from the ribbon, that is, when
            ' created4mRibbon is set.
            If created4mRibbon Then
                wdObj.ScreenRefresh()
            End If
        End Try

        ' The progress form is closed after the Try block, so it goes away whether the work
        ' succeeded or failed. It is checked for Nothing in case ShowPrgsForm never assigned it.
        If Not IsNothing(prgsForm) Then
            prgsForm.Close()
            Me.DisposeFormAndEmptySpace(prgsForm)
        End If

        ' The result stays in the status bar while the message box is open. It is cleared only
        ' after the user dismisses the box. The Information icon is used for both success and
        ' failure here.
        wdObj.StatusBar = sStatusBar
        TadShowMsg(sStatusBar, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

        wdObj.StatusBar = ""
    End Sub
    ''' <summary>
    ''' Applies only the paragraph regulation to the selected paragraphs, with the same progress,
    ''' status and message handling as AddinRegUpdLayouts. The document layout update trio is not
    ''' run.
    ''' </summary>
    Public Sub AddinRegulateLayouts()
        Dim paras As Word.Paragraphs = wdObj.Selection.Range.Paragraphs
        Dim sPrgS As String = msgRegulateDocLayoutsOn
        Dim lCount As Integer = UL_GetPrgsMax(paras)
        Dim lIndex As Integer

        Dim sStatusBar, sProduct As String

        Try
            UpdateStatusBar(sPrgS, lCount, lIndex)
            ShowPrgsForm(sPrgS, lCount, False, True)
            AddinPreTad("TAD_RegulateLayouts")
            If IsDocScientific() Then
                UpdateDocParasScience(wdObj.ActiveDocument, paras, sPrgS, lCount, lIndex)
            Else
                UpdateDocParasLiterature(wdObj.ActiveDocument, paras, sPrgS, lCount, lIndex)
            End If

            sStatusBar = msgRegulateDocLayoutsComplete
            sProduct = IIf(wpsVersion, msgInfoWPS, msgInfoWord)
        Catch ex As Exception
            sStatusBar = ex.Message
            sProduct = IIf(wpsVersion, msgExceptionWPS, msgExceptionWord)
        Finally
            AddinPostTad(False)
            If created4mRibbon Then
                wdObj.ScreenRefresh()
            End If
        End Try

        If Not IsNothing(prgsForm) Then
            prgsForm.Close()
            Me.DisposeFormAndEmptySpace(prgsForm)
        End If

        wdObj.StatusBar = sStatusBar
        TadShowMsg(sStatusBar, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

        wdObj.StatusBar = ""
    End Sub
    ''' <summary>
    ''' Runs only the layout update trio on the active document. No progress form is shown; the
    ''' status bar text marks the work in progress instead.
    ''' </summary>
    Public Sub AddinUpdateLayouts()
        Dim sStatusBar, sProduct As String

        Try
            wdObj.StatusBar = msgUpdateDocLayoutsOn
            AddinPreTad("TAD_UpdateLayouts")
            UpdateDocLayoutsPre()
            UpdateDocLayouts(wdObj.ActiveDocument)
            UpdateDocLayoutsPost()

            sStatusBar = msgUpdateDocLayoutsComplete
            sProduct = IIf(wpsVersion, msgInfoWPS, msgInfoWord)
        Catch ex As Exception
            sStatusBar = ex.Message
            sProduct = IIf(wpsVersion, msgExceptionWPS, msgExceptionWord)
        Finally
            AddinPostTad(False)
            If created4mRibbon Then
                wdObj.ScreenRefresh()
            End If
        End Try

        wdObj.StatusBar = sStatusBar
        TadShowMsg(sStatusBar, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

        wdObj.StatusBar = ""
    End Sub
    ''' <summary>
    ''' Re-applies the styles used by tables of contents in the active document, with the same
    ''' status-bar and message-box handling as the layout commands.
    ''' </summary>
    Public Sub AddinUpdateTocFormat()
        Dim sStatusBar, sProduct As String

        Try
            wdObj.StatusBar = msgUpdateTocFormatOn
            AddinPreTad("TAD_UpdateTocFormat")
            ModifyStyles4Tocs(wdObj.ActiveDocument)

            sStatusBar = msgUpdateTocFormatComplete
            sProduct = IIf(wpsVersion, msgInfoWPS, msgInfoWord)
        Catch ex As Exception
            sStatusBar = ex.Message
            sProduct = IIf(wpsVersion, msgExceptionWPS, msgExceptionWord)
        Finally
            AddinPostTad(False)
            If created4mRibbon Then
                wdObj.ScreenRefresh()
            End If
        End Try

        wdObj.StatusBar = sStatusBar
        TadShowMsg(sStatusBar, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

        wdObj.StatusBar = ""
    End Sub
    ''' <summary>
    ''' Re-applies the caption styles of the active document, with the same status and message flow
    ''' as AddinUpdateTocFormat.
    ''' </summary>
    Public Sub AddinUpdateCaptionFormat()
        Dim sStatusBar, sProduct As String

        Try
            wdObj.StatusBar = msgUpdateCapFormatOn
            AddinPreTad("TAD_UpdateCapFormat")
            ModifyStyles4Captions(wdObj.ActiveDocument)

            sStatusBar = msgUpdateCapFormatComplete
            sProduct = IIf(wpsVersion, msgInfoWPS, msgInfoWord)
        Catch ex As Exception
            sStatusBar = ex.Message
            sProduct = IIf(wpsVersion, msgExceptionWPS, msgExceptionWord)
        Finally
            AddinPostTad(False)
            If created4mRibbon Then
                wdObj.ScreenRefresh()
            End If
        End Try

        wdObj.StatusBar = sStatusBar
        TadShowMsg(sStatusBar, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

        wdObj.StatusBar = ""
    End Sub
#End Region

#Region "宏: 批量插入书签"
    ''' <summary>
    ''' These batch bookmark commands call only AddinPreTad, the worker and AddinPostTad, with no
    ''' message handling of their own.
    ''' </summary>
    Public Sub AddinBmInsertBatchOtherRow()
        AddinPreTad("TAD_InsertBookmarkBatchOtherRow")
        InsertBookmarkBatchOtherRow()
        AddinPostTad(False)
    End Sub
    Public Sub AddinBmInsertBatch()
        AddinPreTad("TAD_InsertBookmarkBatch")
        InsertBookmarkBatch()
        AddinPostTad(False)
    End Sub
#End Region

#Region "书签"
    '调用插入书签功能
    Public Sub AddinBmInsert()
        ' InsertBookmarkPost runs after AddinPostTad, outside the bracket, so its follow-up
        ' actions are not part of the same bracketed command.
        AddinPreTad("TAD_InsertBookmark")
        InsertBookmark()
        AddinPostTad(False)

        '对于自动插入的后续动作
        InsertBookmarkPost()
    End Sub
    '添加书签
    Friend bmAddForm As BookMarkAddForm
    ''' <summary>
    ''' Show opens the form modelessly, so this method returns at once while the form stays open.
    ''' </summary>
    Public Sub AddinBmAdd()
        bmAddForm = New BookMarkAddForm()
        bmAddForm.Show()
    End Sub
    '书签列表
    Friend bmForm As BookMarkForm
    Public Sub AddinBmShowList()
        bmForm = New BookMarkForm()
        bmForm.Show()
    End Sub
#End Region

#Region "题注"
    '插入带圈序号
    Friend cniForm As CircledNumInsForm
    ''' <summary>
    ''' Opens a new modeless form for inserting circled numbers and keeps its reference in cniForm.
    ''' </summary>
    Public Sub AddinCircledNumIns()
        cniForm = New CircledNumInsForm()
        cniForm.Show()
    End Sub
#End Region

#Region "页面"
    '插入纵向页面
    Public Sub AddinInsertPagePortrait()
        ' Inserts a portrait page through InsertPagePortrait inside the usual AddinPreTad and
        ' AddinPostTad bracket. The landscape command below has the same shape.
        AddinPreTad("TAD_InsertPagePortrait")
        InsertPagePortrait()
        AddinPostTad(False)
    End Sub
    '插入横向页面
    Public Sub AddinInsertPageLandscape()
        AddinPreTad("TAD_InsertPageLandscape")
        InsertPageLandscape()
        AddinPostTad(False)
    End Sub
#End Region

#Region "域: 插入域"
    '附录某级: 插入域
    Public Sub AddinFieldsAppendixHead()
        AddinPreTad("TAD_AppendFields")
        ' The appendix labels and the normal-text labels come from separate getters. Both lists
        ' are handed to the same routine, which appends SEQ fields at the selection range.
        Dim sLabels() As String = GetCaptionLbls4Appendix()
        AppendSeqFields4CaptionLabels(wdObj.Selection.Range, sLabels)
        AddinPostTad(False)
    End Sub
    '正文各级: 插入域
    Public Sub AddinFieldsHeading()
        AddinPreTad("TAD_AppendFields")
        Dim sLabels() As String = GetCaptionLbls4NormalText()
        AppendSeqFields4CaptionLabels(wdObj.Selection.Range, sLabels)
        AddinPostTad(False)
    End Sub
#End Region

#Region "页眉页脚"
    '页脚: 总页数
    Public Sub AddinFooterPageTotal()
        AddinPreTad("TAD_AddField")
        ' Any exception is shown in a message, and AddinPostTad still runs afterwards. The
        ' other header and footer commands below do the same.
        Try
            AddFieldPageTotal()
        Catch ex As Exception
            ShowTadException(ex)

        End Try
        AddinPostTad(False)
    End Sub
    '页脚: 页码
    Public Sub AddinFooterPageNum()
        AddinPreTad("TAD_AddField")
        Try
            AddFieldPageNum()
        Catch ex As Exception
            ShowTadException(ex)

        End Try
        AddinPostTad(False)
    End Sub
    '页眉: 附录章节号 + 附录标题
    Public Sub AddinHeaderAppendixHeadSwitch()
        ' The heading-switch header commands share the AddFields name and the same show-then-close
        ' error handling as the footer commands above.
        AddinPreTad("TAD_AddFields")
        Try
            AppendAppendixHeadSwitchFields4Header()
        Catch ex As Exception
            ShowTadException(ex)

        End Try
        AddinPostTad(False)
    End Sub
    '页眉: 章节号 + 标题
    Public Sub AddinHeaderHeadingSwitch()
        AddinPreTad("TAD_AddFields")
        Try
            AppendHeadingSwitchFields4Header()
        Catch ex As Exception
            ShowTadException(ex)

        End Try
        AddinPostTad(False)
    End Sub
    '页眉: 附录标题1
    Public Sub AddinHeaderAppendixHead1()
        AddinPreTad("TAD_AddFields")
        Try
            ' WPS and Word use separate routines. Only the Word routine takes the True argument.
            If wpsVersion Then
                AppendAppendixHead1Fields4HeaderWPS()
            Else
                AppendAppendixHead1Fields4HeaderWord(True)
            End If
        Catch ex As Exception
            ShowTadException(ex)

        End Try
        AddinPostTad(False)
    End Sub
    '页眉: 标题1
    Public Sub AddinHeaderHeading1()
        AddinPreTad("TAD_AddFields")
        Try
            If wpsVersion Then
                AppendHeading1Fields4HeaderWPS()
            Else
                AppendHeading1Fields4HeaderWord(True)
            End If
        Catch ex As Exception
            ShowTadException(ex)

        End Try
        AddinPostTad(False)
    End Sub
#End Region

#Region "域: 锁定域"
    '锁定-解锁所有域
    Public Sub AddinFieldsUnlock()
        AddinPreTad("TAD_FieldsUnlock")
        CommitFieldsUnlock()
        AddinPostTad(False)
    End Sub
    '锁定-锁定所有域
    Public Sub AddinFieldsLock()
        AddinPreTad("TAD_FieldsLock")
        CommitFieldsLock()
        AddinPostTad(False)
    End Sub
    '锁定-所有域转换为文本
    Public Sub AddinFieldsConvert2Text()
        AddinPreTad("TAD_FieldsUnlink")
        CommitFieldsConvert2Text()
        AddinPostTad(False)
    End Sub
    '锁定-更新所有域
    Public Sub AddinFieldsUpdate()
        ' Field updating uses the NoScreenUpdate variants of the bracket. ScreenUpdating is then
        ' set back to True explicitly, so the screen is always redrawn after this command.
        AddinPreTadNoScreenUpdate("TAD_FieldsUpdate")
        CommitFieldsUpdate()
        AddinPostTadNoScreenUpdate(False)
        wdObj.ScreenUpdating = True
    End Sub
#End Region

#Region "参考文献"
    '自动批量切换并调整交叉引用所应用的题注格式
    ''' <summary>
    ''' The stored type is read by the auto-switching code whenever autoRngSwitching is on.
    ''' </summary>
    Public Sub AddinUpdateAutoRngSwitchingType(ByVal ast As AutoRngSwitchType)
        'Get type of AutoRngSwitch
        autoSwitchType = ast
    End Sub
    ''' <summary>
    ''' Only raises the autoRngSwitching flag. Whatever switching follows happens in the code that
    ''' reads this flag, using the type stored by AddinUpdateAutoRngSwitchingType.
    ''' </summary>
    Public Sub AddinStartAutoRngSwitching()
        autoRngSwitching = True
    End Sub
    Public Sub AddinStopAutoRngSwitching()
        ' Clearing the flag also blanks the status bar, so no leftover switching status stays
        ' visible.
        autoRngSwitching = False
        wdObj.StatusBar = ""
    End Sub
    '自动插入并调整定位参考文献题注的域和书签为连续参引, 每次仅能插入或调整一个
    Public Sub AddinStopAutoRefInserting()
        ' These two methods only clear their flags. The matching start methods are not part of
        ' this class section.
        autoRefInserting = False
    End Sub
    '自动插入并调整定位参考文献题注的域和书签为连续引用, 批量添加
    Public Sub AddinStopAutoRngInserting()
        autoRngInserting = False
    End Sub
#End Region

#Region "参考文献相关信息输入"
    'Type Letter: 激活Word文档窗口
    Public Sub AddinActivateWord()
        ' Activate brings the application window to the front, so key input goes back to the
        ' document.
        wdObj.Activate()
    End Sub
    'Type Letter: 光盘内容中联机网络协议程序 OL
    Public Sub AddinTLOnline()
        ' Each Type Letter command types its fixed code at the current selection through
        ' Selection.TypeText. None of them uses the undo bracket or error handling.
        wdObj.Selection.TypeText("OL")
    End Sub
    'Type Letter: 光盘 CD
    Public Sub AddinTLCdRom()
        wdObj.Selection.TypeText("CD")
    End Sub
    'Type Letter: 磁盘 DK
    Public Sub AddinTLDisk()
        wdObj.Selection.TypeText("DK")
    End Sub
    'Type Letter: 磁带 MT
    Public Sub AddinTLMagneticTape()
        wdObj.Selection.TypeText("MT")
    End Sub
    'Type Letter: 其他文献类型 Z
    Public Sub AddinTLOtherRef()
        wdObj.Selection.TypeText("Z")
    End Sub
    'Type Letter: 数据集 DS
    Public Sub AddinTLDataSet()
        wdObj.Selection.TypeText("DS")
    End Sub
    'Type Letter: 舆图 CM
    Public Sub AddinTLMap()
        wdObj.Selection.TypeText("CM")
    End Sub
    'Type Letter: 电子公告 EB
    Public Sub AddinTLElectronicBulletin()
        wdObj.Selection.TypeText("EB")
    End Sub
    'Type Letter: 计算机程序 CP
    Public Sub AddinTLProgram()
        wdObj.Selection.TypeText("CP")
    End Sub
    'Type Letter: 数据库 DB
    Public Sub AddinTLDatabase()
        wdObj.Selection.TypeText("DB")
    End Sub
    'Type Letter: 汇编 G
    Public Sub AddinTLAssembly()
        wdObj.Selection.TypeText("G")
    End Sub
    'Type Letter: 档案 A
    Public Sub AddinTLArchives()
        wdObj.Selection.TypeText("A")
    End Sub
    'Type Letter: 报纸 N
    Public Sub AddinTLNewspaper()
        wdObj.Selection.TypeText("N")
    End Sub
    'Type Letter: 期刊 J
    Public Sub AddinTLJournalTL()
        wdObj.Selection.TypeText("J")
    End Sub
    'Type Letter: 标准 S
    Public Sub AddinTLStandard()
        wdObj.Selection.TypeText("S")
    End Sub
    'Type Letter: 专利 P
    Public Sub AddinTLPatent()
        wdObj.Selection.TypeText("P")
    End Sub
    'Type Letter: 学位论文 D
    Public Sub AddinTLDissertation()
        wdObj.Selection.TypeText("D")
    End Sub
    'Type Letter: 报告 R
    Public Sub AddinTLReport()
        wdObj.Selection.TypeText("R")
    End Sub
    'Type Letter: 论文集 C
    Public Sub AddinTLPaperColl()
        wdObj.Selection.TypeText("C")
    End Sub
    'Type Letter: 专著 M
    Public Sub AddinTLMonograph()
        wdObj.Selection.TypeText("M")
    End Sub
#End Region

#Region "参考文献的格式检查, 格式化等功能"
    '检查、格式化: 其他文献(含OL CD DK MT) + [M] + .
    Public Sub AddinRfOtherRef()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            ' RefFormatSimplified chooses the short routine when True and the Detail routine
            ' otherwise. Every reference-format command below makes the same choice, and
            ' exceptions are shown in a message before AddinPostTad runs.
            If RefFormatSimplified = True Then
                InsertRefFormatOtherRef()
            Else
                InsertRefFormatOtherRefDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: 电子文献引用 + Web
    Public Sub AddinRfElectronicResource()
        ' Like AddinRfOtherRef, each reference-format command below differs only in the pair of
        ' routines it chooses between. The Finally block makes sure AddinPostTad runs after either
        ' routine.
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatElectronicResource()
            Else
                InsertRefFormatElectronicResourceDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Newspaper [N]
    Public Sub AddinRfNewspaperSub()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatNewspaperSub()
            Else
                InsertRefFormatNewspaperSubDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Journal [J]
    Public Sub AddinRfJournalSub()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatJournalSub()
            Else
                InsertRefFormatJournalSubDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Monograph [M] 下的分章节引用
    Public Sub AddinRfMonographSub()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatMonographSub()
            Else
                InsertRefFormatMonographSubDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Standard
    Public Sub AddinRfStandard()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatStandard()
            Else
                InsertRefFormatStandardDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Patent
    Public Sub AddinRfPatent()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatPatent()
            Else
                InsertRefFormatPatentDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Report
    Public Sub AddinRfReport()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatReport()
            Else
                InsertRefFormatReportDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Dissertation
    Public Sub AddinRfDissertation()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatDissertation()
            Else
                InsertRefFormatDissertationDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Paper Collection
    Public Sub AddinRfPaperCollection()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatPaperCollection()
            Else
                InsertRefFormatPaperCollectionDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '检查、格式化: Monograph
    Public Sub AddinRfMonograph()
        AddinPreTad("TAD_InsertRefFormat")
        Try
            If RefFormatSimplified = True Then
                InsertRefFormatMonograph()
            Else
                InsertRefFormatMonographDetail()
            End If
        Catch ex As Exception
            ShowTadException(ex)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
#End Region

#Region "连续交叉引用"
    '连续交叉引用-更新所有域
    Public Sub AddinConsecUpdate()
        ' Updates consecutive cross-references. As in AddinAddStyle, AddinPreTad is inside the Try
        ' and any failure appears with the Exclamation icon.
        Try
            AddinPreTad("TAD_ConsecUpdate")
            CommitConsecUpdate()
        Catch ex As Exception
            Dim sProduct As String = If(wpsVersion, msgExceptionWPS, msgExceptionWord)
            TadShowMsg(ex.Message, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        Finally
            AddinPostTad(False)
        End Try
    End Sub
    '连续交叉引用-加入Bookmark
    Public Sub AddinConsecBookmark()
        ' Adds bookmarks for consecutive cross-references, with the same bracket and error
        ' handling as AddinConsecUpdate.
        Try
            AddinPreTad("TAD_ConsecBookmark")
            CommitConsecBookmark()
        Catch ex As Exception
            Dim sProduct As String = If(wpsVersion, msgExceptionWPS, msgExceptionWord)
            TadShowMsg(ex.Message, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)

        Finally
            AddinPostTad(False)
        End Try
    End Sub
#End Region

#Region "遍历参考文献"
    '选择所有参考文献题注和交叉引用, 返回所在文档
    Public Sub AddinSelectAllRefs()
        ' The preconditions depend on RefListPara. When it is True, both the _RefsStartLoc and
        ' _RefsEndLoc bookmarks must exist. Otherwise the active document must contain at least
        ' one endnote. If the precondition fails, a prompt is shown and nothing else runs.
        Dim sProduct As Object = IIf(wpsVersion, msgPromptWPS, msgPromptWord)
        If RefListPara = True Then
            If Not CheckBmExist("_RefsStartLoc") OrElse _
                Not CheckBmExist("_RefsEndLoc") Then
                TadShowMsg(msgFunctionActiveAfterBmExist, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If
        Else
            If wdObj.ActiveDocument.Endnotes.Count = 0 Then
                TadShowMsg(msgNoEndnoteFoundWord, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Exit Sub
            End If
        End If

        Try
            ' Selecting references uses the NoUndo bracket pair instead of AddinPreTad and
            ' AddinPostTad. Finally still closes the bracket if SelectAllRefs throws.
            AddinPreTadNoUndo()
            SelectAllRefs()
        Catch ex As Exception
            Dim s As Object = IIf(wpsVersion, msgExceptionWPS, msgExceptionWord)
            TadShowMsg(ex.Message, s, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        Finally
            AddinPostTadNoUndo(False)
        End Try
    End Sub
#End Region

#Region "参考文献信息整理"
    '提取所有参考文献
    Public Sub AddinSortRefs()
        ' The sort command is gated: it proceeds when Registered is set or when RegWhileTryIt is
        ' set. Otherwise an info message is shown and nothing else runs.
        If Not Registered AndAlso Not RegWhileTryIt Then
            Dim sProduct As Object = IIf(wpsVersion, msgInfoWPS, msgInfoWord)
            TadShowMsg(msgFunctionActiveAfterRegistered, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If

        ' The reference list must be delimited by both the _RefsStartLoc and _RefsEndLoc bookmarks
        ' before the sort form can be prepared.
        If Not CheckBmExist("_RefsStartLoc") OrElse _
            Not CheckBmExist("_RefsEndLoc") Then
            Dim sProduct As Object = IIf(wpsVersion, msgPromptWPS, msgPromptWord)
            TadShowMsg(msgFunctionActiveAfterBmExist, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If

        Try
            ' Prepare4SortRefsForm runs without any AddinPreTad bracket. Only its exceptions are
            ' caught and shown, with the exception title and the Information icon.
            Prepare4SortRefsForm()
        Catch ex As Exception
            Dim sProduct As Object = IIf(wpsVersion, msgExceptionWPS, msgExceptionWord)
            TadShowMsg(ex.Message, sProduct, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End Try
    End Sub
#End Region

#End Region
End Class
