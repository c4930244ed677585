' A dialog that adds bookmarks to the active Word or WPS document, either one bookmark on the
' current selection or, in batch mode, one bookmark per paragraph of the selection named with a
' prefix plus serial number. OK, Apply and Enter choose AddBmBatch or AddBM from the batch
' checkbox. Both methods bracket the document edit with mf.preTadNoSetPopUpAllowed and
' postTadNoSetPopUpAllowed, passing activate:=False when the edit fails. Batch mode can only be on
' while auto-serial is checked, because HideCtrls unchecks it. Closing the form either disposes it
' or restores the drawer and reactivates Word.
Imports System.Globalization
Imports System.Threading.Thread
Imports Word = Microsoft.Office.Interop.Word

Public Class BookMarkAddForm
    ''' <summary>
    ''' Returns True once every paragraph is bookmarked, and False on an empty prefix or on any
    ''' exception from Word. A failure partway leaves the bookmarks already added in the document.
    ''' </summary>
    Private Function AddBmBatch() As Boolean
        Dim stringToCB As String = ""
        Dim bmNameUsing As String = cboBmName.Text.Trim
        Dim bmNamePrefix As String

        Dim serialUsed As ULong
        Dim serialSelectionBased As Integer
        Dim autoAddFlag As Boolean = chkAutoSerial.Checked

        Dim promptStr As String = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        If bmNameUsing = "" Then
            MessageBox.Show(Me, IIf(autoAddFlag, My.Resources.TadStrings.msgBmNamePreEmpty, My.Resources.TadStrings.msgBmNameEmpty),
                promptStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        With mf
            .preTadNoSetPopUpAllowed("TAD_AddBookmarkBatch")
            Try
                serialUsed = .GetBmSerialNum
                ' Draw serials until prefix plus serial names no existing bookmark. Later
                ' paragraphs take that serial plus their index, drawing again when that name
                ' exists: starting at 7, three paragraphs get _TadCap7, _TadCap8 and _TadCap9.
                While (.CheckBmExist(bmNameUsing & serialUsed.ToString))
                    serialUsed = .GetBmSerialNum
                End While
                ' Index 0 puts an empty bookmark at the paragraph start, 1 collapses the range to
                ' its end, and 2 keeps the paragraph minus its last character, the paragraph mark.
                ' Any other index bookmarks the whole paragraph range.
                serialSelectionBased = cboBatchBmLoc.SelectedIndex

                Dim pa As Word.Paragraph
                Dim RangeBased As Word.Range
                Dim RangeBased2 As Word.Range
                Dim paraIndex As Integer = 0
                RangeBased = .wdObj.Selection.Range
                For Each pa In RangeBased.Paragraphs
                    RangeBased2 = pa.Range
                    While (.CheckBmExist(bmNameUsing & (serialUsed + paraIndex).ToString))
                        serialUsed = .GetBmSerialNum
                    End While
                    Dim bmName As String = bmNameUsing & (serialUsed + paraIndex).ToString
                    Select Case serialSelectionBased
                        Case 0
                            RangeBased2.Collapse(Word.WdCollapseDirection.wdCollapseStart)
                        Case 1
                            RangeBased2.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                        Case 2
                            RangeBased2.MoveEnd(Word.WdUnits.wdCharacter, -1)
                    End Select

                    RangeBased2.Document.Bookmarks.Add(bmName, RangeBased2)

                    ' Builds one clipboard line per paragraph: the range's list numbering text, a
                    ' tab, then the name. For example, a paragraph numbered "2.1" gives
                    ' "2.1<Tab>_TadCap8".
                    stringToCB = stringToCB & RangeBased2.ListFormat.ListString & vbTab & bmName & vbNewLine
                    paraIndex += 1
                Next
                TAD.mf.postTadNoSetPopUpAllowed()

                ' The text stays empty only when the selection held no paragraphs. A clipboard
                ' error is swallowed, so the bookmarks still count as added.
                If stringToCB <> "" Then
                    Try
                        Clipboard.Clear()
                        Clipboard.SetText(stringToCB)
                    Catch ex As Exception
                    End Try
                End If

                Return True

            Catch ex As Exception
                TAD.mf.TadShowMsg(ex.Message, promptStr,
                                  MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                ' Passes activate:=False on the failure path only; the success path keeps the
                ' default.
                .postTadNoSetPopUpAllowed(activate:=False)
                Return False

            End Try


        End With

    End Function
    ''' <summary>
    ''' With auto-serial on, the name is prefix plus the serial box text, so "_TadCap" and "12" give
    ''' "_TadCap12". Only the prefix is checked for emptiness. Word rejects an invalid or otherwise
    ''' unacceptable name by throwing, and the message is shown in the catch.
    ''' </summary>
    Private Function AddBM() As Boolean
        Dim bmInd As Integer = cboBmName.SelectedIndex
        Dim bmNameUsing As String = cboBmName.Text.Trim
        Dim bmName As String
        Dim autoAddFlag As Boolean = chkAutoSerial.Checked
        If autoAddFlag Then
            bmName = bmNameUsing & txtAutoSerial.Text.Trim
        Else
            bmName = bmNameUsing
        End If

        Dim promptStr As String = IIf(mf.wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        If bmNameUsing = "" Then
            MessageBox.Show(Me, IIf(autoAddFlag, My.Resources.TadStrings.msgBmNamePreEmpty, My.Resources.TadStrings.msgBmNameEmpty),
                promptStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        With mf
            .preTadNoSetPopUpAllowed("TAD_AddBookmark")
            Try
                .wdObj.ActiveDocument.Bookmarks.Add(bmName, .wdObj.Selection.Range)
                TAD.mf.postTadNoSetPopUpAllowed()

                Return True

            Catch ex As Exception
                TAD.mf.TadShowMsg(ex.Message, promptStr,
                                  MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                .postTadNoSetPopUpAllowed(activate:=False)
                Return False

            End Try


        End With

    End Function

    ''' <summary>
    ''' Prefixes for auto-serial mode, where a number is appended to the chosen entry.
    ''' </summary>
    Private Sub LoadBmPrefixes()
        cboBmName.Items.Clear()
        cboBmName.Items.AddRange({"_TadCap", "_TadEnt", "_TadFnt", "_TadHea", "_TadItm", "_TadApa",
                                "_TadPag", "_TadTxt", "_TadCel", "_TadItms",
                                "_Ref", "_Toc"})

    End Sub

    ''' <summary>
    ''' Complete names for plain mode, used as typed with nothing appended.
    ''' </summary>
    Private Sub LoadBmNames()
        cboBmName.Items.Clear()
        cboBmName.Items.AddRange({"_RefsStartLoc", "_RefsEndLoc", "_AppendicesStart", "_LastPage"})

    End Sub
    ''' <summary>
    ''' Assigning 1 relies on VB's Integer-to-Boolean conversion, where any nonzero value is True.
    ''' Label1 is shown only in the English build.
    ''' </summary>
    Private Sub ShowCtrls()
        chkBatchBM.Visible = 1
        cboBatchBmLoc.Visible = 1
        If MainForm.enVersion Then Label1.Visible = 1
    End Sub
    ''' <summary>
    ''' Unchecking chkBatchBM also raises its CheckedChanged handler, which disables the location
    ''' combo and shows the serial box again.
    ''' </summary>
    Private Sub HideCtrls()
        chkBatchBM.Checked = 0
        chkBatchBM.Visible = 0
        cboBatchBmLoc.Visible = 0
        If MainForm.enVersion Then Label1.Visible = 0

    End Sub
    ''' <summary>
    ''' Starts with location 0, paragraph start, disabled until batch mode is checked.
    ''' </summary>
    Private Sub InitCtrls()
        cboBatchBmLoc.SelectedIndex = 0
        cboBatchBmLoc.Enabled = 0
        HideCtrls()

    End Sub
    Private Sub BookMarkAddForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        cboBmName.Focus()
        Me.Icon = My.Resources.AppIcon
        Me.BackColor = Color.FromArgb(TAD.mf.FormColor)
        TopMost = True

        Text = Text & IIf(mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        CenterToScreen()

        InitCtrls()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes only on success, so a rejected name leaves the dialog open for correction.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If chkBatchBM.Checked Then
            If AddBmBatch() Then Me.Close()

        Else
            If AddBM() Then Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Enter in the name box acts like OK.
    ''' </summary>
    Private Sub cboBmName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBmName.KeyPress
        If e.KeyChar.Equals(ControlChars.Cr) Then btnOK.PerformClick()

    End Sub

    ''' <summary>
    ''' Turning auto-serial on draws a fresh serial for preview and swaps the combo to prefixes.
    ''' Turning it off clears the serial and offers fixed names.
    ''' </summary>
    Private Sub chkAutoSerial_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoSerial.CheckedChanged
        Dim targetCheckBox As CheckBox = CType(sender, CheckBox)
        If targetCheckBox.Checked = True Then
            lblBmName.Text = My.Resources.TadStrings.lblBmNamePrefix
            txtAutoSerial.Text = TAD.mf.GetBmSerialNum.ToString
            ShowCtrls()
            LoadBmPrefixes()

        Else
            lblBmName.Text = My.Resources.TadStrings.lblBmName
            txtAutoSerial.Text = ""
            HideCtrls()
            LoadBmNames()

        End If

    End Sub

    ''' <summary>
    ''' Batch mode hides the single serial box because AddBmBatch draws its own serials.
    ''' </summary>
    Private Sub chkBatchBM_CheckedChanged(sender As Object, e As EventArgs) Handles chkBatchBM.CheckedChanged
        Dim targetCheckBox As CheckBox = CType(sender, CheckBox)
        If targetCheckBox.Checked Then
            cboBatchBmLoc.Enabled = 1
            txtAutoSerial.Visible = 0

        Else
            cboBatchBmLoc.Enabled = 0
            txtAutoSerial.Visible = 1

        End If

    End Sub

    ''' <summary>
    ''' Keeps the form open. After a single add with auto-serial, a new serial is drawn so the next
    ''' Apply does not reuse the old name. The draw happens even when AddBM failed.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        If chkBatchBM.Checked Then
            AddBmBatch()

        Else
            AddBM()
            If chkAutoSerial.Checked Then txtAutoSerial.Text = TAD.mf.GetBmSerialNum.ToString

        End If

    End Sub

    ''' <summary>
    ''' A form opened from the ribbon disposes itself and clears mf.bmAddForm, so the next ribbon
    ''' call has to build a new form. Otherwise the drawer is shown again only if another form hid
    ''' it and the switch is allowed, and the Word object is reactivated when present.
    ''' </summary>
    Private Sub BookMarkAddForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        With TAD.mf
            If .created4mRibbon Then
                Me.Dispose()
                .bmAddForm = Nothing

            Else
                If .isDrawerHide4mOtherForm Then
                    If .IsDrawerShowHideSwitchAllowed(Me) Then
                        .isDrawerHide4mOtherForm = False
                        .DrawerShowHideSwitch(.isDrawerGuiVisible)

                    End If
                End If

                If Not IsNothing(.wdObj) Then .ActivateWdObj(.wdObj)

            End If

        End With

    End Sub

    ''' <summary>
    ''' The UI culture must be set before InitializeComponent, so the designer loads the en-US or
    ''' zh-CN resources. The setting applies to the whole current thread, not only this form.
    ''' </summary>
    Public Sub New()
        If MainForm.enVersion Then
            CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        Else
            CurrentThread.CurrentUICulture = New CultureInfo("zh-CN")
        End If
        InitializeComponent()
    End Sub
End Class
