<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MoreLayoutForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MoreLayoutForm))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.cboStyleSelect = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.nudLeftIndentValue = New System.Windows.Forms.NumericUpDown()
        Me.cboLeftIndentUnit = New System.Windows.Forms.ComboBox()
        Me.chkFontItalic = New System.Windows.Forms.CheckBox()
        Me.chkFontBold = New System.Windows.Forms.CheckBox()
        Me.chkFontUnderLine = New System.Windows.Forms.CheckBox()
        Me.cboFirstLineIndentUnit = New System.Windows.Forms.ComboBox()
        Me.nudFirstLineIndentValue = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboAlignment = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.nudLeftIndentValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFirstLineIndentValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'cboStyleSelect
        '
        Me.cboStyleSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyleSelect.DropDownWidth = 208
        resources.ApplyResources(Me.cboStyleSelect, "cboStyleSelect")
        Me.cboStyleSelect.FormattingEnabled = True
        Me.cboStyleSelect.Name = "cboStyleSelect"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label201
        '
        resources.ApplyResources(Me.Label201, "Label201")
        Me.Label201.Name = "Label201"
        '
        'nudLeftIndentValue
        '
        Me.nudLeftIndentValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLeftIndentValue, "nudLeftIndentValue")
        Me.nudLeftIndentValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLeftIndentValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLeftIndentValue.Name = "nudLeftIndentValue"
        '
        'cboLeftIndentUnit
        '
        Me.cboLeftIndentUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboLeftIndentUnit, "cboLeftIndentUnit")
        Me.cboLeftIndentUnit.FormattingEnabled = True
        Me.cboLeftIndentUnit.Name = "cboLeftIndentUnit"
        '
        'chkFontItalic
        '
        resources.ApplyResources(Me.chkFontItalic, "chkFontItalic")
        Me.chkFontItalic.Name = "chkFontItalic"
        Me.chkFontItalic.UseVisualStyleBackColor = True
        '
        'chkFontBold
        '
        resources.ApplyResources(Me.chkFontBold, "chkFontBold")
        Me.chkFontBold.Name = "chkFontBold"
        Me.chkFontBold.UseVisualStyleBackColor = True
        '
        'chkFontUnderLine
        '
        resources.ApplyResources(Me.chkFontUnderLine, "chkFontUnderLine")
        Me.chkFontUnderLine.Name = "chkFontUnderLine"
        Me.chkFontUnderLine.UseVisualStyleBackColor = True
        '
        'cboFirstLineIndentUnit
        '
        Me.cboFirstLineIndentUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFirstLineIndentUnit, "cboFirstLineIndentUnit")
        Me.cboFirstLineIndentUnit.FormattingEnabled = True
        Me.cboFirstLineIndentUnit.Name = "cboFirstLineIndentUnit"
        '
        'nudFirstLineIndentValue
        '
        Me.nudFirstLineIndentValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFirstLineIndentValue, "nudFirstLineIndentValue")
        Me.nudFirstLineIndentValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFirstLineIndentValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudFirstLineIndentValue.Name = "nudFirstLineIndentValue"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cboAlignment
        '
        Me.cboAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlignment.DropDownWidth = 208
        resources.ApplyResources(Me.cboAlignment, "cboAlignment")
        Me.cboAlignment.FormattingEnabled = True
        Me.cboAlignment.Name = "cboAlignment"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'MoreLayoutForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkFontUnderLine)
        Me.Controls.Add(Me.chkFontItalic)
        Me.Controls.Add(Me.chkFontBold)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label201)
        Me.Controls.Add(Me.nudFirstLineIndentValue)
        Me.Controls.Add(Me.nudLeftIndentValue)
        Me.Controls.Add(Me.cboFirstLineIndentUnit)
        Me.Controls.Add(Me.cboLeftIndentUnit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboAlignment)
        Me.Controls.Add(Me.cboStyleSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "MoreLayoutForm"
        CType(Me.nudLeftIndentValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFirstLineIndentValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cboStyleSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label201 As System.Windows.Forms.Label
    Friend WithEvents nudLeftIndentValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboLeftIndentUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkFontItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkFontBold As System.Windows.Forms.CheckBox
    Friend WithEvents chkFontUnderLine As System.Windows.Forms.CheckBox
    Friend WithEvents cboFirstLineIndentUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudFirstLineIndentValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboAlignment As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
