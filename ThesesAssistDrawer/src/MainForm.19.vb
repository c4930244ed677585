' Brackets document edits in the host word processor, driven through Word interop, and runs the
' reference-sorting and circled-number commands. Each preTad variant registers the OLE message
' filter, may open a named custom undo record, may turn screen updating off, and hides a popped-up
' drawer. Its matching postTad variant reverses those steps in the opposite order, so callers must
' pair the variants of the same name. Reference sorting first collects one bookmark per reference
' paragraph, then validates the list, shows SortRefsForm, and sorts either on a worker thread or
' directly. The commit methods wrap one document operation in preTad/postTad and always report a
' result message.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.Threading


Partial Public Class MainForm
    Inherits Form

                                                  '' 亦作为此Form隐藏时发生FormClosing事件为创建者Form是否亦在关闭

    Friend bUserSkin As Boolean                   '' 标示当前显示用户自定义皮肤或非自定义皮肤, 用于判断是否向ini配置文件写入数据

    ''' <summary>
    ''' Range of the bookmark that failed validation; when the list or dictionary check fails,
    ''' Prepare4SortRefsForm selects it for the user and then clears it.
    ''' </summary>
    Private rngAbnormalBM As Microsoft.Office.Interop.Word.Range    '' sort refs exception handle
    ''' <summary>
    ''' Bookmark names in the user-defined order; read after the sort dialog closes and passed as
    ''' the fourth sort argument only when bRegularSort is False.
    ''' </summary>
    Friend bmListOrdered As List(Of String)
    Friend bRegularSort As Boolean       '' 标示是否用标准排序还是自定义排序

    '' Circled numbers and sort refs toolbar buttons macro executions
    '' 用作判断删除带圈号码相应Bookmark以及超链接
    '' Confirm drawer popup supporting
    '' 用于标示任意工作状态时, Drawer的界面状态
    '' 在开启新窗口后将当前窗口的Drawer隐藏, 并且用于判断是否打开新窗口后自动弹出Drawer
    '' 打开新窗口无论是老窗口自动弹出Drawer还是主动显示Drawer, 这两种情况都隐藏旧窗口中的Drawer, 以免显示混乱.
    '' 避免重复弹窗口
    Friend isDrawerHide4mOtherForm As Boolean
    '' Sort Refs
    Private srForm As SortRefsForm
    '' Progress bar
    '' 用于RibbonCustomUI X/100%用于TAD点按钮更新状态栏百分比
    Private iSbarPrgs As Integer
    ''' <summary>
    ''' Denominator for the status-bar percentage in UpdateStatusBar2; it is 10 at first and becomes
    ''' three times the reference paragraph count once the range is known.
    ''' </summary>
    Private iSbarPrgsMax As Integer

    ''' <summary>
    ''' Like preTad but opens no undo record, so it must be closed with postTadNoUndo, which ends
    ''' none. The message filter is registered first so the COM calls that follow go through it.
    ''' </summary>
    Friend Sub preTadNoUndo()
        OleMessageFilter.Register()
        Me.wdObj.ScreenUpdating = False
        Me.isDrawerPopUpAllowed = False
        If Me.isDrawerPopUp Then
            Me.DrawerShowHideSwitch(Me.isDrawerGuiVisible)
        End If
    End Sub
    ''' <summary>
    ''' bSetFG chooses ActivateWdObj2 (True, the default) or ActivateWdObj (False) to give focus
    ''' back to the application. The popup flag and screen updating are restored before the filter
    ''' is revoked, so those COM calls still pass through the filter.
    ''' </summary>
    Friend Sub postTadNoUndo(Optional ByVal bSetFG As Boolean = True)
        Me.isDrawerPopUpAllowed = True
        Me.wdObj.ScreenUpdating = True
        OleMessageFilter.Revoke()
        If bSetFG Then
            Me.ActivateWdObj2(Me.wdObj)
        Else
            Me.ActivateWdObj(Me.wdObj)
        End If
    End Sub
    ''' <summary>
    ''' Opens a custom undo record named cmd, so the whole command undoes as one step. It does this
    ''' only for WPS with Version of 12 or more, or for Word with Version of 15 or more. Screen
    ''' updating is left as it is.
    ''' </summary>
    Friend Sub preTadNoScreenUpdate(Optional ByVal cmd As String = "")
        OleMessageFilter.Register()
        If Me.wpsVersion Then
            If Val(Me.wdObj.Version) >= 12 Then
                Me.wdObj.UndoRecord.StartCustomRecord(cmd)
            End If
        ElseIf Val(Me.wdObj.Version) >= 15 Then
            Me.wdObj.UndoRecord.StartCustomRecord(cmd)
        End If
        Me.isDrawerPopUpAllowed = False
        If Me.isDrawerPopUp Then
            Me.DrawerShowHideSwitch(Me.isDrawerGuiVisible)
        End If
    End Sub
    ''' <summary>
    ''' Closes the undo record under the same version test as preTadNoScreenUpdate, so start and end
    ''' always match. Only then is the message filter revoked.
    ''' </summary>
    Friend Sub postTadNoScreenUpdate(Optional ByVal activate As Boolean = True)
        Me.isDrawerPopUpAllowed = True
        If Me.wpsVersion Then
            If Val(Me.wdObj.Version) >= 12 Then
                Me.wdObj.UndoRecord.EndCustomRecord()
            End If
        ElseIf Val(Me.wdObj.Version) >= 15 Then
            Me.wdObj.UndoRecord.EndCustomRecord()
        End If
        OleMessageFilter.Revoke()
        If activate Then
            Me.ActivateWdObj2(Me.wdObj)
        End If
    End Sub
    ''' <summary>
    ''' Full bracket: message filter, named undo record (same version rule as above), screen
    ''' updating off, drawer popups blocked, and a popped-up drawer toggled away. postTad must
    ''' follow even on failure; the commit methods do this in a Finally block.
    ''' </summary>
    Friend Sub preTad(Optional ByVal cmd As String = "")
        OleMessageFilter.Register()
        If Me.wpsVersion Then
            If Val(Me.wdObj.Version) >= 12 Then
                Me.wdObj.UndoRecord.StartCustomRecord(cmd)
            End If
        ElseIf Val(Me.wdObj.Version) >= 15 Then
            Me.wdObj.UndoRecord.StartCustomRecord(cmd)
        End If
        Me.wdObj.ScreenUpdating = False
        Me.isDrawerPopUpAllowed = False
        If Me.isDrawerPopUp Then
            Me.DrawerShowHideSwitch(Me.isDrawerGuiVisible)
        End If
    End Sub
    ''' <summary>
    ''' Undoes preTad in the opposite order: popups allowed again, screen updating back on, undo
    ''' record closed, filter revoked. Activation can be skipped with activate = False so the caller
    ''' can show a message first.
    ''' </summary>
    Friend Sub postTad(Optional ByVal activate As Boolean = True)
        Me.isDrawerPopUpAllowed = True
        Me.wdObj.ScreenUpdating = True
        If Me.wpsVersion Then
            If Val(Me.wdObj.Version) >= 12 Then
                Me.wdObj.UndoRecord.EndCustomRecord()
            End If
        ElseIf Val(Me.wdObj.Version) >= 15 Then
            Me.wdObj.UndoRecord.EndCustomRecord()
        End If
        OleMessageFilter.Revoke()
        If activate Then
            Me.ActivateWdObj2(Me.wdObj)
        End If
    End Sub
    ''' <summary>
    ''' Same as preTad except isDrawerPopUpAllowed is not touched, for callers that manage that flag
    ''' themselves.
    ''' </summary>
    Friend Sub preTadNoSetPopUpAllowed(Optional ByVal cmd As String = "")
        OleMessageFilter.Register()
        If Me.wpsVersion Then
            If Val(Me.wdObj.Version) >= 12 Then
                Me.wdObj.UndoRecord.StartCustomRecord(cmd)
            End If
        ElseIf Val(Me.wdObj.Version) >= 15 Then
            Me.wdObj.UndoRecord.StartCustomRecord(cmd)
        End If
        Me.wdObj.ScreenUpdating = False
        If Me.isDrawerPopUp Then
            Me.DrawerShowHideSwitch(Me.isDrawerGuiVisible)
        End If
    End Sub
    ''' <summary>
    ''' Matches preTadNoSetPopUpAllowed; leaves isDrawerPopUpAllowed unchanged.
    ''' </summary>
    Friend Sub postTadNoSetPopUpAllowed(Optional ByVal activate As Boolean = True)
        Me.wdObj.ScreenUpdating = True
        If Me.wpsVersion Then
            If Val(Me.wdObj.Version) >= 12 Then
                Me.wdObj.UndoRecord.EndCustomRecord()
            End If
        ElseIf Val(Me.wdObj.Version) >= 15 Then
            Me.wdObj.UndoRecord.EndCustomRecord()
        End If
        OleMessageFilter.Revoke()
        If activate Then
            Me.ActivateWdObj2(Me.wdObj)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes every REF field in the active document so cross-references show current bookmark
    ''' text; fields of any other type are skipped.
    ''' </summary>
    Private Sub UpdateFieldsOfRefType()
        Dim fld As Word.Field
        For Each fld In Me.wdObj.ActiveDocument.Fields
            If fld.Type = Word.WdFieldType.wdFieldRef Then
                fld.Update()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Edits the text just past the field result: the range is collapsed to the result's end, moved
    ''' one character on, and a paragraph mark is inserted. The range is then moved back two
    ''' characters and collapsed, and the single character at that position is deleted.
    ''' </summary>
    Private Sub FixAbnormalBM(ByVal fld As Microsoft.Office.Interop.Word.Field)
        Dim rng As Word.Range
        Dim bmStart As Integer
        rng = fld.Result
        rng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        rng.Move(Word.WdUnits.wdCharacter, 1)
        rng.InsertAfter(vbCr)
        rng.Move(Word.WdUnits.wdCharacter, -2)
        rng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        bmStart = rng.Start
        rng = rng.Document.Range(bmStart, bmStart + 1)
        rng.Delete()
    End Sub

    ''' <summary>
    ''' A collapsed bookmark (Start = End) is re-added under the same name to cover its first
    ''' paragraph without the paragraph mark. Adding an existing name moves that bookmark. Example:
    ''' an empty bookmark at 100 in a paragraph spanning 100–112 becomes 100–111. A bookmark with
    ''' any length is left alone.
    ''' </summary>
    Private Sub ExtendBmRng2Para(bm As Word.Bookmark)
        Dim bmRng As Word.Range
        bmRng = bm.Range
        If bmRng.Start = bmRng.End Then
            Dim rngPara As Word.Range
            rngPara = bmRng.Paragraphs(1).Range
            rngPara.MoveEnd(Word.WdUnits.wdCharacter, -1)
            rngPara.Document.Bookmarks.Add(bm.Name, rngPara)
        End If
    End Sub

    ''' <summary>
    ''' Hidden bookmarks are included while scanning. The function returns the name of the first
    ''' bookmark whose start equals the range start, or an empty string if none does. ShowHidden is
    ''' reset to False on both paths rather than restored to its earlier value.
    ''' </summary>
    Private Function GetBm4mRefRng(ByVal rng As Word.Range) As String
        Dim bm As Word.Bookmark
        rng.Bookmarks.ShowHidden = True
        For Each bm In rng.Bookmarks
            If bm.Start = rng.Start Then
                GetBm4mRefRng = bm.Name
                rng.Bookmarks.ShowHidden = False
                Exit Function
            End If
        Next
        rng.Bookmarks.ShowHidden = False
        GetBm4mRefRng = ""
    End Function

    '' Get the bookmark list of REFs section.
    '' PS: 1.Map!!! Bookmark.name + ordered collection
    Private Function GetBmListOfRefs(ByVal rngRefs As Word.Range, ByRef rngFirstRef As Word.Range) As List(Of String)
        Dim bm As Word.Bookmark
        Dim bmList As New List(Of String)
        Dim bmName As String

        Dim bmNameCore As String
        Dim paraBms As Word.Bookmarks
        Dim bmSerialNum As ULong
        Dim para As Word.Paragraph
        Dim para1 As Word.Range
        Dim itmStartPara As Integer
        Dim bmNoneList As New List(Of Word.Range)
        ' Any list string containing at least one digit counts as a numbered list.
        Dim regexNum As New Regex("^.*\d+.*$")
        Dim bMatched As Boolean
        Dim listStr As String
        bmNameCore = "_TadItm"
        ' itmStartPara marks that the first non-empty paragraph has been handled. Only that
        ' paragraph decides the name prefix and rngFirstRef.
        itmStartPara = 0
        ' Starting serial for created bookmarks; it is only checked against names in bmList, not
        ' against every bookmark in the document.
        bmSerialNum = GetBmSerialNum()

        rngRefs.Bookmarks.ShowHidden = True
        For Each para In rngRefs.Paragraphs
            para1 = para.Range
            ' Blank paragraphs (only a paragraph mark) take no bookmark and no progress step.
            If para1.Text = vbCr Then
                Continue For
            End If
            If itmStartPara = 0 Then
                '' 相同序号的引用在一个段落肯定为一种类型，common|apa or numbered|ieee
                '' 根据第一个XML元素的列表字符串判断使用哪种基本类型的bookmark core name
                listStr = para1.ListFormat.ListString
                ' bMatched starts False, so a missing list string or one without digits selects
                ' the "_TadApa" prefix; otherwise "_TadItm" stays.
                If Not IsNothing(listStr) Then
                    bMatched = regexNum.IsMatch(listStr)
                End If
                If Not bMatched Then
                    bmNameCore = "_TadApa"    '' IEEE type e.g."Fisrt_last[level].., " & vbNewLine & ...". Apa type e.g."Fisrt_last1 & Fisrt_last2 & Fisrt_last[level]., ... ."
                End If
                ' rngFirstRef is a ByRef output: a collapsed range at the start of the first
                ' reference. Prepare4SortRefsForm passes it on to the sort methods.
                rngFirstRef = para1.Duplicate
                rngFirstRef.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                itmStartPara = 1
            End If
            '' if selection.bookmarks.count=0 or bookmark.name unique failed need add bookmarks else
            '' 1.It is easy to deal with the selection.bookmarks.count is zero.
            '' However, encounters a problem that a bookmark of selection range contains at least two
            '' reference items, in the heavy condition you can not get the last reference item paragraph.
            '' 2.In Chinese ebook, the reference items may contain many bookmarks, you need find the
            '' first unique name bookmark, if failed forever need to add bookmark which is easy to perform.
            '' 3.However, process the British ebook, the items bookmark may be one or none, so only need to
            '' deal with one bookmark, if the bookmark name is not unique or the selection hasn't any
            '' bookmarks, you need to create bookmark with special name, however is easy to implement this.
            '' 4.PS: 4.1 for reference bookmark rule can you change the existed bookmark name for exampe from wd
            '' real bm to bm+bmSerialNum, but you need to recognize the bm+bmSerialNum has been changed, do
            '' in the future(use a mapped collection record the project's referencable bookmark name with serial
            '' number or a real referencable bookmark name).
            '' 4.2 If only record the bookmark serial number it will have one bug that the reference items paste
            '' to reference section which will bug[bmSerialNum > real bmSerialNum] who cause you can not add more
            '' reference items.
            ''  5.arraylist collection build fail the same bookmark name arraylist.add ignore but bmlist.add throw program
            '' exception who write a for statement to check the same added bookmarks item name.
            paraBms = para1.Bookmarks
            ' A paragraph that has bookmarks gives the first name not yet in the list, and an
            ' empty one is widened first. If all of its names are already listed, the paragraph
            ' adds nothing, so the list can be shorter than the paragraph count.
            If paraBms.Count <> 0 Then
                For Each bm In paraBms
                    bmName = bm.Name
                    If Not bmList.Contains(bmName) Then
                        ExtendBmRng2Para(bm)
                        bmList.Add(bmName)
                        Exit For
                    End If
                Next
            Else
                ' The serial is raised until the name is new in bmList. Example: serial 5 with
                ' "_TadItm5" already listed gives "_TadItm6", and the next created name starts
                ' from 7.
                bmName = bmNameCore & bmSerialNum.ToString()
                While bmList.Contains(bmName)
                    bmSerialNum = Convert.ToUInt64(bmSerialNum + 1)
                    bmName = bmNameCore & bmSerialNum.ToString()
                End While
                bmNoneList.Add(para1.Duplicate)     '' 用于重新创建书签
                ' The bookmark leaves out the paragraph mark, matching the range ExtendBmRng2Para
                ' builds.
                para1.MoveEnd(Word.WdUnits.wdCharacter, -1)
                para1.Document.Bookmarks.Add(bmName, para1)
                bmList.Add(bmName)
                bmSerialNum = Convert.ToUInt64(bmSerialNum + 1)
            End If
            If Me.created4mRibbon Then
                Me.UpdateStatusBar2(My.Resources.TadStrings.msgRetrieveRefsListOn)
            End If
            ' One progress step per non-empty paragraph; the caller sized the bar at three steps
            ' per paragraph.
            Me.prgsForm.IncrePrgs()
        Next
        rngRefs.Bookmarks.ShowHidden = False
        ' Reports how many paragraphs needed a created bookmark. The message's owner is the
        ' progress form unless the call came from the ribbon.
        If bmNoneList.Count <> 0 Then
            Dim strPrompt As Object = IIf(Me.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            If Me.created4mRibbon Then
                Me.TadShowMsg(bmNoneList.Count.ToString() & My.Resources.TadStrings.msgUncitedRefsExist, CStr(strPrompt), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Else
                Me.TadShowMsg(bmNoneList.Count.ToString() & My.Resources.TadStrings.msgUncitedRefsExist, CStr(strPrompt), MessageBoxButtons.OK, MessageBoxIcon.Information, Me.prgsForm)
            End If
        End If
        GetBmListOfRefs = bmList
    End Function

    ''' <summary>
    ''' Collects and validates the reference bookmarks, shows SortRefsForm, and on OK runs the
    ''' chosen sort. Every early exit takes the same cleanup steps: close and dispose the progress
    ''' form, show the reason, reactivate the application, and call postTadNoOle(False).
    ''' </summary>
    Private Sub Prepare4SortRefsForm()
        '' 物件宣告
        Dim bmDict As Dictionary(Of String, String)
        Dim bmList As List(Of String)
        Dim dlgRst As DialogResult
        Dim bmListRng As Word.Range
        Dim rngRefs As Word.Range
        Dim strException As Object
        Dim strPrompt As Object
        Dim sortRefsThread As System.Threading.Thread
        Dim sortRefsOtherThread As System.Threading.Thread
        If Me.created4mRibbon Then
            Me.iSbarPrgs = 0
            Me.iSbarPrgsMax = 10
            Me.UpdateStatusBar2(My.Resources.TadStrings.msgRetrieveRefsListOn)
        End If
        ' The progress form starts with a max of 10, like the status bar, until the reference
        ' range is known.
        Me.ShowPrgsForm(My.Resources.TadStrings.msgRetrieveRefsListOn, 10, False, True)
        Me.preTadNoOle("TAD_GetRefs")
        '' 进入比较繁琐的判断逻辑
        rngRefs = Me.GetRngRefs()
        '' 判断SelRngRefs的正常状态，异常包括1.没有选中；2.选中的范围不再references标题下
        If IsNothing(rngRefs) Then
            strException = IIf(Me.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            Me.prgsForm.Close()
            Me.DisposeFormAndEmptySpace(Me.prgsForm)
            Me.TadShowMsg(My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, CStr(strException), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Me.ActivateWdObj2(Me.wdObj)
            Me.postTadNoOle(False)
            Exit Sub
        End If
        If Me.created4mRibbon Then
            Me.iSbarPrgsMax = 3 * rngRefs.Paragraphs.Count
        End If
        ' Three steps per paragraph; GetBmListOfRefs uses one per non-empty paragraph.
        Me.prgsForm.SetMax(3 * rngRefs.Paragraphs.Count)
        ''
        '' 判断bookmarks是否唯一
        '' 获取bookmark list
        bmListRng = Nothing
        ' bmListRng is filled through the ByRef parameter with the start of the first reference.
        bmList = GetBmListOfRefs(rngRefs, bmListRng)
        strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        '' 判断bmLst的数量
        If bmList.Count() = 0 Then
            Me.prgsForm.Close()
            Me.DisposeFormAndEmptySpace(Me.prgsForm)
            Me.TadShowMsg(My.Resources.TadStrings.msgSortRefsBmListCntZero, CStr(strPrompt), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Me.ActivateWdObj2(Me.wdObj)
            Me.postTadNoOle(False)
            Exit Sub
        End If
        '' 判断列表书签是否正常
        If Not Me.CheckNormal4BmList(bmList) Then
            Me.prgsForm.Close()
            Me.DisposeFormAndEmptySpace(Me.prgsForm)
            If Not IsNothing(Me.rngAbnormalBM) Then
                Me.rngAbnormalBM.Select()
                Me.rngAbnormalBM = Nothing
            End If
            Me.TadShowMsg(My.Resources.TadStrings.msgSortRefsAbnormalBookmark, CStr(strPrompt), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Me.ActivateWdObj2(Me.wdObj)
            Me.postTadNoOle(False)
            Exit Sub
        End If
        '' 获取paramter based bookmark collection数据列表，以及同名引用项的检测
        bmDict = GetBmDictOfRefs(bmList)
        If IsNothing(bmDict) Then
            Me.prgsForm.Close()
            Me.DisposeFormAndEmptySpace(Me.prgsForm)
            If Not IsNothing(Me.rngAbnormalBM) Then
                Me.rngAbnormalBM.Select()
                Me.rngAbnormalBM = Nothing
            End If
            Me.TadShowMsg(My.Resources.TadStrings.msgSortRefsSameName4Refs, CStr(strPrompt), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Me.ActivateWdObj2(Me.wdObj)
            Me.postTadNoOle(False)
            Exit Sub
        End If
        '' the drawerform can post down when live preview to shows the contents of sortrefsform.
        '' the workaround is hide the drawerform, but show the drawerform until post successfully.
        Me.postTadNoOle(False)
        ' The drawer is hidden only when the command did not come from the ribbon, it is visible,
        ' and no user skin is shown. isDrawerHide4mOtherForm records that the hiding came from
        ' another form.
        If Not Me.created4mRibbon And Me.isDrawerGuiVisible And Not Me.bUserSkin Then
            Me.isDrawerHide4mOtherForm = True
            Me.DrawerShowHideSwitch(Me.isDrawerGuiVisible)
        End If
        Me.srForm = New SortRefsForm(bmList, bmDict)
        '' 进度条在代码结束后终止
        If Me.created4mRibbon Then
            Me.wdObj.StatusBar = ""
        End If
        Me.prgsForm.Close()
        Me.DisposeFormAndEmptySpace(Me.prgsForm)
        ' Modal; the form is disposed right after, and only the result is used from here on.
        dlgRst = Me.TadShowDialog(Me.srForm, Nothing, True)
        Me.DisposeFormAndEmptySpace(Me.srForm)
        If dlgRst = DialogResult.OK Then
            If Me.created4mRibbon Then
                ' From the ribbon the sort runs on a new thread with the culture set, but Join
                ' blocks until it ends, so the method still returns only after sorting. The
                ' argument array order must match the indexes read by SortRefsRegular and
                ' SortRefsUserDefined.
                If Me.bRegularSort Then
                    sortRefsThread = New Thread(AddressOf Me.SortRefsRegular)
                    Me.SetCulture(sortRefsThread)
                    sortRefsThread.Start(New Object() {rngRefs, bmListRng, bmList})
                    sortRefsThread.Join()
                Else
                    sortRefsOtherThread = New Thread(AddressOf Me.SortRefsUserDefined)
                    Me.SetCulture(sortRefsOtherThread)
                    sortRefsOtherThread.Start(New Object() {rngRefs, bmListRng, bmList, Me.bmListOrdered})
                    sortRefsOtherThread.Join()
                End If
            Else
                ' Outside the ribbon SortRefs runs on this thread, and Nothing stands for the
                ' regular order.
                If Me.bRegularSort Then
                    Me.SortRefs(rngRefs, bmListRng, bmList, Nothing)
                Else
                    Me.SortRefs(rngRefs, bmListRng, bmList, Me.bmListOrdered)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the percent for the current counter and then advances it. Example: iSbarPrgs 3 and
    ''' iSbarPrgsMax 10 show "30%". iSbarPrgsMax must not be zero, because CInt of the infinite
    ''' quotient throws.
    ''' </summary>
    Private Sub UpdateStatusBar2(ByVal action As String)
        Me.wdObj.StatusBar = action & " " & CInt(100 * iSbarPrgs / iSbarPrgsMax).ToString() & "%"
        iSbarPrgs = iSbarPrgs + 1
    End Sub
    ''' <summary>
    ''' Same calculation with a counter owned by the caller, passed ByRef and advanced after
    ''' display.
    ''' </summary>
    Private Sub UpdateStatusBar(ByVal action As String, ByVal max As Integer, ByRef prgs As Integer)
        Me.wdObj.StatusBar = action & " " & CInt(100 * prgs / max).ToString() & "%"
        prgs = prgs + 1
    End Sub

    ''' <summary>
    ''' Thread entry point: params is the Object array built in Prepare4SortRefsForm (range,
    ''' first-reference range, bookmark list), indexed late-bound under Option Strict Off.
    ''' </summary>
    Private Sub SortRefsRegular(ByVal params As Object)
        Me.SortRefs2(params(0), params(1), params(2), Nothing)
    End Sub
    ''' <summary>
    ''' As SortRefsRegular, with element 3 holding the user-ordered bookmark list.
    ''' </summary>
    Private Sub SortRefsUserDefined(ByVal params As Object)
        Me.SortRefs2(params(0), params(1), params(2), params(3))
    End Sub
    ''' <summary>
    ''' Replaces prgsForm with a new modeless progress form that uses msg for both of its text
    ''' arguments.
    ''' </summary>
    Friend Sub ShowPrgsForm(ByVal msg As String, ByVal max As Integer, Optional ByVal useTimer As Boolean = False, Optional ByVal useWrapper As Boolean = False)
        Me.prgsForm = New ProgressForm(msg, msg, max, useTimer, useWrapper)
        Me.prgsForm.Show()
    End Sub
    ''' <summary>
    ''' Registration gate: without registration or trial registration, only the activation notice is
    ''' shown and the document is untouched.
    ''' </summary>
    Friend Sub CommitCircleEndnotes()
        Dim strSubject As String
        Dim strPrompt As String
        If Not Me.Registered AndAlso Not Me.RegWhileTryIt Then
            Dim strInfo As Object = IIf(Me.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            Me.TadShowMsg(My.Resources.TadStrings.msgFunctionActiveAfterRegistered, CStr(strInfo), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If
        ' postTad runs in Finally, so screen updating, the undo record and the message filter are
        ' restored even when CircleEndnotes throws. The exception text becomes the message.
        Try
            Me.preTad("TAD_CircleEndnotes")
            Me.CircleEndnotes()
            strSubject = My.Resources.TadStrings.msgCircleEndnotesCompleted
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch exp As Exception
            strSubject = exp.Message
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        Finally
            Me.postTad(False)
        End Try
        ' If prgsForm is Nothing after the run, the "no endnote" message replaces the success or
        ' error text. Otherwise the progress form is closed before the result is shown.
        If IsNothing(Me.prgsForm) Then
            strSubject = My.Resources.TadStrings.msgCircleEndnotesNoEndnote
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            Me.TadShowMsg(strSubject, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Else
            Me.prgsForm.Close()
            Me.DisposeFormAndEmptySpace(Me.prgsForm)
            Me.TadShowMsg(strSubject, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        End If
        Me.ActivateWdObj2(Me.wdObj)
    End Sub
    ''' <summary>
    ''' Same flow as CommitCircleEndnotes, applied to footnotes with its own undo record name and
    ''' messages.
    ''' </summary>
    Friend Sub CommitCircleFootnotes()
        Dim strSubject As String
        Dim strPrompt As String
        If Not Me.Registered AndAlso Not Me.RegWhileTryIt Then
            Dim strInfo As Object = IIf(Me.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            Me.TadShowMsg(My.Resources.TadStrings.msgFunctionActiveAfterRegistered, CStr(strInfo), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If
        Try
            Me.preTad("TAD_CircleFootnotes")
            Me.CircleFootnotes()
            strSubject = My.Resources.TadStrings.msgCircleFootnotesCompleted
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch exp As Exception
            strSubject = exp.Message
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        Finally
            Me.postTad(False)
        End Try
        ' As for endnotes, a missing progress form switches the message to "no footnote" and drops
        ' any error text.
        If IsNothing(Me.prgsForm) Then
            strSubject = My.Resources.TadStrings.msgCircleFootnotesNoFootnote
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            Me.TadShowMsg(strSubject, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Else
            Me.prgsForm.Close()
            Me.DisposeFormAndEmptySpace(Me.prgsForm)
            Me.TadShowMsg(strSubject, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        End If
        Me.ActivateWdObj2(Me.wdObj)
    End Sub
    ''' <summary>
    ''' Same gate and bracket as the other commit methods, plus the delRng4CircledNum flag.
    ''' </summary>
    Friend Sub CommitSortSeqCircledNumbers()
        Dim strSubject As String
        Dim strPrompt As String
        Dim strInfo As Object
        If Not Me.Registered AndAlso Not Me.RegWhileTryIt Then
            strInfo = IIf(Me.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            Me.TadShowMsg(My.Resources.TadStrings.msgFunctionActiveAfterRegistered, CStr(strInfo), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If
        Try
            Me.preTad("TAD_SortSeqCircledNumbers")
            ' delRng4CircledNum is True only while SortSeqCircledNumbers runs. Finally resets it,
            ' so a failure cannot leave it set.
            Me.delRng4CircledNum = True
            Me.SortSeqCircledNumbers()
            strSubject = My.Resources.TadStrings.msgSortSeqCircledNumbersCompleted1
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
        Catch exp As Exception
            strSubject = exp.Message
            strPrompt = IIf(Me.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
        Finally
            Me.delRng4CircledNum = False
            Me.postTad(False)
        End Try
        ' Unlike the two methods above, a missing progress form does not change the message; the
        ' result or error is always shown.
        If Not IsNothing(Me.prgsForm) Then
            Me.prgsForm.Close()
            Me.DisposeFormAndEmptySpace(Me.prgsForm)
        End If
        Me.TadShowMsg(strSubject, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Me.ActivateWdObj2(Me.wdObj)
    End Sub

End Class
