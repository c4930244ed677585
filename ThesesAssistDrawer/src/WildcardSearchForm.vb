Imports ThesesAssistDrawer.My.Resources

''' <summary>
''' Modeless wildcard search: finds the pattern with Word's wildcards in the selection (or the whole
''' document), adjusts each match and runs the chosen batch step through mf.BatSelByWildcardWord/Wps,
''' which report back through UpdateSearchStatus and UpdateCtrls.
''' </summary>
Public Class WildcardSearchForm

    ''' <summary>
    ''' The title suffix and tooltip follow mf.wpsVersion. The combo defaults set here become the
    ''' flags btnSearch passes; for example, placeholder side index 1 makes that argument True.
    ''' UpdateCtrls runs last so enabled states match these defaults.
    ''' </summary>
    Private Sub WildcardSearchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text &= IIf(mf.wpsVersion, TadStrings.Ver4WPS, TadStrings.Ver4Word)
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(mf.FormColor)
        ' The form is modeless, so TopMost keeps it above the document while the user works there.
        Me.TopMost = True
        Me.CenterToScreen()
        txtSrchTxt.Text = mf.wsFormDefaultSrchTxt
        cboParaAlign.SelectedIndex = 0
        cboOutlineLvl.SelectedIndex = 0
        cboExpand.SelectedIndex = 0
        cboCollapse.SelectedIndex = 0
        cboPlaceHolderSide.SelectedIndex = 1
        cboBatch.SelectedIndex = 0
        chkKeepPrevSearch.Checked = mf.bKeepPrevSearch
        ToolTip1.SetToolTip(txtSrchTxt, IIf(mf.wpsVersion, TadStrings.tttWildcardSearchWPS, TadStrings.tttWildcardSearchWord))
        UpdateCtrls()
    End Sub

    Private Sub WildcardSearchForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The clipboard may have changed while another window had focus, so the label and control
        ' states are recomputed on every activation.
        UpdateCtrls()
    End Sub

    ''' <summary>
    ''' Shows what the clipboard holds for the batch steps: the "text Tab bookmark" lines that
    ''' cross-references take, or nothing, in which case pasting deletes the matches.
    ''' </summary>
    Friend Sub UpdateCtrls()
        ' This counts distinct text keys. Repeated texts collapse because AddTabLines overwrites
        ' earlier entries.
        Dim n As Integer = ReadCBList().Count
        ' Shared through mf: UpdateSearchStatus reads it to name the clipboard step as deleting
        ' (empty clipboard) or pasting.
        mf.bCBempty = Not CBHasData()
        lblCB.Text = IIf(n > 0, "剪贴板：" & n & " 个书签", IIf(mf.bCBempty, "剪贴板：空", "剪贴板：有内容"))
        ' Only batch 1 reads txtData and only batch 3 uses the reference-number option, matching
        ' how btnSearch_Click prepares its inputs.
        txtData.Enabled = (cboBatch.SelectedIndex = 1)
        chkRefNum.Enabled = (cboBatch.SelectedIndex = 3)
        txtPlaceHolder.Enabled = chkAddPlaceHolder.Checked
        cboPlaceHolderSide.Enabled = chkAddPlaceHolder.Checked
        txtBmPrefix.Enabled = chkAddBm.Checked
    End Sub

    ''' <summary>
    ''' The first True flag in the order tested picks the operation name, so bAddBm shows only when
    ''' no other batch flag is set.
    ''' </summary>
    Friend Sub UpdateSearchStatus(ByVal foundCnt As Integer, ByVal changedCnt As Integer,
                                  ByVal bBatchReplace As Boolean, ByVal bBatchCB As Boolean, ByVal bAddBm As Boolean,
                                  ByVal bBatchRef As Boolean, ByVal bBatchFieldBraces As Boolean, ByVal bBatchFigSizeAdjust As Boolean)
        Dim op As String = "查找"
        If bBatchReplace Then
            op = "替换"
        ElseIf bBatchCB Then
            op = IIf(mf.bCBempty, "删除", "粘贴")
        ElseIf bBatchRef Then
            op = "插入引用"
        ElseIf bBatchFieldBraces Then
            op = "放入域括号"
        ElseIf bBatchFigSizeAdjust Then
            op = "调整图片"
        ElseIf bAddBm Then
            op = "添加书签"
        End If
        lblStatus.Text = op & "：已处理 " & foundCnt & " 处，更改 " & changedCnt & " 处"
        ' Refresh repaints the label at once instead of waiting for the next message-loop pass, so
        ' progress shows while processing continues.
        lblStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Any clipboard format counts as data. A clipboard that cannot be opened throws, and that is
    ''' treated as empty.
    ''' </summary>
    Private Function CBHasData() As Boolean
        Try
            Dim dataObj As IDataObject = Clipboard.GetDataObject()
            Return Not IsNothing(dataObj) AndAlso dataObj.GetFormats().Length > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The clipboard's "text Tab bookmark" lines as text → bookmark.</summary>
    Private Function ReadCBList() As Dictionary(Of String, String)
        Dim dict As New Dictionary(Of String, String)
        Dim cbText As String = ""
        Try
            ' A failed clipboard read leaves cbText empty, which yields an empty dictionary.
            If Clipboard.ContainsText Then cbText = Clipboard.GetText()
        Catch ex As Exception
        End Try
        AddTabLines(cbText, dict)
        Return dict
    End Function

    Private Shared Sub AddTabLines(ByVal text As String, ByVal dict As Dictionary(Of String, String))
        ' Both CRLF and LF line ends are accepted and blank lines are skipped. "Fig 1<Tab>bmFig1"
        ' becomes the entry "Fig 1" → "bmFig1".
        For Each line As String In text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim parts() As String = line.Split(vbTab)
            ' Lines with no Tab, several Tabs or empty text are ignored. An empty bookmark part is
            ' kept, and a repeated text keeps its last bookmark.
            If parts.Length = 2 AndAlso parts(0) <> "" Then dict(parts(0)) = parts(1)
        Next
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim prompt As String = IIf(mf.wpsVersion, TadStrings.msgPromptWPS, TadStrings.msgPromptWord)
        Dim srchTxt As String = txtSrchTxt.Text
        If srchTxt = "" Then
            mf.TadShowMsg(TadStrings.msgSearchTextEmpty, prompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Exit Sub
        End If

        Dim batch As Integer = cboBatch.SelectedIndex
        Dim dataList As List(Of String) = Nothing
        Dim bmDict As Dictionary(Of String, String) = Nothing
        ' txtData is first read as a Tab list. Only if that finds nothing are its non-blank lines
        ' used as plain replacement data. So either bmDict holds entries and dataList is Nothing,
        ' or bmDict is empty and dataList is filled.
        If batch = 1 Then
            bmDict = New Dictionary(Of String, String)
            AddTabLines(txtData.Text, bmDict)
            If bmDict.Count = 0 Then
                dataList = txtData.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
                If dataList.Count = 0 Then
                    mf.TadShowMsg("请输入替换数据。", prompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                    Exit Sub
                End If
            End If
        ElseIf batch = 3 Then
            ' Batch 3 cannot run without a clipboard bookmark list, so the search stops here with
            ' a hint.
            bmDict = ReadCBList()
            If bmDict.Count = 0 Then
                mf.TadShowMsg("剪贴板中没有书签清单（每行：文字<Tab>书签名）。", prompt, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Exit Sub
            End If
        End If

        ' Stored on mf so the choice outlives this form; the Load handler reads it back.
        mf.bKeepPrevSearch = chkKeepPrevSearch.Checked
        ' Re-read just before the run so the status text for the clipboard step reflects the
        ' clipboard now.
        mf.bCBempty = Not CBHasData()
        ' An empty prefix is passed when adding bookmarks is off.
        Dim bmPrefix As String = IIf(chkAddBm.Checked, txtBmPrefix.Text.Trim, "")
        Dim res() As Integer
        With mf
            ' The pre call here is paired with the post call in Finally, the ribbon variant with
            ' the ribbon variant. Finally guarantees the closing call even when the batch throws.
            If .created4mRibbon Then .AddinPreTad("TAD_WildcardSearch") Else .preTad("TAD_WildcardSearch")
            Try
                If .wpsVersion Then
                    ' Combo indexes become Boolean pairs: index 1 sets the first flag and index 2
                    ' the second, while index 0 leaves both False. The WPS and Word calls take
                    ' identical arguments.
                    res = .BatSelByWildcardWps(srchTxt, cboParaAlign.SelectedIndex, cboOutlineLvl.SelectedIndex, txtStyleName.Text.Trim,
                                               cboExpand.SelectedIndex = 1, cboExpand.SelectedIndex = 2,
                                               cboCollapse.SelectedIndex = 1, cboCollapse.SelectedIndex = 2,
                                               CInt(nudStartMove.Value), CInt(nudEndMove.Value),
                                               chkAddPlaceHolder.Checked, cboPlaceHolderSide.SelectedIndex = 1, txtPlaceHolder.Text,
                                               batch = 1, chkRefNum.Checked, dataList, bmDict, bmPrefix,
                                               batch = 3, batch = 2, batch = 4, batch = 5)
                Else
                    res = .BatSelByWildcardWord(srchTxt, cboParaAlign.SelectedIndex, cboOutlineLvl.SelectedIndex, txtStyleName.Text.Trim,
                                                cboExpand.SelectedIndex = 1, cboExpand.SelectedIndex = 2,
                                                cboCollapse.SelectedIndex = 1, cboCollapse.SelectedIndex = 2,
                                                CInt(nudStartMove.Value), CInt(nudEndMove.Value),
                                                chkAddPlaceHolder.Checked, cboPlaceHolderSide.SelectedIndex = 1, txtPlaceHolder.Text,
                                                batch = 1, chkRefNum.Checked, dataList, bmDict, bmPrefix,
                                                batch = 3, batch = 2, batch = 4, batch = 5)
                End If
                ' res(0) is the number found and res(1) the number changed. The change count
                ' appears only for a batch step; for example {5,3} with batch 1 reports 5 found
                ' and 3 changed.
                lblStatus.Text = IIf(res(0) = 0, "未找到匹配的内容",
                                     "找到 " & res(0) & " 处" & IIf(batch > 0, "，更改 " & res(1) & " 处", ""))
            Catch ex As Exception
                ' On an exception the message is shown and lblStatus keeps its previous text.
                .TadShowMsg(ex.Message, IIf(.wpsVersion, TadStrings.msgExceptionWPS, TadStrings.msgExceptionWord),
                            MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Finally
                If .created4mRibbon Then .AddinPostTad(True) Else .postTad(True)
            End Try
        End With
        ' Runs again after the batch so the clipboard label reflects its state after the run.
        UpdateCtrls()
    End Sub

    Private Sub Options_Changed(sender As Object, e As EventArgs) Handles cboBatch.SelectedIndexChanged,
        chkAddPlaceHolder.CheckedChanged, chkAddBm.CheckedChanged
        UpdateCtrls()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub WildcardSearchForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        With mf
            ' Dropping mf's reference means mf no longer points at this closed form.
            .wsForm = Nothing
            If Not .created4mRibbon Then
                ' The drawer is shown again only if it was hidden for another form and the switch
                ' is allowed here. The flag is reset first, and Word is reactivated only outside
                ' the ribbon path.
                If .isDrawerHide4mOtherForm AndAlso .IsDrawerShowHideSwitchAllowed(Me) Then
                    .isDrawerHide4mOtherForm = False
                    .DrawerShowHideSwitch(.isDrawerGuiVisible)
                End If
                If Not IsNothing(.wdObj) Then .ActivateWdObj(.wdObj)
            End If
        End With
    End Sub
End Class
