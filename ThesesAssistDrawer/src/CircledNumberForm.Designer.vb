<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CircledNumberForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CircledNumberForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkBoldNormal = New System.Windows.Forms.CheckBox()
        Me.chkSuperScriptNormal = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboFontSizeNormal = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboFontNameNormal = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkBoldFootnote = New System.Windows.Forms.CheckBox()
        Me.chkSuperScriptFootnote = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFontSizeFootnote = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFontNameFootnote = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.picCircledNum = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudNumberDisplay = New System.Windows.Forms.NumericUpDown()
        Me.nudMoveRight = New System.Windows.Forms.NumericUpDown()
        Me.nudMoveDown = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnNumberColor = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.chkInverse = New System.Windows.Forms.CheckBox()
        Me.chkLargeCircle = New System.Windows.Forms.CheckBox()
        Me.chkLongCircle = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBoldCircle = New System.Windows.Forms.CheckBox()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudShrinkCircle = New System.Windows.Forms.NumericUpDown()
        Me.chkDoubleCircle = New System.Windows.Forms.CheckBox()
        Me.chkFillTens = New System.Windows.Forms.CheckBox()
        Me.chkFillHundreds = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudShrink2Digits = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudShrink3Digits = New System.Windows.Forms.NumericUpDown()
        Me.btnCircleColor = New System.Windows.Forms.Button()
        Me.cboSuperScriptLoc = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picCircledNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumberDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMoveRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMoveDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudShrinkCircle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudShrink2Digits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudShrink3Digits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.chkBoldNormal)
        Me.GroupBox1.Controls.Add(Me.chkSuperScriptNormal)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.cboFontSizeNormal)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.cboFontNameNormal)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkBoldNormal
        '
        resources.ApplyResources(Me.chkBoldNormal, "chkBoldNormal")
        Me.chkBoldNormal.Name = "chkBoldNormal"
        Me.chkBoldNormal.UseVisualStyleBackColor = True
        '
        'chkSuperScriptNormal
        '
        resources.ApplyResources(Me.chkSuperScriptNormal, "chkSuperScriptNormal")
        Me.chkSuperScriptNormal.Name = "chkSuperScriptNormal"
        Me.chkSuperScriptNormal.UseVisualStyleBackColor = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'cboFontSizeNormal
        '
        resources.ApplyResources(Me.cboFontSizeNormal, "cboFontSizeNormal")
        Me.cboFontSizeNormal.FormattingEnabled = True
        Me.cboFontSizeNormal.Name = "cboFontSizeNormal"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'cboFontNameNormal
        '
        Me.cboFontNameNormal.DropDownWidth = 208
        resources.ApplyResources(Me.cboFontNameNormal, "cboFontNameNormal")
        Me.cboFontNameNormal.FormattingEnabled = True
        Me.cboFontNameNormal.Name = "cboFontNameNormal"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.chkBoldFootnote)
        Me.GroupBox2.Controls.Add(Me.chkSuperScriptFootnote)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboFontSizeFootnote)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cboFontNameFootnote)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'chkBoldFootnote
        '
        resources.ApplyResources(Me.chkBoldFootnote, "chkBoldFootnote")
        Me.chkBoldFootnote.Name = "chkBoldFootnote"
        Me.chkBoldFootnote.UseVisualStyleBackColor = True
        '
        'chkSuperScriptFootnote
        '
        resources.ApplyResources(Me.chkSuperScriptFootnote, "chkSuperScriptFootnote")
        Me.chkSuperScriptFootnote.Name = "chkSuperScriptFootnote"
        Me.chkSuperScriptFootnote.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cboFontSizeFootnote
        '
        resources.ApplyResources(Me.cboFontSizeFootnote, "cboFontSizeFootnote")
        Me.cboFontSizeFootnote.FormattingEnabled = True
        Me.cboFontSizeFootnote.Name = "cboFontSizeFootnote"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cboFontNameFootnote
        '
        Me.cboFontNameFootnote.DropDownWidth = 208
        resources.ApplyResources(Me.cboFontNameFootnote, "cboFontNameFootnote")
        Me.cboFontNameFootnote.FormattingEnabled = True
        Me.cboFontNameFootnote.Name = "cboFontNameFootnote"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'picCircledNum
        '
        resources.ApplyResources(Me.picCircledNum, "picCircledNum")
        Me.picCircledNum.Name = "picCircledNum"
        Me.picCircledNum.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'nudNumberDisplay
        '
        resources.ApplyResources(Me.nudNumberDisplay, "nudNumberDisplay")
        Me.nudNumberDisplay.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNumberDisplay.Name = "nudNumberDisplay"
        Me.nudNumberDisplay.Value = New Decimal(New Integer() {88, 0, 0, 0})
        '
        'nudMoveRight
        '
        resources.ApplyResources(Me.nudMoveRight, "nudMoveRight")
        Me.nudMoveRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudMoveRight.Name = "nudMoveRight"
        '
        'nudMoveDown
        '
        resources.ApplyResources(Me.nudMoveDown, "nudMoveDown")
        Me.nudMoveDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudMoveDown.Name = "nudMoveDown"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'btnNumberColor
        '
        resources.ApplyResources(Me.btnNumberColor, "btnNumberColor")
        Me.btnNumberColor.Name = "btnNumberColor"
        Me.btnNumberColor.UseVisualStyleBackColor = True
        '
        'chkInverse
        '
        resources.ApplyResources(Me.chkInverse, "chkInverse")
        Me.chkInverse.Name = "chkInverse"
        Me.chkInverse.UseVisualStyleBackColor = True
        '
        'chkLargeCircle
        '
        resources.ApplyResources(Me.chkLargeCircle, "chkLargeCircle")
        Me.chkLargeCircle.Name = "chkLargeCircle"
        Me.chkLargeCircle.UseVisualStyleBackColor = True
        '
        'chkLongCircle
        '
        resources.ApplyResources(Me.chkLongCircle, "chkLongCircle")
        Me.chkLongCircle.Name = "chkLongCircle"
        Me.chkLongCircle.UseVisualStyleBackColor = True
        '
        'chkBoldCircle
        '
        resources.ApplyResources(Me.chkBoldCircle, "chkBoldCircle")
        Me.chkBoldCircle.Name = "chkBoldCircle"
        Me.chkBoldCircle.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        resources.ApplyResources(Me.btnDefault, "btnDefault")
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'nudShrinkCircle
        '
        resources.ApplyResources(Me.nudShrinkCircle, "nudShrinkCircle")
        Me.nudShrinkCircle.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudShrinkCircle.Name = "nudShrinkCircle"
        '
        'chkDoubleCircle
        '
        resources.ApplyResources(Me.chkDoubleCircle, "chkDoubleCircle")
        Me.chkDoubleCircle.Name = "chkDoubleCircle"
        Me.chkDoubleCircle.UseVisualStyleBackColor = True
        '
        'chkFillTens
        '
        resources.ApplyResources(Me.chkFillTens, "chkFillTens")
        Me.chkFillTens.Name = "chkFillTens"
        Me.chkFillTens.UseVisualStyleBackColor = True
        '
        'chkFillHundreds
        '
        resources.ApplyResources(Me.chkFillHundreds, "chkFillHundreds")
        Me.chkFillHundreds.Name = "chkFillHundreds"
        Me.chkFillHundreds.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'nudShrink2Digits
        '
        resources.ApplyResources(Me.nudShrink2Digits, "nudShrink2Digits")
        Me.nudShrink2Digits.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudShrink2Digits.Name = "nudShrink2Digits"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'nudShrink3Digits
        '
        resources.ApplyResources(Me.nudShrink3Digits, "nudShrink3Digits")
        Me.nudShrink3Digits.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudShrink3Digits.Name = "nudShrink3Digits"
        '
        'btnCircleColor
        '
        resources.ApplyResources(Me.btnCircleColor, "btnCircleColor")
        Me.btnCircleColor.Name = "btnCircleColor"
        Me.btnCircleColor.UseVisualStyleBackColor = True
        '
        'cboSuperScriptLoc
        '
        Me.cboSuperScriptLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSuperScriptLoc.FormattingEnabled = True
        Me.cboSuperScriptLoc.Items.AddRange(New Object() {resources.GetString("cboSuperScriptLoc.Items"), resources.GetString("cboSuperScriptLoc.Items1")})
        resources.ApplyResources(Me.cboSuperScriptLoc, "cboSuperScriptLoc")
        Me.cboSuperScriptLoc.Name = "cboSuperScriptLoc"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'CircledNumberForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cboSuperScriptLoc)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.chkBoldCircle)
        Me.Controls.Add(Me.chkLongCircle)
        Me.Controls.Add(Me.chkDoubleCircle)
        Me.Controls.Add(Me.chkFillHundreds)
        Me.Controls.Add(Me.chkFillTens)
        Me.Controls.Add(Me.chkLargeCircle)
        Me.Controls.Add(Me.chkInverse)
        Me.Controls.Add(Me.nudShrink3Digits)
        Me.Controls.Add(Me.nudShrink2Digits)
        Me.Controls.Add(Me.nudShrinkCircle)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.nudMoveDown)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.nudMoveRight)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.nudNumberDisplay)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.picCircledNum)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCircleColor)
        Me.Controls.Add(Me.btnNumberColor)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CircledNumberForm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.picCircledNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumberDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMoveRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMoveDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudShrinkCircle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudShrink2Digits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudShrink3Digits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSuperScriptNormal As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboFontSizeNormal As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboFontNameNormal As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSuperScriptFootnote As System.Windows.Forms.CheckBox
    Friend WithEvents cboFontSizeFootnote As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents picCircledNum As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFontNameFootnote As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudNumberDisplay As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMoveRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMoveDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnNumberColor As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents chkInverse As System.Windows.Forms.CheckBox
    Friend WithEvents chkLargeCircle As System.Windows.Forms.CheckBox
    Friend WithEvents chkLongCircle As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkBoldCircle As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldNormal As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldFootnote As System.Windows.Forms.CheckBox
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudShrinkCircle As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkDoubleCircle As System.Windows.Forms.CheckBox
    Friend WithEvents chkFillTens As System.Windows.Forms.CheckBox
    Friend WithEvents chkFillHundreds As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudShrink2Digits As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudShrink3Digits As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCircleColor As System.Windows.Forms.Button
    Friend WithEvents cboSuperScriptLoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As Label
End Class
