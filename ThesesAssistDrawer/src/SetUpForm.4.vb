' Builds preview strings for heading numbers, wires collapsible label groups, sets NumericUpDown
' ranges to match a chosen unit, runs the style-loading progress bar, fills the unit combo boxes
' in English or Chinese, and sorts the active Word document's styles into arrays by outline level.
' Heading previews are written into the shared headingNumChars array, one entry per level 0 to 8,
' from the per-level modifier text boxes, number-style combos and thmoss flags. The progress bar
' and its timer are created in InitCtrls, so that must run before the Start and Finish wrappers,
' which should alternate so the bar's click handler stays attached at most once.
Imports Microsoft.Office.Interop
Imports System.Threading
Imports nmsprStringSplitOptions = System.StringSplitOptions

Partial Public Class SetUpForm
    Inherits Form

#Region "样式设置"

#Region "标题编号形式"

    ''' <summary>
    ''' Recomputes headingNumChars from level nth through 8. Level 0 is only touched when nth is 0.
    ''' It takes the forced Arabic form when chapters start at zero or the level-1 legal option is
    ''' checked; for example, nth = 0 with chkChapStartAtZero checked routes level 0 to
    ''' ForceLegalOnHeadingNumChars0th and levels 1 to 8 to UpdateHeadingNumCharsForNth. An nth
    ''' above 8 updates nothing.
    ''' </summary>
    Private Sub UpdateHeadingNumCharsFromNth(ByVal nth As Integer)
        For i As Integer = nth To 8
            If i = 0 AndAlso (chkChapStartAtZero.Checked OrElse chkLvl1NumStyleLegalExceptMe.Checked) Then
                ForceLegalOnHeadingNumChars0th()
            Else
                UpdateHeadingNumCharsForNth(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unlike UpdateHeadingNumCharsFromNth(0), level 0 here ignores chkLvl1NumStyleLegalExceptMe
    ''' and takes its character from its own number-style combo.
    ''' </summary>
    Private Sub UpdateHeadingNumCharsFrom0th()
        For i As Integer = 0 To 8
            UpdateHeadingNumCharsForNth(i)
        Next
    End Sub
    ''' <summary>
    ''' Level 0 always gets an Arabic digit here, whatever its combo says: "0" when chapters start
    ''' at zero, otherwise GetNumChar(0), which is "1". The thmoss flags can blank a modifier only
    ''' while chkLvl1ModiOnlySelf is checked; otherwise both level-1 modifiers are always used.
    ''' </summary>
    Private Sub ForceLegalOnHeadingNumChars0th()
        Dim lft As String, rt As String
        If chkLvl1ModiOnlySelf.Checked Then
            lft = IIf(thmoss(0).mosLM, "", RetrieveModi(txtLvl1LeftModi.Text))
            rt = IIf(thmoss(0).mosRM, "", RetrieveModi(txtLvl1RightModi.Text))
            ' IIf returns Object, so the Integer 0 is concatenated as the text "0".
            headingNumChars(0) = lft & IIf(chkChapStartAtZero.Checked, 0, GetNumChar(0)) & rt
        Else
            lft = RetrieveModi(txtLvl1LeftModi.Text)
            rt = RetrieveModi(txtLvl1RightModi.Text)
            headingNumChars(0) = lft & IIf(chkChapStartAtZero.Checked, 0, GetNumChar(0)) & rt
        End If
    End Sub
    ''' <summary>
    ''' Builds one level's preview as left modifier, sample number character and right modifier. For
    ''' example, with combo index 2, modifiers "(" and ")" and no suppression, the result is "(I)".
    ''' When both level 0 and this level show only themselves, the character becomes "1", giving
    ''' "(1)". An unselected combo (index -1) falls to GetNumChar's Case Else and yields "壹".
    ''' </summary>
    Private Sub UpdateHeadingNumCharsForNth(ByVal nth As Integer)
        Dim lft As String, rt As String, istrt As Int32
        Dim chkModiOnlySelfGrpi As CheckBox = chkModiOnlySelfGrp(nth), chkDispOnlySelfGrpi As CheckBox = chkDispOnlySelfGrp(nth)
        Dim cboNumStyleGrpi As ComboBox = cboNumStyleGrp(nth)
        istrt = cboNumStyleGrpi.SelectedIndex
        ' A set thmoss mosLM or mosRM flag drops that side's modifier entirely.
        lft = IIf(thmoss(nth).mosLM, "", RetrieveModi(txtLeftModiGrp(nth).Text))
        rt = IIf(thmoss(nth).mosRM, "", RetrieveModi(txtRightModiGrp(nth).Text))
        ' True only when the "display only self" box is checked for both level 0 and the level
        ' being built. For level 0 this is the same box tested twice.
        Dim hasLessThanNth As Boolean = _
              CBool(chkDispOnlySelfGrp(0).Checked AndAlso chkDispOnlySelfGrpi.Checked)
        If chkModiOnlySelfGrpi.Checked = True Then
            If nth = 0 Then
                If hasLessThanNth Then
                    headingNumChars(0) = lft & "1" & rt
                Else
                    ' For level 0, the start-at-zero option wins over the combo's style.
                    ' hasLessThanNth is consulted for level 0 only in this checked branch.
                    headingNumChars(0) = lft & IIf(chkChapStartAtZero.Checked, 0, GetNumChar(istrt)) & rt
                End If
            Else
                headingNumChars(nth) = lft & IIf(hasLessThanNth, "1", GetNumChar(istrt)) & rt
            End If
        Else
            If nth = 0 Then
                headingNumChars(0) = lft & IIf(chkChapStartAtZero.Checked, 0, GetNumChar(istrt)) & rt
            Else
                headingNumChars(nth) = lft & IIf(hasLessThanNth, "1", GetNumChar(istrt)) & rt
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps only the text before the first ASCII ";" or full-width "；". For example, "第;章" gives
    ''' "第", and text without either separator comes back whole.
    ''' </summary>
    Private Function RetrieveModi(ByVal m As String) As String
        If m = "" Then Return ""
        Return m.Split(New String() {";", "；"}, nmsprStringSplitOptions.None)(0)
    End Function
    ''' <summary>
    ''' Maps a number-style combo index to the first numeral of that style. Index 7, and any other
    ''' value including -1, yields "壹". The one-character string literals are converted to the Char
    ''' return type.
    ''' </summary>
    Private Function GetNumChar(ByVal numStyleIndex As Integer) As Char
        Select Case numStyleIndex
            Case 0
                Return "1"
            Case 1
                Return "①"
            Case 2
                Return "I"
            Case 3
                Return "i"
            Case 4
                Return "A"
            Case 5
                Return "a"
            Case 6
                Return "一"
            Case Else
                Return "壹"
        End Select
    End Function
#End Region

#Region "应用 AF 小节头段落/内容段落。"
    ''' <summary>
    ''' The header gets the group list before the list is filled. Because the header holds a
    ''' reference to the same list, it still sees the entries added below. Only LabelExpand controls
    ''' exactly two levels under flp are collected: direct children of flp and deeper descendants
    ''' are skipped. The list is appended to and never cleared, so passing the same list again adds
    ''' duplicates.
    ''' </summary>
    Private Sub InitlblExpGrp(ByVal lblExpColHead As LabelExpand, ByVal lblExpGrp As List(Of LabelExpand), ByVal flp As FlowLayoutPanel)
        lblExpColHead.InitializeComponent()
        lblExpColHead.CtrledLblExpGrp = lblExpGrp
        Me.lblExpRootGrp.Add(lblExpColHead)
        For Each ctrl As Control In flp.Controls
            For Each lbex As Control In ctrl.Controls
                If TypeOf lbex Is LabelExpand Then
                    lblExpGrp.Add(DirectCast(lbex, LabelExpand))
                End If
            Next
        Next
        For Each lblex As LabelExpand In lblExpGrp
            lblex.InitializeComponent()
        Next
    End Sub
