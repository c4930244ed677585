<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FunctionForm
    Inherits System.Windows.Forms.RibbonForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FunctionForm))
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.romiSetup = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.romiExit = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonButton1 = New System.Windows.Forms.RibbonButton()
        Me.rtMainFuncs = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.rbQuickCap = New System.Windows.Forms.RibbonButton()
        Me.rbFigCap = New System.Windows.Forms.RibbonButton()
        Me.rbTabCap = New System.Windows.Forms.RibbonButton()
        Me.rbEquCap = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel4 = New System.Windows.Forms.RibbonPanel()
        Me.rbRecordRef = New System.Windows.Forms.RibbonButton()
        Me.rtThesesEdit = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel2 = New System.Windows.Forms.RibbonPanel()
        Me.rtThesesLayout = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel3 = New System.Windows.Forms.RibbonPanel()
        Me.rbShareFigCap = New System.Windows.Forms.RibbonButton()
        Me.rbSeparateFigCap = New System.Windows.Forms.RibbonButton()
        Me.rtThesesCheck = New System.Windows.Forms.RibbonTab()
        Me.rtThesesModify = New System.Windows.Forms.RibbonTab()
        Me.rbInsertRef = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel5 = New System.Windows.Forms.RibbonPanel()
        Me.rbEditRefs = New System.Windows.Forms.RibbonButton()
        Me.rbInsertFootNote = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel6 = New System.Windows.Forms.RibbonPanel()
        Me.rbRecordLoc = New System.Windows.Forms.RibbonButton()
        Me.rbReturnLoc = New System.Windows.Forms.RibbonButton()
        Me.SuspendLayout()
        '
        'Ribbon1
        '
        Me.Ribbon1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        '
        '
        '
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.romiSetup)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.romiExit)
        Me.Ribbon1.OrbDropDown.Name = "OrbDropDown1"
        Me.Ribbon1.OrbDropDown.Size = New System.Drawing.Size(527, 160)
        Me.Ribbon1.OrbDropDown.TabIndex = 0
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.RibbonButton1)
        Me.Ribbon1.RibbonTabFont = New System.Drawing.Font("Trebuchet MS", 9.0!)
        Me.Ribbon1.Size = New System.Drawing.Size(719, 152)
        Me.Ribbon1.TabIndex = 0
        Me.Ribbon1.Tabs.Add(Me.rtMainFuncs)
        Me.Ribbon1.Tabs.Add(Me.rtThesesEdit)
        Me.Ribbon1.Tabs.Add(Me.rtThesesLayout)
        Me.Ribbon1.Tabs.Add(Me.rtThesesCheck)
        Me.Ribbon1.Tabs.Add(Me.rtThesesModify)
        Me.Ribbon1.Text = "Ribbon1"
        '
        'romiSetup
        '
        Me.romiSetup.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.romiSetup.Image = CType(resources.GetObject("romiSetup.Image"), System.Drawing.Image)
        Me.romiSetup.LargeImage = CType(resources.GetObject("romiSetup.LargeImage"), System.Drawing.Image)
        Me.romiSetup.Name = "romiSetup"
        Me.romiSetup.SmallImage = CType(resources.GetObject("romiSetup.SmallImage"), System.Drawing.Image)
        Me.romiSetup.Text = "设置"
        '
        'romiExit
        '
        Me.romiExit.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.romiExit.Image = CType(resources.GetObject("romiExit.Image"), System.Drawing.Image)
        Me.romiExit.LargeImage = CType(resources.GetObject("romiExit.LargeImage"), System.Drawing.Image)
        Me.romiExit.Name = "romiExit"
        Me.romiExit.SmallImage = CType(resources.GetObject("romiExit.SmallImage"), System.Drawing.Image)
        Me.romiExit.Text = "退出"
        '
        'RibbonButton1
        '
        Me.RibbonButton1.Image = CType(resources.GetObject("RibbonButton1.Image"), System.Drawing.Image)
        Me.RibbonButton1.LargeImage = CType(resources.GetObject("RibbonButton1.LargeImage"), System.Drawing.Image)
        Me.RibbonButton1.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.DropDown
        Me.RibbonButton1.Name = "RibbonButton1"
        Me.RibbonButton1.SmallImage = CType(resources.GetObject("RibbonButton1.SmallImage"), System.Drawing.Image)
        Me.RibbonButton1.Text = "RibbonButton1"
        '
        'rtMainFuncs
        '
        Me.rtMainFuncs.Name = "rtMainFuncs"
        Me.rtMainFuncs.Panels.Add(Me.RibbonPanel1)
        Me.rtMainFuncs.Panels.Add(Me.RibbonPanel4)
        Me.rtMainFuncs.Panels.Add(Me.RibbonPanel5)
        Me.rtMainFuncs.Panels.Add(Me.RibbonPanel6)
        Me.rtMainFuncs.Text = "主功能"
        Me.rtMainFuncs.ToolTip = "撰写论文时经常用到的功能，包括快速题注、选插引用、脚注注释、尾注文献等"
        Me.rtMainFuncs.ToolTipTitle = "论文编辑"
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.Items.Add(Me.rbQuickCap)
        Me.RibbonPanel1.Items.Add(Me.rbFigCap)
        Me.RibbonPanel1.Items.Add(Me.rbTabCap)
        Me.RibbonPanel1.Items.Add(Me.rbEquCap)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Text = "题注"
        '
        'rbQuickCap
        '
        Me.rbQuickCap.Image = My.Resources.Resources.z_quick_cap_32
        Me.rbQuickCap.LargeImage = My.Resources.Resources.z_quick_cap_32
        Me.rbQuickCap.Name = "rbQuickCap"
        Me.rbQuickCap.SmallImage = My.Resources.Resources.z_quick_cap
        Me.rbQuickCap.Text = "快速题注"
        '
        'rbFigCap
        '
        Me.rbFigCap.Image = My.Resources.Resources.z_fig_cap_32
        Me.rbFigCap.LargeImage = My.Resources.Resources.z_fig_cap_32
        Me.rbFigCap.Name = "rbFigCap"
        Me.rbFigCap.SmallImage = My.Resources.Resources.z_fig_cap
        Me.rbFigCap.Text = "图片题注"
        '
        'rbTabCap
        '
        Me.rbTabCap.Image = My.Resources.Resources.z_tab_cap_32
        Me.rbTabCap.LargeImage = My.Resources.Resources.z_tab_cap_32
        Me.rbTabCap.Name = "rbTabCap"
        Me.rbTabCap.SmallImage = My.Resources.Resources.z_tab_cap
        Me.rbTabCap.Text = "表格题注"
        '
        'rbEquCap
        '
        Me.rbEquCap.Image = My.Resources.Resources.z_equ_cap_32
        Me.rbEquCap.LargeImage = My.Resources.Resources.z_equ_cap_32
        Me.rbEquCap.Name = "rbEquCap"
        Me.rbEquCap.SmallImage = My.Resources.Resources.z_equ_cap
        Me.rbEquCap.Text = "公式题注"
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.Items.Add(Me.rbRecordRef)
        Me.RibbonPanel4.Items.Add(Me.rbInsertRef)
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel4.Text = "交叉引用"
        '
        'rbRecordRef
        '
        Me.rbRecordRef.Image = My.Resources.Resources.z_RecRef_word32
        Me.rbRecordRef.LargeImage = My.Resources.Resources.z_RecRef_word32
        Me.rbRecordRef.Name = "rbRecordRef"
        Me.rbRecordRef.SmallImage = My.Resources.Resources.z_RecRef_word16
        Me.rbRecordRef.Text = "记录引用"
        '
        'rtThesesEdit
        '
        Me.rtThesesEdit.Name = "rtThesesEdit"
        Me.rtThesesEdit.Panels.Add(Me.RibbonPanel2)
        Me.rtThesesEdit.Text = "论文编辑"
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Text = "RibbonPanel2"
        '
        'rtThesesLayout
        '
        Me.rtThesesLayout.Name = "rtThesesLayout"
        Me.rtThesesLayout.Panels.Add(Me.RibbonPanel3)
        Me.rtThesesLayout.Text = "论文排版"
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.Items.Add(Me.rbShareFigCap)
        Me.RibbonPanel3.Items.Add(Me.rbSeparateFigCap)
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Text = "多图排版"
        '
        'rbShareFigCap
        '
        Me.rbShareFigCap.Image = My.Resources.Resources.z_multi_fig_layout_share_cap_32
        Me.rbShareFigCap.LargeImage = My.Resources.Resources.z_multi_fig_layout_share_cap_32
        Me.rbShareFigCap.Name = "rbShareFigCap"
        Me.rbShareFigCap.SmallImage = CType(resources.GetObject("rbShareFigCap.SmallImage"), System.Drawing.Image)
        Me.rbShareFigCap.Text = "共享题注"
        '
        'rbSeparateFigCap
        '
        Me.rbSeparateFigCap.Image = My.Resources.Resources.z_multi_fig_layout_separate_cap_32
        Me.rbSeparateFigCap.LargeImage = My.Resources.Resources.z_multi_fig_layout_separate_cap_32
        Me.rbSeparateFigCap.Name = "rbSeparateFigCap"
        Me.rbSeparateFigCap.SmallImage = CType(resources.GetObject("rbSeparateFigCap.SmallImage"), System.Drawing.Image)
        Me.rbSeparateFigCap.Text = "分别题注"
        '
        'rtThesesCheck
        '
        Me.rtThesesCheck.Name = "rtThesesCheck"
        Me.rtThesesCheck.Text = "论文查重"
        '
        'rtThesesModify
        '
        Me.rtThesesModify.Name = "rtThesesModify"
        Me.rtThesesModify.Text = "论文改重"
        '
        'rbInsertRef
        '
        Me.rbInsertRef.Image = My.Resources.Resources.z_InsRef_word32
        Me.rbInsertRef.LargeImage = My.Resources.Resources.z_InsRef_word32
        Me.rbInsertRef.Name = "rbInsertRef"
        Me.rbInsertRef.SmallImage = My.Resources.Resources.z_InsRef_word16
        Me.rbInsertRef.Text = "插入引用"
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.Items.Add(Me.rbEditRefs)
        Me.RibbonPanel5.Items.Add(Me.rbInsertFootNote)
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.Text = "文献及注释"
        '
        'rbEditRefs
        '
        Me.rbEditRefs.Image = CType(resources.GetObject("rbEditRefs.Image"), System.Drawing.Image)
        Me.rbEditRefs.LargeImage = CType(resources.GetObject("rbEditRefs.LargeImage"), System.Drawing.Image)
        Me.rbEditRefs.Name = "rbEditRefs"
        Me.rbEditRefs.SmallImage = CType(resources.GetObject("rbEditRefs.SmallImage"), System.Drawing.Image)
        Me.rbEditRefs.Text = "编辑文献"
        '
        'rbInsertFootNote
        '
        Me.rbInsertFootNote.Image = CType(resources.GetObject("rbInsertFootNote.Image"), System.Drawing.Image)
        Me.rbInsertFootNote.LargeImage = CType(resources.GetObject("rbInsertFootNote.LargeImage"), System.Drawing.Image)
        Me.rbInsertFootNote.Name = "rbInsertFootNote"
        Me.rbInsertFootNote.SmallImage = CType(resources.GetObject("rbInsertFootNote.SmallImage"), System.Drawing.Image)
        Me.rbInsertFootNote.Text = "脚注注释"
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.Items.Add(Me.rbRecordLoc)
        Me.RibbonPanel6.Items.Add(Me.rbReturnLoc)
        Me.RibbonPanel6.Name = "RibbonPanel6"
        Me.RibbonPanel6.Text = "文档位置"
        '
        'rbRecordLoc
        '
        Me.rbRecordLoc.Image = CType(resources.GetObject("rbRecordLoc.Image"), System.Drawing.Image)
        Me.rbRecordLoc.LargeImage = CType(resources.GetObject("rbRecordLoc.LargeImage"), System.Drawing.Image)
        Me.rbRecordLoc.Name = "rbRecordLoc"
        Me.rbRecordLoc.SmallImage = CType(resources.GetObject("rbRecordLoc.SmallImage"), System.Drawing.Image)
        Me.rbRecordLoc.Text = "记录位置"
        '
        'rbReturnLoc
        '
        Me.rbReturnLoc.Image = CType(resources.GetObject("rbReturnLoc.Image"), System.Drawing.Image)
        Me.rbReturnLoc.LargeImage = CType(resources.GetObject("rbReturnLoc.LargeImage"), System.Drawing.Image)
        Me.rbReturnLoc.Name = "rbReturnLoc"
        Me.rbReturnLoc.SmallImage = CType(resources.GetObject("rbReturnLoc.SmallImage"), System.Drawing.Image)
        Me.rbReturnLoc.Text = "返回位置"
        '
        'FunctionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(719, 223)
        Me.Controls.Add(Me.Ribbon1)
        Me.KeyPreview = True
        Me.Name = "FunctionForm"
        Me.Text = "        功能窗体"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Ribbon1 As Windows.Forms.Ribbon
    Friend WithEvents rtMainFuncs As Windows.Forms.RibbonTab
    Friend WithEvents RibbonPanel1 As Windows.Forms.RibbonPanel
    Friend WithEvents rtThesesLayout As Windows.Forms.RibbonTab
    Friend WithEvents rtThesesCheck As Windows.Forms.RibbonTab
    Friend WithEvents rtThesesModify As Windows.Forms.RibbonTab
    Friend WithEvents rtThesesEdit As Windows.Forms.RibbonTab
    Friend WithEvents RibbonPanel2 As Windows.Forms.RibbonPanel
    Friend WithEvents RibbonPanel3 As Windows.Forms.RibbonPanel
    Friend WithEvents rbShareFigCap As Windows.Forms.RibbonButton
    Friend WithEvents romiSetup As Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents romiExit As Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents rbSeparateFigCap As Windows.Forms.RibbonButton
    Friend WithEvents RibbonButton1 As Windows.Forms.RibbonButton
    Friend WithEvents rbQuickCap As Windows.Forms.RibbonButton
    Friend WithEvents rbFigCap As Windows.Forms.RibbonButton
    Friend WithEvents rbTabCap As Windows.Forms.RibbonButton
    Friend WithEvents rbEquCap As Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel4 As Windows.Forms.RibbonPanel
    Friend WithEvents rbRecordRef As Windows.Forms.RibbonButton
    Friend WithEvents rbInsertRef As Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel5 As Windows.Forms.RibbonPanel
    Friend WithEvents rbEditRefs As Windows.Forms.RibbonButton
    Friend WithEvents rbInsertFootNote As Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel6 As Windows.Forms.RibbonPanel
    Friend WithEvents rbRecordLoc As Windows.Forms.RibbonButton
    Friend WithEvents rbReturnLoc As Windows.Forms.RibbonButton
End Class
