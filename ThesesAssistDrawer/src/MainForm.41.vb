' Handles the form's timers, context-menu clicks and external-process exits for a helper that
' drives Word, or WPS when wpsVersion is set, through the wdObj automation object. The mouse-wheel
' timers debounce a counter and, once it stops changing between ticks, either scroll the active
' window or resize the selected pictures. Most menu handlers follow one order: mark the item,
' record it in the recent and frequent lists, call preTad with a tag, run the document operation,
' then call postTad(True). The flag isTsmiMainFuncUsed is set by the main-functions menu and
' cleared by leaf clicks in its submenus. The trial and purchase check timers close the form when
' their check returns False.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Timers Implementation"
    '滚动文档
    '滚动文档-按规定大小滚动
    Private Sub ScrollDoc(ByVal mmbCounter As Integer, ByVal byLarge As Boolean)
        ' Scrolls only when nothing graphical is selected: if the selection holds any inline
        ' picture or floating shape, the call does nothing, so a wheel gesture over a selected
        ' picture never moves the view. The selection reference is dropped before the window is
        ' fetched.
        Dim mySel As Word.Selection = wdObj.Selection
        If Not mySel.InlineShapes.Count > 0 Then '没有选中图片才执行
            If Not mySel.ShapeRange.Count > 0 Then  '没有选中图形才执行
                mySel = Nothing
                Dim myWindow As Word.Window = wdObj.ActiveWindow
                ' byLarge picks LargeScroll (screen-sized steps) or PageScroll (page steps), one
                ' step per unit of the count. In both cases the count is passed as the Up
                ' argument, and any error raised by Word is swallowed.
                If byLarge Then
                    '按规定大小滚动（DOWN 正数；UP 负数；RIGHT 正数；LEFT 负数；）
                    Try
                        myWindow.LargeScroll(Up:=mmbCounter)
                    Catch ex As Exception
                        'do not handle it
                    End Try
                Else
                    '按页滚动（DOWN 正数；UP 负数；RIGHT 正数，但Word未实现；LEFT 负数，但Word未实现）
                    Try
                        myWindow.PageScroll(Up:=mmbCounter)
                    Catch ex As Exception
                        'do not handle it
                    End Try
                End If
                ' Releases the window reference so this method holds no COM reference after it
                ' returns.
                myWindow = Nothing
            End If
        End If
    End Sub
    'Scroll Doc

    '单击缩放选中的图片
    Private Sub ScalePic(ByVal mmbCounter As Integer)
        ' Resizes every selected picture by the accumulated wheel count. Inline pictures change
        ' their ScaleHeight and ScaleWidth percentages additively, while floating shapes are
        ' multiplied by 1 + 0.1 × count. Inline pictures are checked first, so a selection
        ' containing both kinds only resizes the inline ones.
        Dim mySel As Word.Selection = wdObj.Selection
        If mySel.InlineShapes.Count > 0 Then 'Is InlineShape
            For Each item As Word.InlineShape In mySel.InlineShapes()
                With item
                    ' Both limit checks leave the whole loop with Exit For, so once one picture
                    ' hits a bound, later pictures in the selection are left unchanged too. Each
                    ' check applies only in the direction the count is moving.
                    If .ScaleHeight + mmbCounter < wdObj.CentimetersToPoints(0.1) _
                        AndAlso mmbCounter < 0 Then  '太小了
                        Exit For
                    End If
                    If .ScaleHeight + mmbCounter > wdObj.CentimetersToPoints(20) _
                        AndAlso mmbCounter > 0 Then  '太大了
                        Exit For
                    End If

                    ' The ratio is taken before ScaleHeight changes, since the new height would
                    ' alter ScaleWidth / ScaleHeight. Example: scale percentages of 100 and 100
                    ' with a count of 3 raise both ScaleHeight and ScaleWidth by 3.
                    Dim width2Height As Single = .ScaleWidth / .ScaleHeight
                    .ScaleHeight += mmbCounter
                    .ScaleWidth += width2Height * mmbCounter '保持图片长宽比不变
                End With
            Next
        ElseIf mySel.ShapeRange.Count > 0 Then 'Is Shape
            ' Floating shapes scale by 1 + 0.1 × count relative to their current size (msoFalse),
            ' anchored at the top-left corner. A count of 3 gives a factor of 1.3, and a count of
            ' -2 gives 0.8.
            For Each item As Word.Shape In mySel.ShapeRange
                With item
                    If .Height * (1 + 0.1 * mmbCounter) < wdObj.CentimetersToPoints(0.1) _
                        AndAlso mmbCounter < 0 Then  '太小了
                        Exit For
                    End If
                    ' CentimetersToPoints(20) is about 566.9 points and CentimetersToPoints(0.1)
                    ' about 2.8 points. A 500-point-high shape with a count of 2 would reach 600
                    ' points, so the loop stops without scaling it.
                    If .Height * (1 + 0.1 * mmbCounter) > wdObj.CentimetersToPoints(20) _
                        AndAlso mmbCounter > 0 Then  '太大了
                        Exit For
                    End If

                    ' Height and width are scaled by the same factor, which keeps the shape's
                    ' aspect ratio.
                    .ScaleHeight(1 + 0.1 * mmbCounter, MsoTriState.msoFalse, _
                                 MsoScaleFrom.msoScaleFromTopLeft)
                    .ScaleWidth(1 + 0.1 * mmbCounter, MsoTriState.msoFalse, _
                                MsoScaleFrom.msoScaleFromTopLeft)
                End With
            Next
        End If
        mySel = Nothing
    End Sub
    ''' <summary>
    ''' Runs only in trial mode and hands the serial number and the stored tick value to
    ''' CheckData4Trial. A False result stops the timer before closing the form, so no further tick
    ''' starts another check during shutdown.
    ''' </summary>
    Private Sub timerCheckData4Trial_Tick(sender As Object, e As EventArgs) Handles timerCheckData4Trial.Tick
        ' The MRU XML must contain SerialNumber and Miscellaneous elements, because Element
        ' returns Nothing when an element is absent and reading Value would then throw.
        Dim serialNumber As String = mruObj.mruXElem.Element("SerialNumber").Value
        If TryIt Then   '试用时才检查
            Dim timerTick As String = mruObj.mruXElem.Element("Miscellaneous").Value
            If Not CheckData4Trial(serialNumber, "T", timerTick) Then
                timerCheckData4Trial.Stop()
                '和位置：启动位置一致
                Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for a registered copy or one registered during the trial. enVersion selects "E"
    ''' or "S" as the second argument, and xmlCt is passed straight through to the check.
    ''' </summary>
    Private Sub timerCheckData4Purch_Tick(sender As Object, e As EventArgs) Handles timerCheckData4Purch.Tick
        Dim serialNumber As String = mruObj.mruXElem.Element("SerialNumber").Value
        If Registered Or RegWhileTryIt Then   '已注册或仍处于试用时才检查
            Dim timerTick As String = mruObj.mruXElem.Element("Miscellaneous").Value
            If Not CheckData4Purch(serialNumber, IIf(enVersion, "E", "S"), "T", timerTick, xmlCt) Then
                timerCheckData4Purch.Stop()
                '和位置：启动位置一致
                Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' One-shot: the timer stops itself first, so the command runs once per Start. Register and
    ''' Revoke bracket both the command and ActivateWdObj2, so the custom message filter is in place
    ''' for the COM calls both make and is removed afterwards.
    ''' </summary>
    Private Sub timerExecuteRecentMainFuncCmd_Tick(sender As Object, e As EventArgs) Handles timerExecuteRecentMainFuncCmd.Tick
        timerExecuteRecentMainFuncCmd.Stop()
        OleMessageFilter.Register() '开始处理自定义 IOleMessageFilter 接口
        ExecuteRecentMainFuncCommand()
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke() '结束处理自定义 IOleMessageFilter 接口
    End Sub
    ''' <summary>
    ''' Same bracketing as the main-function variant, but it replays ExecuteRecentCommand instead.
    ''' </summary>
    Private Sub timerExecuteRecentCmd_Tick(sender As Object, e As EventArgs) _
    Handles timerExecuteRecentCmd.Tick
        timerExecuteRecentCmd.Stop()
        OleMessageFilter.Register() '开始处理自定义 IOleMessageFilter 接口
        ExecuteRecentCommand()
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke() '结束处理自定义 IOleMessageFilter 接口
    End Sub
    Private Sub timerAutoChangeFigSize_Tick(sender As Object, e As EventArgs) _
    Handles timerAutoChangeFigSize.Tick
        ' Stops first so the resize happens once per Start. The Try covers a Selection.Range that
        ' throws after another event has changed the selection; in that case nothing is resized.
        timerAutoChangeFigSize.Stop()
        Try
            Dim mySel As Word.Selection = wdObj.Selection
            ' With an inline picture in the selection, the resize runs between preTad and postTad.
            ' Otherwise the only effect is that the current foreground window handle is saved in
            ' fgHwndB4PopUp.
            If mySel.Range.InlineShapes.Count > 0 Then 'Is InlineShape
                preTad("TAD_ChangeFigSize")
                AutoChangeFigSize(wdObj.Selection.Range)
                mySel = Nothing
            Else
                fgHwndB4PopUp = GetForegroundWindow()
            End If
        Catch ex As Exception
            '其他事件导致Selection.Range.InlineShape属性报错
        Finally
            ' postTad(True) runs on every path through the Try, including the branch that skipped
            ' preTad and the one that threw.
            postTad(True)
        End Try
    End Sub
    Private Sub timerImportFigSize_Tick(sender As Object, e As EventArgs) _
    Handles timerImportFigSize.Tick
        ' One-shot: stopped before ImportFigSize so the import runs once per Start.
        timerImportFigSize.Stop()
        ImportFigSize()
    End Sub

    '单击缩放当前图片
    Private Sub timerTadScalePic_Tick(sender As Object, e As EventArgs) Handles timerTadScalePic.Tick

        ' Wheel debounce: each tick compares the accumulated count with the value seen on the
        ' previous tick. While they differ the wheel is still turning and the timer keeps running.
        ' Once two ticks see the same value, the timer stops and the total is applied in a single
        ' ScalePic call. Example: ticks that see 2, 5, 5 scale once, by 5.
        mmbCounting4Scale = IIf(Not mmbCounter4Scale = mmbCounterPre4Scale, True, False)
        mmbCounterPre4Scale = mmbCounter4Scale
        If Not mmbCounting4Scale Then
            timerTadScalePic.Stop()
            ' Any error from the scaling is ignored, and both counters are still reset to zero for
            ' the next gesture.
            Try
                ScalePic(mmbCounter4Scale)
            Catch ex As Exception
                'shrink, do not handle it
            End Try
            mmbCounter4Scale = 0
            mmbCounterPre4Scale = 0
        End If 'Mouse Wheel Stop
    End Sub

    '按规定大小滚动文档
    Private Sub timerTadScrollDocByLarge_Tick(sender As Object, e As EventArgs) Handles timerTadScrollDocByLarge.Tick
        ' Same debounce as picture scaling, but using the scroll counters. The by-page handler
        ' reads and resets these same two fields, so whichever scroll timer is running consumes
        ' the accumulated count.
        mmbCounting4Scroll = IIf(Not mmbCounter4Scroll = mmbCounterPre4Scroll, True, False)
        mmbCounterPre4Scroll = mmbCounter4Scroll
        If Not mmbCounting4Scroll Then
            timerTadScrollDocByLarge.Stop()
            ScrollDoc(mmbCounter4Scroll, True)
            mmbCounter4Scroll = 0
            mmbCounterPre4Scroll = 0
        End If
    End Sub

    '按页滚动文档
    Private Sub timerTadScrollDocByPage_Tick(sender As Object, e As EventArgs) Handles timerTadScrollDocByPage.Tick
        ' Identical to the large-step handler, except that ScrollDoc is told to scroll by page.
        mmbCounting4Scroll = IIf(Not mmbCounter4Scroll = mmbCounterPre4Scroll, True, False)
        mmbCounterPre4Scroll = mmbCounter4Scroll
        If Not mmbCounting4Scroll Then
            timerTadScrollDocByPage.Stop()
            ScrollDoc(mmbCounter4Scroll, False)
            mmbCounter4Scroll = 0
            mmbCounterPre4Scroll = 0
        End If
    End Sub

    Private Sub timerActivateWdObj_Tick(sender As Object, e As EventArgs) _
    Handles timerActivateWdObj.Tick
        ' One-shot: the cross-thread check is turned off only around wdObj.Activate and switched
        ' back on right after it.
        timerActivateWdObj.Stop()
        Form.CheckForIllegalCrossThreadCalls = False
        wdObj.Activate()
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
    Private Sub timerMP_Tick(sender As Object, e As EventArgs) _
    Handles timerMP.Tick
        ' One-shot. A serial number that matches the purchased pattern goes to MpWdObj with the
        ' language letter taken from enVersion. Any other value only updates the MRU XML file,
        ' with "l" as the argument.
        timerMP.Stop()
        '都需要续期
        Dim serialNumber As String = mruObj.mruXElem.Element("SerialNumber").Value
        If ChkPattern4PurchSN(serialNumber) Then '已付款未续期
            MpWdObj(serialNumber, IIf(enVersion, "E", "S"), "T", "l")
        Else '未付款试用未续期   '未付款已注销?
            UpdateMruXmlFileFnsbW("l")
        End If
    End Sub
    Private Sub timerRP_Tick(sender As Object, e As EventArgs) _
    Handles timerRP.Tick
        ' Only stops itself; a tick has no other effect.
        timerRP.Stop()
    End Sub
#End Region

#Region "tsmiMainFuncs: Interactions between tsmiMainFuncs and most of other tsmi"
    ''' <summary>
    ''' Checked each time the menu opens: each of the two submenus is enabled only when it has at
    ''' least one item, so an empty recent or frequent list cannot be opened.
    ''' </summary>
    Private Sub cmsFunctions_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsFunctions.Opening
        If tsmiRecentlyUsed.DropDownItems.Count = 0 Then
            tsmiRecentlyUsed.Enabled = False
        Else
            tsmiRecentlyUsed.Enabled = True
        End If
        If tsmiFrequentlyUsed.DropDownItems.Count = 0 Then
            tsmiFrequentlyUsed.Enabled = False
        Else
            tsmiFrequentlyUsed.Enabled = True
        End If
    End Sub
    Private Sub cmsFunctions_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs)
    End Sub
    ''' <summary>
    ''' Only real menu items set the flag; any other ToolStripItem kind clicked in this drop-down
    ''' leaves the flag as it was.
    ''' </summary>
    Private Sub tsmiMainFuncs_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsmiMainFuncs.DropDownItemClicked
        If TypeOf e.ClickedItem Is ToolStripMenuItem Then
            isTsmiMainFuncUsed = True
        End If
    End Sub
    Private Sub tsmiRecentlyUsed_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
    Handles tsmiPara.DropDownItemClicked, _
            tsmiFields.DropDownItemClicked, _
            tsmiFig.DropDownItemClicked, _
            tsmiFrequentlyUsed.DropDownItemClicked, _
            tsmiRefs.DropDownItemClicked, _
            tsmiContents.DropDownItemClicked, _
            tsmiTab.DropDownItemClicked, _
            tsmiStyleManage.DropDownItemClicked
        ' Shared by eight submenus. A click on a leaf ToolStripMenuItem, one with no drop-down of
        ' its own, clears isTsmiMainFuncUsed. Clicks on group headers of another item type, or on
        ' items that open a further submenu, leave the flag unchanged.
        Dim menuItem = DirectCast(e.ClickedItem, ToolStripItem)
        '对浮动工具栏执行录制宏，则第一行不会读取到被点击项
        If TypeOf menuItem Is ToolStripMenuItem Then  '菜单项不是分组标题
            Dim ctstr As ToolStripMenuItem = DirectCast(menuItem, ToolStripMenuItem)
            If Not ctstr.HasDropDownItems Then '无二级弹出的菜单项
                '与该分段的同一项执行前的调用进行区分
                isTsmiMainFuncUsed = False
            End If
        End If
    End Sub
    Private Sub cmsFunctions_VisibleChanged(sender As Object, e As EventArgs)
    End Sub
#End Region

#Region "tsmiPara"
    Private Sub tsmiChapNumStyleChinese_Click(sender As Object, _
                                              e As EventArgs) Handles tsmiChapNumStyleChinese.Click
        ' The clicked item is checked and pushed to the recent and frequent lists before the work
        ' starts. preTad and postTad bracket the operation, and the tag passed to preTad names it.
        ' wpsVersion selects the WPS or the Word implementation.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        preTad("TAD_ChapNumStyleChinese")
        If wpsVersion Then
            ChapNumStyleChineseWPS()
        Else
            ChapNumStyleChineseWord()
        End If
        postTad(True)
    End Sub
    Private Sub tsmiChapNumStyleArabic_Click(sender As Object, _
                                              e As EventArgs) Handles tsmiChapNumStyleArabic.Click
        ' Same sequence as the Chinese numbering handler, but with the Arabic numbering routines.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        preTad("TAD_ChapNumStyleArabic")
        If wpsVersion Then
            ChapNumStyleArabicWPS()
        Else
            ChapNumStyleArabicWord()
        End If
        postTad(True)
    End Sub
    Private Sub tsmiChapNumStartAtOne_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
        Handles tsmiChapNumStartAtOne.Click
        ' Unlike the numbering-style handlers, there is no wpsVersion branch here: the same
        ' routine runs whichever host is in use.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        preTad("TAD_ChapNumStartAtOne")
        MakeMLLheading1StartAtOne()
        postTad(True)
    End Sub
    Private Sub tsmiChapNumContiPrev_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
        Handles tsmiChapNumContiPrev.Click
        ' Counterpart of the start-at-one handler; it calls the continue-previous routine under
        ' its own tag.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        preTad("TAD_ChapNumContiPrev")
        MakeMLLheading1ContinuePrevious()
        postTad(True)
    End Sub
    Private Sub tsmiConvertAutoNum2Text_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
        Handles tsmiConvertAutoNum2Text.Click
        ' Same bracketing as the other items, with ConvertAutoNum2Text as the operation.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_ConvertAutoNum2Text")
        ConvertAutoNum2Text()
        postTad(True)
    End Sub
#End Region

#Region "tsmiFields"
    Private Sub tsmiSelectTextNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmiSelectTextNum.Click
        ' This handler and the next two differ only in the preTad tag and in the operation run
        ' between preTad and postTad.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_SelectTextNum")
        SelectTextNum()
        postTad(True)
    End Sub
    Private Sub tsmiSelectTextNumPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmiSelectTextNumPara.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_SelectTextNumPara")
        SelectTextNumPara()
        postTad(True)
    End Sub
    Private Sub tsmiClearTextNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmiClearTextNum.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        preTad("TAD_ClearTextNum")
        ClearTextNum()
        postTad(True)
    End Sub

#End Region

#Region "tsmiContents"

#End Region

#Region "tsmiFig"
#End Region

#Region "tsmiTab"
#End Region

#Region "tsmiStyles"
#End Region

#Region "tsmiRefs"
    Private Sub tsmiInsertCircledNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tsmiInsertCircledNum.Click
        ' Unlike the other handlers, this one calls neither preTad nor postTad itself. It picks a
        ' wrapper on TAD.mf according to the shape of the selection.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        '插入编号
        With TAD.mf
            Dim num As Integer
            Dim superScript As Boolean
            Dim noNum As Boolean
            Dim seqField As Boolean
            Dim seqName As String
            With .CircleNum
                ' The settings are copied into locals first, so every branch uses the values from
                ' before any increment.
                num = .num
                superScript = .superScript
                noNum = .noNum
                seqField = .seqField
                seqName = .seqName
            End With
            ' Select Case True takes the first case that is true, so a multi-paragraph selection
            ' wins over a collapsed cursor, and any other selection falls to Case Else. The
            ' multi-paragraph and Else branches pass no sequence-field arguments, and the Else
            ' branch always passes True as its third argument.
            Select Case True
                Case .IsMultiParasSelected() '多段落选择都执行批量插入（去除编号、平铺域、压缩编排）可用
                    .BatchInsertCircledNumWrapper(num, superScript, noNum)
                    Exit Select
                Case .IsSelCollapsed '光标折叠插入（去除编号、平铺域、压缩编排）可用
                    .InsertCircledNumWrapper(num, superScript, noNum, seqField, seqName)
                    With TAD.mf.CircleNum '确定插入之后才更新编号
                        ' The number advances only after a collapsed-cursor insertion and only
                        ' when auto-increment is on. The < 999 test caps it, so 998 becomes 999
                        ' and then stays there.
                        If .autoIncre AndAlso .num < 999 Then .num += 1
                    End With
                    Exit Select
                Case Else '选择区域插入（去除编号不可用、平铺域不可用、压缩编排可用）均不可用
                    .InsertCircleWithSelWrapper(num, superScript, True)
            End Select
        End With
    End Sub
    Private Sub tsmiInsertFootnote2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tsmiInsertFootnote2.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        ' Inserts a footnote with the current number from CircleNum, then advances it under the
        ' same auto-increment rule and 999 cap.
        With CircleNum
            CommitInsertFootNote2(.num)
            If .autoIncre AndAlso .num < 999 Then .num += 1
        End With
    End Sub
    Private Sub tsmiInsertEndnote2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiInsertEndnote2.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        ' Same as the footnote handler, but it inserts an endnote.
        With CircleNum
            CommitInsertEndNote(.num)
            If .autoIncre AndAlso .num < 999 Then .num += 1
        End With
    End Sub
#End Region

#Region "Others"
    ''' <summary>
    ''' wpsVersion decides whether the add-in hook is toggled for WPS or for Word. The second ribbon
    ''' menu item below runs the identical branch.
    ''' </summary>
    Private Sub tsmiAddInWordRibbon_Click(sender As Object, e As EventArgs) Handles tsmiAddInWordRibbon.Click
        If wpsVersion Then
            ToggleAddinHook2Wps()
        Else
            ToggleAddinHook2Word()
        End If
    End Sub
    '安装、卸载WORD中的工具栏（一级菜单中，移到其他或注释，则二级菜单清空）
    Private Sub tsmiAddInWordRibbon2_Click(sender As Object, e As EventArgs) _
        Handles tsmiAddInWordRibbon2.Click
        If wpsVersion Then
            ToggleAddinHook2Wps()
        Else
            ToggleAddinHook2Word()
        End If
    End Sub
    ''' <summary>
    ''' Compares dot-separated versions part by part as integers, treating missing parts of the
    ''' shorter one as 0. The first differing part decides, and equal versions give False. Example:
    ''' "2.10" against "2.9" compares 2 with 2, then 10 with 9, so the result is True; "1.2" against
    ''' "1.2.0" gives False.
    ''' </summary>
    Private Shared Function IsVersionNewer(ByVal newer As String, ByVal older As String) As Boolean
        Dim a() As String = newer.Split("."c)
        Dim b() As String = older.Split("."c)
        For i As Integer = 0 To Math.Max(a.Length, b.Length) - 1
            Dim x As Integer = 0
            Dim y As Integer = 0
            ' A part that is not an integer counts as 0, because TryParse writes 0 on failure.
            If i < a.Length Then Integer.TryParse(a(i), x)
            If i < b.Length Then Integer.TryParse(b(i), y)
            If x <> y Then Return x > y
        Next
        Return False
    End Function
    '检查更新
    Private Sub tsmiCheckUpdate_Click(sender As Object, e As EventArgs) _
            Handles tsmiCheckUpdate.Click
        ' An empty string from GetNewestVersion is treated as nothing newer being available.
        Dim ctstr As String = GetNewestVersion()
        If ctstr = "" Then
            TadShowMsg(My.Resources.TadStrings.msgVersionAlreadyNewest, My.Resources.TadStrings.msgPrompt, _
                       MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        Else
            Dim ctstr1 As String = GetProdVer()
            ' A numeric comparison of the dot-separated version parts decides whether to offer the
            ' update.
            If IsVersionNewer(ctstr, ctstr1) Then
                If TadShowMsg(My.Resources.TadStrings.msgVersionCurrent + ctstr1 + vbCrLf + _
                           My.Resources.TadStrings.msgVersionNewest + ctstr + vbCrLf + vbCrLf + _
                           My.Resources.TadStrings.msgVersionIfUpdateOrNot, My.Resources.TadStrings.msgConfirm, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Information, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' On Yes, DeleteUpdater2 runs before the download form is created and shown.
                    ' msgShowing stays True for as long as the dialog call lasts.
                    DeleteUpdater2()
                    Dim updf As New UpdaterDownloadForm(ctstr)
                    msgShowing = True
                    TadShowDialog(updf, Me, True)
                    msgShowing = False
                End If
            Else
                TadShowMsg(My.Resources.TadStrings.msgVersionAlreadyNewest, My.Resources.TadStrings.msgInfo, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            End If
        End If
    End Sub
    Private Sub tsmiReleaseNote_Click(sender As Object, e As EventArgs) _
            Handles tsmiReleaseNote.Click
        Dim ctstr As String = Application.ProductVersion
        If ctstr.EndsWith(".0") Then ctstr = ctstr.Substring(0, ctstr.Length - 2)
        If enVersion Then
            System.Diagnostics.Process.Start(urlHome & "/prod_tad/en/release_notes/release_notes_" & ctstr & ".html")
        Else
            System.Diagnostics.Process.Start(urlHome & "/prod_tad/ch/release_notes/release_notes_" & ctstr & ".html")
        End If
    End Sub
#End Region

#Region "Handle Process Exited"
    'VSTO插件安装程序退出
    Private Sub Process4InstallVsto_Exited(sender As Object, e As System.EventArgs)
        ' Process exit events can be raised off the UI thread. SetCulture is therefore called
        ' before any resource string is read, and the cross-thread check is switched off only
        ' while the message is shown.
        SetCulture()
        Form.CheckForIllegalCrossThreadCalls = False
        ' Success is judged from the registry after the installer exits, not from its exit code.
        ' On failure, answering Yes opens a help page in the browser.
        If CheckRegistry4WordAddInTAD() Then
            TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallSuccessWord, My.Resources.TadStrings.msgInfoWord, _
                       MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Else
            If TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallFail, My.Resources.TadStrings.msgInfoWord, _
                          MessageBoxButtons.YesNo, MessageBoxIcon.Information, Me) _
                = Windows.Forms.DialogResult.Yes Then
                '离线安装VSTO
                Process.Start("https://zhuanlan.zhihu.com/p/506003957")
            End If
        End If
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
    'VSTO插件卸载程序退出
    Private Sub Process4UninstallVsto_Exited(sender As Object, e As System.EventArgs)
        SetCulture()
        Form.CheckForIllegalCrossThreadCalls = False
        ' The check is inverted for uninstall: if the registry entry is still present, the
        ' uninstall failed.
        If CheckRegistry4WordAddInTAD() Then
            TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallFailWord, My.Resources.TadStrings.msgInfoWord, _
                       MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Else
            TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallSuccessWord, My.Resources.TadStrings.msgInfoWord, _
                       MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        End If
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
    Private Sub Process4RegisterDllWPS_Exited(sender As Object, e As System.EventArgs)
        ' The register and unregister handlers for WPS and Word show a fixed message without any
        ' check. Each follows the same culture and cross-thread sequence.
        SetCulture()
        Form.CheckForIllegalCrossThreadCalls = False
        TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallSuccessWPS, My.Resources.TadStrings.msgInfoWPS, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
    Private Sub Process4RegisterDllWord_Exited(sender As Object, e As System.EventArgs)
        SetCulture()
        Form.CheckForIllegalCrossThreadCalls = False
        TadShowMsg(My.Resources.TadStrings.msgVstoAddinInstallSuccessWord, My.Resources.TadStrings.msgInfoWord, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
    Private Sub Process4UnregisterDllWPS_Exited(sender As Object, e As System.EventArgs)
        SetCulture()
        Form.CheckForIllegalCrossThreadCalls = False
        TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallSuccessWPS, My.Resources.TadStrings.msgInfoWPS, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
    Private Sub Process4UnregisterDllWord_Exited(sender As Object, e As System.EventArgs)
        SetCulture()
        Form.CheckForIllegalCrossThreadCalls = False
        TadShowMsg(My.Resources.TadStrings.msgVstoAddinUninstallSuccessWord, My.Resources.TadStrings.msgInfoWord, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
    'VStor下载程序调用退出
    Private Sub Process4RunVstorInst_Exited(sender As Object, e As System.EventArgs)
        ' Marks the runtime installer as finished on vdForm (installing False, installed True) and
        ' lets it complete. It then re-enables the cancel button and relabels it as a confirm
        ' button in the current language.
        SetCulture()
        Form.CheckForIllegalCrossThreadCalls = False
        With vdForm
            .vstorInstalling = False
            .vstorInstalled = True
            .CompleteVstorInst()
            .btnCancel.Enabled = True
            '这时再设置中英文
            If enVersion Then
                .btnCancel.Text = "OK"
            Else
                .btnCancel.Text = "确定"
            End If
        End With
        Form.CheckForIllegalCrossThreadCalls = True
    End Sub
#End Region

#Region "tsmiCnki"
    '基础检测
    Private Sub tsmiPaperTime_Click(sender As Object, e As EventArgs) _
        Handles tsmiPaperTime.Click
        ' Each item in this region checks itself and then opens a fixed web page in the default
        ' browser. None of these items is recorded in the recent or frequent lists.
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/pt.html")
    End Sub
    '文字复制比
    Private Sub tsmiPaperFree_Click(sender As Object, e As EventArgs) _
        Handles tsmiPaperFree.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/pf.html")
    End Sub
    '学术指南及高校科技查重热点
    Private Sub tsmiPaperPass_Click(sender As Object, e As EventArgs) _
        Handles tsmiPaperPass.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/pp.html")
    End Sub

    ' ×技术标准查重
    Private Sub tsmiCnki1_Click(sender As Object, e As EventArgs) _
        Handles tsmiCnki1.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/cnkitmlc.html")
    End Sub
    ' ×学术论文查重
    Private Sub tsmiCnki2_Click(sender As Object, e As EventArgs) _
        Handles tsmiCnki2.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/cnkipmlc.html")
    End Sub
    ' ×学位论文查重
    Private Sub tsmiCnki3_Click(sender As Object, e As EventArgs) _
        Handles tsmiCnki3.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/cnkiamlc.html")
    End Sub
    ' ◆硕士论文检测
    Private Sub tsmiCnki4_Click(sender As Object, e As EventArgs) _
        Handles tsmiCnki4.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/cnkidfj.html")
    End Sub
    ' ◆职称论文查重
    Private Sub tsmiCnki5_Click(sender As Object, e As EventArgs) _
        Handles tsmiCnki5.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/cnkiprof.html")
    End Sub

    Private Sub tsmiVip1_Click(sender As Object, e As EventArgs) _
        Handles tsmiVip1.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/vipdxs.html")
    End Sub
    Private Sub tsmiVip2_Click(sender As Object, e As EventArgs) _
        Handles tsmiVip2.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/check/vipyjs.html")
    End Sub
    '规则修改
    Private Sub tsmiModiCnki_Click(sender As Object, e As EventArgs) _
        Handles tsmiModiCnki.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("https://www.papertime.com.cn/quatevia/help/cnki.html")
    End Sub
#End Region

End Class
