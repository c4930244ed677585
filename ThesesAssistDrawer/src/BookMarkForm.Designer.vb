<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BookMarkForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BookMarkForm))
        Me.lboBmNames = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyAll2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnGoto = New System.Windows.Forms.Button()
        Me.chkShowHidden = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdoSortByName = New System.Windows.Forms.RadioButton()
        Me.rdoSortByLocation = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboSearch = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBmCount = New System.Windows.Forms.Label()
        Me.btnGotoPrev = New System.Windows.Forms.Button()
        Me.btnGotoNext = New System.Windows.Forms.Button()
        Me.btnGotoRefCR = New System.Windows.Forms.Button()
        Me.chkFilterUnrefed = New System.Windows.Forms.CheckBox()
        Me.tsmiCopy4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyAll3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyAll4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lboBmNames
        '
        resources.ApplyResources(Me.lboBmNames, "lboBmNames")
        Me.lboBmNames.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lboBmNames.FormattingEnabled = True
        Me.lboBmNames.Name = "lboBmNames"
        Me.lboBmNames.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopy, Me.tsmiCopy2, Me.tsmiCopy3, Me.tsmiCopy4, Me.tsmiCopyAll, Me.tsmiCopyAll2, Me.tsmiCopyAll3, Me.tsmiCopyAll4})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        resources.ApplyResources(Me.tsmiSelectAll, "tsmiSelectAll")
        '
        'tsmiCopy
        '
        Me.tsmiCopy.Name = "tsmiCopy"
        resources.ApplyResources(Me.tsmiCopy, "tsmiCopy")
        '
        'tsmiCopyAll
        '
        Me.tsmiCopyAll.Name = "tsmiCopyAll"
        resources.ApplyResources(Me.tsmiCopyAll, "tsmiCopyAll")
        '
        'tsmiCopy2
        '
        Me.tsmiCopy2.Name = "tsmiCopy2"
        resources.ApplyResources(Me.tsmiCopy2, "tsmiCopy2")
        '
        'tsmiCopyAll2
        '
        Me.tsmiCopyAll2.Name = "tsmiCopyAll2"
        resources.ApplyResources(Me.tsmiCopyAll2, "tsmiCopyAll2")
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnGoto
        '
        resources.ApplyResources(Me.btnGoto, "btnGoto")
        Me.btnGoto.Name = "btnGoto"
        Me.btnGoto.UseVisualStyleBackColor = True
        '
        'chkShowHidden
        '
        resources.ApplyResources(Me.chkShowHidden, "chkShowHidden")
        Me.chkShowHidden.Name = "chkShowHidden"
        Me.chkShowHidden.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'rdoSortByName
        '
        resources.ApplyResources(Me.rdoSortByName, "rdoSortByName")
        Me.rdoSortByName.Name = "rdoSortByName"
        Me.rdoSortByName.TabStop = True
        Me.rdoSortByName.UseVisualStyleBackColor = True
        '
        'rdoSortByLocation
        '
        resources.ApplyResources(Me.rdoSortByLocation, "rdoSortByLocation")
        Me.rdoSortByLocation.Name = "rdoSortByLocation"
        Me.rdoSortByLocation.TabStop = True
        Me.rdoSortByLocation.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        resources.ApplyResources(Me.btnUpdate, "btnUpdate")
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'cboSearch
        '
        resources.ApplyResources(Me.cboSearch, "cboSearch")
        Me.cboSearch.FormattingEnabled = True
        Me.cboSearch.Items.AddRange(New Object() {resources.GetString("cboSearch.Items"), resources.GetString("cboSearch.Items1"), resources.GetString("cboSearch.Items2"), resources.GetString("cboSearch.Items3"), resources.GetString("cboSearch.Items4"), resources.GetString("cboSearch.Items5"), resources.GetString("cboSearch.Items6"), resources.GetString("cboSearch.Items7"), resources.GetString("cboSearch.Items8"), resources.GetString("cboSearch.Items9"), resources.GetString("cboSearch.Items10")})
        Me.cboSearch.Name = "cboSearch"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblBmCount
        '
        resources.ApplyResources(Me.lblBmCount, "lblBmCount")
        Me.lblBmCount.Name = "lblBmCount"
        '
        'btnGotoPrev
        '
        resources.ApplyResources(Me.btnGotoPrev, "btnGotoPrev")
        Me.btnGotoPrev.Name = "btnGotoPrev"
        Me.btnGotoPrev.UseVisualStyleBackColor = True
        '
        'btnGotoNext
        '
        resources.ApplyResources(Me.btnGotoNext, "btnGotoNext")
        Me.btnGotoNext.Name = "btnGotoNext"
        Me.btnGotoNext.UseVisualStyleBackColor = True
        '
        'btnGotoRefCR
        '
        resources.ApplyResources(Me.btnGotoRefCR, "btnGotoRefCR")
        Me.btnGotoRefCR.Name = "btnGotoRefCR"
        Me.btnGotoRefCR.UseVisualStyleBackColor = True
        '
        'chkFilterUnrefed
        '
        resources.ApplyResources(Me.chkFilterUnrefed, "chkFilterUnrefed")
        Me.chkFilterUnrefed.Name = "chkFilterUnrefed"
        Me.chkFilterUnrefed.UseVisualStyleBackColor = True
        '
        'tsmiCopy4
        '
        Me.tsmiCopy4.Name = "tsmiCopy4"
        resources.ApplyResources(Me.tsmiCopy4, "tsmiCopy4")
        '
        'tsmiCopy3
        '
        Me.tsmiCopy3.Name = "tsmiCopy3"
        resources.ApplyResources(Me.tsmiCopy3, "tsmiCopy3")
        '
        'tsmiCopyAll3
        '
        Me.tsmiCopyAll3.Name = "tsmiCopyAll3"
        resources.ApplyResources(Me.tsmiCopyAll3, "tsmiCopyAll3")
        '
        'tsmiCopyAll4
        '
        Me.tsmiCopyAll4.Name = "tsmiCopyAll4"
        resources.ApplyResources(Me.tsmiCopyAll4, "tsmiCopyAll4")
        '
        'BookMarkForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkFilterUnrefed)
        Me.Controls.Add(Me.cboSearch)
        Me.Controls.Add(Me.rdoSortByLocation)
        Me.Controls.Add(Me.rdoSortByName)
        Me.Controls.Add(Me.chkShowHidden)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnGotoPrev)
        Me.Controls.Add(Me.btnGotoRefCR)
        Me.Controls.Add(Me.btnGotoNext)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnGoto)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lboBmNames)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblBmCount)
        Me.Controls.Add(Me.Label4)
        Me.Name = "BookMarkForm"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lboBmNames As System.Windows.Forms.ListBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnGoto As System.Windows.Forms.Button
    Friend WithEvents chkShowHidden As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdoSortByName As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortByLocation As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblBmCount As System.Windows.Forms.Label
    Friend WithEvents btnGotoPrev As System.Windows.Forms.Button
    Friend WithEvents btnGotoNext As System.Windows.Forms.Button
    Friend WithEvents btnGotoRefCR As System.Windows.Forms.Button
    Friend WithEvents chkFilterUnrefed As System.Windows.Forms.CheckBox
    Friend WithEvents tsmiCopyAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopy2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopy3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopy4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyAll3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyAll4 As System.Windows.Forms.ToolStripMenuItem
End Class
