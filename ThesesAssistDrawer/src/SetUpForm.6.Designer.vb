Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        '
        'lblExp48
        '
        Me.lblExp48.ExpandAll = False
        Me.lblExp48.Expanded = True
        resources.ApplyResources(Me.lblExp48, "lblExp48")
        Me.lblExp48.Name = "lblExp48"
        '
        'txtLvl8NumDisplay
        '
        resources.ApplyResources(Me.txtLvl8NumDisplay, "txtLvl8NumDisplay")
        Me.txtLvl8NumDisplay.Name = "txtLvl8NumDisplay"
        Me.txtLvl8NumDisplay.ReadOnly = True
        '
        'comboLvl8LineSpacingUnit
        '
        Me.comboLvl8LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl8LineSpacingUnit, "comboLvl8LineSpacingUnit")
        Me.comboLvl8LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl8LineSpacingUnit.Name = "comboLvl8LineSpacingUnit"
        '
        'txtLvl8RightModi
        '
        Me.txtLvl8RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl8RightModi, "txtLvl8RightModi")
        Me.txtLvl8RightModi.Name = "txtLvl8RightModi"
        '
        'nudLvl8LineSpacingValue
        '
        Me.nudLvl8LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl8LineSpacingValue, "nudLvl8LineSpacingValue")
        Me.nudLvl8LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl8LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl8LineSpacingValue.Name = "nudLvl8LineSpacingValue"
        Me.nudLvl8LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl8SpaceAfterValue
        '
        Me.nudLvl8SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl8SpaceAfterValue, "nudLvl8SpaceAfterValue")
        Me.nudLvl8SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl8SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl8SpaceAfterValue.Name = "nudLvl8SpaceAfterValue"
        Me.nudLvl8SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl8SpaceBeforeValue
        '
        Me.nudLvl8SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl8SpaceBeforeValue, "nudLvl8SpaceBeforeValue")
        Me.nudLvl8SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl8SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl8SpaceBeforeValue.Name = "nudLvl8SpaceBeforeValue"
        Me.nudLvl8SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'txtLvl8LeftModi
        '
        Me.txtLvl8LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl8LeftModi, "txtLvl8LeftModi")
        Me.txtLvl8LeftModi.Name = "txtLvl8LeftModi"
        '
        'comboLvl8SpaceAfterUnit
        '
        Me.comboLvl8SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl8SpaceAfterUnit, "comboLvl8SpaceAfterUnit")
        Me.comboLvl8SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl8SpaceAfterUnit.Name = "comboLvl8SpaceAfterUnit"
        '
        'comboLvl8SpaceBeforeUnit
        '
        Me.comboLvl8SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl8SpaceBeforeUnit, "comboLvl8SpaceBeforeUnit")
        Me.comboLvl8SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl8SpaceBeforeUnit.Name = "comboLvl8SpaceBeforeUnit"
        '
        'comboLvl8FontSize
        '
        resources.ApplyResources(Me.comboLvl8FontSize, "comboLvl8FontSize")
        Me.comboLvl8FontSize.FormattingEnabled = True
        Me.comboLvl8FontSize.Name = "comboLvl8FontSize"
        '
        'chkLvl8DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl8DispOnlySelf, "chkLvl8DispOnlySelf")
        Me.chkLvl8DispOnlySelf.Name = "chkLvl8DispOnlySelf"
        Me.chkLvl8DispOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl8StyleName
        '
        Me.comboLvl8StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl8StyleName, "comboLvl8StyleName")
        Me.comboLvl8StyleName.FormattingEnabled = True
        Me.comboLvl8StyleName.Name = "comboLvl8StyleName"
        '
        'comboLvl8FontName
        '
        Me.comboLvl8FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl8FontName, "comboLvl8FontName")
        Me.comboLvl8FontName.FormattingEnabled = True
        Me.comboLvl8FontName.Name = "comboLvl8FontName"
        '
        'cboLvl8NumStyle
        '
        Me.cboLvl8NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl8NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl8NumStyle, "cboLvl8NumStyle")
        Me.cboLvl8NumStyle.FormattingEnabled = True
        Me.cboLvl8NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl8NumStyle.Items"), resources.GetString("cboLvl8NumStyle.Items1"), resources.GetString("cboLvl8NumStyle.Items2"), resources.GetString("cboLvl8NumStyle.Items3"), resources.GetString("cboLvl8NumStyle.Items4"), resources.GetString("cboLvl8NumStyle.Items5"), resources.GetString("cboLvl8NumStyle.Items6"), resources.GetString("cboLvl8NumStyle.Items7")})
        Me.cboLvl8NumStyle.Name = "cboLvl8NumStyle"
        '
        'chkLvl8ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl8ModiOnlySelf, "chkLvl8ModiOnlySelf")
        Me.chkLvl8ModiOnlySelf.Name = "chkLvl8ModiOnlySelf"
        Me.chkLvl8ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'grpLvl9Heading
        '
        Me.grpLvl9Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl9Heading.Controls.Add(Me.Label135)
        Me.grpLvl9Heading.Controls.Add(Me.Label139)
        Me.grpLvl9Heading.Controls.Add(Me.Label140)
        Me.grpLvl9Heading.Controls.Add(Me.Label141)
        Me.grpLvl9Heading.Controls.Add(Me.lblLvl9)
        Me.grpLvl9Heading.Controls.Add(Me.Label133)
        Me.grpLvl9Heading.Controls.Add(Me.Label134)
        Me.grpLvl9Heading.Controls.Add(Me.Label136)
        Me.grpLvl9Heading.Controls.Add(Me.Label137)
        Me.grpLvl9Heading.Controls.Add(Me.Label138)
        Me.grpLvl9Heading.Controls.Add(Me.lblExp49)
        Me.grpLvl9Heading.Controls.Add(Me.txtLvl9NumDisplay)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9LineSpacingUnit)
        Me.grpLvl9Heading.Controls.Add(Me.txtLvl9RightModi)
        Me.grpLvl9Heading.Controls.Add(Me.nudLvl9LineSpacingValue)
        Me.grpLvl9Heading.Controls.Add(Me.nudLvl9SpaceAfterValue)
        Me.grpLvl9Heading.Controls.Add(Me.nudLvl9SpaceBeforeValue)
        Me.grpLvl9Heading.Controls.Add(Me.txtLvl9LeftModi)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9SpaceAfterUnit)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9SpaceBeforeUnit)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9FontSize)
        Me.grpLvl9Heading.Controls.Add(Me.chkLvl9DispOnlySelf)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9StyleName)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9FontName)
        Me.grpLvl9Heading.Controls.Add(Me.cboLvl9NumStyle)
        Me.grpLvl9Heading.Controls.Add(Me.chkLvl9ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl9Heading, "grpLvl9Heading")
        Me.grpLvl9Heading.Name = "grpLvl9Heading"
        Me.grpLvl9Heading.TabStop = False
        '
        'Label135
        '
        resources.ApplyResources(Me.Label135, "Label135")
        Me.Label135.Name = "Label135"
        '
        'Label139
        '
        resources.ApplyResources(Me.Label139, "Label139")
        Me.Label139.Name = "Label139"
        '
        'Label140
        '
        resources.ApplyResources(Me.Label140, "Label140")
        Me.Label140.Name = "Label140"
        '
        'Label141
        '
        resources.ApplyResources(Me.Label141, "Label141")
        Me.Label141.Name = "Label141"
        '
        'lblLvl9
        '
        resources.ApplyResources(Me.lblLvl9, "lblLvl9")
        Me.lblLvl9.Name = "lblLvl9"
        '
        'Label133
        '
        resources.ApplyResources(Me.Label133, "Label133")
        Me.Label133.Name = "Label133"
        '
        'Label134
        '
        resources.ApplyResources(Me.Label134, "Label134")
        Me.Label134.Name = "Label134"
        '
        'Label136
        '
        resources.ApplyResources(Me.Label136, "Label136")
        Me.Label136.Name = "Label136"
        '
        'Label137
        '
        resources.ApplyResources(Me.Label137, "Label137")
        Me.Label137.Name = "Label137"
        '
        'Label138
        '
        resources.ApplyResources(Me.Label138, "Label138")
        Me.Label138.Name = "Label138"
        '
        'lblExp49
        '
        Me.lblExp49.Expandable = True
        Me.lblExp49.ExpandAll = False
        Me.lblExp49.Expanded = True
        resources.ApplyResources(Me.lblExp49, "lblExp49")
        Me.lblExp49.Name = "lblExp49"
        '
        'txtLvl9NumDisplay
        '
        resources.ApplyResources(Me.txtLvl9NumDisplay, "txtLvl9NumDisplay")
        Me.txtLvl9NumDisplay.Name = "txtLvl9NumDisplay"
        Me.txtLvl9NumDisplay.ReadOnly = True
        '
        'comboLvl9LineSpacingUnit
        '
        Me.comboLvl9LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl9LineSpacingUnit, "comboLvl9LineSpacingUnit")
        Me.comboLvl9LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl9LineSpacingUnit.Name = "comboLvl9LineSpacingUnit"
        '
        'txtLvl9RightModi
        '
        Me.txtLvl9RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl9RightModi, "txtLvl9RightModi")
        Me.txtLvl9RightModi.Name = "txtLvl9RightModi"
        '
        'nudLvl9LineSpacingValue
        '
        Me.nudLvl9LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl9LineSpacingValue, "nudLvl9LineSpacingValue")
        Me.nudLvl9LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl9LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl9LineSpacingValue.Name = "nudLvl9LineSpacingValue"
        Me.nudLvl9LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl9SpaceAfterValue
        '
        Me.nudLvl9SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl9SpaceAfterValue, "nudLvl9SpaceAfterValue")
        Me.nudLvl9SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl9SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl9SpaceAfterValue.Name = "nudLvl9SpaceAfterValue"
        Me.nudLvl9SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl9SpaceBeforeValue
        '
        Me.nudLvl9SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl9SpaceBeforeValue, "nudLvl9SpaceBeforeValue")
        Me.nudLvl9SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl9SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl9SpaceBeforeValue.Name = "nudLvl9SpaceBeforeValue"
        Me.nudLvl9SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'txtLvl9LeftModi
        '
        Me.txtLvl9LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl9LeftModi, "txtLvl9LeftModi")
        Me.txtLvl9LeftModi.Name = "txtLvl9LeftModi"
        '
        'comboLvl9SpaceAfterUnit
        '
        Me.comboLvl9SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl9SpaceAfterUnit, "comboLvl9SpaceAfterUnit")
        Me.comboLvl9SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl9SpaceAfterUnit.Name = "comboLvl9SpaceAfterUnit"
        '
        'comboLvl9SpaceBeforeUnit
        '
        Me.comboLvl9SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl9SpaceBeforeUnit, "comboLvl9SpaceBeforeUnit")
        Me.comboLvl9SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl9SpaceBeforeUnit.Name = "comboLvl9SpaceBeforeUnit"
        '
        'comboLvl9FontSize
        '
        resources.ApplyResources(Me.comboLvl9FontSize, "comboLvl9FontSize")
        Me.comboLvl9FontSize.FormattingEnabled = True
        Me.comboLvl9FontSize.Name = "comboLvl9FontSize"
        '
        'chkLvl9DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl9DispOnlySelf, "chkLvl9DispOnlySelf")
        Me.chkLvl9DispOnlySelf.Name = "chkLvl9DispOnlySelf"
        Me.chkLvl9DispOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl9StyleName
        '
        Me.comboLvl9StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl9StyleName, "comboLvl9StyleName")
        Me.comboLvl9StyleName.FormattingEnabled = True
        Me.comboLvl9StyleName.Name = "comboLvl9StyleName"
        '
        'comboLvl9FontName
        '
        Me.comboLvl9FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl9FontName, "comboLvl9FontName")
        Me.comboLvl9FontName.FormattingEnabled = True
        Me.comboLvl9FontName.Name = "comboLvl9FontName"
        '
        'cboLvl9NumStyle
        '
        Me.cboLvl9NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl9NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl9NumStyle, "cboLvl9NumStyle")
        Me.cboLvl9NumStyle.FormattingEnabled = True
        Me.cboLvl9NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl9NumStyle.Items"), resources.GetString("cboLvl9NumStyle.Items1"), resources.GetString("cboLvl9NumStyle.Items2"), resources.GetString("cboLvl9NumStyle.Items3"), resources.GetString("cboLvl9NumStyle.Items4"), resources.GetString("cboLvl9NumStyle.Items5"), resources.GetString("cboLvl9NumStyle.Items6"), resources.GetString("cboLvl9NumStyle.Items7")})
        Me.cboLvl9NumStyle.Name = "cboLvl9NumStyle"
        '
        'chkLvl9ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl9ModiOnlySelf, "chkLvl9ModiOnlySelf")
        Me.chkLvl9ModiOnlySelf.Name = "chkLvl9ModiOnlySelf"
        Me.chkLvl9ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.pnl4TabPage3)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'pnl4TabPage3
        '
        resources.ApplyResources(Me.pnl4TabPage3, "pnl4TabPage3")
        Me.pnl4TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.pnl4TabPage3.Controls.Add(Me.grpUserSkin)
        Me.pnl4TabPage3.Controls.Add(Me.grpDrawerAudio)
        Me.pnl4TabPage3.Controls.Add(Me.grpCustomColor)
        Me.pnl4TabPage3.Controls.Add(Me.grpMainFormFuncMenu)
        Me.pnl4TabPage3.Controls.Add(Me.grpMouseWheel)
        Me.pnl4TabPage3.Controls.Add(Me.grpScreenPos)
        Me.pnl4TabPage3.Controls.Add(Me.GroupBox17)
        Me.pnl4TabPage3.Name = "pnl4TabPage3"
        '
        'grpUserSkin
        '
        Me.grpUserSkin.Controls.Add(Me.txtUserSkinPath)
        Me.grpUserSkin.Controls.Add(Me.Label158)
        Me.grpUserSkin.Controls.Add(Me.txtUserSkinAudioPath)
        Me.grpUserSkin.Controls.Add(Me.Label159)
        Me.grpUserSkin.Controls.Add(Me.nudUserSkinLag)
        Me.grpUserSkin.Controls.Add(Me.nudUserSkinOpacity)
        Me.grpUserSkin.Controls.Add(Me.nudUserSkinScale)
        Me.grpUserSkin.Controls.Add(Me.Label157)
        Me.grpUserSkin.Controls.Add(Me.Label156)
        Me.grpUserSkin.Controls.Add(Me.Label155)
        resources.ApplyResources(Me.grpUserSkin, "grpUserSkin")
        Me.grpUserSkin.Name = "grpUserSkin"
        Me.grpUserSkin.TabStop = False
        '
        'txtUserSkinPath
        '
        Me.txtUserSkinPath.AllowDrop = True
        resources.ApplyResources(Me.txtUserSkinPath, "txtUserSkinPath")
        Me.txtUserSkinPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserSkinPath.Name = "txtUserSkinPath"
        Me.txtUserSkinPath.Prompt = "Prompt"
        '
        'Label158
        '
        resources.ApplyResources(Me.Label158, "Label158")
        Me.Label158.Name = "Label158"
        '
        'txtUserSkinAudioPath
        '
        Me.txtUserSkinAudioPath.AllowDrop = True
        resources.ApplyResources(Me.txtUserSkinAudioPath, "txtUserSkinAudioPath")
        Me.txtUserSkinAudioPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserSkinAudioPath.Name = "txtUserSkinAudioPath"
        Me.txtUserSkinAudioPath.Prompt = "Prompt"
        '
        'Label159
        '
        resources.ApplyResources(Me.Label159, "Label159")
        Me.Label159.Name = "Label159"
        '
        'nudUserSkinLag
        '
        resources.ApplyResources(Me.nudUserSkinLag, "nudUserSkinLag")
        Me.nudUserSkinLag.Maximum = New Decimal(New Integer() {3600000, 0, 0, 0})
        Me.nudUserSkinLag.Name = "nudUserSkinLag"
        '
        'nudUserSkinOpacity
        '
        resources.ApplyResources(Me.nudUserSkinOpacity, "nudUserSkinOpacity")
        Me.nudUserSkinOpacity.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudUserSkinOpacity.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudUserSkinOpacity.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudUserSkinOpacity.Name = "nudUserSkinOpacity"
        Me.nudUserSkinOpacity.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'nudUserSkinScale
        '
        resources.ApplyResources(Me.nudUserSkinScale, "nudUserSkinScale")
        Me.nudUserSkinScale.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudUserSkinScale.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudUserSkinScale.Name = "nudUserSkinScale"
        Me.nudUserSkinScale.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label157
        '
        resources.ApplyResources(Me.Label157, "Label157")
        Me.Label157.Name = "Label157"
        '
        'Label156
        '
        resources.ApplyResources(Me.Label156, "Label156")
        Me.Label156.Name = "Label156"
        '
        'Label155
        '
        resources.ApplyResources(Me.Label155, "Label155")
        Me.Label155.Name = "Label155"
        '
        'grpDrawerAudio
        '
        Me.grpDrawerAudio.Controls.Add(Me.chkAutoStart)
        Me.grpDrawerAudio.Controls.Add(Me.chkDrawerAudio)
        resources.ApplyResources(Me.grpDrawerAudio, "grpDrawerAudio")
        Me.grpDrawerAudio.Name = "grpDrawerAudio"
        Me.grpDrawerAudio.TabStop = False
        '
        'chkAutoStart
        '
        resources.ApplyResources(Me.chkAutoStart, "chkAutoStart")
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.UseVisualStyleBackColor = True
        '
        'chkDrawerAudio
        '
        resources.ApplyResources(Me.chkDrawerAudio, "chkDrawerAudio")
        Me.chkDrawerAudio.Name = "chkDrawerAudio"
        Me.chkDrawerAudio.UseVisualStyleBackColor = True
        '
        'grpCustomColor
        '
        Me.grpCustomColor.Controls.Add(Me.lblFormColor)
        Me.grpCustomColor.Controls.Add(Me.lblCmsColor)
        Me.grpCustomColor.Controls.Add(Me.btnFormColor)
        Me.grpCustomColor.Controls.Add(Me.btnCmsColor)
        resources.ApplyResources(Me.grpCustomColor, "grpCustomColor")
        Me.grpCustomColor.Name = "grpCustomColor"
        Me.grpCustomColor.TabStop = False
        '
        'lblFormColor
        '
        Me.lblFormColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblFormColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblFormColor, "lblFormColor")
        Me.lblFormColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormColor.Name = "lblFormColor"
        '
        'lblCmsColor
        '
        Me.lblCmsColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCmsColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblCmsColor, "lblCmsColor")
        Me.lblCmsColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmsColor.Name = "lblCmsColor"
        '
        'btnFormColor
        '
        resources.ApplyResources(Me.btnFormColor, "btnFormColor")
        Me.btnFormColor.Name = "btnFormColor"
        Me.btnFormColor.UseVisualStyleBackColor = True
        '
        'btnCmsColor
        '
        resources.ApplyResources(Me.btnCmsColor, "btnCmsColor")
        Me.btnCmsColor.Name = "btnCmsColor"
        Me.btnCmsColor.UseVisualStyleBackColor = True
        '
        'grpMainFormFuncMenu
        '
        Me.grpMainFormFuncMenu.Controls.Add(Me.rdoPopupFuncMenu)
        Me.grpMainFormFuncMenu.Controls.Add(Me.nudMfFmPopupPixels)
        Me.grpMainFormFuncMenu.Controls.Add(Me.rdoPopupMainForm)
        Me.grpMainFormFuncMenu.Controls.Add(Me.Label167)
        Me.grpMainFormFuncMenu.Controls.Add(Me.Label164)
        Me.grpMainFormFuncMenu.Controls.Add(Me.comboPopUpDrawerSCKeys)
        Me.grpMainFormFuncMenu.Controls.Add(Me.chkPopUpDrawer)
        resources.ApplyResources(Me.grpMainFormFuncMenu, "grpMainFormFuncMenu")
        Me.grpMainFormFuncMenu.Name = "grpMainFormFuncMenu"
        Me.grpMainFormFuncMenu.TabStop = False
        '
        'rdoPopupFuncMenu
        '
        resources.ApplyResources(Me.rdoPopupFuncMenu, "rdoPopupFuncMenu")
        Me.rdoPopupFuncMenu.Name = "rdoPopupFuncMenu"
        Me.rdoPopupFuncMenu.TabStop = True
        Me.rdoPopupFuncMenu.UseVisualStyleBackColor = True
        '
        'nudMfFmPopupPixels
        '
        resources.ApplyResources(Me.nudMfFmPopupPixels, "nudMfFmPopupPixels")
        Me.nudMfFmPopupPixels.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudMfFmPopupPixels.Name = "nudMfFmPopupPixels"
        '
        'rdoPopupMainForm
        '
        resources.ApplyResources(Me.rdoPopupMainForm, "rdoPopupMainForm")
        Me.rdoPopupMainForm.Name = "rdoPopupMainForm"
        Me.rdoPopupMainForm.TabStop = True
        Me.rdoPopupMainForm.UseVisualStyleBackColor = True
        '
        'Label167
        '
        resources.ApplyResources(Me.Label167, "Label167")
        Me.Label167.Name = "Label167"
        '
        'Label164
        '
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.Name = "Label164"
        '
        'comboPopUpDrawerSCKeys
        '
        Me.comboPopUpDrawerSCKeys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboPopUpDrawerSCKeys.DropDownWidth = 100
        resources.ApplyResources(Me.comboPopUpDrawerSCKeys, "comboPopUpDrawerSCKeys")
        Me.comboPopUpDrawerSCKeys.FormattingEnabled = True
        Me.comboPopUpDrawerSCKeys.Items.AddRange(New Object() {resources.GetString("comboPopUpDrawerSCKeys.Items"), resources.GetString("comboPopUpDrawerSCKeys.Items1"), resources.GetString("comboPopUpDrawerSCKeys.Items2")})
        Me.comboPopUpDrawerSCKeys.Name = "comboPopUpDrawerSCKeys"
        '
        'chkPopUpDrawer
        '
        resources.ApplyResources(Me.chkPopUpDrawer, "chkPopUpDrawer")
        Me.chkPopUpDrawer.Name = "chkPopUpDrawer"
        Me.chkPopUpDrawer.UseVisualStyleBackColor = False
        '
        'grpMouseWheel
        '
        Me.grpMouseWheel.Controls.Add(Me.btnScrollDocDescrip)
        Me.grpMouseWheel.Controls.Add(Me.btnAdjustPicDescrip)
        Me.grpMouseWheel.Controls.Add(Me.chkScrollDocViaMW)
        Me.grpMouseWheel.Controls.Add(Me.chkAdjustPicViaMW)
        resources.ApplyResources(Me.grpMouseWheel, "grpMouseWheel")
        Me.grpMouseWheel.Name = "grpMouseWheel"
        Me.grpMouseWheel.TabStop = False
        '
        'btnScrollDocDescrip
        '
        resources.ApplyResources(Me.btnScrollDocDescrip, "btnScrollDocDescrip")
        Me.btnScrollDocDescrip.Name = "btnScrollDocDescrip"
        Me.btnScrollDocDescrip.UseVisualStyleBackColor = True
        '
        'btnAdjustPicDescrip
        '
        resources.ApplyResources(Me.btnAdjustPicDescrip, "btnAdjustPicDescrip")
        Me.btnAdjustPicDescrip.Name = "btnAdjustPicDescrip"
        Me.btnAdjustPicDescrip.UseVisualStyleBackColor = True
        '
        'chkScrollDocViaMW
        '
        resources.ApplyResources(Me.chkScrollDocViaMW, "chkScrollDocViaMW")
        Me.chkScrollDocViaMW.Name = "chkScrollDocViaMW"
        Me.chkScrollDocViaMW.UseVisualStyleBackColor = True
        '
        'chkAdjustPicViaMW
        '
        resources.ApplyResources(Me.chkAdjustPicViaMW, "chkAdjustPicViaMW")
        Me.chkAdjustPicViaMW.Name = "chkAdjustPicViaMW"
        Me.chkAdjustPicViaMW.UseVisualStyleBackColor = True
        '
        'grpScreenPos
        '
        Me.grpScreenPos.Controls.Add(Me.Label45)
        Me.grpScreenPos.Controls.Add(Me.pnlScreen)
        resources.ApplyResources(Me.grpScreenPos, "grpScreenPos")
        Me.grpScreenPos.Name = "grpScreenPos"
        Me.grpScreenPos.TabStop = False
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'pnlScreen
        '
        Me.pnlScreen.BackColor = System.Drawing.Color.Silver
        Me.pnlScreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScreen.Controls.Add(Me.pnlUpperLeft)
        Me.pnlScreen.Controls.Add(Me.pnlUpperRight)
        Me.pnlScreen.Controls.Add(Me.pnlLowerLeft)
        Me.pnlScreen.Controls.Add(Me.pnlLowerRight)
        resources.ApplyResources(Me.pnlScreen, "pnlScreen")
        Me.pnlScreen.Name = "pnlScreen"
        '
        'pnlUpperLeft
        '
        resources.ApplyResources(Me.pnlUpperLeft, "pnlUpperLeft")
        Me.pnlUpperLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUpperLeft.Name = "pnlUpperLeft"
        '
        'pnlUpperRight
        '
        resources.ApplyResources(Me.pnlUpperRight, "pnlUpperRight")
        Me.pnlUpperRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUpperRight.Name = "pnlUpperRight"
        '
        'pnlLowerLeft
        '
        Me.pnlLowerLeft.BackgroundImage = My.Resources.Resources.z_main_func
        resources.ApplyResources(Me.pnlLowerLeft, "pnlLowerLeft")
        Me.pnlLowerLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLowerLeft.Name = "pnlLowerLeft"
        '
        'pnlLowerRight
        '
        resources.ApplyResources(Me.pnlLowerRight, "pnlLowerRight")
        Me.pnlLowerRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLowerRight.Name = "pnlLowerRight"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label9)
        Me.GroupBox17.Controls.Add(Me.btnUpdateBM)
        Me.GroupBox17.Controls.Add(Me.cboBookMarks)
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'btnUpdateBM
        '
        resources.ApplyResources(Me.btnUpdateBM, "btnUpdateBM")
        Me.btnUpdateBM.Name = "btnUpdateBM"
        Me.btnUpdateBM.UseVisualStyleBackColor = True
        '
        'cboBookMarks
        '
        resources.ApplyResources(Me.cboBookMarks, "cboBookMarks")
        Me.cboBookMarks.FormattingEnabled = True
        Me.cboBookMarks.Items.AddRange(New Object() {resources.GetString("cboBookMarks.Items"), resources.GetString("cboBookMarks.Items1"), resources.GetString("cboBookMarks.Items2"), resources.GetString("cboBookMarks.Items3")})
        Me.cboBookMarks.Name = "cboBookMarks"
        '
        'btnLoadStyles
        '
        resources.ApplyResources(Me.btnLoadStyles, "btnLoadStyles")
        Me.btnLoadStyles.Name = "btnLoadStyles"
        Me.btnLoadStyles.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblExpSetup)
        Me.GroupBox1.Controls.Add(Me.btnDelTemplate)
        Me.GroupBox1.Controls.Add(Me.btnExportLayout)
        Me.GroupBox1.Controls.Add(Me.btnImportLayout)
        Me.GroupBox1.Controls.Add(Me.btnApplyTemplate)
        Me.GroupBox1.Controls.Add(Me.btnAddTemplate)
        Me.GroupBox1.Controls.Add(Me.comboSelectTemplateSetup)
        Me.GroupBox1.Controls.Add(Me.Label76)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblExpSetup
        '
        Me.lblExpSetup.Expandable = True
        Me.lblExpSetup.ExpandAll = False
        Me.lblExpSetup.Expanded = False
        resources.ApplyResources(Me.lblExpSetup, "lblExpSetup")
        Me.lblExpSetup.Name = "lblExpSetup"
        '
        'btnDelTemplate
        '
        resources.ApplyResources(Me.btnDelTemplate, "btnDelTemplate")
        Me.btnDelTemplate.Name = "btnDelTemplate"
        Me.btnDelTemplate.UseVisualStyleBackColor = True
        '
        'btnExportLayout
        '
        resources.ApplyResources(Me.btnExportLayout, "btnExportLayout")
        Me.btnExportLayout.Name = "btnExportLayout"
        Me.btnExportLayout.UseVisualStyleBackColor = True
        '
        'btnImportLayout
        '
        resources.ApplyResources(Me.btnImportLayout, "btnImportLayout")
        Me.btnImportLayout.Name = "btnImportLayout"
        Me.btnImportLayout.UseVisualStyleBackColor = True
        '
        'btnApplyTemplate
        '
        resources.ApplyResources(Me.btnApplyTemplate, "btnApplyTemplate")
        Me.btnApplyTemplate.Name = "btnApplyTemplate"
        Me.btnApplyTemplate.UseVisualStyleBackColor = True
        '
        'btnAddTemplate
        '
        resources.ApplyResources(Me.btnAddTemplate, "btnAddTemplate")
        Me.btnAddTemplate.Name = "btnAddTemplate"
        Me.btnAddTemplate.UseVisualStyleBackColor = True
        '
        'comboSelectTemplateSetup
        '
        resources.ApplyResources(Me.comboSelectTemplateSetup, "comboSelectTemplateSetup")
        Me.comboSelectTemplateSetup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboSelectTemplateSetup.FormattingEnabled = True
        Me.comboSelectTemplateSetup.Name = "comboSelectTemplateSetup"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnExpandAndShrink
        '
        resources.ApplyResources(Me.btnExpandAndShrink, "btnExpandAndShrink")
        Me.btnExpandAndShrink.Name = "btnExpandAndShrink"
        Me.btnExpandAndShrink.TabStop = False
        Me.btnExpandAndShrink.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        resources.ApplyResources(Me.btnDefault, "btnDefault")
        Me.btnDefault.BackColor = System.Drawing.SystemColors.Control
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'pnlBelowTabControl
        '
        Me.pnlBelowTabControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBelowTabControl.Controls.Add(Me.btnMoreLayout)
        Me.pnlBelowTabControl.Controls.Add(Me.btnLoadStyles)
        Me.pnlBelowTabControl.Controls.Add(Me.btnDefaultThisTabPage)
        Me.pnlBelowTabControl.Controls.Add(Me.btnDefault)
        Me.pnlBelowTabControl.Controls.Add(Me.btnTopMost)
        Me.pnlBelowTabControl.Controls.Add(Me.btnOK)
        Me.pnlBelowTabControl.Controls.Add(Me.btnExpandAndShrink)
        Me.pnlBelowTabControl.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlBelowTabControl, "pnlBelowTabControl")
        Me.pnlBelowTabControl.Name = "pnlBelowTabControl"
        '
        'btnMoreLayout
        '
        resources.ApplyResources(Me.btnMoreLayout, "btnMoreLayout")
        Me.btnMoreLayout.Name = "btnMoreLayout"
        Me.btnMoreLayout.UseVisualStyleBackColor = True
        '
        'btnDefaultThisTabPage
        '
        resources.ApplyResources(Me.btnDefaultThisTabPage, "btnDefaultThisTabPage")
        Me.btnDefaultThisTabPage.BackColor = System.Drawing.SystemColors.Control
        Me.btnDefaultThisTabPage.Name = "btnDefaultThisTabPage"
        Me.btnDefaultThisTabPage.UseVisualStyleBackColor = True
        '
        'btnTopMost
        '
        resources.ApplyResources(Me.btnTopMost, "btnTopMost")
        Me.btnTopMost.BackColor = System.Drawing.SystemColors.Control
        Me.btnTopMost.Name = "btnTopMost"
        Me.btnTopMost.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.pnlBelowTabControl, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'SetUpForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "SetUpForm"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnl4TabPage1.ResumeLayout(False)
        Me.pnl4TabPage1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.grpPara.ResumeLayout(False)
        Me.grpPasteAndClear.ResumeLayout(False)
        Me.grpPasteAndClear.PerformLayout()
        Me.grpDelSpaces.ResumeLayout(False)
        Me.grpDelSpaces.PerformLayout()
        Me.grpFigures.ResumeLayout(False)
        Me.grpFigures.PerformLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTables.ResumeLayout(False)
        Me.grpThreeLineTab.ResumeLayout(False)
        Me.grpThreeLineTab.PerformLayout()
        CType(Me.nudRowCnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudThinRowNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColCnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSCKeys.ResumeLayout(False)
        Me.grpSCKeys.PerformLayout()
        Me.grpFuncMenu.ResumeLayout(False)
        Me.grpFuncMenu.PerformLayout()
        Me.grpFuncButton.ResumeLayout(False)
        Me.grpFuncButton.PerformLayout()
        Me.cmsColorButtonBG.ResumeLayout(False)
        Me.grpLanguage.ResumeLayout(False)
        Me.grpLanguage.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.grpCaptions.ResumeLayout(False)
        Me.grpCaptions.PerformLayout()
        Me.grpFootNotes.ResumeLayout(False)
        Me.grpFootNotes.PerformLayout()
        CType(Me.nudFnSBV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCrossRefs.ResumeLayout(False)
        Me.grpCrossRefs.PerformLayout()
        Me.grpCaptionCR.ResumeLayout(False)
        Me.grpCaptionCR.PerformLayout()
        Me.grpRefs.ResumeLayout(False)
        Me.grpRefs.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.cmsLoadStyles.ResumeLayout(False)
        Me.grpFigCap.ResumeLayout(False)
        Me.grpFigCap.PerformLayout()
        CType(Me.nudFigCapLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFigCapSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFigCapSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBilingualFigCap.ResumeLayout(False)
        Me.pnlBilingualFigCap.PerformLayout()
        Me.grpTabCap.ResumeLayout(False)
        Me.grpTabCap.PerformLayout()
        CType(Me.nudTabCapLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTabCapSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTabCapSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBilingualTabCap.ResumeLayout(False)
        Me.pnlBilingualTabCap.PerformLayout()
        Me.grpEquCap.ResumeLayout(False)
        Me.grpEquCap.PerformLayout()
        CType(Me.nudEqCapSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqCapSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqCapLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.pnl4TabPage2.ResumeLayout(False)
        Me.pnl4TabPage2.PerformLayout()
        Me.cmsLoadStyleNames.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.grpTOC.ResumeLayout(False)
        Me.grpTOC.PerformLayout()
        CType(Me.nudTocLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTocLeftIndentValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTocSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTocSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNormal.ResumeLayout(False)
        Me.grpNormal.PerformLayout()
        CType(Me.nudNormalLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNormalFirstLineIndentValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNormalSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNormalSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        CType(Me.nudHeaderLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeaderDistValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeaderSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeaderSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFooter.ResumeLayout(False)
        Me.grpFooter.PerformLayout()
        CType(Me.nudFooterLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFooterDistValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFooterSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFooterSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPageNum.ResumeLayout(False)
        Me.grpPageNum.PerformLayout()
        Me.grpPageMargin.ResumeLayout(False)
        Me.grpPageMargin.PerformLayout()
        CType(Me.nudPageMarginRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPageMarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPageMarginBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPageMarginTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPageLayout.ResumeLayout(False)
        Me.grpPageLayout.PerformLayout()
        CType(Me.picHoriLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTemplateComponents.ResumeLayout(False)
        Me.grpRemainder.ResumeLayout(False)
        Me.grpRemainder.PerformLayout()
        Me.grpFore.ResumeLayout(False)
        Me.grpFore.PerformLayout()
        Me.grpChapSec.ResumeLayout(False)
        Me.grpChapSec.PerformLayout()
        CType(Me.nudChapterCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRefsList.ResumeLayout(False)
        Me.grpRefsList.PerformLayout()
        CType(Me.nudRefsListLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRefsListSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRefsListSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAppendixHead.ResumeLayout(False)
        Me.grpAppendixHead.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.grpLvl1Heading.ResumeLayout(False)
        Me.grpLvl1Heading.PerformLayout()
        Me.cmsModiOnlySelf.ResumeLayout(False)
        CType(Me.nudLvl1LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl1SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl1SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsFillStyles.ResumeLayout(False)
        Me.grpLvl2Heading.ResumeLayout(False)
        Me.grpLvl2Heading.PerformLayout()
        CType(Me.nudLvl2LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl2SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl2SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl3Heading.ResumeLayout(False)
        Me.grpLvl3Heading.PerformLayout()
        CType(Me.nudLvl3LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl3SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl3SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl4Heading.ResumeLayout(False)
        Me.grpLvl4Heading.PerformLayout()
        CType(Me.nudLvl4LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl4SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl4SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl5Heading.ResumeLayout(False)
        Me.grpLvl5Heading.PerformLayout()
        CType(Me.nudLvl5LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl5SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl5SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl6Heading.ResumeLayout(False)
        Me.grpLvl6Heading.PerformLayout()
        CType(Me.nudLvl6LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl6SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl6SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl7Heading.ResumeLayout(False)
        Me.grpLvl7Heading.PerformLayout()
        CType(Me.nudLvl7LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl7SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl7SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl8Heading.ResumeLayout(False)
        Me.grpLvl8Heading.PerformLayout()
        CType(Me.nudLvl8LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl8SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl8SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl9Heading.ResumeLayout(False)
        Me.grpLvl9Heading.PerformLayout()
        CType(Me.nudLvl9LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl9SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl9SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.pnl4TabPage3.ResumeLayout(False)
        Me.grpUserSkin.ResumeLayout(False)
        Me.grpUserSkin.PerformLayout()
        CType(Me.nudUserSkinLag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUserSkinOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUserSkinScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDrawerAudio.ResumeLayout(False)
        Me.grpDrawerAudio.PerformLayout()
        Me.grpCustomColor.ResumeLayout(False)
        Me.grpMainFormFuncMenu.ResumeLayout(False)
        Me.grpMainFormFuncMenu.PerformLayout()
        CType(Me.nudMfFmPopupPixels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMouseWheel.ResumeLayout(False)
        Me.grpMouseWheel.PerformLayout()
        Me.grpScreenPos.ResumeLayout(False)
        Me.grpScreenPos.PerformLayout()
        Me.pnlScreen.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlBelowTabControl.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
