<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ButtonForm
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
        Me.pnlPage1 = New System.Windows.Forms.Panel()
        Me.pnlPage2 = New System.Windows.Forms.Panel()
        Me.pnlDots = New System.Windows.Forms.Panel()
        Me.lblDot1 = New System.Windows.Forms.Label()
        Me.lblDot2 = New System.Windows.Forms.Label()
        Me.btnQuickCaption = New System.Windows.Forms.Button()
        Me.btnFigCaption = New System.Windows.Forms.Button()
        Me.btnTabCaption = New System.Windows.Forms.Button()
        Me.btnEquCaption = New System.Windows.Forms.Button()
        Me.btnRecordRef = New System.Windows.Forms.Button()
        Me.btnInsertRef = New System.Windows.Forms.Button()
        Me.btnEditRefs = New System.Windows.Forms.Button()
        Me.btnInsertFootNote = New System.Windows.Forms.Button()
        Me.btnRecordLoc = New System.Windows.Forms.Button()
        Me.btnNavSelect = New System.Windows.Forms.Button()
        Me.btnLockAspect = New System.Windows.Forms.Button()
        Me.pnlPage1.SuspendLayout()
        Me.pnlPage2.SuspendLayout()
        Me.pnlDots.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPage1
        '
        Me.pnlPage1.Controls.Add(Me.btnQuickCaption)
        Me.pnlPage1.Controls.Add(Me.btnFigCaption)
        Me.pnlPage1.Controls.Add(Me.btnTabCaption)
        Me.pnlPage1.Controls.Add(Me.btnEquCaption)
        Me.pnlPage1.Controls.Add(Me.btnRecordRef)
        Me.pnlPage1.Controls.Add(Me.btnInsertRef)
        Me.pnlPage1.Location = New System.Drawing.Point(0, 0)
        Me.pnlPage1.Name = "pnlPage1"
        Me.pnlPage1.Size = New System.Drawing.Size(96, 180)
        '
        'btnQuickCaption
        '
        Me.btnQuickCaption.Location = New System.Drawing.Point(0, 0)
        Me.btnQuickCaption.Name = "btnQuickCaption"
        Me.btnQuickCaption.Size = New System.Drawing.Size(96, 30)
        Me.btnQuickCaption.TabIndex = 0
        Me.btnQuickCaption.UseVisualStyleBackColor = True
        '
        'btnFigCaption
        '
        Me.btnFigCaption.Location = New System.Drawing.Point(0, 30)
        Me.btnFigCaption.Name = "btnFigCaption"
        Me.btnFigCaption.Size = New System.Drawing.Size(96, 30)
        Me.btnFigCaption.TabIndex = 1
        Me.btnFigCaption.UseVisualStyleBackColor = True
        '
        'btnTabCaption
        '
        Me.btnTabCaption.Location = New System.Drawing.Point(0, 60)
        Me.btnTabCaption.Name = "btnTabCaption"
        Me.btnTabCaption.Size = New System.Drawing.Size(96, 30)
        Me.btnTabCaption.TabIndex = 2
        Me.btnTabCaption.UseVisualStyleBackColor = True
        '
        'btnEquCaption
        '
        Me.btnEquCaption.Location = New System.Drawing.Point(0, 90)
        Me.btnEquCaption.Name = "btnEquCaption"
        Me.btnEquCaption.Size = New System.Drawing.Size(96, 30)
        Me.btnEquCaption.TabIndex = 3
        Me.btnEquCaption.UseVisualStyleBackColor = True
        '
        'btnRecordRef
        '
        Me.btnRecordRef.Location = New System.Drawing.Point(0, 120)
        Me.btnRecordRef.Name = "btnRecordRef"
        Me.btnRecordRef.Size = New System.Drawing.Size(96, 30)
        Me.btnRecordRef.TabIndex = 4
        Me.btnRecordRef.UseVisualStyleBackColor = True
        '
        'btnInsertRef
        '
        Me.btnInsertRef.Location = New System.Drawing.Point(0, 150)
        Me.btnInsertRef.Name = "btnInsertRef"
        Me.btnInsertRef.Size = New System.Drawing.Size(96, 30)
        Me.btnInsertRef.TabIndex = 5
        Me.btnInsertRef.UseVisualStyleBackColor = True
        '
        'pnlPage2
        '
        Me.pnlPage2.Controls.Add(Me.btnEditRefs)
        Me.pnlPage2.Controls.Add(Me.btnInsertFootNote)
        Me.pnlPage2.Controls.Add(Me.btnRecordLoc)
        Me.pnlPage2.Controls.Add(Me.btnNavSelect)
        Me.pnlPage2.Controls.Add(Me.btnLockAspect)
        Me.pnlPage2.Location = New System.Drawing.Point(0, 0)
        Me.pnlPage2.Name = "pnlPage2"
        Me.pnlPage2.Size = New System.Drawing.Size(96, 180)
        '
        'btnEditRefs
        '
        Me.btnEditRefs.Location = New System.Drawing.Point(0, 0)
        Me.btnEditRefs.Name = "btnEditRefs"
        Me.btnEditRefs.Size = New System.Drawing.Size(96, 30)
        Me.btnEditRefs.TabIndex = 0
        Me.btnEditRefs.UseVisualStyleBackColor = True
        '
        'btnInsertFootNote
        '
        Me.btnInsertFootNote.Location = New System.Drawing.Point(0, 30)
        Me.btnInsertFootNote.Name = "btnInsertFootNote"
        Me.btnInsertFootNote.Size = New System.Drawing.Size(96, 30)
        Me.btnInsertFootNote.TabIndex = 1
        Me.btnInsertFootNote.UseVisualStyleBackColor = True
        '
        'btnRecordLoc
        '
        Me.btnRecordLoc.Location = New System.Drawing.Point(0, 60)
        Me.btnRecordLoc.Name = "btnRecordLoc"
        Me.btnRecordLoc.Size = New System.Drawing.Size(96, 30)
        Me.btnRecordLoc.TabIndex = 2
        Me.btnRecordLoc.UseVisualStyleBackColor = True
        '
        'btnNavSelect
        '
        Me.btnNavSelect.Location = New System.Drawing.Point(0, 90)
        Me.btnNavSelect.Name = "btnNavSelect"
        Me.btnNavSelect.Size = New System.Drawing.Size(96, 30)
        Me.btnNavSelect.TabIndex = 3
        Me.btnNavSelect.UseVisualStyleBackColor = True
        '
        'btnLockAspect
        '
        Me.btnLockAspect.Location = New System.Drawing.Point(0, 120)
        Me.btnLockAspect.Name = "btnLockAspect"
        Me.btnLockAspect.Size = New System.Drawing.Size(96, 30)
        Me.btnLockAspect.TabIndex = 4
        Me.btnLockAspect.UseVisualStyleBackColor = True
        '
        'pnlDots
        '
        Me.pnlDots.Controls.Add(Me.lblDot1)
        Me.pnlDots.Controls.Add(Me.lblDot2)
        Me.pnlDots.Location = New System.Drawing.Point(96, 0)
        Me.pnlDots.Name = "pnlDots"
        Me.pnlDots.Size = New System.Drawing.Size(15, 180)
        '
        'lblDot1
        '
        Me.lblDot1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDot1.Location = New System.Drawing.Point(0, 75)
        Me.lblDot1.Name = "lblDot1"
        Me.lblDot1.Size = New System.Drawing.Size(15, 15)
        Me.lblDot1.Text = "○"
        Me.lblDot1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDot2
        '
        Me.lblDot2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDot2.Location = New System.Drawing.Point(0, 90)
        Me.lblDot2.Name = "lblDot2"
        Me.lblDot2.Size = New System.Drawing.Size(15, 15)
        Me.lblDot2.Text = "○"
        Me.lblDot2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(111, 180)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlPage1)
        Me.Controls.Add(Me.pnlPage2)
        Me.Controls.Add(Me.pnlDots)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ButtonForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "功能按钮"
        Me.pnlPage1.ResumeLayout(False)
        Me.pnlPage2.ResumeLayout(False)
        Me.pnlDots.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPage1 As System.Windows.Forms.Panel
    Friend WithEvents pnlPage2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDots As System.Windows.Forms.Panel
    Friend WithEvents lblDot1 As System.Windows.Forms.Label
    Friend WithEvents lblDot2 As System.Windows.Forms.Label
    Friend WithEvents btnQuickCaption As System.Windows.Forms.Button
    Friend WithEvents btnFigCaption As System.Windows.Forms.Button
    Friend WithEvents btnTabCaption As System.Windows.Forms.Button
    Friend WithEvents btnEquCaption As System.Windows.Forms.Button
    Friend WithEvents btnRecordRef As System.Windows.Forms.Button
    Friend WithEvents btnInsertRef As System.Windows.Forms.Button
    Friend WithEvents btnEditRefs As System.Windows.Forms.Button
    Friend WithEvents btnInsertFootNote As System.Windows.Forms.Button
    Friend WithEvents btnRecordLoc As System.Windows.Forms.Button
    Friend WithEvents btnNavSelect As System.Windows.Forms.Button
    Friend WithEvents btnLockAspect As System.Windows.Forms.Button
End Class
