Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.cboLvl2NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl2NumStyle.Items"), resources.GetString("cboLvl2NumStyle.Items1"), resources.GetString("cboLvl2NumStyle.Items2"), resources.GetString("cboLvl2NumStyle.Items3"), resources.GetString("cboLvl2NumStyle.Items4"), resources.GetString("cboLvl2NumStyle.Items5"), resources.GetString("cboLvl2NumStyle.Items6"), resources.GetString("cboLvl2NumStyle.Items7")})
        Me.cboLvl2NumStyle.Name = "cboLvl2NumStyle"
        Me.comboLvl2LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl2LineSpacingUnit, "comboLvl2LineSpacingUnit")
        Me.comboLvl2LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl2LineSpacingUnit.Name = "comboLvl2LineSpacingUnit"
        Me.nudLvl2LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl2LineSpacingValue, "nudLvl2LineSpacingValue")
        Me.nudLvl2LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl2LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl2LineSpacingValue.Name = "nudLvl2LineSpacingValue"
        Me.nudLvl2LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        Me.nudLvl2SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl2SpaceAfterValue, "nudLvl2SpaceAfterValue")
        Me.nudLvl2SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl2SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl2SpaceAfterValue.Name = "nudLvl2SpaceAfterValue"
        Me.nudLvl2SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudLvl2SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl2SpaceBeforeValue, "nudLvl2SpaceBeforeValue")
        Me.nudLvl2SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl2SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl2SpaceBeforeValue.Name = "nudLvl2SpaceBeforeValue"
        Me.nudLvl2SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.comboLvl2SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl2SpaceAfterUnit, "comboLvl2SpaceAfterUnit")
        Me.comboLvl2SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl2SpaceAfterUnit.Name = "comboLvl2SpaceAfterUnit"
        Me.comboLvl2SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl2SpaceBeforeUnit, "comboLvl2SpaceBeforeUnit")
        Me.comboLvl2SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl2SpaceBeforeUnit.Name = "comboLvl2SpaceBeforeUnit"
        resources.ApplyResources(Me.comboLvl2FontSize, "comboLvl2FontSize")
        Me.comboLvl2FontSize.FormattingEnabled = True
        Me.comboLvl2FontSize.Name = "comboLvl2FontSize"
        Me.comboLvl2StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl2StyleName, "comboLvl2StyleName")
        Me.comboLvl2StyleName.FormattingEnabled = True
        Me.comboLvl2StyleName.Name = "comboLvl2StyleName"
        Me.comboLvl2FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl2FontName, "comboLvl2FontName")
        Me.comboLvl2FontName.FormattingEnabled = True
        Me.comboLvl2FontName.Name = "comboLvl2FontName"
        Me.grpLvl3Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl3Heading.Controls.Add(Me.chkLvl3SyncOthers)
        Me.grpLvl3Heading.Controls.Add(Me.Label84)
        Me.grpLvl3Heading.Controls.Add(Me.Label85)
        Me.grpLvl3Heading.Controls.Add(Me.Label86)
        Me.grpLvl3Heading.Controls.Add(Me.Label87)
        Me.grpLvl3Heading.Controls.Add(Me.lblLvl3)
        Me.grpLvl3Heading.Controls.Add(Me.Label57)
        Me.grpLvl3Heading.Controls.Add(Me.Label58)
        Me.grpLvl3Heading.Controls.Add(Me.Label59)
        Me.grpLvl3Heading.Controls.Add(Me.Label60)
        Me.grpLvl3Heading.Controls.Add(Me.Label61)
        Me.grpLvl3Heading.Controls.Add(Me.lblExp43)
        Me.grpLvl3Heading.Controls.Add(Me.txtLvl3NumDisplay)
        Me.grpLvl3Heading.Controls.Add(Me.txtLvl3RightModi)
        Me.grpLvl3Heading.Controls.Add(Me.txtLvl3LeftModi)
        Me.grpLvl3Heading.Controls.Add(Me.chkLvl3DispOnlySelf)
        Me.grpLvl3Heading.Controls.Add(Me.chkLvl3ModiOnlySelf)
        Me.grpLvl3Heading.Controls.Add(Me.cboLvl3NumStyle)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3LineSpacingUnit)
        Me.grpLvl3Heading.Controls.Add(Me.nudLvl3LineSpacingValue)
        Me.grpLvl3Heading.Controls.Add(Me.nudLvl3SpaceAfterValue)
        Me.grpLvl3Heading.Controls.Add(Me.nudLvl3SpaceBeforeValue)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3SpaceAfterUnit)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3SpaceBeforeUnit)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3FontSize)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3StyleName)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3FontName)
        resources.ApplyResources(Me.grpLvl3Heading, "grpLvl3Heading")
        Me.grpLvl3Heading.Name = "grpLvl3Heading"
        Me.grpLvl3Heading.TabStop = False
        resources.ApplyResources(Me.chkLvl3SyncOthers, "chkLvl3SyncOthers")
        Me.chkLvl3SyncOthers.Name = "chkLvl3SyncOthers"
        Me.chkLvl3SyncOthers.Tag = "0"
        Me.chkLvl3SyncOthers.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.Name = "Label86"
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        resources.ApplyResources(Me.lblLvl3, "lblLvl3")
        Me.lblLvl3.Name = "lblLvl3"
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        Me.lblExp43.Expandable = True
        Me.lblExp43.ExpandAll = False
        Me.lblExp43.Expanded = True
        resources.ApplyResources(Me.lblExp43, "lblExp43")
        Me.lblExp43.Name = "lblExp43"
        resources.ApplyResources(Me.txtLvl3NumDisplay, "txtLvl3NumDisplay")
        Me.txtLvl3NumDisplay.Name = "txtLvl3NumDisplay"
        Me.txtLvl3NumDisplay.ReadOnly = True
        Me.txtLvl3RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl3RightModi, "txtLvl3RightModi")
        Me.txtLvl3RightModi.Name = "txtLvl3RightModi"
        Me.txtLvl3LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl3LeftModi, "txtLvl3LeftModi")
        Me.txtLvl3LeftModi.Name = "txtLvl3LeftModi"
        resources.ApplyResources(Me.chkLvl3DispOnlySelf, "chkLvl3DispOnlySelf")
        Me.chkLvl3DispOnlySelf.Name = "chkLvl3DispOnlySelf"
        Me.chkLvl3DispOnlySelf.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.chkLvl3ModiOnlySelf, "chkLvl3ModiOnlySelf")
        Me.chkLvl3ModiOnlySelf.Name = "chkLvl3ModiOnlySelf"
        Me.chkLvl3ModiOnlySelf.UseVisualStyleBackColor = True
        Me.cboLvl3NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl3NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl3NumStyle, "cboLvl3NumStyle")
        Me.cboLvl3NumStyle.FormattingEnabled = True
        Me.cboLvl3NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl3NumStyle.Items"), resources.GetString("cboLvl3NumStyle.Items1"), resources.GetString("cboLvl3NumStyle.Items2"), resources.GetString("cboLvl3NumStyle.Items3"), resources.GetString("cboLvl3NumStyle.Items4"), resources.GetString("cboLvl3NumStyle.Items5"), resources.GetString("cboLvl3NumStyle.Items6"), resources.GetString("cboLvl3NumStyle.Items7")})
        Me.cboLvl3NumStyle.Name = "cboLvl3NumStyle"
        Me.comboLvl3LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl3LineSpacingUnit, "comboLvl3LineSpacingUnit")
        Me.comboLvl3LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl3LineSpacingUnit.Name = "comboLvl3LineSpacingUnit"
        Me.nudLvl3LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl3LineSpacingValue, "nudLvl3LineSpacingValue")
        Me.nudLvl3LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl3LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl3LineSpacingValue.Name = "nudLvl3LineSpacingValue"
        Me.nudLvl3LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        Me.nudLvl3SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl3SpaceAfterValue, "nudLvl3SpaceAfterValue")
        Me.nudLvl3SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl3SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl3SpaceAfterValue.Name = "nudLvl3SpaceAfterValue"
        Me.nudLvl3SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudLvl3SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl3SpaceBeforeValue, "nudLvl3SpaceBeforeValue")
        Me.nudLvl3SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl3SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl3SpaceBeforeValue.Name = "nudLvl3SpaceBeforeValue"
        Me.nudLvl3SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.comboLvl3SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl3SpaceAfterUnit, "comboLvl3SpaceAfterUnit")
        Me.comboLvl3SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl3SpaceAfterUnit.Name = "comboLvl3SpaceAfterUnit"
        Me.comboLvl3SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl3SpaceBeforeUnit, "comboLvl3SpaceBeforeUnit")
        Me.comboLvl3SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl3SpaceBeforeUnit.Name = "comboLvl3SpaceBeforeUnit"
        resources.ApplyResources(Me.comboLvl3FontSize, "comboLvl3FontSize")
        Me.comboLvl3FontSize.FormattingEnabled = True
        Me.comboLvl3FontSize.Name = "comboLvl3FontSize"
        Me.comboLvl3StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl3StyleName, "comboLvl3StyleName")
        Me.comboLvl3StyleName.FormattingEnabled = True
        Me.comboLvl3StyleName.Name = "comboLvl3StyleName"
        Me.comboLvl3FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl3FontName, "comboLvl3FontName")
        Me.comboLvl3FontName.FormattingEnabled = True
        Me.comboLvl3FontName.Name = "comboLvl3FontName"
        Me.grpLvl4Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl4Heading.Controls.Add(Me.chkLvl4SyncOthers)
        Me.grpLvl4Heading.Controls.Add(Me.Label88)
        Me.grpLvl4Heading.Controls.Add(Me.Label89)
        Me.grpLvl4Heading.Controls.Add(Me.Label90)
        Me.grpLvl4Heading.Controls.Add(Me.Label91)
        Me.grpLvl4Heading.Controls.Add(Me.lblLvl4)
        Me.grpLvl4Heading.Controls.Add(Me.Label63)
        Me.grpLvl4Heading.Controls.Add(Me.Label64)
        Me.grpLvl4Heading.Controls.Add(Me.Label65)
        Me.grpLvl4Heading.Controls.Add(Me.Label66)
        Me.grpLvl4Heading.Controls.Add(Me.Label67)
        Me.grpLvl4Heading.Controls.Add(Me.lblExp44)
        Me.grpLvl4Heading.Controls.Add(Me.txtLvl4NumDisplay)
        Me.grpLvl4Heading.Controls.Add(Me.txtLvl4RightModi)
        Me.grpLvl4Heading.Controls.Add(Me.txtLvl4LeftModi)
        Me.grpLvl4Heading.Controls.Add(Me.chkLvl4DispOnlySelf)
        Me.grpLvl4Heading.Controls.Add(Me.cboLvl4NumStyle)
        Me.grpLvl4Heading.Controls.Add(Me.chkLvl4ModiOnlySelf)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4LineSpacingUnit)
        Me.grpLvl4Heading.Controls.Add(Me.nudLvl4LineSpacingValue)
        Me.grpLvl4Heading.Controls.Add(Me.nudLvl4SpaceAfterValue)
        Me.grpLvl4Heading.Controls.Add(Me.nudLvl4SpaceBeforeValue)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4SpaceAfterUnit)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4SpaceBeforeUnit)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4FontSize)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4StyleName)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4FontName)
        resources.ApplyResources(Me.grpLvl4Heading, "grpLvl4Heading")
        Me.grpLvl4Heading.Name = "grpLvl4Heading"
        Me.grpLvl4Heading.TabStop = False
        resources.ApplyResources(Me.chkLvl4SyncOthers, "chkLvl4SyncOthers")
        Me.chkLvl4SyncOthers.Name = "chkLvl4SyncOthers"
        Me.chkLvl4SyncOthers.Tag = "1"
        Me.chkLvl4SyncOthers.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        resources.ApplyResources(Me.lblLvl4, "lblLvl4")
        Me.lblLvl4.Name = "lblLvl4"
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        Me.lblExp44.Expandable = True
        Me.lblExp44.ExpandAll = False
        Me.lblExp44.Expanded = True
        resources.ApplyResources(Me.lblExp44, "lblExp44")
        Me.lblExp44.Name = "lblExp44"
        resources.ApplyResources(Me.txtLvl4NumDisplay, "txtLvl4NumDisplay")
        Me.txtLvl4NumDisplay.Name = "txtLvl4NumDisplay"
        Me.txtLvl4NumDisplay.ReadOnly = True
        Me.txtLvl4RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl4RightModi, "txtLvl4RightModi")
        Me.txtLvl4RightModi.Name = "txtLvl4RightModi"
        Me.txtLvl4LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl4LeftModi, "txtLvl4LeftModi")
        Me.txtLvl4LeftModi.Name = "txtLvl4LeftModi"
        resources.ApplyResources(Me.chkLvl4DispOnlySelf, "chkLvl4DispOnlySelf")
        Me.chkLvl4DispOnlySelf.Name = "chkLvl4DispOnlySelf"
        Me.chkLvl4DispOnlySelf.UseVisualStyleBackColor = True
        Me.cboLvl4NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl4NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl4NumStyle, "cboLvl4NumStyle")
        Me.cboLvl4NumStyle.FormattingEnabled = True
        Me.cboLvl4NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl4NumStyle.Items"), resources.GetString("cboLvl4NumStyle.Items1"), resources.GetString("cboLvl4NumStyle.Items2"), resources.GetString("cboLvl4NumStyle.Items3"), resources.GetString("cboLvl4NumStyle.Items4"), resources.GetString("cboLvl4NumStyle.Items5"), resources.GetString("cboLvl4NumStyle.Items6"), resources.GetString("cboLvl4NumStyle.Items7")})
        Me.cboLvl4NumStyle.Name = "cboLvl4NumStyle"
        resources.ApplyResources(Me.chkLvl4ModiOnlySelf, "chkLvl4ModiOnlySelf")
        Me.chkLvl4ModiOnlySelf.Name = "chkLvl4ModiOnlySelf"
        Me.chkLvl4ModiOnlySelf.UseVisualStyleBackColor = True
        Me.comboLvl4LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl4LineSpacingUnit, "comboLvl4LineSpacingUnit")
        Me.comboLvl4LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl4LineSpacingUnit.Name = "comboLvl4LineSpacingUnit"
        Me.nudLvl4LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl4LineSpacingValue, "nudLvl4LineSpacingValue")
        Me.nudLvl4LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl4LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl4LineSpacingValue.Name = "nudLvl4LineSpacingValue"
        Me.nudLvl4LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        Me.nudLvl4SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl4SpaceAfterValue, "nudLvl4SpaceAfterValue")
        Me.nudLvl4SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl4SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl4SpaceAfterValue.Name = "nudLvl4SpaceAfterValue"
        Me.nudLvl4SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudLvl4SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl4SpaceBeforeValue, "nudLvl4SpaceBeforeValue")
        Me.nudLvl4SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl4SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl4SpaceBeforeValue.Name = "nudLvl4SpaceBeforeValue"
        Me.nudLvl4SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.comboLvl4SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl4SpaceAfterUnit, "comboLvl4SpaceAfterUnit")
        Me.comboLvl4SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl4SpaceAfterUnit.Name = "comboLvl4SpaceAfterUnit"
        Me.comboLvl4SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl4SpaceBeforeUnit, "comboLvl4SpaceBeforeUnit")
        Me.comboLvl4SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl4SpaceBeforeUnit.Name = "comboLvl4SpaceBeforeUnit"
        resources.ApplyResources(Me.comboLvl4FontSize, "comboLvl4FontSize")
        Me.comboLvl4FontSize.FormattingEnabled = True
        Me.comboLvl4FontSize.Name = "comboLvl4FontSize"
        Me.comboLvl4StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl4StyleName, "comboLvl4StyleName")
        Me.comboLvl4StyleName.FormattingEnabled = True
        Me.comboLvl4StyleName.Name = "comboLvl4StyleName"
        Me.comboLvl4FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl4FontName, "comboLvl4FontName")
        Me.comboLvl4FontName.FormattingEnabled = True
        Me.comboLvl4FontName.Name = "comboLvl4FontName"
        Me.grpLvl5Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl5Heading.Controls.Add(Me.chkLvl5SyncOthers)
        Me.grpLvl5Heading.Controls.Add(Me.Label95)
        Me.grpLvl5Heading.Controls.Add(Me.Label99)
        Me.grpLvl5Heading.Controls.Add(Me.Label100)
        Me.grpLvl5Heading.Controls.Add(Me.Label101)
        Me.grpLvl5Heading.Controls.Add(Me.lblLvl5)
        Me.grpLvl5Heading.Controls.Add(Me.Label93)
        Me.grpLvl5Heading.Controls.Add(Me.Label94)
        Me.grpLvl5Heading.Controls.Add(Me.Label96)
        Me.grpLvl5Heading.Controls.Add(Me.Label97)
        Me.grpLvl5Heading.Controls.Add(Me.Label98)
        Me.grpLvl5Heading.Controls.Add(Me.lblExp45)
        Me.grpLvl5Heading.Controls.Add(Me.txtLvl5NumDisplay)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5LineSpacingUnit)
        Me.grpLvl5Heading.Controls.Add(Me.txtLvl5RightModi)
        Me.grpLvl5Heading.Controls.Add(Me.nudLvl5LineSpacingValue)
        Me.grpLvl5Heading.Controls.Add(Me.nudLvl5SpaceAfterValue)
        Me.grpLvl5Heading.Controls.Add(Me.nudLvl5SpaceBeforeValue)
        Me.grpLvl5Heading.Controls.Add(Me.txtLvl5LeftModi)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5SpaceAfterUnit)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5SpaceBeforeUnit)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5FontSize)
        Me.grpLvl5Heading.Controls.Add(Me.chkLvl5DispOnlySelf)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5StyleName)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5FontName)
        Me.grpLvl5Heading.Controls.Add(Me.cboLvl5NumStyle)
        Me.grpLvl5Heading.Controls.Add(Me.chkLvl5ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl5Heading, "grpLvl5Heading")
        Me.grpLvl5Heading.Name = "grpLvl5Heading"
        Me.grpLvl5Heading.TabStop = False
        resources.ApplyResources(Me.chkLvl5SyncOthers, "chkLvl5SyncOthers")
        Me.chkLvl5SyncOthers.Name = "chkLvl5SyncOthers"
        Me.chkLvl5SyncOthers.Tag = "2"
        Me.chkLvl5SyncOthers.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.Name = "Label95"
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.Name = "Label99"
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        resources.ApplyResources(Me.lblLvl5, "lblLvl5")
        Me.lblLvl5.Name = "lblLvl5"
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.Name = "Label94"
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.Name = "Label97"
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.Name = "Label98"
        Me.lblExp45.Expandable = True
        Me.lblExp45.ExpandAll = False
        Me.lblExp45.Expanded = True
        resources.ApplyResources(Me.lblExp45, "lblExp45")
        Me.lblExp45.Name = "lblExp45"
        resources.ApplyResources(Me.txtLvl5NumDisplay, "txtLvl5NumDisplay")
        Me.txtLvl5NumDisplay.Name = "txtLvl5NumDisplay"
        Me.txtLvl5NumDisplay.ReadOnly = True
        Me.comboLvl5LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl5LineSpacingUnit, "comboLvl5LineSpacingUnit")
        Me.comboLvl5LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl5LineSpacingUnit.Name = "comboLvl5LineSpacingUnit"
        Me.txtLvl5RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl5RightModi, "txtLvl5RightModi")
        Me.txtLvl5RightModi.Name = "txtLvl5RightModi"
        Me.nudLvl5LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl5LineSpacingValue, "nudLvl5LineSpacingValue")
        Me.nudLvl5LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl5LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl5LineSpacingValue.Name = "nudLvl5LineSpacingValue"
        Me.nudLvl5LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        Me.nudLvl5SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl5SpaceAfterValue, "nudLvl5SpaceAfterValue")
        Me.nudLvl5SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl5SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl5SpaceAfterValue.Name = "nudLvl5SpaceAfterValue"
        Me.nudLvl5SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudLvl5SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl5SpaceBeforeValue, "nudLvl5SpaceBeforeValue")
        Me.nudLvl5SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl5SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl5SpaceBeforeValue.Name = "nudLvl5SpaceBeforeValue"
        Me.nudLvl5SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.txtLvl5LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl5LeftModi, "txtLvl5LeftModi")
        Me.txtLvl5LeftModi.Name = "txtLvl5LeftModi"
        Me.comboLvl5SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl5SpaceAfterUnit, "comboLvl5SpaceAfterUnit")
        Me.comboLvl5SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl5SpaceAfterUnit.Name = "comboLvl5SpaceAfterUnit"
        Me.comboLvl5SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl5SpaceBeforeUnit, "comboLvl5SpaceBeforeUnit")
        Me.comboLvl5SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl5SpaceBeforeUnit.Name = "comboLvl5SpaceBeforeUnit"
        resources.ApplyResources(Me.comboLvl5FontSize, "comboLvl5FontSize")
        Me.comboLvl5FontSize.FormattingEnabled = True
        Me.comboLvl5FontSize.Name = "comboLvl5FontSize"
        resources.ApplyResources(Me.chkLvl5DispOnlySelf, "chkLvl5DispOnlySelf")
        Me.chkLvl5DispOnlySelf.Name = "chkLvl5DispOnlySelf"
        Me.chkLvl5DispOnlySelf.UseVisualStyleBackColor = True
        Me.comboLvl5StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl5StyleName, "comboLvl5StyleName")
        Me.comboLvl5StyleName.FormattingEnabled = True
        Me.comboLvl5StyleName.Name = "comboLvl5StyleName"
        Me.comboLvl5FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl5FontName, "comboLvl5FontName")
        Me.comboLvl5FontName.FormattingEnabled = True
        Me.comboLvl5FontName.Name = "comboLvl5FontName"
        Me.cboLvl5NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl5NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl5NumStyle, "cboLvl5NumStyle")
        Me.cboLvl5NumStyle.FormattingEnabled = True
        Me.cboLvl5NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl5NumStyle.Items"), resources.GetString("cboLvl5NumStyle.Items1"), resources.GetString("cboLvl5NumStyle.Items2"), resources.GetString("cboLvl5NumStyle.Items3"), resources.GetString("cboLvl5NumStyle.Items4"), resources.GetString("cboLvl5NumStyle.Items5"), resources.GetString("cboLvl5NumStyle.Items6"), resources.GetString("cboLvl5NumStyle.Items7")})
        Me.cboLvl5NumStyle.Name = "cboLvl5NumStyle"
        resources.ApplyResources(Me.chkLvl5ModiOnlySelf, "chkLvl5ModiOnlySelf")
        Me.chkLvl5ModiOnlySelf.Name = "chkLvl5ModiOnlySelf"
        Me.chkLvl5ModiOnlySelf.UseVisualStyleBackColor = True
        Me.grpLvl6Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl6Heading.Controls.Add(Me.chkLvl6SyncOthers)
        Me.grpLvl6Heading.Controls.Add(Me.Label105)
        Me.grpLvl6Heading.Controls.Add(Me.Label109)
        Me.grpLvl6Heading.Controls.Add(Me.Label110)
        Me.grpLvl6Heading.Controls.Add(Me.Label111)
        Me.grpLvl6Heading.Controls.Add(Me.lblLvl6)
        Me.grpLvl6Heading.Controls.Add(Me.Label103)
        Me.grpLvl6Heading.Controls.Add(Me.Label104)
        Me.grpLvl6Heading.Controls.Add(Me.Label106)
        Me.grpLvl6Heading.Controls.Add(Me.Label107)
        Me.grpLvl6Heading.Controls.Add(Me.Label108)
        Me.grpLvl6Heading.Controls.Add(Me.lblExp46)
        Me.grpLvl6Heading.Controls.Add(Me.txtLvl6NumDisplay)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6LineSpacingUnit)
        Me.grpLvl6Heading.Controls.Add(Me.txtLvl6RightModi)
        Me.grpLvl6Heading.Controls.Add(Me.nudLvl6LineSpacingValue)
        Me.grpLvl6Heading.Controls.Add(Me.nudLvl6SpaceAfterValue)
        Me.grpLvl6Heading.Controls.Add(Me.nudLvl6SpaceBeforeValue)
        Me.grpLvl6Heading.Controls.Add(Me.txtLvl6LeftModi)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6SpaceAfterUnit)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6SpaceBeforeUnit)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6FontSize)
        Me.grpLvl6Heading.Controls.Add(Me.chkLvl6DispOnlySelf)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6StyleName)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6FontName)
        Me.grpLvl6Heading.Controls.Add(Me.cboLvl6NumStyle)
        Me.grpLvl6Heading.Controls.Add(Me.chkLvl6ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl6Heading, "grpLvl6Heading")
        Me.grpLvl6Heading.Name = "grpLvl6Heading"
        Me.grpLvl6Heading.TabStop = False
        resources.ApplyResources(Me.chkLvl6SyncOthers, "chkLvl6SyncOthers")
        Me.chkLvl6SyncOthers.Name = "chkLvl6SyncOthers"
        Me.chkLvl6SyncOthers.Tag = "3"
        Me.chkLvl6SyncOthers.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.Name = "Label105"
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.Name = "Label109"
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.Name = "Label110"
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.Name = "Label111"
        resources.ApplyResources(Me.lblLvl6, "lblLvl6")
        Me.lblLvl6.Name = "lblLvl6"
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.Name = "Label103"
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.Name = "Label104"
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.Name = "Label108"
        Me.lblExp46.Expandable = True
        Me.lblExp46.ExpandAll = False
        Me.lblExp46.Expanded = True
        resources.ApplyResources(Me.lblExp46, "lblExp46")
        Me.lblExp46.Name = "lblExp46"
        resources.ApplyResources(Me.txtLvl6NumDisplay, "txtLvl6NumDisplay")
        Me.txtLvl6NumDisplay.Name = "txtLvl6NumDisplay"
        Me.txtLvl6NumDisplay.ReadOnly = True
        Me.comboLvl6LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl6LineSpacingUnit, "comboLvl6LineSpacingUnit")
        Me.comboLvl6LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl6LineSpacingUnit.Name = "comboLvl6LineSpacingUnit"
        Me.txtLvl6RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl6RightModi, "txtLvl6RightModi")
        Me.txtLvl6RightModi.Name = "txtLvl6RightModi"
        Me.nudLvl6LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl6LineSpacingValue, "nudLvl6LineSpacingValue")
        Me.nudLvl6LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl6LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl6LineSpacingValue.Name = "nudLvl6LineSpacingValue"
        Me.nudLvl6LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        Me.nudLvl6SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl6SpaceAfterValue, "nudLvl6SpaceAfterValue")
        Me.nudLvl6SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl6SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl6SpaceAfterValue.Name = "nudLvl6SpaceAfterValue"
        Me.nudLvl6SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudLvl6SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl6SpaceBeforeValue, "nudLvl6SpaceBeforeValue")
        Me.nudLvl6SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl6SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl6SpaceBeforeValue.Name = "nudLvl6SpaceBeforeValue"
        Me.nudLvl6SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.txtLvl6LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl6LeftModi, "txtLvl6LeftModi")
        Me.txtLvl6LeftModi.Name = "txtLvl6LeftModi"
        Me.comboLvl6SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl6SpaceAfterUnit, "comboLvl6SpaceAfterUnit")
        Me.comboLvl6SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl6SpaceAfterUnit.Name = "comboLvl6SpaceAfterUnit"
        Me.comboLvl6SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl6SpaceBeforeUnit, "comboLvl6SpaceBeforeUnit")
        Me.comboLvl6SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl6SpaceBeforeUnit.Name = "comboLvl6SpaceBeforeUnit"
        resources.ApplyResources(Me.comboLvl6FontSize, "comboLvl6FontSize")
        Me.comboLvl6FontSize.FormattingEnabled = True
        Me.comboLvl6FontSize.Name = "comboLvl6FontSize"
        resources.ApplyResources(Me.chkLvl6DispOnlySelf, "chkLvl6DispOnlySelf")
        Me.chkLvl6DispOnlySelf.Name = "chkLvl6DispOnlySelf"
        Me.chkLvl6DispOnlySelf.UseVisualStyleBackColor = True
        Me.comboLvl6StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl6StyleName, "comboLvl6StyleName")
        Me.comboLvl6StyleName.FormattingEnabled = True
        Me.comboLvl6StyleName.Name = "comboLvl6StyleName"
        Me.comboLvl6FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl6FontName, "comboLvl6FontName")
        Me.comboLvl6FontName.FormattingEnabled = True
        Me.comboLvl6FontName.Name = "comboLvl6FontName"
        Me.cboLvl6NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl6NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl6NumStyle, "cboLvl6NumStyle")
        Me.cboLvl6NumStyle.FormattingEnabled = True
        Me.cboLvl6NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl6NumStyle.Items"), resources.GetString("cboLvl6NumStyle.Items1"), resources.GetString("cboLvl6NumStyle.Items2"), resources.GetString("cboLvl6NumStyle.Items3"), resources.GetString("cboLvl6NumStyle.Items4"), resources.GetString("cboLvl6NumStyle.Items5"), resources.GetString("cboLvl6NumStyle.Items6"), resources.GetString("cboLvl6NumStyle.Items7")})
        Me.cboLvl6NumStyle.Name = "cboLvl6NumStyle"
        resources.ApplyResources(Me.chkLvl6ModiOnlySelf, "chkLvl6ModiOnlySelf")
        Me.chkLvl6ModiOnlySelf.Name = "chkLvl6ModiOnlySelf"
        Me.chkLvl6ModiOnlySelf.UseVisualStyleBackColor = True
        Me.grpLvl7Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl7Heading.Controls.Add(Me.chkLvl7SyncOthers)
        Me.grpLvl7Heading.Controls.Add(Me.Label115)
        Me.grpLvl7Heading.Controls.Add(Me.Label119)
        Me.grpLvl7Heading.Controls.Add(Me.Label120)
        Me.grpLvl7Heading.Controls.Add(Me.Label121)
        Me.grpLvl7Heading.Controls.Add(Me.lblLvl7)
        Me.grpLvl7Heading.Controls.Add(Me.Label113)
        Me.grpLvl7Heading.Controls.Add(Me.Label114)
        Me.grpLvl7Heading.Controls.Add(Me.Label116)
        Me.grpLvl7Heading.Controls.Add(Me.Label117)
        Me.grpLvl7Heading.Controls.Add(Me.Label118)
        Me.grpLvl7Heading.Controls.Add(Me.lblExp47)
        Me.grpLvl7Heading.Controls.Add(Me.txtLvl7NumDisplay)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7LineSpacingUnit)
        Me.grpLvl7Heading.Controls.Add(Me.txtLvl7RightModi)
        Me.grpLvl7Heading.Controls.Add(Me.nudLvl7LineSpacingValue)
        Me.grpLvl7Heading.Controls.Add(Me.nudLvl7SpaceAfterValue)
        Me.grpLvl7Heading.Controls.Add(Me.nudLvl7SpaceBeforeValue)
        Me.grpLvl7Heading.Controls.Add(Me.txtLvl7LeftModi)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7SpaceAfterUnit)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7SpaceBeforeUnit)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7FontSize)
        Me.grpLvl7Heading.Controls.Add(Me.chkLvl7DispOnlySelf)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7StyleName)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7FontName)
        Me.grpLvl7Heading.Controls.Add(Me.cboLvl7NumStyle)
        Me.grpLvl7Heading.Controls.Add(Me.chkLvl7ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl7Heading, "grpLvl7Heading")
        Me.grpLvl7Heading.Name = "grpLvl7Heading"
        Me.grpLvl7Heading.TabStop = False
        resources.ApplyResources(Me.chkLvl7SyncOthers, "chkLvl7SyncOthers")
        Me.chkLvl7SyncOthers.Name = "chkLvl7SyncOthers"
        Me.chkLvl7SyncOthers.Tag = "4"
        Me.chkLvl7SyncOthers.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.Name = "Label115"
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.Name = "Label119"
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.Name = "Label120"
        resources.ApplyResources(Me.Label121, "Label121")
        Me.Label121.Name = "Label121"
        resources.ApplyResources(Me.lblLvl7, "lblLvl7")
        Me.lblLvl7.Name = "lblLvl7"
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.Name = "Label113"
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.Name = "Label114"
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.Name = "Label116"
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.Name = "Label117"
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.Name = "Label118"
        Me.lblExp47.Expandable = True
        Me.lblExp47.ExpandAll = False
        Me.lblExp47.Expanded = True
        resources.ApplyResources(Me.lblExp47, "lblExp47")
        Me.lblExp47.Name = "lblExp47"
        resources.ApplyResources(Me.txtLvl7NumDisplay, "txtLvl7NumDisplay")
        Me.txtLvl7NumDisplay.Name = "txtLvl7NumDisplay"
        Me.txtLvl7NumDisplay.ReadOnly = True
        Me.comboLvl7LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl7LineSpacingUnit, "comboLvl7LineSpacingUnit")
        Me.comboLvl7LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl7LineSpacingUnit.Name = "comboLvl7LineSpacingUnit"
        Me.txtLvl7RightModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl7RightModi, "txtLvl7RightModi")
        Me.txtLvl7RightModi.Name = "txtLvl7RightModi"
        Me.nudLvl7LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl7LineSpacingValue, "nudLvl7LineSpacingValue")
        Me.nudLvl7LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl7LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl7LineSpacingValue.Name = "nudLvl7LineSpacingValue"
        Me.nudLvl7LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        Me.nudLvl7SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl7SpaceAfterValue, "nudLvl7SpaceAfterValue")
        Me.nudLvl7SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl7SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl7SpaceAfterValue.Name = "nudLvl7SpaceAfterValue"
        Me.nudLvl7SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudLvl7SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl7SpaceBeforeValue, "nudLvl7SpaceBeforeValue")
        Me.nudLvl7SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl7SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl7SpaceBeforeValue.Name = "nudLvl7SpaceBeforeValue"
        Me.nudLvl7SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        Me.txtLvl7LeftModi.ContextMenuStrip = Me.cmsModiOnlySelf
        resources.ApplyResources(Me.txtLvl7LeftModi, "txtLvl7LeftModi")
        Me.txtLvl7LeftModi.Name = "txtLvl7LeftModi"
        Me.comboLvl7SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl7SpaceAfterUnit, "comboLvl7SpaceAfterUnit")
        Me.comboLvl7SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl7SpaceAfterUnit.Name = "comboLvl7SpaceAfterUnit"
        Me.comboLvl7SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl7SpaceBeforeUnit, "comboLvl7SpaceBeforeUnit")
        Me.comboLvl7SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl7SpaceBeforeUnit.Name = "comboLvl7SpaceBeforeUnit"
        resources.ApplyResources(Me.comboLvl7FontSize, "comboLvl7FontSize")
        Me.comboLvl7FontSize.FormattingEnabled = True
        Me.comboLvl7FontSize.Name = "comboLvl7FontSize"
        resources.ApplyResources(Me.chkLvl7DispOnlySelf, "chkLvl7DispOnlySelf")
        Me.chkLvl7DispOnlySelf.Name = "chkLvl7DispOnlySelf"
        Me.chkLvl7DispOnlySelf.UseVisualStyleBackColor = True
        Me.comboLvl7StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl7StyleName, "comboLvl7StyleName")
        Me.comboLvl7StyleName.FormattingEnabled = True
        Me.comboLvl7StyleName.Name = "comboLvl7StyleName"
        Me.comboLvl7FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl7FontName, "comboLvl7FontName")
        Me.comboLvl7FontName.FormattingEnabled = True
        Me.comboLvl7FontName.Name = "comboLvl7FontName"
        Me.cboLvl7NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl7NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl7NumStyle, "cboLvl7NumStyle")
        Me.cboLvl7NumStyle.FormattingEnabled = True
        Me.cboLvl7NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl7NumStyle.Items"), resources.GetString("cboLvl7NumStyle.Items1"), resources.GetString("cboLvl7NumStyle.Items2"), resources.GetString("cboLvl7NumStyle.Items3"), resources.GetString("cboLvl7NumStyle.Items4"), resources.GetString("cboLvl7NumStyle.Items5"), resources.GetString("cboLvl7NumStyle.Items6"), resources.GetString("cboLvl7NumStyle.Items7")})
        Me.cboLvl7NumStyle.Name = "cboLvl7NumStyle"
        resources.ApplyResources(Me.chkLvl7ModiOnlySelf, "chkLvl7ModiOnlySelf")
        Me.chkLvl7ModiOnlySelf.Name = "chkLvl7ModiOnlySelf"
        Me.chkLvl7ModiOnlySelf.UseVisualStyleBackColor = True
        Me.grpLvl8Heading.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpLvl8Heading.Controls.Add(Me.chkLvl8SyncOthers)
        Me.grpLvl8Heading.Controls.Add(Me.Label125)
        Me.grpLvl8Heading.Controls.Add(Me.Label129)
        Me.grpLvl8Heading.Controls.Add(Me.Label130)
        Me.grpLvl8Heading.Controls.Add(Me.Label131)
        Me.grpLvl8Heading.Controls.Add(Me.lblLvl8)
        Me.grpLvl8Heading.Controls.Add(Me.Label123)
        Me.grpLvl8Heading.Controls.Add(Me.Label124)
        Me.grpLvl8Heading.Controls.Add(Me.Label126)
        Me.grpLvl8Heading.Controls.Add(Me.Label127)
        Me.grpLvl8Heading.Controls.Add(Me.Label128)
        Me.grpLvl8Heading.Controls.Add(Me.lblExp48)
        Me.grpLvl8Heading.Controls.Add(Me.txtLvl8NumDisplay)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8LineSpacingUnit)
        Me.grpLvl8Heading.Controls.Add(Me.txtLvl8RightModi)
        Me.grpLvl8Heading.Controls.Add(Me.nudLvl8LineSpacingValue)
        Me.grpLvl8Heading.Controls.Add(Me.nudLvl8SpaceAfterValue)
        Me.grpLvl8Heading.Controls.Add(Me.nudLvl8SpaceBeforeValue)
        Me.grpLvl8Heading.Controls.Add(Me.txtLvl8LeftModi)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8SpaceAfterUnit)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8SpaceBeforeUnit)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8FontSize)
        Me.grpLvl8Heading.Controls.Add(Me.chkLvl8DispOnlySelf)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8StyleName)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8FontName)
        Me.grpLvl8Heading.Controls.Add(Me.cboLvl8NumStyle)
        Me.grpLvl8Heading.Controls.Add(Me.chkLvl8ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl8Heading, "grpLvl8Heading")
        Me.grpLvl8Heading.Name = "grpLvl8Heading"
        Me.grpLvl8Heading.TabStop = False
        resources.ApplyResources(Me.chkLvl8SyncOthers, "chkLvl8SyncOthers")
        Me.chkLvl8SyncOthers.Name = "chkLvl8SyncOthers"
        Me.chkLvl8SyncOthers.Tag = "5"
        Me.chkLvl8SyncOthers.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label125, "Label125")
        Me.Label125.Name = "Label125"
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.Name = "Label129"
        resources.ApplyResources(Me.Label130, "Label130")
        Me.Label130.Name = "Label130"
        resources.ApplyResources(Me.Label131, "Label131")
        Me.Label131.Name = "Label131"
        resources.ApplyResources(Me.lblLvl8, "lblLvl8")
        Me.lblLvl8.Name = "lblLvl8"
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.Name = "Label123"
        resources.ApplyResources(Me.Label124, "Label124")
        Me.Label124.Name = "Label124"
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.Name = "Label126"
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.Name = "Label127"
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.Name = "Label128"
        Me.lblExp48.Expandable = True
    End Sub

End Class
