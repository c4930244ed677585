<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WildcardSearchForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSrchTxt = New System.Windows.Forms.Label()
        Me.txtSrchTxt = New System.Windows.Forms.TextBox()
        Me.grpFilter = New System.Windows.Forms.GroupBox()
        Me.lblParaAlign = New System.Windows.Forms.Label()
        Me.cboParaAlign = New System.Windows.Forms.ComboBox()
        Me.lblOutlineLvl = New System.Windows.Forms.Label()
        Me.cboOutlineLvl = New System.Windows.Forms.ComboBox()
        Me.lblStyleName = New System.Windows.Forms.Label()
        Me.txtStyleName = New System.Windows.Forms.TextBox()
        Me.grpRange = New System.Windows.Forms.GroupBox()
        Me.cboExpand = New System.Windows.Forms.ComboBox()
        Me.cboCollapse = New System.Windows.Forms.ComboBox()
        Me.lblStartMove = New System.Windows.Forms.Label()
        Me.nudStartMove = New System.Windows.Forms.NumericUpDown()
        Me.lblEndMove = New System.Windows.Forms.Label()
        Me.nudEndMove = New System.Windows.Forms.NumericUpDown()
        Me.grpPlaceHolder = New System.Windows.Forms.GroupBox()
        Me.chkAddPlaceHolder = New System.Windows.Forms.CheckBox()
        Me.cboPlaceHolderSide = New System.Windows.Forms.ComboBox()
        Me.txtPlaceHolder = New System.Windows.Forms.TextBox()
        Me.grpBatch = New System.Windows.Forms.GroupBox()
        Me.cboBatch = New System.Windows.Forms.ComboBox()
        Me.chkRefNum = New System.Windows.Forms.CheckBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.chkAddBm = New System.Windows.Forms.CheckBox()
        Me.txtBmPrefix = New System.Windows.Forms.TextBox()
        Me.lblCB = New System.Windows.Forms.Label()
        Me.chkKeepPrevSearch = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpFilter.SuspendLayout()
        Me.grpRange.SuspendLayout()
        Me.grpPlaceHolder.SuspendLayout()
        Me.grpBatch.SuspendLayout()
        CType(Me.nudStartMove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEndMove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        '
        'lblSrchTxt
        '
        Me.lblSrchTxt.AutoSize = True
        Me.lblSrchTxt.Location = New System.Drawing.Point(12, 12)
        Me.lblSrchTxt.Text = "查找内容（通配符）："
        Me.lblSrchTxt.Name = "lblSrchTxt"
        '
        'txtSrchTxt
        '
        Me.txtSrchTxt.Location = New System.Drawing.Point(12, 30)
        Me.txtSrchTxt.Size = New System.Drawing.Size(396, 21)
        Me.txtSrchTxt.TabIndex = 0
        Me.txtSrchTxt.Name = "txtSrchTxt"
        '
        'grpFilter
        '
        Me.grpFilter.Controls.Add(Me.lblParaAlign)
        Me.grpFilter.Controls.Add(Me.cboParaAlign)
        Me.grpFilter.Controls.Add(Me.lblOutlineLvl)
        Me.grpFilter.Controls.Add(Me.cboOutlineLvl)
        Me.grpFilter.Controls.Add(Me.lblStyleName)
        Me.grpFilter.Controls.Add(Me.txtStyleName)
        Me.grpFilter.Location = New System.Drawing.Point(12, 58)
        Me.grpFilter.Size = New System.Drawing.Size(396, 50)
        Me.grpFilter.Text = "查找条件"
        Me.grpFilter.Name = "grpFilter"
        '
        'lblParaAlign
        '
        Me.lblParaAlign.AutoSize = True
        Me.lblParaAlign.Location = New System.Drawing.Point(8, 22)
        Me.lblParaAlign.Text = "对齐："
        Me.lblParaAlign.Name = "lblParaAlign"
        '
        'cboParaAlign
        '
        Me.cboParaAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParaAlign.Location = New System.Drawing.Point(44, 18)
        Me.cboParaAlign.Size = New System.Drawing.Size(78, 20)
        Me.cboParaAlign.Items.AddRange(New Object() {"不限", "居中", "左对齐", "右对齐", "两端对齐", "分散对齐"})
        Me.cboParaAlign.Name = "cboParaAlign"
        '
        'lblOutlineLvl
        '
        Me.lblOutlineLvl.AutoSize = True
        Me.lblOutlineLvl.Location = New System.Drawing.Point(130, 22)
        Me.lblOutlineLvl.Text = "大纲："
        Me.lblOutlineLvl.Name = "lblOutlineLvl"
        '
        'cboOutlineLvl
        '
        Me.cboOutlineLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutlineLvl.Location = New System.Drawing.Point(166, 18)
        Me.cboOutlineLvl.Size = New System.Drawing.Size(72, 20)
        Me.cboOutlineLvl.Items.AddRange(New Object() {"不限", "正文文本", "1 级", "2 级", "3 级", "4 级", "5 级", "6 级", "7 级", "8 级", "9 级"})
        Me.cboOutlineLvl.Name = "cboOutlineLvl"
        '
        'lblStyleName
        '
        Me.lblStyleName.AutoSize = True
        Me.lblStyleName.Location = New System.Drawing.Point(246, 22)
        Me.lblStyleName.Text = "样式："
        Me.lblStyleName.Name = "lblStyleName"
        '
        'txtStyleName
        '
        Me.txtStyleName.Location = New System.Drawing.Point(282, 18)
        Me.txtStyleName.Size = New System.Drawing.Size(106, 21)
        Me.txtStyleName.Name = "txtStyleName"
        '
        'grpRange
        '
        Me.grpRange.Controls.Add(Me.cboExpand)
        Me.grpRange.Controls.Add(Me.cboCollapse)
        Me.grpRange.Controls.Add(Me.lblStartMove)
        Me.grpRange.Controls.Add(Me.nudStartMove)
        Me.grpRange.Controls.Add(Me.lblEndMove)
        Me.grpRange.Controls.Add(Me.nudEndMove)
        Me.grpRange.Location = New System.Drawing.Point(12, 114)
        Me.grpRange.Size = New System.Drawing.Size(396, 76)
        Me.grpRange.Text = "结果范围"
        Me.grpRange.Name = "grpRange"
        '
        'cboExpand
        '
        Me.cboExpand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExpand.Location = New System.Drawing.Point(8, 18)
        Me.cboExpand.Size = New System.Drawing.Size(180, 20)
        Me.cboExpand.Items.AddRange(New Object() {"匹配的内容", "扩展到段落（不含段落标记）", "扩展到段落（含段落标记）"})
        Me.cboExpand.Name = "cboExpand"
        '
        'cboCollapse
        '
        Me.cboCollapse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCollapse.Location = New System.Drawing.Point(196, 18)
        Me.cboCollapse.Size = New System.Drawing.Size(100, 20)
        Me.cboCollapse.Items.AddRange(New Object() {"不折叠", "折叠到开头", "折叠到末尾"})
        Me.cboCollapse.Name = "cboCollapse"
        '
        'lblStartMove
        '
        Me.lblStartMove.AutoSize = True
        Me.lblStartMove.Location = New System.Drawing.Point(8, 50)
        Me.lblStartMove.Text = "起点移动（字符）："
        Me.lblStartMove.Name = "lblStartMove"
        '
        'nudStartMove
        '
        Me.nudStartMove.Location = New System.Drawing.Point(116, 46)
        Me.nudStartMove.Size = New System.Drawing.Size(60, 21)
        Me.nudStartMove.Minimum = -999
        Me.nudStartMove.Maximum = 999
        Me.nudStartMove.Name = "nudStartMove"
        '
        'lblEndMove
        '
        Me.lblEndMove.AutoSize = True
        Me.lblEndMove.Location = New System.Drawing.Point(196, 50)
        Me.lblEndMove.Text = "终点移动（字符）："
        Me.lblEndMove.Name = "lblEndMove"
        '
        'nudEndMove
        '
        Me.nudEndMove.Location = New System.Drawing.Point(304, 46)
        Me.nudEndMove.Size = New System.Drawing.Size(60, 21)
        Me.nudEndMove.Minimum = -999
        Me.nudEndMove.Maximum = 999
        Me.nudEndMove.Name = "nudEndMove"
        '
        'grpPlaceHolder
        '
        Me.grpPlaceHolder.Controls.Add(Me.chkAddPlaceHolder)
        Me.grpPlaceHolder.Controls.Add(Me.cboPlaceHolderSide)
        Me.grpPlaceHolder.Controls.Add(Me.txtPlaceHolder)
        Me.grpPlaceHolder.Location = New System.Drawing.Point(12, 196)
        Me.grpPlaceHolder.Size = New System.Drawing.Size(396, 48)
        Me.grpPlaceHolder.Text = "占位符"
        Me.grpPlaceHolder.Name = "grpPlaceHolder"
        '
        'chkAddPlaceHolder
        '
        Me.chkAddPlaceHolder.AutoSize = True
        Me.chkAddPlaceHolder.Location = New System.Drawing.Point(8, 20)
        Me.chkAddPlaceHolder.Text = "添加到"
        Me.chkAddPlaceHolder.Name = "chkAddPlaceHolder"
        '
        'cboPlaceHolderSide
        '
        Me.cboPlaceHolderSide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlaceHolderSide.Location = New System.Drawing.Point(72, 17)
        Me.cboPlaceHolderSide.Size = New System.Drawing.Size(64, 20)
        Me.cboPlaceHolderSide.Items.AddRange(New Object() {"左侧", "右侧"})
        Me.cboPlaceHolderSide.Name = "cboPlaceHolderSide"
        '
        'txtPlaceHolder
        '
        Me.txtPlaceHolder.Location = New System.Drawing.Point(144, 17)
        Me.txtPlaceHolder.Size = New System.Drawing.Size(244, 21)
        Me.txtPlaceHolder.Name = "txtPlaceHolder"
        '
        'grpBatch
        '
        Me.grpBatch.Controls.Add(Me.cboBatch)
        Me.grpBatch.Controls.Add(Me.chkRefNum)
        Me.grpBatch.Controls.Add(Me.lblData)
        Me.grpBatch.Controls.Add(Me.txtData)
        Me.grpBatch.Controls.Add(Me.chkAddBm)
        Me.grpBatch.Controls.Add(Me.txtBmPrefix)
        Me.grpBatch.Controls.Add(Me.lblCB)
        Me.grpBatch.Location = New System.Drawing.Point(12, 250)
        Me.grpBatch.Size = New System.Drawing.Size(396, 128)
        Me.grpBatch.Text = "批量操作"
        Me.grpBatch.Name = "grpBatch"
        '
        'cboBatch
        '
        Me.cboBatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatch.Location = New System.Drawing.Point(8, 18)
        Me.cboBatch.Size = New System.Drawing.Size(180, 20)
        Me.cboBatch.Items.AddRange(New Object() {"无", "批量替换", "粘贴剪贴板内容（空则删除）", "插入交叉引用（按剪贴板书签清单）", "放入域括号", "调整图片大小"})
        Me.cboBatch.Name = "cboBatch"
        '
        'chkRefNum
        '
        Me.chkRefNum.AutoSize = True
        Me.chkRefNum.Location = New System.Drawing.Point(196, 20)
        Me.chkRefNum.Text = "引用段落编号"
        Me.chkRefNum.Name = "chkRefNum"
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(8, 46)
        Me.lblData.Text = "替换数据：每行一项，或 原文<Tab>新文 逐项对照"
        Me.lblData.Name = "lblData"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(8, 62)
        Me.txtData.Size = New System.Drawing.Size(380, 34)
        Me.txtData.Multiline = True
        Me.txtData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtData.AcceptsTab = True
        Me.txtData.Name = "txtData"
        '
        'chkAddBm
        '
        Me.chkAddBm.AutoSize = True
        Me.chkAddBm.Location = New System.Drawing.Point(8, 102)
        Me.chkAddBm.Text = "添加书签，名称前缀："
        Me.chkAddBm.Name = "chkAddBm"
        '
        'txtBmPrefix
        '
        Me.txtBmPrefix.Location = New System.Drawing.Point(146, 100)
        Me.txtBmPrefix.Size = New System.Drawing.Size(100, 21)
        Me.txtBmPrefix.Text = "_Wc"
        Me.txtBmPrefix.Name = "txtBmPrefix"
        '
        'lblCB
        '
        Me.lblCB.AutoEllipsis = True
        Me.lblCB.Location = New System.Drawing.Point(252, 104)
        Me.lblCB.Size = New System.Drawing.Size(136, 16)
        Me.lblCB.Name = "lblCB"
        '
        'chkKeepPrevSearch
        '
        Me.chkKeepPrevSearch.AutoSize = True
        Me.chkKeepPrevSearch.Location = New System.Drawing.Point(12, 386)
        Me.chkKeepPrevSearch.Text = "保留上次查找的结果"
        Me.chkKeepPrevSearch.Name = "chkKeepPrevSearch"
        '
        'lblStatus
        '
        Me.lblStatus.AutoEllipsis = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 410)
        Me.lblStatus.Size = New System.Drawing.Size(234, 16)
        Me.lblStatus.Name = "lblStatus"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(252, 386)
        Me.btnSearch.Size = New System.Drawing.Size(75, 24)
        Me.btnSearch.Text = "查找"
        Me.btnSearch.Name = "btnSearch"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(333, 386)
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.Text = "关闭"
        Me.btnClose.Name = "btnClose"
        '
        'WildcardSearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 434)
        Me.Controls.Add(Me.lblSrchTxt)
        Me.Controls.Add(Me.txtSrchTxt)
        Me.Controls.Add(Me.grpFilter)
        Me.Controls.Add(Me.grpRange)
        Me.Controls.Add(Me.grpPlaceHolder)
        Me.Controls.Add(Me.grpBatch)
        Me.Controls.Add(Me.chkKeepPrevSearch)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "WildcardSearchForm"
        Me.Text = "通配符查找"
        CType(Me.nudStartMove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEndMove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.grpRange.ResumeLayout(False)
        Me.grpRange.PerformLayout()
        Me.grpPlaceHolder.ResumeLayout(False)
        Me.grpPlaceHolder.PerformLayout()
        Me.grpBatch.ResumeLayout(False)
        Me.grpBatch.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblSrchTxt As System.Windows.Forms.Label
    Friend WithEvents txtSrchTxt As System.Windows.Forms.TextBox
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblParaAlign As System.Windows.Forms.Label
    Friend WithEvents cboParaAlign As System.Windows.Forms.ComboBox
    Friend WithEvents lblOutlineLvl As System.Windows.Forms.Label
    Friend WithEvents cboOutlineLvl As System.Windows.Forms.ComboBox
    Friend WithEvents lblStyleName As System.Windows.Forms.Label
    Friend WithEvents txtStyleName As System.Windows.Forms.TextBox
    Friend WithEvents grpRange As System.Windows.Forms.GroupBox
    Friend WithEvents cboExpand As System.Windows.Forms.ComboBox
    Friend WithEvents cboCollapse As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartMove As System.Windows.Forms.Label
    Friend WithEvents nudStartMove As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEndMove As System.Windows.Forms.Label
    Friend WithEvents nudEndMove As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpPlaceHolder As System.Windows.Forms.GroupBox
    Friend WithEvents chkAddPlaceHolder As System.Windows.Forms.CheckBox
    Friend WithEvents cboPlaceHolderSide As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlaceHolder As System.Windows.Forms.TextBox
    Friend WithEvents grpBatch As System.Windows.Forms.GroupBox
    Friend WithEvents cboBatch As System.Windows.Forms.ComboBox
    Friend WithEvents chkRefNum As System.Windows.Forms.CheckBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents chkAddBm As System.Windows.Forms.CheckBox
    Friend WithEvents txtBmPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblCB As System.Windows.Forms.Label
    Friend WithEvents chkKeepPrevSearch As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