#End Region

#Region "主文本层设置"
    ''' <summary>
    ''' Index order pt, line, inch, cm, mm matches the space-before/after unit combos. Index 5
    ''' ("auto") or any other value leaves the limits unchanged. The length limits agree with one
    ''' another: 1584 pt = 22 in = 55.88 cm = 558.8 mm. NumericUpDown pulls its current Value into
    ''' the new range.
    ''' </summary>
    Private Sub AdjustNudOfSpacing(ByVal nud As NumericUpDown, ByVal unitIdx As Integer)
        If unitIdx = 0 Then 'pt
            nud.Maximum = 1584
            nud.Minimum = 0
        ElseIf unitIdx = 1 Then 'line
            nud.Maximum = 3168 / 10
            nud.Minimum = 0
        ElseIf unitIdx = 2 Then  'inch
            nud.Maximum = 22
            nud.Minimum = 0
        ElseIf unitIdx = 3 Then  'cm
            nud.Maximum = 5588 / 100
            nud.Minimum = 0
        ElseIf unitIdx = 4 Then  'mm
            nud.Maximum = 5588 / 10
            nud.Minimum = 0
        End If
    End Sub
    ''' <summary>
    ''' Same ranges as the spacing version, plus index 5 (exact points), which keeps the 1584 pt
    ''' ceiling but raises the floor to 0.7. Maximum is set before Minimum in every branch.
    ''' </summary>
    Private Sub AdjustNud4LineSpacing(ByVal nud As NumericUpDown, ByVal unitIdx As Integer)
        If unitIdx = 0 Then 'pt
            nud.Maximum = 1584
            nud.Minimum = 0
        ElseIf unitIdx = 1 Then 'line
            nud.Maximum = 3168 / 10
            nud.Minimum = 0
        ElseIf unitIdx = 2 Then  'inch
            nud.Maximum = 22
            nud.Minimum = 0
        ElseIf unitIdx = 3 Then  'cm
            nud.Maximum = 5588 / 100
            nud.Minimum = 0
        ElseIf unitIdx = 4 Then  'mm
            nud.Maximum = 5588 / 10
            nud.Minimum = 0
        ElseIf unitIdx = 5 Then  'pt(exactly)
            nud.Maximum = 1584
            nud.Minimum = 0.7
        End If
    End Sub
    ''' <summary>
    ''' The index order here has no "line" entry (pt, inch, cm, mm, char), matching
    ''' comboTocLeftIndentUnit, and every range is symmetric so negative indents are allowed.
    ''' </summary>
    Private Sub AdjustNudTocLeftIndentValue(ByVal nud As NumericUpDown, ByVal unitIdx As Integer)
        If unitIdx = 0 Then 'pt
            nud.Maximum = 1584
            nud.Minimum = -1584
        ElseIf unitIdx = 1 Then 'inch
            nud.Maximum = 22
            nud.Minimum = -22
        ElseIf unitIdx = 2 Then  'cm
            nud.Maximum = 5588 / 100
            nud.Minimum = -5588 / 100
        ElseIf unitIdx = 3 Then  'mm
            nud.Maximum = 5588 / 10
            nud.Minimum = -5588 / 10
        ElseIf unitIdx = 4 Then  'char
            nud.Maximum = 3168 / 10
            nud.Minimum = -3168 / 10
        End If
    End Sub
    ''' <summary>
    ''' Same unit order as the TOC indent, but the first-line indent is limited to zero or more.
    ''' </summary>
    Private Sub AdjustNudNormalFirstLineIndentValue(ByVal nud As NumericUpDown, ByVal unitIdx As Integer)
        If unitIdx = 0 Then 'pt
            nud.Maximum = 1584
            nud.Minimum = 0
        ElseIf unitIdx = 1 Then 'inch
            nud.Maximum = 22
            nud.Minimum = 0
        ElseIf unitIdx = 2 Then  'cm
            nud.Maximum = 5588 / 100
            nud.Minimum = 0
        ElseIf unitIdx = 3 Then  'mm
            nud.Maximum = 5588 / 10
            nud.Minimum = 0
        ElseIf unitIdx = 4 Then  'char
            nud.Maximum = 3168 / 10
            nud.Minimum = 0
        End If
    End Sub
#End Region

#End Region

#Region "加载样式"
#Region "加载样式的进度条"
    ''' <summary>
    ''' The progress bar and timer must exist before any loading starts. The control groups are
    ''' disabled only when the form was opened from the ribbon.
    ''' </summary>
    Private Sub InitCtrls()
        InitPrgsLoadStyles()
        InitComboUnits()
        GrpFuncButtonCtrlsDisable()
        If TAD.mf.created4mRibbon Then GrpsDisable()
        ShowBtnMoreLayout()
        HideCtrls4LX()
    End Sub
    ''' <summary>
    ''' Resets the bar, captions it in the UI language, and raises it above the load button it
    ''' covers. The cross-thread check is switched off so this can run on a worker thread, then
    ''' switched back on.
    ''' </summary>
    Private Sub StartPrgsLoadStyles()
        CheckForIllegalCrossThreadCalls = False
        With prgsLoadStyles
            .Value = 0
            .CustomText = IIf(MainForm.enVersion, "Loading...", "载入中...")
            .BringToFront()
        End With
        CheckForIllegalCrossThreadCalls = True
    End Sub
    ''' <summary>
    ''' When the form was opened from the ribbon, the update runs on a separate thread and Join
    ''' blocks the caller until it ends. Afterwards the timer fires at once and then every 500 ms.
    ''' Removing the click handler keeps a click during loading from hiding the bar.
    ''' </summary>
    Private Sub StartPrgsLoadStylesWrapper()
        If TAD.mf.created4mRibbon Then
            Dim trd As New Thread(AddressOf StartPrgsLoadStyles)
            trd.Start()
            trd.Join()
        Else
            StartPrgsLoadStyles()
        End If

        timer.Change(0, 500)
        toolTip.SetToolTip(prgsLoadStyles, "")
        RemoveHandler prgsLoadStyles.Click, AddressOf PrgsLoadStyles_Click
    End Sub
    ''' <summary>
    ''' Fills the bar to Maximum and switches the caption to the finished text. The cross-thread
    ''' check is relaxed only for these writes.
    ''' </summary>
    Private Sub FinishPrgsLoadStyles()
        CheckForIllegalCrossThreadCalls = False
        With prgsLoadStyles
            .CustomText = IIf(MainForm.enVersion, "Loaded", "载入完成")
            .Value = .Maximum
        End With
        CheckForIllegalCrossThreadCalls = True
    End Sub
    Private Sub FinishPrgsLoadStylesWrapper()
        If TAD.mf.created4mRibbon Then
            Dim trd As New Thread(AddressOf FinishPrgsLoadStyles)
            trd.Start()
            trd.Join()
        Else
            FinishPrgsLoadStyles()
        End If

        ' An infinite due time stops the timer, and the 500 ms period is then ignored.
        timer.Change(Threading.Timeout.Infinite, 500)
        If MainForm.enVersion Then
            toolTip.SetToolTip(prgsLoadStyles, "Click to show the button ""Load Styles""")
        Else
            toolTip.SetToolTip(prgsLoadStyles, "单击后显示「载入样式」按钮")
        End If
        ' Added here and removed at start, so one Finish per Start keeps a single handler
        ' attached.
        AddHandler prgsLoadStyles.Click, AddressOf PrgsLoadStyles_Click
    End Sub
    ''' <summary>
    ''' The bar sits exactly over btnLoadStyles, so sending it back shows the button again.
    ''' </summary>
    Private Sub PrgsLoadStyles_Click(sender As System.Object, e As System.EventArgs)
        prgsLoadStyles.SendToBack()
    End Sub

    ''' <summary>
    ''' Stops at 11, one below Maximum 12, so only FinishPrgsLoadStyles shows a full bar.
    ''' </summary>
    Private Sub IncrePrgsLoadStyles()
        CheckForIllegalCrossThreadCalls = False
        If prgsLoadStyles.Value < 11 Then prgsLoadStyles.Value += 1
        CheckForIllegalCrossThreadCalls = True
    End Sub
    ''' <summary>
    ''' A due time of -1 creates the timer without starting it. The bar copies the load button's
    ''' location and size and starts behind it, so the button stays visible until loading begins.
    ''' </summary>
    Private Sub InitPrgsLoadStyles()
        prgsLoadStyles = New ProgressBarWithCaption
        timer = New Threading.Timer(AddressOf OnLoadStylesTimer, Nothing, -1, 500)
        pnlBelowTabControl.Controls.Add(prgsLoadStyles)
        With prgsLoadStyles
            .Maximum = 12
            .Value = 0
            .Location = btnLoadStyles.Location
            .Size = btnLoadStyles.Size
            .SendToBack()
        End With
    End Sub
#End Region

#Region "控件属性，初始化相关"

    ''' <summary>
    ''' The position of each item sets the unit index read by the AdjustNud methods. Spacing combos
    ''' end with "auto" at index 5, while line-spacing combos put exact points there. The loops fill
    ''' the 14 paragraph groups, indexes 0 to 13, with the same lists.
    ''' </summary>
    Private Sub InitComboUnits()
        If MainForm.enVersion Then
            cboFigCapSpaceBeforeUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})
            cboFigCapSpaceAfterUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})

            cboTabCapSpaceBeforeUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})
            cboTabCapSpaceAfterUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})

            cboEqCapSpaceBeforeUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})
            cboEqCapSpaceAfterUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})

            cboFnSBU.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})

            cboFigCapLineSpacingUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "pt(exactly)"})
            cboTabCapLineSpacingUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "pt(exactly)"})
            cboEqCapLineSpacingUnit.Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "pt(exactly)"})

            cboFigCapLineSpacingUnit.DropDownWidth = 70
            cboTabCapLineSpacingUnit.DropDownWidth = 70
            cboEqCapLineSpacingUnit.DropDownWidth = 70

            For i As Int32 = 0 To 13
                cboSpaceBeforeUnitGrp(i).Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})
                cboSpaceAfterUnitGrp(i).Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "auto"})
                cboLineSpacingUnitGrp(i).Items.AddRange(New Object() {"pt", "line", "inch", "cm", "mm", "pt(exactly)"})
                cboLineSpacingUnitGrp(i).DropDownWidth = 70
            Next

            comboTocLeftIndentUnit.Items.AddRange(New Object() {"pt", "inch", "cm", "mm", "char"})
            comboNormalFirstLineIndentUnit.Items.AddRange(New Object() {"pt", "inch", "cm", "mm", "char"})
        Else
            cboFigCapSpaceBeforeUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})
            cboFigCapSpaceAfterUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})

            cboTabCapSpaceBeforeUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})
            cboTabCapSpaceAfterUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})

            cboEqCapSpaceBeforeUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})
            cboEqCapSpaceAfterUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})

            cboFnSBU.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})

            cboFigCapLineSpacingUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "磅(固定值)"})
            cboTabCapLineSpacingUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "磅(固定值)"})
            cboEqCapLineSpacingUnit.Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "磅(固定值)"})

            cboFigCapLineSpacingUnit.DropDownWidth = 70
            cboTabCapLineSpacingUnit.DropDownWidth = 70
            cboEqCapLineSpacingUnit.DropDownWidth = 70

            For i As Int32 = 0 To 13
                cboSpaceBeforeUnitGrp(i).Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})
                cboSpaceAfterUnitGrp(i).Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "自动"})
                cboLineSpacingUnitGrp(i).Items.AddRange(New Object() {"磅", "行", "英寸", "厘米", "毫米", "磅(固定值)"})
                cboLineSpacingUnitGrp(i).DropDownWidth = 70
            Next

            comboTocLeftIndentUnit.Items.AddRange(New Object() {"磅", "英寸", "厘米", "毫米", "字符"})
            comboNormalFirstLineIndentUnit.Items.AddRange(New Object() {"磅", "英寸", "厘米", "毫米", "字符"})

        End If
    End Sub
