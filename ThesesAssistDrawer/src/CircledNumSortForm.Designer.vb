<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CircledNumSortForm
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CircledNumSortForm))
        Me.rdoRestartPage = New System.Windows.Forms.RadioButton()
        Me.rdoRestartSection = New System.Windows.Forms.RadioButton()
        Me.rdoRestartContinuous = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grpNumberingRule = New System.Windows.Forms.GroupBox()
        Me.chkRemoveCirclesInBatch = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudStartNum = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboSortRangeType = New System.Windows.Forms.ComboBox()
        Me.grpNumberingRule.SuspendLayout()
        CType(Me.nudStartNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rdoRestartPage
        '
        resources.ApplyResources(Me.rdoRestartPage, "rdoRestartPage")
        Me.rdoRestartPage.Name = "rdoRestartPage"
        Me.rdoRestartPage.TabStop = True
        Me.rdoRestartPage.UseVisualStyleBackColor = True
        '
        'rdoRestartSection
        '
        resources.ApplyResources(Me.rdoRestartSection, "rdoRestartSection")
        Me.rdoRestartSection.Name = "rdoRestartSection"
        Me.rdoRestartSection.TabStop = True
        Me.rdoRestartSection.UseVisualStyleBackColor = True
        '
        'rdoRestartContinuous
        '
        resources.ApplyResources(Me.rdoRestartContinuous, "rdoRestartContinuous")
        Me.rdoRestartContinuous.Name = "rdoRestartContinuous"
        Me.rdoRestartContinuous.TabStop = True
        Me.rdoRestartContinuous.UseVisualStyleBackColor = True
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
        'grpNumberingRule
        '
        resources.ApplyResources(Me.grpNumberingRule, "grpNumberingRule")
        Me.grpNumberingRule.Controls.Add(Me.rdoRestartContinuous)
        Me.grpNumberingRule.Controls.Add(Me.rdoRestartPage)
        Me.grpNumberingRule.Controls.Add(Me.rdoRestartSection)
        Me.grpNumberingRule.Name = "grpNumberingRule"
        Me.grpNumberingRule.TabStop = False
        '
        'chkRemoveCirclesInBatch
        '
        resources.ApplyResources(Me.chkRemoveCirclesInBatch, "chkRemoveCirclesInBatch")
        Me.chkRemoveCirclesInBatch.Name = "chkRemoveCirclesInBatch"
        Me.chkRemoveCirclesInBatch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'nudStartNum
        '
        resources.ApplyResources(Me.nudStartNum, "nudStartNum")
        Me.nudStartNum.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudStartNum.Name = "nudStartNum"
        Me.nudStartNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cboSortRangeType
        '
        Me.cboSortRangeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortRangeType.FormattingEnabled = True
        resources.ApplyResources(Me.cboSortRangeType, "cboSortRangeType")
        Me.cboSortRangeType.Name = "cboSortRangeType"
        '
        'CircledNumSortForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboSortRangeType)
        Me.Controls.Add(Me.nudStartNum)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkRemoveCirclesInBatch)
        Me.Controls.Add(Me.grpNumberingRule)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CircledNumSortForm"
        Me.grpNumberingRule.ResumeLayout(False)
        Me.grpNumberingRule.PerformLayout()
        CType(Me.nudStartNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoRestartPage As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRestartSection As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRestartContinuous As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpNumberingRule As System.Windows.Forms.GroupBox
    Friend WithEvents chkRemoveCirclesInBatch As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudStartNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSortRangeType As System.Windows.Forms.ComboBox
End Class
