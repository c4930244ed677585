Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        resources.ApplyResources(Me.comboFigCapNumTrailing, "comboFigCapNumTrailing")
        Me.comboFigCapNumTrailing.FormattingEnabled = True
        Me.comboFigCapNumTrailing.Items.AddRange(New Object() {resources.GetString("comboFigCapNumTrailing.Items"), resources.GetString("comboFigCapNumTrailing.Items1"), resources.GetString("comboFigCapNumTrailing.Items2"), resources.GetString("comboFigCapNumTrailing.Items3")})
        Me.comboFigCapNumTrailing.Name = "comboFigCapNumTrailing"
        resources.ApplyResources(Me.comboFigCapLblTrailing, "comboFigCapLblTrailing")
        Me.comboFigCapLblTrailing.FormattingEnabled = True
        Me.comboFigCapLblTrailing.Items.AddRange(New Object() {resources.GetString("comboFigCapLblTrailing.Items"), resources.GetString("comboFigCapLblTrailing.Items1"), resources.GetString("comboFigCapLblTrailing.Items2"), resources.GetString("comboFigCapLblTrailing.Items3")})
        Me.comboFigCapLblTrailing.Name = "comboFigCapLblTrailing"
        resources.ApplyResources(Me.comboFigCapStyleName, "comboFigCapStyleName")
        Me.comboFigCapStyleName.FormattingEnabled = True
        Me.comboFigCapStyleName.Name = "comboFigCapStyleName"
        resources.ApplyResources(Me.comboFigCaptionFontSize, "comboFigCaptionFontSize")
        Me.comboFigCaptionFontSize.FormattingEnabled = True
        Me.comboFigCaptionFontSize.Name = "comboFigCaptionFontSize"
        resources.ApplyResources(Me.Label161, "Label161")
        Me.Label161.Name = "Label161"
        Me.comboFigCaptionLbl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionLbl.DropDownWidth = 72
        resources.ApplyResources(Me.comboFigCaptionLbl, "comboFigCaptionLbl")
        Me.comboFigCaptionLbl.FormattingEnabled = True
        Me.comboFigCaptionLbl.Name = "comboFigCaptionLbl"
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        resources.ApplyResources(Me.Label184, "Label184")
        Me.Label184.Name = "Label184"
        resources.ApplyResources(Me.chkFigCapNotInclLbl, "chkFigCapNotInclLbl")
        Me.chkFigCapNotInclLbl.BackColor = System.Drawing.SystemColors.Control
        Me.chkFigCapNotInclLbl.Name = "chkFigCapNotInclLbl"
        Me.chkFigCapNotInclLbl.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        Me.comboFigCaptionFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboFigCaptionFontName, "comboFigCaptionFontName")
        Me.comboFigCaptionFontName.FormattingEnabled = True
        Me.comboFigCaptionFontName.Name = "comboFigCaptionFontName"
        Me.comboFigCaptionLvl.BackColor = System.Drawing.SystemColors.Window
        Me.comboFigCaptionLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionLvl.DropDownWidth = 142
        resources.ApplyResources(Me.comboFigCaptionLvl, "comboFigCaptionLvl")
        Me.comboFigCaptionLvl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboFigCaptionLvl.FormattingEnabled = True
        Me.comboFigCaptionLvl.Items.AddRange(New Object() {resources.GetString("comboFigCaptionLvl.Items"), resources.GetString("comboFigCaptionLvl.Items1"), resources.GetString("comboFigCaptionLvl.Items2"), resources.GetString("comboFigCaptionLvl.Items3"), resources.GetString("comboFigCaptionLvl.Items4"), resources.GetString("comboFigCaptionLvl.Items5"), resources.GetString("comboFigCaptionLvl.Items6"), resources.GetString("comboFigCaptionLvl.Items7"), resources.GetString("comboFigCaptionLvl.Items8"), resources.GetString("comboFigCaptionLvl.Items9")})
        Me.comboFigCaptionLvl.Name = "comboFigCaptionLvl"
        Me.comboFigCaptionLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionLoc.DropDownWidth = 142
        resources.ApplyResources(Me.comboFigCaptionLoc, "comboFigCaptionLoc")
        Me.comboFigCaptionLoc.FormattingEnabled = True
        Me.comboFigCaptionLoc.Items.AddRange(New Object() {resources.GetString("comboFigCaptionLoc.Items"), resources.GetString("comboFigCaptionLoc.Items1")})
        Me.comboFigCaptionLoc.Name = "comboFigCaptionLoc"
        Me.comboFigCaptionSep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionSep.DropDownWidth = 142
        resources.ApplyResources(Me.comboFigCaptionSep, "comboFigCaptionSep")
        Me.comboFigCaptionSep.FormattingEnabled = True
        Me.comboFigCaptionSep.Items.AddRange(New Object() {resources.GetString("comboFigCaptionSep.Items"), resources.GetString("comboFigCaptionSep.Items1"), resources.GetString("comboFigCaptionSep.Items2"), resources.GetString("comboFigCaptionSep.Items3"), resources.GetString("comboFigCaptionSep.Items4")})
        Me.comboFigCaptionSep.Name = "comboFigCaptionSep"
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        Me.grpTabCap.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpTabCap.Controls.Add(Me.Label122)
        Me.grpTabCap.Controls.Add(Me.Label132)
        Me.grpTabCap.Controls.Add(Me.lblTabCapParaSpace)
        Me.grpTabCap.Controls.Add(Me.cboTabCapLineSpacingUnit)
        Me.grpTabCap.Controls.Add(Me.nudTabCapLineSpacingValue)
        Me.grpTabCap.Controls.Add(Me.nudTabCapSpaceAfterValue)
        Me.grpTabCap.Controls.Add(Me.nudTabCapSpaceBeforeValue)
        Me.grpTabCap.Controls.Add(Me.cboTabCapSpaceAfterUnit)
        Me.grpTabCap.Controls.Add(Me.cboTabCapSpaceBeforeUnit)
        Me.grpTabCap.Controls.Add(Me.chkTabCaptionFontItalic)
        Me.grpTabCap.Controls.Add(Me.chkTabCaptionFontBold)
        Me.grpTabCap.Controls.Add(Me.lblExp31)
        Me.grpTabCap.Controls.Add(Me.chkTabCapBilingual)
        Me.grpTabCap.Controls.Add(Me.btnTabCapChgLblName)
        Me.grpTabCap.Controls.Add(Me.pnlBilingualTabCap)
        Me.grpTabCap.Controls.Add(Me.Label27)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionLoc)
        Me.grpTabCap.Controls.Add(Me.Label34)
        Me.grpTabCap.Controls.Add(Me.Label2)
        Me.grpTabCap.Controls.Add(Me.chkTabCapNotInclLbl)
        Me.grpTabCap.Controls.Add(Me.Label24)
        Me.grpTabCap.Controls.Add(Me.Label33)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionLbl)
        Me.grpTabCap.Controls.Add(Me.comboTabCapNumTrailing)
        Me.grpTabCap.Controls.Add(Me.Label178)
        Me.grpTabCap.Controls.Add(Me.comboTabCapLblTrailing)
        Me.grpTabCap.Controls.Add(Me.Label172)
        Me.grpTabCap.Controls.Add(Me.comboTabCapStyleName)
        Me.grpTabCap.Controls.Add(Me.Label185)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionFontSize)
        Me.grpTabCap.Controls.Add(Me.Label3)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionLvl)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionFontName)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionSep)
        resources.ApplyResources(Me.grpTabCap, "grpTabCap")
        Me.grpTabCap.Name = "grpTabCap"
        Me.grpTabCap.TabStop = False
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.Name = "Label122"
        resources.ApplyResources(Me.Label132, "Label132")
        Me.Label132.Name = "Label132"
        resources.ApplyResources(Me.lblTabCapParaSpace, "lblTabCapParaSpace")
        Me.lblTabCapParaSpace.Name = "lblTabCapParaSpace"
        Me.cboTabCapLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTabCapLineSpacingUnit, "cboTabCapLineSpacingUnit")
        Me.cboTabCapLineSpacingUnit.FormattingEnabled = True
        Me.cboTabCapLineSpacingUnit.Name = "cboTabCapLineSpacingUnit"
        Me.nudTabCapLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudTabCapLineSpacingValue, "nudTabCapLineSpacingValue")
        Me.nudTabCapLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTabCapLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudTabCapLineSpacingValue.Name = "nudTabCapLineSpacingValue"
        Me.nudTabCapLineSpacingValue.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTabCapSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudTabCapSpaceAfterValue, "nudTabCapSpaceAfterValue")
        Me.nudTabCapSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTabCapSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudTabCapSpaceAfterValue.Name = "nudTabCapSpaceAfterValue"
        Me.nudTabCapSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudTabCapSpaceBeforeValue, "nudTabCapSpaceBeforeValue")
        Me.nudTabCapSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTabCapSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudTabCapSpaceBeforeValue.Name = "nudTabCapSpaceBeforeValue"
        Me.nudTabCapSpaceBeforeValue.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.cboTabCapSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTabCapSpaceAfterUnit, "cboTabCapSpaceAfterUnit")
        Me.cboTabCapSpaceAfterUnit.FormattingEnabled = True
        Me.cboTabCapSpaceAfterUnit.Name = "cboTabCapSpaceAfterUnit"
        Me.cboTabCapSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTabCapSpaceBeforeUnit, "cboTabCapSpaceBeforeUnit")
        Me.cboTabCapSpaceBeforeUnit.FormattingEnabled = True
        Me.cboTabCapSpaceBeforeUnit.Name = "cboTabCapSpaceBeforeUnit"
        resources.ApplyResources(Me.chkTabCaptionFontItalic, "chkTabCaptionFontItalic")
        Me.chkTabCaptionFontItalic.Checked = True
        Me.chkTabCaptionFontItalic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTabCaptionFontItalic.Name = "chkTabCaptionFontItalic"
        Me.chkTabCaptionFontItalic.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.chkTabCaptionFontBold, "chkTabCaptionFontBold")
        Me.chkTabCaptionFontBold.Checked = True
        Me.chkTabCaptionFontBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTabCaptionFontBold.Name = "chkTabCaptionFontBold"
        Me.chkTabCaptionFontBold.UseVisualStyleBackColor = True
        Me.lblExp31.Expandable = True
        Me.lblExp31.ExpandAll = False
        Me.lblExp31.Expanded = False
        resources.ApplyResources(Me.lblExp31, "lblExp31")
        Me.lblExp31.Name = "lblExp31"
        resources.ApplyResources(Me.chkTabCapBilingual, "chkTabCapBilingual")
        Me.chkTabCapBilingual.Name = "chkTabCapBilingual"
        Me.chkTabCapBilingual.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.btnTabCapChgLblName, "btnTabCapChgLblName")
        Me.btnTabCapChgLblName.Name = "btnTabCapChgLblName"
        Me.btnTabCapChgLblName.UseVisualStyleBackColor = True
        Me.pnlBilingualTabCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBilingualTabCap.Controls.Add(Me.chkTabCapDelSpace)
        Me.pnlBilingualTabCap.Controls.Add(Me.Label16)
        Me.pnlBilingualTabCap.Controls.Add(Me.Label17)
        Me.pnlBilingualTabCap.Controls.Add(Me.comboTabCapBilingual1)
        Me.pnlBilingualTabCap.Controls.Add(Me.comboTabCapBilingual2)
        resources.ApplyResources(Me.pnlBilingualTabCap, "pnlBilingualTabCap")
        Me.pnlBilingualTabCap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBilingualTabCap.Name = "pnlBilingualTabCap"
        resources.ApplyResources(Me.chkTabCapDelSpace, "chkTabCapDelSpace")
        Me.chkTabCapDelSpace.Name = "chkTabCapDelSpace"
        Me.chkTabCapDelSpace.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.comboTabCapBilingual1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCapBilingual1.DropDownWidth = 72
        resources.ApplyResources(Me.comboTabCapBilingual1, "comboTabCapBilingual1")
        Me.comboTabCapBilingual1.FormattingEnabled = True
        Me.comboTabCapBilingual1.Items.AddRange(New Object() {resources.GetString("comboTabCapBilingual1.Items"), resources.GetString("comboTabCapBilingual1.Items1")})
        Me.comboTabCapBilingual1.Name = "comboTabCapBilingual1"
        Me.comboTabCapBilingual2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCapBilingual2.DropDownWidth = 72
        resources.ApplyResources(Me.comboTabCapBilingual2, "comboTabCapBilingual2")
        Me.comboTabCapBilingual2.FormattingEnabled = True
        Me.comboTabCapBilingual2.Items.AddRange(New Object() {resources.GetString("comboTabCapBilingual2.Items"), resources.GetString("comboTabCapBilingual2.Items1")})
        Me.comboTabCapBilingual2.Name = "comboTabCapBilingual2"
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        Me.comboTabCaptionLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionLoc.DropDownWidth = 142
        resources.ApplyResources(Me.comboTabCaptionLoc, "comboTabCaptionLoc")
        Me.comboTabCaptionLoc.FormattingEnabled = True
        Me.comboTabCaptionLoc.Items.AddRange(New Object() {resources.GetString("comboTabCaptionLoc.Items"), resources.GetString("comboTabCaptionLoc.Items1")})
        Me.comboTabCaptionLoc.Name = "comboTabCaptionLoc"
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        resources.ApplyResources(Me.chkTabCapNotInclLbl, "chkTabCapNotInclLbl")
        Me.chkTabCapNotInclLbl.Name = "chkTabCapNotInclLbl"
        Me.chkTabCapNotInclLbl.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        Me.comboTabCaptionLbl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionLbl.DropDownWidth = 72
        resources.ApplyResources(Me.comboTabCaptionLbl, "comboTabCaptionLbl")
        Me.comboTabCaptionLbl.FormattingEnabled = True
        Me.comboTabCaptionLbl.Name = "comboTabCaptionLbl"
        resources.ApplyResources(Me.comboTabCapNumTrailing, "comboTabCapNumTrailing")
        Me.comboTabCapNumTrailing.FormattingEnabled = True
        Me.comboTabCapNumTrailing.Items.AddRange(New Object() {resources.GetString("comboTabCapNumTrailing.Items"), resources.GetString("comboTabCapNumTrailing.Items1"), resources.GetString("comboTabCapNumTrailing.Items2"), resources.GetString("comboTabCapNumTrailing.Items3")})
        Me.comboTabCapNumTrailing.Name = "comboTabCapNumTrailing"
        resources.ApplyResources(Me.Label178, "Label178")
        Me.Label178.Name = "Label178"
        resources.ApplyResources(Me.comboTabCapLblTrailing, "comboTabCapLblTrailing")
        Me.comboTabCapLblTrailing.FormattingEnabled = True
        Me.comboTabCapLblTrailing.Items.AddRange(New Object() {resources.GetString("comboTabCapLblTrailing.Items"), resources.GetString("comboTabCapLblTrailing.Items1"), resources.GetString("comboTabCapLblTrailing.Items2"), resources.GetString("comboTabCapLblTrailing.Items3")})
        Me.comboTabCapLblTrailing.Name = "comboTabCapLblTrailing"
        resources.ApplyResources(Me.Label172, "Label172")
        Me.Label172.Name = "Label172"
        resources.ApplyResources(Me.comboTabCapStyleName, "comboTabCapStyleName")
        Me.comboTabCapStyleName.FormattingEnabled = True
        Me.comboTabCapStyleName.Name = "comboTabCapStyleName"
        resources.ApplyResources(Me.Label185, "Label185")
        Me.Label185.Name = "Label185"
        resources.ApplyResources(Me.comboTabCaptionFontSize, "comboTabCaptionFontSize")
        Me.comboTabCaptionFontSize.FormattingEnabled = True
        Me.comboTabCaptionFontSize.Name = "comboTabCaptionFontSize"
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.comboTabCaptionLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionLvl.DropDownWidth = 142
        resources.ApplyResources(Me.comboTabCaptionLvl, "comboTabCaptionLvl")
        Me.comboTabCaptionLvl.FormattingEnabled = True
        Me.comboTabCaptionLvl.Items.AddRange(New Object() {resources.GetString("comboTabCaptionLvl.Items"), resources.GetString("comboTabCaptionLvl.Items1"), resources.GetString("comboTabCaptionLvl.Items2"), resources.GetString("comboTabCaptionLvl.Items3"), resources.GetString("comboTabCaptionLvl.Items4"), resources.GetString("comboTabCaptionLvl.Items5"), resources.GetString("comboTabCaptionLvl.Items6"), resources.GetString("comboTabCaptionLvl.Items7"), resources.GetString("comboTabCaptionLvl.Items8"), resources.GetString("comboTabCaptionLvl.Items9")})
        Me.comboTabCaptionLvl.Name = "comboTabCaptionLvl"
        Me.comboTabCaptionFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboTabCaptionFontName, "comboTabCaptionFontName")
        Me.comboTabCaptionFontName.FormattingEnabled = True
        Me.comboTabCaptionFontName.Name = "comboTabCaptionFontName"
        Me.comboTabCaptionSep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionSep.DropDownWidth = 142
        resources.ApplyResources(Me.comboTabCaptionSep, "comboTabCaptionSep")
        Me.comboTabCaptionSep.FormattingEnabled = True
        Me.comboTabCaptionSep.Items.AddRange(New Object() {resources.GetString("comboTabCaptionSep.Items"), resources.GetString("comboTabCaptionSep.Items1"), resources.GetString("comboTabCaptionSep.Items2"), resources.GetString("comboTabCaptionSep.Items3"), resources.GetString("comboTabCaptionSep.Items4")})
        Me.comboTabCaptionSep.Name = "comboTabCaptionSep"
        Me.grpEquCap.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpEquCap.Controls.Add(Me.Label153)
        Me.grpEquCap.Controls.Add(Me.Label154)
        Me.grpEquCap.Controls.Add(Me.nudEqCapSpaceAfterValue)
        Me.grpEquCap.Controls.Add(Me.nudEqCapSpaceBeforeValue)
        Me.grpEquCap.Controls.Add(Me.cboEqCapSpaceAfterUnit)
        Me.grpEquCap.Controls.Add(Me.cboEqCapSpaceBeforeUnit)
        Me.grpEquCap.Controls.Add(Me.Label92)
        Me.grpEquCap.Controls.Add(Me.cboEqCapLineSpacingUnit)
        Me.grpEquCap.Controls.Add(Me.nudEqCapLineSpacingValue)
        Me.grpEquCap.Controls.Add(Me.chkEqCaptionFontItalic)
        Me.grpEquCap.Controls.Add(Me.chkEqCaptionFontBold)
        Me.grpEquCap.Controls.Add(Me.lblExp11)
        Me.grpEquCap.Controls.Add(Me.btnEquCapChgLblName)
        Me.grpEquCap.Controls.Add(Me.Label38)
        Me.grpEquCap.Controls.Add(Me.Label37)
        Me.grpEquCap.Controls.Add(Me.Label28)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionRModi)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLModi)
        Me.grpEquCap.Controls.Add(Me.chkEquCapNotInclLbl)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLoc)
        Me.grpEquCap.Controls.Add(Me.Label36)
        Me.grpEquCap.Controls.Add(Me.Label25)
        Me.grpEquCap.Controls.Add(Me.Label5)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLbl)
        Me.grpEquCap.Controls.Add(Me.Label35)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLvl)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionSep)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionFontName)
        Me.grpEquCap.Controls.Add(Me.Label179)
        Me.grpEquCap.Controls.Add(Me.Label186)
        Me.grpEquCap.Controls.Add(Me.Label4)
        Me.grpEquCap.Controls.Add(Me.comboEqCapLblTrailing)
        Me.grpEquCap.Controls.Add(Me.comboEqCapStyleName)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionFontSize)
        resources.ApplyResources(Me.grpEquCap, "grpEquCap")
        Me.grpEquCap.Name = "grpEquCap"
        Me.grpEquCap.TabStop = False
        resources.ApplyResources(Me.Label153, "Label153")
        Me.Label153.Name = "Label153"
        resources.ApplyResources(Me.Label154, "Label154")
        Me.Label154.Name = "Label154"
        Me.nudEqCapSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudEqCapSpaceAfterValue, "nudEqCapSpaceAfterValue")
        Me.nudEqCapSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudEqCapSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudEqCapSpaceAfterValue.Name = "nudEqCapSpaceAfterValue"
        Me.nudEqCapSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudEqCapSpaceBeforeValue, "nudEqCapSpaceBeforeValue")
        Me.nudEqCapSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudEqCapSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudEqCapSpaceBeforeValue.Name = "nudEqCapSpaceBeforeValue"
        Me.nudEqCapSpaceBeforeValue.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.cboEqCapSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboEqCapSpaceAfterUnit, "cboEqCapSpaceAfterUnit")
        Me.cboEqCapSpaceAfterUnit.FormattingEnabled = True
        Me.cboEqCapSpaceAfterUnit.Name = "cboEqCapSpaceAfterUnit"
        Me.cboEqCapSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboEqCapSpaceBeforeUnit, "cboEqCapSpaceBeforeUnit")
        Me.cboEqCapSpaceBeforeUnit.FormattingEnabled = True
        Me.cboEqCapSpaceBeforeUnit.Name = "cboEqCapSpaceBeforeUnit"
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        Me.cboEqCapLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboEqCapLineSpacingUnit, "cboEqCapLineSpacingUnit")
        Me.cboEqCapLineSpacingUnit.FormattingEnabled = True
        Me.cboEqCapLineSpacingUnit.Name = "cboEqCapLineSpacingUnit"
        Me.nudEqCapLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudEqCapLineSpacingValue, "nudEqCapLineSpacingValue")
        Me.nudEqCapLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudEqCapLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudEqCapLineSpacingValue.Name = "nudEqCapLineSpacingValue"
        Me.nudEqCapLineSpacingValue.Value = New Decimal(New Integer() {2, 0, 0, 0})
        resources.ApplyResources(Me.chkEqCaptionFontItalic, "chkEqCaptionFontItalic")
        Me.chkEqCaptionFontItalic.Checked = True
        Me.chkEqCaptionFontItalic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEqCaptionFontItalic.Name = "chkEqCaptionFontItalic"
        Me.chkEqCaptionFontItalic.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.chkEqCaptionFontBold, "chkEqCaptionFontBold")
        Me.chkEqCaptionFontBold.Checked = True
        Me.chkEqCaptionFontBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEqCaptionFontBold.Name = "chkEqCaptionFontBold"
        Me.chkEqCaptionFontBold.UseVisualStyleBackColor = True
        Me.lblExp11.Expandable = True
        Me.lblExp11.ExpandAll = False
        Me.lblExp11.Expanded = False
        resources.ApplyResources(Me.lblExp11, "lblExp11")
        Me.lblExp11.Name = "lblExp11"
        resources.ApplyResources(Me.btnEquCapChgLblName, "btnEquCapChgLblName")
        Me.btnEquCapChgLblName.Name = "btnEquCapChgLblName"
        Me.btnEquCapChgLblName.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        Me.comboEqCaptionRModi.DropDownWidth = 72
        resources.ApplyResources(Me.comboEqCaptionRModi, "comboEqCaptionRModi")
        Me.comboEqCaptionRModi.FormattingEnabled = True
        Me.comboEqCaptionRModi.Items.AddRange(New Object() {resources.GetString("comboEqCaptionRModi.Items"), resources.GetString("comboEqCaptionRModi.Items1"), resources.GetString("comboEqCaptionRModi.Items2"), resources.GetString("comboEqCaptionRModi.Items3")})
        Me.comboEqCaptionRModi.Name = "comboEqCaptionRModi"
        Me.comboEqCaptionLModi.DropDownWidth = 72
        resources.ApplyResources(Me.comboEqCaptionLModi, "comboEqCaptionLModi")
        Me.comboEqCaptionLModi.FormattingEnabled = True
        Me.comboEqCaptionLModi.Items.AddRange(New Object() {resources.GetString("comboEqCaptionLModi.Items"), resources.GetString("comboEqCaptionLModi.Items1"), resources.GetString("comboEqCaptionLModi.Items2"), resources.GetString("comboEqCaptionLModi.Items3")})
        Me.comboEqCaptionLModi.Name = "comboEqCaptionLModi"
        resources.ApplyResources(Me.chkEquCapNotInclLbl, "chkEquCapNotInclLbl")
        Me.chkEquCapNotInclLbl.Name = "chkEquCapNotInclLbl"
        Me.chkEquCapNotInclLbl.UseVisualStyleBackColor = True
        Me.comboEqCaptionLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionLoc.DropDownWidth = 142
        resources.ApplyResources(Me.comboEqCaptionLoc, "comboEqCaptionLoc")
        Me.comboEqCaptionLoc.FormattingEnabled = True
        Me.comboEqCaptionLoc.Items.AddRange(New Object() {resources.GetString("comboEqCaptionLoc.Items"), resources.GetString("comboEqCaptionLoc.Items1")})
        Me.comboEqCaptionLoc.Name = "comboEqCaptionLoc"
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.comboEqCaptionLbl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionLbl.DropDownWidth = 72
        resources.ApplyResources(Me.comboEqCaptionLbl, "comboEqCaptionLbl")
        Me.comboEqCaptionLbl.FormattingEnabled = True
        Me.comboEqCaptionLbl.Name = "comboEqCaptionLbl"
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        Me.comboEqCaptionLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionLvl.DropDownWidth = 142
        resources.ApplyResources(Me.comboEqCaptionLvl, "comboEqCaptionLvl")
        Me.comboEqCaptionLvl.FormattingEnabled = True
        Me.comboEqCaptionLvl.Items.AddRange(New Object() {resources.GetString("comboEqCaptionLvl.Items"), resources.GetString("comboEqCaptionLvl.Items1"), resources.GetString("comboEqCaptionLvl.Items2"), resources.GetString("comboEqCaptionLvl.Items3"), resources.GetString("comboEqCaptionLvl.Items4"), resources.GetString("comboEqCaptionLvl.Items5"), resources.GetString("comboEqCaptionLvl.Items6"), resources.GetString("comboEqCaptionLvl.Items7"), resources.GetString("comboEqCaptionLvl.Items8"), resources.GetString("comboEqCaptionLvl.Items9")})
        Me.comboEqCaptionLvl.Name = "comboEqCaptionLvl"
        Me.comboEqCaptionSep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionSep.DropDownWidth = 142
        resources.ApplyResources(Me.comboEqCaptionSep, "comboEqCaptionSep")
        Me.comboEqCaptionSep.FormattingEnabled = True
        Me.comboEqCaptionSep.Items.AddRange(New Object() {resources.GetString("comboEqCaptionSep.Items"), resources.GetString("comboEqCaptionSep.Items1"), resources.GetString("comboEqCaptionSep.Items2"), resources.GetString("comboEqCaptionSep.Items3"), resources.GetString("comboEqCaptionSep.Items4")})
        Me.comboEqCaptionSep.Name = "comboEqCaptionSep"
        Me.comboEqCaptionFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboEqCaptionFontName, "comboEqCaptionFontName")
        Me.comboEqCaptionFontName.FormattingEnabled = True
        Me.comboEqCaptionFontName.Name = "comboEqCaptionFontName"
        resources.ApplyResources(Me.Label179, "Label179")
        Me.Label179.Name = "Label179"
        resources.ApplyResources(Me.Label186, "Label186")
        Me.Label186.Name = "Label186"
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        resources.ApplyResources(Me.comboEqCapLblTrailing, "comboEqCapLblTrailing")
        Me.comboEqCapLblTrailing.FormattingEnabled = True
        Me.comboEqCapLblTrailing.Items.AddRange(New Object() {resources.GetString("comboEqCapLblTrailing.Items"), resources.GetString("comboEqCapLblTrailing.Items1"), resources.GetString("comboEqCapLblTrailing.Items2"), resources.GetString("comboEqCapLblTrailing.Items3")})
        Me.comboEqCapLblTrailing.Name = "comboEqCapLblTrailing"
        resources.ApplyResources(Me.comboEqCapStyleName, "comboEqCapStyleName")
        Me.comboEqCapStyleName.FormattingEnabled = True
        Me.comboEqCapStyleName.Name = "comboEqCapStyleName"
        resources.ApplyResources(Me.comboEqCaptionFontSize, "comboEqCaptionFontSize")
        Me.comboEqCaptionFontSize.FormattingEnabled = True
        Me.comboEqCaptionFontSize.Name = "comboEqCaptionFontSize"
        Me.lblExp1.Expandable = True
        Me.lblExp1.ExpandAll = True
        Me.lblExp1.Expanded = False
        resources.ApplyResources(Me.lblExp1, "lblExp1")
        Me.lblExp1.Name = "lblExp1"
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.pnl4TabPage2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Tag = "1"
        resources.ApplyResources(Me.pnl4TabPage2, "pnl4TabPage2")
        Me.pnl4TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.pnl4TabPage2.ContextMenuStrip = Me.cmsLoadStyleNames
        Me.pnl4TabPage2.Controls.Add(Me.GroupBox10)
        Me.pnl4TabPage2.Controls.Add(Me.GroupBox9)
        Me.pnl4TabPage2.Name = "pnl4TabPage2"
        Me.cmsLoadStyleNames.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLoadStyleName})
        Me.cmsLoadStyleNames.Name = "cmsLoadStyleNames"
        resources.ApplyResources(Me.cmsLoadStyleNames, "cmsLoadStyleNames")
        Me.tsmiLoadStyleName.Name = "tsmiLoadStyleName"
        resources.ApplyResources(Me.tsmiLoadStyleName, "tsmiLoadStyleName")
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.lblExp5)
        Me.GroupBox10.Controls.Add(Me.FlowLayoutPanel5)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        Me.lblExp5.Expandable = True
        Me.lblExp5.ExpandAll = True
        Me.lblExp5.Expanded = True
        resources.ApplyResources(Me.lblExp5, "lblExp5")
        Me.lblExp5.Name = "lblExp5"
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.ContextMenuStrip = Me.cmsLoadStyles
        Me.FlowLayoutPanel5.Controls.Add(Me.grpTOC)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpNormal)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpHeader)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpFooter)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpPageNum)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpPageMargin)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpPageLayout)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpTemplateComponents)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpChapSec)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpRefsList)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpAppendixHead)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.grpTOC.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpTOC.Controls.Add(Me.chkTocFontItalic)
        Me.grpTOC.Controls.Add(Me.chkTocFontBold)
        Me.grpTOC.Controls.Add(Me.lblTOC)
        Me.grpTOC.Controls.Add(Me.Label199)
        Me.grpTOC.Controls.Add(Me.Label200)
        Me.grpTOC.Controls.Add(Me.Label201)
        Me.grpTOC.Controls.Add(Me.Label202)
        Me.grpTOC.Controls.Add(Me.Label203)
        Me.grpTOC.Controls.Add(Me.Label204)
        Me.grpTOC.Controls.Add(Me.lblExpTOC)
        Me.grpTOC.Controls.Add(Me.comboTocLineSpacingUnit)
        Me.grpTOC.Controls.Add(Me.nudTocLineSpacingValue)
        Me.grpTOC.Controls.Add(Me.nudTocLeftIndentValue)
        Me.grpTOC.Controls.Add(Me.nudTocSpaceAfterValue)
        Me.grpTOC.Controls.Add(Me.nudTocSpaceBeforeValue)
        Me.grpTOC.Controls.Add(Me.comboTocLeftIndentUnit)
        Me.grpTOC.Controls.Add(Me.comboTocSpaceAfterUnit)
        Me.grpTOC.Controls.Add(Me.comboTocSpaceBeforeUnit)
        Me.grpTOC.Controls.Add(Me.comboTocFontSize)
        Me.grpTOC.Controls.Add(Me.comboTocLvl)
        Me.grpTOC.Controls.Add(Me.comboTocFontName)
        resources.ApplyResources(Me.grpTOC, "grpTOC")
        Me.grpTOC.Name = "grpTOC"
        Me.grpTOC.TabStop = False
        resources.ApplyResources(Me.chkTocFontItalic, "chkTocFontItalic")
        Me.chkTocFontItalic.Checked = True
        Me.chkTocFontItalic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTocFontItalic.Name = "chkTocFontItalic"
        Me.chkTocFontItalic.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.chkTocFontBold, "chkTocFontBold")
        Me.chkTocFontBold.Checked = True
        Me.chkTocFontBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTocFontBold.Name = "chkTocFontBold"
        Me.chkTocFontBold.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.lblTOC, "lblTOC")
        Me.lblTOC.Name = "lblTOC"
        resources.ApplyResources(Me.Label199, "Label199")
        Me.Label199.Name = "Label199"
        resources.ApplyResources(Me.Label200, "Label200")
        Me.Label200.Name = "Label200"
        resources.ApplyResources(Me.Label201, "Label201")
        Me.Label201.Name = "Label201"
        resources.ApplyResources(Me.Label202, "Label202")
        Me.Label202.Name = "Label202"
        resources.ApplyResources(Me.Label203, "Label203")
        Me.Label203.Name = "Label203"
        resources.ApplyResources(Me.Label204, "Label204")
        Me.Label204.Name = "Label204"
        Me.lblExpTOC.Expandable = True
        Me.lblExpTOC.ExpandAll = False
        Me.lblExpTOC.Expanded = True
        resources.ApplyResources(Me.lblExpTOC, "lblExpTOC")
        Me.lblExpTOC.Name = "lblExpTOC"
        Me.comboTocLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboTocLineSpacingUnit, "comboTocLineSpacingUnit")
        Me.comboTocLineSpacingUnit.FormattingEnabled = True
        Me.comboTocLineSpacingUnit.Name = "comboTocLineSpacingUnit"
        Me.nudTocLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudTocLineSpacingValue, "nudTocLineSpacingValue")
        Me.nudTocLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTocLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudTocLineSpacingValue.Name = "nudTocLineSpacingValue"
        Me.nudTocLineSpacingValue.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        Me.nudTocLeftIndentValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudTocLeftIndentValue, "nudTocLeftIndentValue")
        Me.nudTocLeftIndentValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTocLeftIndentValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudTocLeftIndentValue.Name = "nudTocLeftIndentValue"
        Me.nudTocSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudTocSpaceAfterValue, "nudTocSpaceAfterValue")
        Me.nudTocSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTocSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudTocSpaceAfterValue.Name = "nudTocSpaceAfterValue"
        Me.nudTocSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudTocSpaceBeforeValue, "nudTocSpaceBeforeValue")
        Me.nudTocSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTocSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudTocSpaceBeforeValue.Name = "nudTocSpaceBeforeValue"
        Me.comboTocLeftIndentUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboTocLeftIndentUnit, "comboTocLeftIndentUnit")
        Me.comboTocLeftIndentUnit.FormattingEnabled = True
        Me.comboTocLeftIndentUnit.Name = "comboTocLeftIndentUnit"
        Me.comboTocSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboTocSpaceAfterUnit, "comboTocSpaceAfterUnit")
        Me.comboTocSpaceAfterUnit.FormattingEnabled = True
        Me.comboTocSpaceAfterUnit.Name = "comboTocSpaceAfterUnit"
        Me.comboTocSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboTocSpaceBeforeUnit, "comboTocSpaceBeforeUnit")
        Me.comboTocSpaceBeforeUnit.FormattingEnabled = True
        Me.comboTocSpaceBeforeUnit.Name = "comboTocSpaceBeforeUnit"
        resources.ApplyResources(Me.comboTocFontSize, "comboTocFontSize")
        Me.comboTocFontSize.FormattingEnabled = True
        Me.comboTocFontSize.Name = "comboTocFontSize"
        Me.comboTocLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTocLvl.DropDownWidth = 208
        resources.ApplyResources(Me.comboTocLvl, "comboTocLvl")
        Me.comboTocLvl.FormattingEnabled = True
        Me.comboTocLvl.Items.AddRange(New Object() {resources.GetString("comboTocLvl.Items"), resources.GetString("comboTocLvl.Items1"), resources.GetString("comboTocLvl.Items2"), resources.GetString("comboTocLvl.Items3"), resources.GetString("comboTocLvl.Items4"), resources.GetString("comboTocLvl.Items5"), resources.GetString("comboTocLvl.Items6"), resources.GetString("comboTocLvl.Items7"), resources.GetString("comboTocLvl.Items8")})
        Me.comboTocLvl.Name = "comboTocLvl"
        Me.comboTocFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboTocFontName, "comboTocFontName")
        Me.comboTocFontName.FormattingEnabled = True
        Me.comboTocFontName.Name = "comboTocFontName"
        Me.grpNormal.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpNormal.Controls.Add(Me.lblNormal)
        Me.grpNormal.Controls.Add(Me.Label69)
        Me.grpNormal.Controls.Add(Me.Label70)
        Me.grpNormal.Controls.Add(Me.Label181)
        Me.grpNormal.Controls.Add(Me.Label71)
        Me.grpNormal.Controls.Add(Me.Label72)
        Me.grpNormal.Controls.Add(Me.Label73)
        Me.grpNormal.Controls.Add(Me.lblExp51)
        Me.grpNormal.Controls.Add(Me.comboNormalLineSpacingUnit)
        Me.grpNormal.Controls.Add(Me.nudNormalLineSpacingValue)
        Me.grpNormal.Controls.Add(Me.nudNormalFirstLineIndentValue)
        Me.grpNormal.Controls.Add(Me.nudNormalSpaceAfterValue)
        Me.grpNormal.Controls.Add(Me.nudNormalSpaceBeforeValue)
        Me.grpNormal.Controls.Add(Me.comboNormalFirstLineIndentUnit)
        Me.grpNormal.Controls.Add(Me.comboNormalSpaceAfterUnit)
        Me.grpNormal.Controls.Add(Me.comboNormalSpaceBeforeUnit)
        Me.grpNormal.Controls.Add(Me.comboNormalFontSize)
        Me.grpNormal.Controls.Add(Me.comboNormalStyleName)
        Me.grpNormal.Controls.Add(Me.comboNormalFontName)
        resources.ApplyResources(Me.grpNormal, "grpNormal")
        Me.grpNormal.Name = "grpNormal"
        Me.grpNormal.TabStop = False
        resources.ApplyResources(Me.lblNormal, "lblNormal")
        Me.lblNormal.Name = "lblNormal"
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        resources.ApplyResources(Me.Label181, "Label181")
        Me.Label181.Name = "Label181"
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        Me.lblExp51.Expandable = True
        Me.lblExp51.ExpandAll = False
        Me.lblExp51.Expanded = True
        resources.ApplyResources(Me.lblExp51, "lblExp51")
        Me.lblExp51.Name = "lblExp51"
        Me.comboNormalLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboNormalLineSpacingUnit, "comboNormalLineSpacingUnit")
        Me.comboNormalLineSpacingUnit.FormattingEnabled = True
        Me.comboNormalLineSpacingUnit.Name = "comboNormalLineSpacingUnit"
        Me.nudNormalLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudNormalLineSpacingValue, "nudNormalLineSpacingValue")
        Me.nudNormalLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNormalLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudNormalLineSpacingValue.Name = "nudNormalLineSpacingValue"
        Me.nudNormalLineSpacingValue.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        Me.nudNormalFirstLineIndentValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudNormalFirstLineIndentValue, "nudNormalFirstLineIndentValue")
        Me.nudNormalFirstLineIndentValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNormalFirstLineIndentValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudNormalFirstLineIndentValue.Name = "nudNormalFirstLineIndentValue"
        Me.nudNormalSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudNormalSpaceAfterValue, "nudNormalSpaceAfterValue")
        Me.nudNormalSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNormalSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudNormalSpaceAfterValue.Name = "nudNormalSpaceAfterValue"
        Me.nudNormalSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudNormalSpaceBeforeValue, "nudNormalSpaceBeforeValue")
        Me.nudNormalSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNormalSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudNormalSpaceBeforeValue.Name = "nudNormalSpaceBeforeValue"
        Me.comboNormalFirstLineIndentUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboNormalFirstLineIndentUnit, "comboNormalFirstLineIndentUnit")
        Me.comboNormalFirstLineIndentUnit.FormattingEnabled = True
        Me.comboNormalFirstLineIndentUnit.Name = "comboNormalFirstLineIndentUnit"
        Me.comboNormalSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboNormalSpaceAfterUnit, "comboNormalSpaceAfterUnit")
        Me.comboNormalSpaceAfterUnit.FormattingEnabled = True
        Me.comboNormalSpaceAfterUnit.Name = "comboNormalSpaceAfterUnit"
        Me.comboNormalSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboNormalSpaceBeforeUnit, "comboNormalSpaceBeforeUnit")
        Me.comboNormalSpaceBeforeUnit.FormattingEnabled = True
        Me.comboNormalSpaceBeforeUnit.Name = "comboNormalSpaceBeforeUnit"
        resources.ApplyResources(Me.comboNormalFontSize, "comboNormalFontSize")
        Me.comboNormalFontSize.FormattingEnabled = True
        Me.comboNormalFontSize.Name = "comboNormalFontSize"
        Me.comboNormalStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboNormalStyleName, "comboNormalStyleName")
        Me.comboNormalStyleName.FormattingEnabled = True
        Me.comboNormalStyleName.Name = "comboNormalStyleName"
        Me.comboNormalFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboNormalFontName, "comboNormalFontName")
        Me.comboNormalFontName.FormattingEnabled = True
        Me.comboNormalFontName.Name = "comboNormalFontName"
        Me.grpHeader.ContextMenuStrip = Me.cmsLoadStyles
        Me.grpHeader.Controls.Add(Me.chkHeaderSyncFooter)
        Me.grpHeader.Controls.Add(Me.lblHeader)
        Me.grpHeader.Controls.Add(Me.Label165)
        Me.grpHeader.Controls.Add(Me.Label168)
        Me.grpHeader.Controls.Add(Me.Label183)
        Me.grpHeader.Controls.Add(Me.Label169)
        Me.grpHeader.Controls.Add(Me.Label170)
        Me.grpHeader.Controls.Add(Me.Label171)
        Me.grpHeader.Controls.Add(Me.lblExp56)
        Me.grpHeader.Controls.Add(Me.comboHeaderLineSpacingUnit)
        Me.grpHeader.Controls.Add(Me.nudHeaderLineSpacingValue)
        Me.grpHeader.Controls.Add(Me.nudHeaderDistValue)
        Me.grpHeader.Controls.Add(Me.nudHeaderSpaceAfterValue)
        Me.grpHeader.Controls.Add(Me.nudHeaderSpaceBeforeValue)
        Me.grpHeader.Controls.Add(Me.comboHeaderSpaceAfterUnit)
        Me.grpHeader.Controls.Add(Me.comboHeaderSpaceBeforeUnit)
        Me.grpHeader.Controls.Add(Me.comboHeaderFontSize)
        Me.grpHeader.Controls.Add(Me.comboHeaderStyleName)
        Me.grpHeader.Controls.Add(Me.comboHeaderFontName)
        resources.ApplyResources(Me.grpHeader, "grpHeader")
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.TabStop = False
        resources.ApplyResources(Me.chkHeaderSyncFooter, "chkHeaderSyncFooter")
        Me.chkHeaderSyncFooter.Name = "chkHeaderSyncFooter"
        Me.chkHeaderSyncFooter.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.Name = "lblHeader"
        resources.ApplyResources(Me.Label165, "Label165")
        Me.Label165.Name = "Label165"
        resources.ApplyResources(Me.Label168, "Label168")
        Me.Label168.Name = "Label168"
        resources.ApplyResources(Me.Label183, "Label183")
        Me.Label183.Name = "Label183"
        resources.ApplyResources(Me.Label169, "Label169")
        Me.Label169.Name = "Label169"
        resources.ApplyResources(Me.Label170, "Label170")
        Me.Label170.Name = "Label170"
        resources.ApplyResources(Me.Label171, "Label171")
        Me.Label171.Name = "Label171"
        Me.lblExp56.Expandable = True
        Me.lblExp56.ExpandAll = False
        Me.lblExp56.Expanded = True
        resources.ApplyResources(Me.lblExp56, "lblExp56")
        Me.lblExp56.Name = "lblExp56"
        Me.comboHeaderLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboHeaderLineSpacingUnit, "comboHeaderLineSpacingUnit")
        Me.comboHeaderLineSpacingUnit.FormattingEnabled = True
        Me.comboHeaderLineSpacingUnit.Name = "comboHeaderLineSpacingUnit"
        Me.nudHeaderLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudHeaderLineSpacingValue, "nudHeaderLineSpacingValue")
        Me.nudHeaderLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeaderLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudHeaderLineSpacingValue.Name = "nudHeaderLineSpacingValue"
    End Sub

End Class