#End Region

#End Region

#Region "载入样式的相关设定"

    ''' <summary>
    ''' Sorts the active document's style names into lvl1Styles to lvl9Styles by outline level, and
    ''' everything else into lvlBtStyles. Each array grows one slot at a time from index 0, so after
    ''' the loop it holds exactly the names found. A level with no matching style keeps whatever
    ''' array it held before.
    ''' </summary>
    Private Sub InitVars4Styles()
        With TAD.mf.wdObj.ActiveDocument
            Dim i As Int32 = 0, iBt As Int32 = 0, i4CN As Int32 = 0, _
            i4Fig As Int32 = 0, i4Tab As Int32 = 0, i4L As Int32 = 0, _
            i4Eq As Int32 = 0, i4Fn As Int32 = 0, i4En As Int32 = 0, _
            i4ES As Int32 = 0
            For Each stl As Word.Style In .Styles
                ' Word keeps only quick styles. WPS also keeps every non-built-in style and the
                ' two list-paragraph names, and skips built-in non-quick styles.
                If Not TAD.mf.wpsVersion Then
                    If Not stl.QuickStyle Then Continue For
                Else  '如果是 WPS 版
                    If (stl.NameLocal <> "列表段落" AndAlso stl.NameLocal <> "列出段落") _
                    AndAlso _
                    (stl.BuiltIn AndAlso Not stl.QuickStyle) Then Continue For
                    '似乎在 Word/WPS CN 里面，快速样式库又有不同！Word 中的正文缩进默认会出现在，
                    '而 WPS 中反而不会，更要命的是WPS 中连「列表段落」这个快速样式都隐身了！所以……
                    '所以冂哭了，暂且这样解决该冂哭的问题吧！
                End If
                Try
                    ' Word's body-text outline level is 10, so those styles fall to Case Else.
                    Select Case stl.ParagraphFormat.OutlineLevel
                        Case 1
                            ReDim Preserve lvl1Styles(i)
                            lvl1Styles(i) = stl.NameLocal : i += 1
                        Case 2
                            ReDim Preserve lvl2Styles(i4CN)
                            lvl2Styles(i4CN) = stl.NameLocal : i4CN += 1
                        Case 3
                            ReDim Preserve lvl3Styles(i4Fig)
                            lvl3Styles(i4Fig) = stl.NameLocal : i4Fig += 1
                        Case 4
                            ReDim Preserve lvl4Styles(i4Tab)
                            lvl4Styles(i4Tab) = stl.NameLocal : i4Tab += 1
                        Case 5
                            ReDim Preserve lvl5Styles(i4L)
                            lvl5Styles(i4L) = stl.NameLocal : i4L += 1
                        Case 6
                            ReDim Preserve lvl6Styles(i4Eq)
                            lvl6Styles(i4Eq) = stl.NameLocal : i4Eq += 1
                        Case 7
                            ReDim Preserve lvl7Styles(i4Fn)
                            lvl7Styles(i4Fn) = stl.NameLocal : i4Fn += 1
                        Case 8
                            ReDim Preserve lvl8Styles(i4En)
                            lvl8Styles(i4En) = stl.NameLocal : i4En += 1
                        Case 9
                            ReDim Preserve lvl9Styles(i4ES)
                            lvl9Styles(i4ES) = stl.NameLocal : i4ES += 1
                        Case Else
                            ReDim Preserve lvlBtStyles(iBt)
                            lvlBtStyles(iBt) = stl.NameLocal : iBt += 1
                    End Select
                Catch ex As Exception
                    ReDim Preserve lvlBtStyles(iBt)
                    lvlBtStyles(iBt) = stl.NameLocal : iBt += 1
                End Try
            Next
        End With
    End Sub

#End Region

End Class
