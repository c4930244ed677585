' Lists the bookmarks of the active Word or WPS document and lets the user search, filter, sort,
' copy, jump to and re-place them. RefreshBmList reads the names from the document into bmList.
' RefreshBmNames and RefreshBmNamesSearched then build the visible list through LoadBmNames, which
' applies the hidden-name, unreferenced and sort settings kept in form fields. The search box
' narrows bmList into bmListSearched, but the checkbox and sort handlers rebuild from the full
' bmList. Load must run InitVars before InitCtrls, because the first refresh needs wdObj and both
' lists to exist.
Option Explicit On

Imports System.ComponentModel
Imports Microsoft.Office.Interop

Public Class BookMarkForm

    ''' <summary>
    ''' Assigned in InitVars, so it is Nothing until Load runs and no list method may be called
    ''' before then.
    ''' </summary>
    Private wdObj As Word.Application
    ''' <summary>
    ''' Every bookmark name, hidden ones included, as of the last RefreshBmList; the derived lists
    ''' go stale until it is read again.
    ''' </summary>
    Private bmList As List(Of String)
    ''' <summary>
    ''' Subset of bmList that matches the search box text, rebuilt by FillBmListSearched on each
    ''' search.
    ''' </summary>
    Private bmListSearched As List(Of String)
    ''' <summary>
    ''' Selected item count from the last selection change; only a count of 1 enables the
    ''' single-item buttons.
    ''' </summary>
    Private selCnt As Integer
    Private selIdx As Integer
    ''' <summary>
    ''' Number of names now in the list box, mirrored in lblBmCount.
    ''' </summary>
    Private itmCnt As Integer
    ''' <summary>
    ''' Starts True, so names beginning with "_" are listed until the user unchecks the box.
    ''' </summary>
    Private showHidden As Boolean = True
    Private filterUnrefed As Boolean
    Private sortByName As Boolean
    ''' <summary>
    ''' Records whether PreFilterUnrefed switched field codes on, so PostFilterUnrefed turns them
    ''' off only in that case and keeps the user's own view setting.
    ''' </summary>
    Private bToggleBack As Boolean

    ''' <summary>
    ''' Searches the cached bmList without reading the document again; buttons are disabled first
    ''' because clearing the list box drops the selection.
    ''' </summary>
    Private Sub RefreshBmNamesSearched()
        DisableButtons()

        FillBmListSearched()
        LoadBmNames(True)
        UpdateBmCount()
    End Sub

    ''' <summary>
    ''' With False it reuses bmList and only re-applies the display settings; True re-reads the
    ''' document first, which also discards any search narrowing.
    ''' </summary>
    Private Sub RefreshBmNames(Optional ByVal bRefreshBmList As Boolean = False)

        DisableButtons()

        If bRefreshBmList Then
            RefreshBmList()
        End If

        LoadBmNames(False)
        UpdateBmCount()

    End Sub

    Private Sub DisableButtons()
        btnGoto.Enabled = False
        btnGotoPrev.Enabled = False
        btnGotoNext.Enabled = False
        btnGotoRefCR.Enabled = False
        btnDelete.Enabled = False
        btnUpdate.Enabled = False
    End Sub

    ''' <summary>
    ''' Goto and Delete accept any number of selected items; the other four buttons are set by the
    ''' selection handler according to the count.
    ''' </summary>
    Private Sub EnableButtons()
        btnGoto.Enabled = True
        btnDelete.Enabled = True
    End Sub

    Private Sub FillBmListSearched()
        bmListSearched.Clear()
        Dim bm As String
        ' An empty pattern matches every name, because IndexOf with an empty string returns 0;
        ' with pattern "FIG", "fig1" and "Fig2" match but "_Ref3" does not.
        Dim pattern As String = cboSearch.Text.Trim

        For Each bm In bmList
            If bm.IndexOf(pattern, StringComparison.OrdinalIgnoreCase) <> -1 Then
                bmListSearched.Add(bm)
            End If
        Next

    End Sub

    Private Sub RefreshBmList()
        bmList.Clear()
        Dim bm As Word.Bookmark
        Dim bms As Word.Bookmarks = wdObj.ActiveDocument.Content.Bookmarks
        ' Hidden bookmarks are enumerated only while ShowHidden is True, so it is switched on just
        ' for the loop and switched off afterwards.
        bms.ShowHidden = True
        For Each bm In bms
            bmList.Add(bm.Name)
        Next
        bms.ShowHidden = False
    End Sub

    Private Function FilterBmList2Unrefed(ByVal bmListFiltered As List(Of String)) As List(Of String)
        Dim bmListUnrefed As New List(Of String)
        For Each bm As String In bmListFiltered
            If IsBmRefed(bm) Then
                Continue For
            Else
                bmListUnrefed.Add(bm)
            End If
        Next
        Return bmListUnrefed
    End Function

    ''' <summary>
    ''' Shows field codes so that a Find over the content can match a bookmark name inside field
    ''' code text, and suspends screen updating while the view changes.
    ''' </summary>
    Private Sub PreFilterUnrefed()
        bToggleBack = False
        '屏蔽屏幕刷新
        wdObj.ScreenUpdating = False
        With wdObj.ActiveWindow.View
            If .ShowFieldCodes = False Then
                .ShowFieldCodes = True
                bToggleBack = True
            End If
        End With
    End Sub

    Private Sub PostFilterUnrefed()
        If bToggleBack Then
            With wdObj.ActiveWindow.View
                .ShowFieldCodes = False
            End With
        End If
        wdObj.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Runs a plain-text Find for the name over the whole content, without wildcards and stopping
    ''' at the end, and returns True on the first match.
    ''' </summary>
    Public Function IsBmRefed(ByRef bmName As String) As Boolean

        With wdObj.ActiveDocument.Content.Find
            .ClearFormatting()
            .Text = bmName
            .MatchByte = True
            .MatchWildcards = False
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            Return .Execute()
        End With
    End Function

    ''' <summary>
    ''' Order matters: the hidden filter, then the unreferenced filter, then sorting; the list box
    ''' is cleared only after filtering, so an empty result leaves it empty.
    ''' </summary>
    Private Sub LoadBmNames(Optional ByVal bSearched As Object = False)

        Dim bmNamesP As List(Of String)

        If showHidden Then
            If bSearched Then
                bmNamesP = New List(Of String)(bmListSearched)
            Else
                bmNamesP = New List(Of String)(bmList)
            End If
        Else
            If bSearched Then
                ' A name counts as hidden when it starts with "_", so with showHidden off "_Ref3"
                ' is dropped and "Fig2" is kept.
                bmNamesP = bmListSearched.Where(Function(x) x.StartsWith("_") = False).ToList
            Else
                bmNamesP = bmList.Where(Function(x) x.StartsWith("_") = False).ToList
            End If
        End If

        If filterUnrefed Then
            PreFilterUnrefed()
            ' Runs one Find per name, so it is bracketed by Pre and PostFilterUnrefed to restore
            ' the view and screen updating afterwards.
            bmNamesP = bmNamesP.Where(Function(x) IsBmRefed(x) = False).ToList
            PostFilterUnrefed()
        End If

        lboBmNames.Items.Clear()

        ' Count is converted to Boolean here, so zero names skips filling.
        If bmNamesP.Count Then
            Dim bmNames As List(Of String)
            If sortByName Then
                ' Sorts with the default string comparer, which is culture-sensitive rather than
                ' ordinal.
                bmNames = bmNamesP.OrderBy(Function(x) x).ToList
            Else
                If mf.wpsVersion Then '筛出已失效的用于排序的WPS书签
                    ' Names for which CheckBmExist returns False are removed before their Start
                    ' position is read.
                    bmNamesP = bmNamesP.Where(Function(x) mf.CheckBmExist(x)).ToList
                    ' Orders by document position and treats a negative Start as 0; starts 120, -1
                    ' and 40 give keys 120, 0 and 40, so the second name comes first and the first
                    ' name last.
                    bmNames = bmNamesP.OrderBy(Function(x) CInt(If(wdObj.ActiveDocument.Bookmarks(x).Start < 0, 0, wdObj.ActiveDocument.Bookmarks(x).Start))).ToList
                Else
                    ' Keeps the order in which RefreshBmList enumerated the names.
                    bmNames = bmNamesP.ToList
                End If
            End If
            lboBmNames.Items.AddRange(bmNames.ToArray)
        End If

    End Sub

    Private Sub UpdateBmCount()
        itmCnt = lboBmNames.Items.Count
        lblBmCount.Text = itmCnt.ToString
    End Sub

    Private Sub SetTooltips4Ctrls()
        'TooTips Control properties settings
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 1000
        ToolTip1.ReshowDelay = 500
        ToolTip1.ShowAlways = True

        'Setting tooltips for ctrls one by one
        ToolTip1.SetToolTip(btnRefresh, My.Resources.TadStrings.tttBmFormBtnRefresh)
        ToolTip1.SetToolTip(btnGoto, My.Resources.TadStrings.tttBmFormBtnGoto)
        ToolTip1.SetToolTip(btnDelete, My.Resources.TadStrings.tttBmFormBtnDelete)
        ToolTip1.SetToolTip(btnUpdate, My.Resources.TadStrings.tttBmFormBtnUpdate)
        ToolTip1.SetToolTip(cboSearch, My.Resources.TadStrings.tttBmFormCboSearch)
        ToolTip1.SetToolTip(chkShowHidden, My.Resources.TadStrings.tttShowHidden)
        ToolTip1.SetToolTip(chkFilterUnrefed, My.Resources.TadStrings.tttFilterUnrefed)

    End Sub

    Private Sub InitVars()
        '初始化窗体级变量
        wdObj = mf.wdObj
        bmList = New List(Of String)
        bmListSearched = New List(Of String)
    End Sub

    ''' <summary>
    ''' Setting the check box and radio buttons can fire their handlers, which then load from the
    ''' still-empty bmList; RefreshBmNames(True) afterwards reads the document for real.
    ''' </summary>
    Private Sub InitCtrls()
        If showHidden Then
            chkShowHidden.Checked = True
        End If

        If sortByName Then
            rdoSortByName.Checked = True
        Else
            rdoSortByLocation.Checked = True
        End If

        RefreshBmNames(True)

        SetTooltips4Ctrls()
    End Sub

    ''' <summary>
    ''' If created4mRibbon is set, the form disposes itself and clears bmForm; otherwise it may
    ''' restore the drawer's visibility and reactivates wdObj when it is set.
    ''' </summary>
    Private Sub BookMarkForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        With mf
            If .created4mRibbon Then '命令方式唤起时，仅需释放资源
                Me.Dispose()
                .bmForm = Nothing
            Else
                If .isDrawerHide4mOtherForm AndAlso .IsDrawerShowHideSwitchAllowed(Me) Then
                    .isDrawerHide4mOtherForm = False
                    .DrawerShowHideSwitch(.isDrawerGuiVisible)
                End If
                If Not IsNothing(.wdObj) Then
                    .ActivateWdObj(.wdObj)
                End If
            End If
        End With
    End Sub

    Private Sub BookMarkForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.Resources.AppIcon

        ' Anchors the form to the bottom-left of the working area; a working height of 1040 and a
        ' form height of 400 give y = 640.
        Me.Location = New Point(0, My.Computer.Screen.WorkingArea.Height - Me.Height)

        Me.BackColor = Color.FromArgb(mf.FormColor)

        Me.TopMost = True

        ' Appends the WPS or Word suffix to the title text set in the designer.
        Me.Text &= IIf(mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)

        InitVars()
        InitCtrls()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub chkShowHidden_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowHidden.CheckedChanged
        Dim chkShowHidden As CheckBox = CType(sender, CheckBox)

        If chkShowHidden.Checked Then
            showHidden = True
        Else
            showHidden = False
        End If

        ' Rebuilds from the full bmList, so any text in the search box is not applied here.
        RefreshBmNames(False)

    End Sub

    Private Sub chkFilterUnrefed_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterUnrefed.CheckedChanged
        Dim chkFilterUnrefed As CheckBox = CType(sender, CheckBox)

        If chkFilterUnrefed.Checked Then
            Me.filterUnrefed = True
        Else
            Me.filterUnrefed = False
        End If

        ' The wait cursor covers the per-name Find searches run when the filter is on.
        Cursor.Current = Cursors.WaitCursor
        RefreshBmNames(False)
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub rdoSortByName_CheckedChanged(sender As Object, e As EventArgs) Handles rdoSortByName.CheckedChanged
        Dim rdoSortByName As RadioButton = CType(sender, RadioButton)

        If rdoSortByName.Checked Then
            sortByName = True
        Else
            sortByName = False
        End If

        RefreshBmNames(False)

    End Sub

    ''' <summary>
    ''' Without a selection every action button is disabled; Prev, Next, RefCR and Update need
    ''' exactly one selected name.
    ''' </summary>
    Private Sub lboBmNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lboBmNames.SelectedIndexChanged
        Dim selIdx As Integer = lboBmNames.SelectedIndex
        If selIdx = -1 Then
            DisableButtons()
        Else
            ' Resets the field, not the local selIdx declared above, which shadows it.
            Me.selIdx = 0
            selCnt = lboBmNames.SelectedItems.Count

            EnableButtons()

            If selCnt = 1 Then
                btnUpdate.Enabled = True
                btnGotoPrev.Enabled = True
                btnGotoNext.Enabled = True
                btnGotoRefCR.Enabled = True
            Else
                btnUpdate.Enabled = False
                btnGotoPrev.Enabled = False
                btnGotoNext.Enabled = False
                btnGotoRefCR.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' The only button that re-reads the document's bookmarks after edits made in it.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshBmNames(True)
    End Sub

    ''' <summary>
    ''' Checks that the bookmark exists first and reports the missing name instead of acting on it.
    ''' </summary>
    Private Sub btnGotoRefCR_Click(sender As Object, e As EventArgs) Handles btnGotoRefCR.Click
        Dim bookMark As String
        Dim objValue As Object = lboBmNames.SelectedItem
        bookMark = objValue.ToString

        If Not mf.CheckBmExist(bookMark) Then
            Dim strTitle As Object = IIf(mf.wpsVersion, _
                                         My.Resources.TadStrings.msgBookmarkNotExistWPS, _
                                         My.Resources.TadStrings.msgBookmarkNotExistWord) & vbCrLf & vbCrLf & bookMark
            Dim strPrompt As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(strTitle, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Return
        End If

        ' The inner Finally runs the matching post step even when ReturnRefCRLocBookmark throws;
        ' the outer Catch then shows the error, and the cursor is reset in every case.
        Try
            Cursor.Current = Cursors.WaitCursor
            With mf
                If .created4mRibbon Then
                    .AddinPreTadNoUndo()
                    Try
                        .ReturnRefCRLocBookmark(bookMark)
                    Finally
                        .AddinPostTadNoUndo(False)
                    End Try
                Else
                    .preTadNoUndo()
                    Try
                        .ReturnRefCRLocBookmark(bookMark)
                    Finally
                        .postTadNoUndo(True)
                    End Try
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds a bookmark under the selected name at the current selection, which moves an existing
    ''' bookmark of that name there.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Dim bookMark As String
        Dim objValue As Object = lboBmNames.SelectedItem
        bookMark = objValue.ToString

        Dim strPrompt As String = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        Dim rng As Word.Range

        With mf
            .preTad("TAD_UpdateBookmark")
            Try
                rng = .wdObj.Selection.Range
                ' "_RefsEndLoc" is placed only when the selection's style local name equals
                ' snNormal or snNormalUser; otherwise a wrong-style message is shown and nothing
                ' changes.
                If bookMark = "_RefsEndLoc" Then
                    Dim normalChn As String = .snNormal
                    Dim normalEng As String = .snNormalUser
                    Dim stl As Word.Style = rng.Style
                    If stl.NameLocal.Equals(normalChn) OrElse _
                        stl.NameLocal.Equals(normalEng) Then
                        .wdObj.ActiveDocument.Bookmarks.Add(bookMark, rng)
                    Else
                        .TadShowMsg(My.Resources.TadStrings.msgWrongStyle4RefsEndLoc, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                    End If
                Else
                    .wdObj.ActiveDocument.Bookmarks.Add(bookMark, .wdObj.Selection.Range)
                End If
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                ' Runs whether or not the add failed, so preTad is always paired with postTad
                ' before focus returns to the document.
                .postTad(False)
                .ActivateWdObj(wdObj)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies the selected names to the clipboard one per line, skipping names for which
    ''' CheckBmExist returns False.
    ''' </summary>
    Private Sub tsmiCopy3_Click(sender As Object, e As EventArgs) Handles tsmiCopy3.Click
        Dim bookmark As String
        Dim text2CB As String = ""
        Dim doc2CB As Word.Document = wdObj.ActiveDocument
        Dim selCnt As Integer = lboBmNames.SelectedItems.Count

        Dim idx As Integer = 0
        For Each objValue In lboBmNames.SelectedItems
            bookmark = objValue.ToString
            If Not mf.CheckBmExist(bookmark) Then
                Continue For
            End If
            Dim strText2CB As String = bookmark
            ' Only the item at index selCnt - 1 gets no line break after it.
            If idx = selCnt - 1 Then
                text2CB &= strText2CB
            Else
                text2CB &= strText2CB & vbCrLf
            End If
            idx += 1
        Next

        Try
            Clipboard.Clear()
            Clipboard.SetText(text2CB)
            Dim strPrompt As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(My.Resources.TadStrings.msgCopyBMs3, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the selected-names copy, but over every name shown in the list box.
    ''' </summary>
    Private Sub tsmiCopyAll3_Click(sender As Object, e As EventArgs) Handles tsmiCopyAll3.Click
        Dim bookmark As String
        Dim text2CB As String = ""
        Dim doc2CB As Word.Document = wdObj.ActiveDocument
        Dim cnt As Integer = lboBmNames.Items.Count

        Dim idx As Integer = 0
        For Each objValue In lboBmNames.Items
            bookmark = objValue.ToString
            If Not mf.CheckBmExist(bookmark) Then
                Continue For
            End If
            Dim strText2CB As String = bookmark
            If idx = cnt - 1 Then
                text2CB &= strText2CB
            Else
                text2CB &= strText2CB & vbCrLf
            End If
            idx += 1
        Next

        Try
            Clipboard.Clear()
            Clipboard.SetText(text2CB)
            Dim strPrompt As Object = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            mf.TadShowMsg(My.Resources.TadStrings.msgCopyBMsAll3, strPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Choosing a dropdown entry starts the search at once, the same as pressing Enter.
    ''' </summary>
    Private Sub cboSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSearch.SelectedIndexChanged
        RefreshBmNamesSearched()
    End Sub

    Private Sub cboSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboSearch.KeyPress
        ' Keys.Enter is 13, so this compares the typed character with a carriage return.
        If e.KeyChar.Equals(ChrW(Keys.Enter)) Then
            RefreshBmNamesSearched()
        End If
    End Sub

    ''' <summary>
    ''' The copy items need at least one shown name, or one selected name, before they are enabled.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim bmCnt As Integer = lboBmNames.Items.Count
        Dim selCnt As Integer = lboBmNames.SelectedItems.Count

        If bmCnt = 0 Then
            tsmiCopyAll.Enabled = False
            tsmiCopyAll2.Enabled = False
        Else
            tsmiCopyAll.Enabled = True
            tsmiCopyAll2.Enabled = True
        End If

        If selCnt = 0 Then
            tsmiCopy.Enabled = False
            tsmiCopy2.Enabled = False
        Else
            tsmiCopy.Enabled = True
            tsmiCopy2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each SetSelected call can raise the selection handler, which re-evaluates the buttons for
    ''' the growing count.
    ''' </summary>
    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        Dim bmCnt As Integer = lboBmNames.Items.Count

        If bmCnt > 0 Then
            For idx As Integer = 0 To bmCnt - 1
                lboBmNames.SetSelected(idx, True)
            Next
        End If
    End Sub

    Public Sub New()

        ' The UI culture is set before InitializeComponent so that localized resources load in the
        ' chosen language.
        If MainForm.enVersion Then
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-US")
        Else
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("zh-CN")
        End If

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

End Class
