<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrialNotifyForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTrialExpireDate = New System.Windows.Forms.Label()
        Me.lblTrialHoursRemain = New System.Windows.Forms.Label()
        Me.chkSuppressTrialNotify = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(189, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "亲好！温馨提示如下："
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(230, 117)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(70, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(65, 50)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "试用日期截止"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(65, 76)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "试用剩余时长"
        '
        'lblTrialExpireDate
        '
        Me.lblTrialExpireDate.ForeColor = System.Drawing.Color.Blue
        Me.lblTrialExpireDate.Location = New System.Drawing.Point(154, 50)
        Me.lblTrialExpireDate.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTrialExpireDate.Name = "lblTrialExpireDate"
        Me.lblTrialExpireDate.Size = New System.Drawing.Size(146, 20)
        Me.lblTrialExpireDate.TabIndex = 2
        Me.lblTrialExpireDate.Text = "测试文字"
        '
        'lblTrialHoursRemain
        '
        Me.lblTrialHoursRemain.ForeColor = System.Drawing.Color.Blue
        Me.lblTrialHoursRemain.Location = New System.Drawing.Point(154, 76)
        Me.lblTrialHoursRemain.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTrialHoursRemain.Name = "lblTrialHoursRemain"
        Me.lblTrialHoursRemain.Size = New System.Drawing.Size(143, 27)
        Me.lblTrialHoursRemain.TabIndex = 2
        Me.lblTrialHoursRemain.Text = "测试文字"
        '
        'chkSuppressTrialNotify
        '
        Me.chkSuppressTrialNotify.AutoSize = True
        Me.chkSuppressTrialNotify.Location = New System.Drawing.Point(12, 124)
        Me.chkSuppressTrialNotify.Name = "chkSuppressTrialNotify"
        Me.chkSuppressTrialNotify.Size = New System.Drawing.Size(144, 16)
        Me.chkSuppressTrialNotify.TabIndex = 6
        Me.chkSuppressTrialNotify.Text = "不再显示此提醒对话框"
        Me.chkSuppressTrialNotify.UseVisualStyleBackColor = True
        '
        'TrialNotifyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Yellow
        Me.ClientSize = New System.Drawing.Size(312, 152)
        Me.Controls.Add(Me.chkSuppressTrialNotify)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTrialHoursRemain)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTrialExpireDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TrialNotifyForm"
        Me.Text = "论文抽屉-提醒"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTrialExpireDate As System.Windows.Forms.Label
    Friend WithEvents lblTrialHoursRemain As System.Windows.Forms.Label
    Friend WithEvents chkSuppressTrialNotify As System.Windows.Forms.CheckBox
End Class
