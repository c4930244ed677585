<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SortRefsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SortRefsForm))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.dgvRefs = New System.Windows.Forms.DataGridView()
        Me.rdoRegularSort = New System.Windows.Forms.RadioButton()
        Me.rdoUserSort = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpUserSort = New System.Windows.Forms.GroupBox()
        Me.grpSortRefEn = New System.Windows.Forms.GroupBox()
        Me.rdoEnIncrease = New System.Windows.Forms.RadioButton()
        Me.rdoEnOriginal = New System.Windows.Forms.RadioButton()
        Me.rdoEnDecrease = New System.Windows.Forms.RadioButton()
        Me.grpSortRefCh = New System.Windows.Forms.GroupBox()
        Me.rdoChIncrease = New System.Windows.Forms.RadioButton()
        Me.rdoChOriginal = New System.Windows.Forms.RadioButton()
        Me.rdoChDecrease = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoAllChAhead = New System.Windows.Forms.RadioButton()
        Me.rdoAllOriginal = New System.Windows.Forms.RadioButton()
        Me.rdoAllEnAhead = New System.Windows.Forms.RadioButton()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnSort = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.dgvRefs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUserSort.SuspendLayout()
        Me.grpSortRefEn.SuspendLayout()
        Me.grpSortRefCh.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCopy})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'tsmiCopy
        '
        Me.tsmiCopy.Name = "tsmiCopy"
        resources.ApplyResources(Me.tsmiCopy, "tsmiCopy")
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'dgvRefs
        '
        Me.dgvRefs.AllowUserToAddRows = False
        Me.dgvRefs.AllowUserToDeleteRows = False
        Me.dgvRefs.AllowUserToResizeColumns = False
        Me.dgvRefs.AllowUserToResizeRows = False
        resources.ApplyResources(Me.dgvRefs, "dgvRefs")
        Me.dgvRefs.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvRefs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRefs.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvRefs.Name = "dgvRefs"
        Me.dgvRefs.ReadOnly = True
        Me.dgvRefs.RowTemplate.Height = 23
        '
        'rdoRegularSort
        '
        resources.ApplyResources(Me.rdoRegularSort, "rdoRegularSort")
        Me.rdoRegularSort.Name = "rdoRegularSort"
        Me.rdoRegularSort.TabStop = True
        Me.rdoRegularSort.UseVisualStyleBackColor = True
        '
        'rdoUserSort
        '
        resources.ApplyResources(Me.rdoUserSort, "rdoUserSort")
        Me.rdoUserSort.Name = "rdoUserSort"
        Me.rdoUserSort.TabStop = True
        Me.rdoUserSort.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'grpUserSort
        '
        resources.ApplyResources(Me.grpUserSort, "grpUserSort")
        Me.grpUserSort.Controls.Add(Me.grpSortRefEn)
        Me.grpUserSort.Controls.Add(Me.grpSortRefCh)
        Me.grpUserSort.Controls.Add(Me.GroupBox1)
        Me.grpUserSort.Controls.Add(Me.dgvRefs)
        Me.grpUserSort.Controls.Add(Me.btnRefresh)
        Me.grpUserSort.Controls.Add(Me.btnImport)
        Me.grpUserSort.Controls.Add(Me.btnCopy)
        Me.grpUserSort.Name = "grpUserSort"
        Me.grpUserSort.TabStop = False
        '
        'grpSortRefEn
        '
        resources.ApplyResources(Me.grpSortRefEn, "grpSortRefEn")
        Me.grpSortRefEn.Controls.Add(Me.rdoEnIncrease)
        Me.grpSortRefEn.Controls.Add(Me.rdoEnOriginal)
        Me.grpSortRefEn.Controls.Add(Me.rdoEnDecrease)
        Me.grpSortRefEn.Name = "grpSortRefEn"
        Me.grpSortRefEn.TabStop = False
        '
        'rdoEnIncrease
        '
        resources.ApplyResources(Me.rdoEnIncrease, "rdoEnIncrease")
        Me.rdoEnIncrease.Name = "rdoEnIncrease"
        Me.rdoEnIncrease.TabStop = True
        Me.rdoEnIncrease.UseVisualStyleBackColor = True
        '
        'rdoEnOriginal
        '
        resources.ApplyResources(Me.rdoEnOriginal, "rdoEnOriginal")
        Me.rdoEnOriginal.Name = "rdoEnOriginal"
        Me.rdoEnOriginal.TabStop = True
        Me.rdoEnOriginal.UseVisualStyleBackColor = True
        '
        'rdoEnDecrease
        '
        resources.ApplyResources(Me.rdoEnDecrease, "rdoEnDecrease")
        Me.rdoEnDecrease.Name = "rdoEnDecrease"
        Me.rdoEnDecrease.TabStop = True
        Me.rdoEnDecrease.UseVisualStyleBackColor = True
        '
        'grpSortRefCh
        '
        resources.ApplyResources(Me.grpSortRefCh, "grpSortRefCh")
        Me.grpSortRefCh.Controls.Add(Me.rdoChIncrease)
        Me.grpSortRefCh.Controls.Add(Me.rdoChOriginal)
        Me.grpSortRefCh.Controls.Add(Me.rdoChDecrease)
        Me.grpSortRefCh.Name = "grpSortRefCh"
        Me.grpSortRefCh.TabStop = False
        '
        'rdoChIncrease
        '
        resources.ApplyResources(Me.rdoChIncrease, "rdoChIncrease")
        Me.rdoChIncrease.Name = "rdoChIncrease"
        Me.rdoChIncrease.TabStop = True
        Me.rdoChIncrease.UseVisualStyleBackColor = True
        '
        'rdoChOriginal
        '
        resources.ApplyResources(Me.rdoChOriginal, "rdoChOriginal")
        Me.rdoChOriginal.Name = "rdoChOriginal"
        Me.rdoChOriginal.TabStop = True
        Me.rdoChOriginal.UseVisualStyleBackColor = True
        '
        'rdoChDecrease
        '
        resources.ApplyResources(Me.rdoChDecrease, "rdoChDecrease")
        Me.rdoChDecrease.Name = "rdoChDecrease"
        Me.rdoChDecrease.TabStop = True
        Me.rdoChDecrease.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.rdoAllChAhead)
        Me.GroupBox1.Controls.Add(Me.rdoAllOriginal)
        Me.GroupBox1.Controls.Add(Me.rdoAllEnAhead)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'rdoAllChAhead
        '
        resources.ApplyResources(Me.rdoAllChAhead, "rdoAllChAhead")
        Me.rdoAllChAhead.Name = "rdoAllChAhead"
        Me.rdoAllChAhead.TabStop = True
        Me.rdoAllChAhead.UseVisualStyleBackColor = True
        '
        'rdoAllOriginal
        '
        resources.ApplyResources(Me.rdoAllOriginal, "rdoAllOriginal")
        Me.rdoAllOriginal.Name = "rdoAllOriginal"
        Me.rdoAllOriginal.TabStop = True
        Me.rdoAllOriginal.UseVisualStyleBackColor = True
        '
        'rdoAllEnAhead
        '
        resources.ApplyResources(Me.rdoAllEnAhead, "rdoAllEnAhead")
        Me.rdoAllEnAhead.Name = "rdoAllEnAhead"
        Me.rdoAllEnAhead.TabStop = True
        Me.rdoAllEnAhead.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        resources.ApplyResources(Me.btnImport, "btnImport")
        Me.btnImport.Name = "btnImport"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnSort
        '
        resources.ApplyResources(Me.btnSort, "btnSort")
        Me.btnSort.Name = "btnSort"
        Me.btnSort.UseVisualStyleBackColor = True
        '
        'SortRefsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpUserSort)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rdoUserSort)
        Me.Controls.Add(Me.rdoRegularSort)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSort)
        Me.Name = "SortRefsForm"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgvRefs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUserSort.ResumeLayout(False)
        Me.grpSortRefEn.ResumeLayout(False)
        Me.grpSortRefEn.PerformLayout()
        Me.grpSortRefCh.ResumeLayout(False)
        Me.grpSortRefCh.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents dgvRefs As System.Windows.Forms.DataGridView
    Friend WithEvents rdoRegularSort As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUserSort As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpUserSort As System.Windows.Forms.GroupBox
    Friend WithEvents grpSortRefEn As System.Windows.Forms.GroupBox
    Friend WithEvents rdoEnIncrease As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEnOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEnDecrease As System.Windows.Forms.RadioButton
    Friend WithEvents grpSortRefCh As System.Windows.Forms.GroupBox
    Friend WithEvents rdoChIncrease As System.Windows.Forms.RadioButton
    Friend WithEvents rdoChOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoChDecrease As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAllChAhead As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAllEnAhead As System.Windows.Forms.RadioButton
    Friend WithEvents btnSort As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents rdoAllOriginal As System.Windows.Forms.RadioButton
End Class
