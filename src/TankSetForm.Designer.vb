<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TankSetForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BasePanel = New PR_Series.RoundPanel()
        Me.RoundPanel1 = New PR_Series.RoundPanel()
        Me.cb_Tank5 = New System.Windows.Forms.CheckBox()
        Me.cb_Tank4 = New System.Windows.Forms.CheckBox()
        Me.cb_Tank3 = New System.Windows.Forms.CheckBox()
        Me.cb_Tank2 = New System.Windows.Forms.CheckBox()
        Me.cb_Tank1 = New System.Windows.Forms.CheckBox()
        Me.lb_Tank5 = New System.Windows.Forms.Label()
        Me.lb_Tank4 = New System.Windows.Forms.Label()
        Me.lb_Tank3 = New System.Windows.Forms.Label()
        Me.lb_Tank2 = New System.Windows.Forms.Label()
        Me.lb_Tank1 = New System.Windows.Forms.Label()
        Me.Panel_All = New PR_Series.RoundPanel()
        Me.cb_All = New System.Windows.Forms.CheckBox()
        Me.lb_All = New System.Windows.Forms.Label()
        Me.tb_CopyMess = New PR_Series.DisTextBox()
        Me.btn_Run = New PR_Series.RoundButton()
        Me.btn_Cancel = New PR_Series.RoundButton()
        Me.BasePanel.SuspendLayout()
        Me.RoundPanel1.SuspendLayout()
        Me.Panel_All.SuspendLayout()
        Me.SuspendLayout()
        '
        'BasePanel
        '
        Me.BasePanel.BackColor = System.Drawing.Color.White
        Me.BasePanel.Controls.Add(Me.RoundPanel1)
        Me.BasePanel.Controls.Add(Me.Panel_All)
        Me.BasePanel.Controls.Add(Me.tb_CopyMess)
        Me.BasePanel.Controls.Add(Me.btn_Run)
        Me.BasePanel.Controls.Add(Me.btn_Cancel)
        Me.BasePanel.Location = New System.Drawing.Point(2, 2)
        Me.BasePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.BasePanel.Name = "BasePanel"
        Me.BasePanel.Round = 38!
        Me.BasePanel.Size = New System.Drawing.Size(236, 316)
        Me.BasePanel.TabIndex = 1
        '
        'RoundPanel1
        '
        Me.RoundPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.RoundPanel1.Controls.Add(Me.cb_Tank5)
        Me.RoundPanel1.Controls.Add(Me.cb_Tank4)
        Me.RoundPanel1.Controls.Add(Me.cb_Tank3)
        Me.RoundPanel1.Controls.Add(Me.cb_Tank2)
        Me.RoundPanel1.Controls.Add(Me.cb_Tank1)
        Me.RoundPanel1.Controls.Add(Me.lb_Tank5)
        Me.RoundPanel1.Controls.Add(Me.lb_Tank4)
        Me.RoundPanel1.Controls.Add(Me.lb_Tank3)
        Me.RoundPanel1.Controls.Add(Me.lb_Tank2)
        Me.RoundPanel1.Controls.Add(Me.lb_Tank1)
        Me.RoundPanel1.Location = New System.Drawing.Point(68, 100)
        Me.RoundPanel1.Name = "RoundPanel1"
        Me.RoundPanel1.Round = 13!
        Me.RoundPanel1.Size = New System.Drawing.Size(103, 151)
        Me.RoundPanel1.TabIndex = 7
        '
        'cb_Tank5
        '
        Me.cb_Tank5.Appearance = System.Windows.Forms.Appearance.Button
        Me.cb_Tank5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cb_Tank5.FlatAppearance.BorderSize = 0
        Me.cb_Tank5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Tank5.Image = Global.PR_Series.My.Resources.Resources.cbox
        Me.cb_Tank5.Location = New System.Drawing.Point(10, 123)
        Me.cb_Tank5.Name = "cb_Tank5"
        Me.cb_Tank5.Size = New System.Drawing.Size(24, 24)
        Me.cb_Tank5.TabIndex = 6
        Me.cb_Tank5.UseVisualStyleBackColor = True
        '
        'cb_Tank4
        '
        Me.cb_Tank4.Appearance = System.Windows.Forms.Appearance.Button
        Me.cb_Tank4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cb_Tank4.FlatAppearance.BorderSize = 0
        Me.cb_Tank4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Tank4.Image = Global.PR_Series.My.Resources.Resources.cbox
        Me.cb_Tank4.Location = New System.Drawing.Point(10, 93)
        Me.cb_Tank4.Name = "cb_Tank4"
        Me.cb_Tank4.Size = New System.Drawing.Size(24, 24)
        Me.cb_Tank4.TabIndex = 5
        Me.cb_Tank4.UseVisualStyleBackColor = True
        '
        'cb_Tank3
        '
        Me.cb_Tank3.Appearance = System.Windows.Forms.Appearance.Button
        Me.cb_Tank3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cb_Tank3.FlatAppearance.BorderSize = 0
        Me.cb_Tank3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Tank3.Image = Global.PR_Series.My.Resources.Resources.cbox
        Me.cb_Tank3.Location = New System.Drawing.Point(10, 63)
        Me.cb_Tank3.Name = "cb_Tank3"
        Me.cb_Tank3.Size = New System.Drawing.Size(24, 24)
        Me.cb_Tank3.TabIndex = 4
        Me.cb_Tank3.UseVisualStyleBackColor = True
        '
        'cb_Tank2
        '
        Me.cb_Tank2.Appearance = System.Windows.Forms.Appearance.Button
        Me.cb_Tank2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cb_Tank2.FlatAppearance.BorderSize = 0
        Me.cb_Tank2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Tank2.Image = Global.PR_Series.My.Resources.Resources.cbox
        Me.cb_Tank2.Location = New System.Drawing.Point(10, 33)
        Me.cb_Tank2.Name = "cb_Tank2"
        Me.cb_Tank2.Size = New System.Drawing.Size(24, 24)
        Me.cb_Tank2.TabIndex = 3
        Me.cb_Tank2.UseVisualStyleBackColor = True
        '
        'cb_Tank1
        '
        Me.cb_Tank1.Appearance = System.Windows.Forms.Appearance.Button
        Me.cb_Tank1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cb_Tank1.FlatAppearance.BorderSize = 0
        Me.cb_Tank1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Tank1.Image = Global.PR_Series.My.Resources.Resources.cbox
        Me.cb_Tank1.Location = New System.Drawing.Point(10, 3)
        Me.cb_Tank1.Name = "cb_Tank1"
        Me.cb_Tank1.Size = New System.Drawing.Size(24, 24)
        Me.cb_Tank1.TabIndex = 2
        Me.cb_Tank1.UseVisualStyleBackColor = True
        '
        'lb_Tank5
        '
        Me.lb_Tank5.AutoSize = True
        Me.lb_Tank5.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_Tank5.Location = New System.Drawing.Point(40, 126)
        Me.lb_Tank5.Name = "lb_Tank5"
        Me.lb_Tank5.Size = New System.Drawing.Size(47, 17)
        Me.lb_Tank5.TabIndex = 15
        Me.lb_Tank5.Text = "Spot 5"
        '
        'lb_Tank4
        '
        Me.lb_Tank4.AutoSize = True
        Me.lb_Tank4.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_Tank4.Location = New System.Drawing.Point(40, 96)
        Me.lb_Tank4.Name = "lb_Tank4"
        Me.lb_Tank4.Size = New System.Drawing.Size(47, 17)
        Me.lb_Tank4.TabIndex = 13
        Me.lb_Tank4.Text = "Spot 4"
        '
        'lb_Tank3
        '
        Me.lb_Tank3.AutoSize = True
        Me.lb_Tank3.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_Tank3.Location = New System.Drawing.Point(40, 66)
        Me.lb_Tank3.Name = "lb_Tank3"
        Me.lb_Tank3.Size = New System.Drawing.Size(47, 17)
        Me.lb_Tank3.TabIndex = 11
        Me.lb_Tank3.Text = "Spot 3"
        '
        'lb_Tank2
        '
        Me.lb_Tank2.AutoSize = True
        Me.lb_Tank2.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_Tank2.Location = New System.Drawing.Point(40, 36)
        Me.lb_Tank2.Name = "lb_Tank2"
        Me.lb_Tank2.Size = New System.Drawing.Size(47, 17)
        Me.lb_Tank2.TabIndex = 9
        Me.lb_Tank2.Text = "Spot 2"
        '
        'lb_Tank1
        '
        Me.lb_Tank1.AutoSize = True
        Me.lb_Tank1.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_Tank1.Location = New System.Drawing.Point(40, 6)
        Me.lb_Tank1.Name = "lb_Tank1"
        Me.lb_Tank1.Size = New System.Drawing.Size(45, 17)
        Me.lb_Tank1.TabIndex = 7
        Me.lb_Tank1.Text = "Spot 1"
        '
        'Panel_All
        '
        Me.Panel_All.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Panel_All.Controls.Add(Me.cb_All)
        Me.Panel_All.Controls.Add(Me.lb_All)
        Me.Panel_All.Location = New System.Drawing.Point(68, 60)
        Me.Panel_All.Name = "Panel_All"
        Me.Panel_All.Round = 13!
        Me.Panel_All.Size = New System.Drawing.Size(103, 31)
        Me.Panel_All.TabIndex = 6
        '
        'cb_All
        '
        Me.cb_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.cb_All.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cb_All.FlatAppearance.BorderSize = 0
        Me.cb_All.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_All.Image = Global.PR_Series.My.Resources.Resources.cbox
        Me.cb_All.Location = New System.Drawing.Point(10, 3)
        Me.cb_All.Name = "cb_All"
        Me.cb_All.Size = New System.Drawing.Size(24, 24)
        Me.cb_All.TabIndex = 1
        Me.cb_All.UseVisualStyleBackColor = True
        '
        'lb_All
        '
        Me.lb_All.AutoSize = True
        Me.lb_All.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_All.Location = New System.Drawing.Point(40, 6)
        Me.lb_All.Name = "lb_All"
        Me.lb_All.Size = New System.Drawing.Size(31, 17)
        Me.lb_All.TabIndex = 7
        Me.lb_All.Text = "全て"
        '
        'tb_CopyMess
        '
        Me.tb_CopyMess.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tb_CopyMess.Enabled = False
        Me.tb_CopyMess.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_CopyMess.Location = New System.Drawing.Point(20, 20)
        Me.tb_CopyMess.Multiline = True
        Me.tb_CopyMess.Name = "tb_CopyMess"
        Me.tb_CopyMess.Size = New System.Drawing.Size(196, 34)
        Me.tb_CopyMess.TabIndex = 4
        Me.tb_CopyMess.Text = "コピーメッセージ"
        '
        'btn_Run
        '
        Me.btn_Run.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.btn_Run.Checked = False
        Me.btn_Run.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btn_Run.DisableImage = Nothing
        Me.btn_Run.FlatAppearance.BorderSize = 0
        Me.btn_Run.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Run.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Run.ForeColor = System.Drawing.Color.Black
        Me.btn_Run.Location = New System.Drawing.Point(33, 266)
        Me.btn_Run.Name = "btn_Run"
        Me.btn_Run.Round = 10.0!
        Me.btn_Run.Size = New System.Drawing.Size(80, 40)
        Me.btn_Run.TabIndex = 7
        Me.btn_Run.TabStop = False
        Me.btn_Run.Text = "実行"
        Me.btn_Run.UseVisualStyleBackColor = False
        '
        'btn_Cancel
        '
        Me.btn_Cancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.btn_Cancel.Checked = False
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btn_Cancel.DisableImage = Nothing
        Me.btn_Cancel.FlatAppearance.BorderSize = 0
        Me.btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Cancel.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Cancel.ForeColor = System.Drawing.Color.Black
        Me.btn_Cancel.Location = New System.Drawing.Point(123, 266)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Round = 10.0!
        Me.btn_Cancel.Size = New System.Drawing.Size(80, 40)
        Me.btn_Cancel.TabIndex = 8
        Me.btn_Cancel.TabStop = False
        Me.btn_Cancel.Text = "キャンセル"
        Me.btn_Cancel.UseVisualStyleBackColor = False
        '
        'TankSetForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.BasePanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TankSetForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "TankSetForm"
        Me.TopMost = True
        Me.BasePanel.ResumeLayout(False)
        Me.BasePanel.PerformLayout()
        Me.RoundPanel1.ResumeLayout(False)
        Me.RoundPanel1.PerformLayout()
        Me.Panel_All.ResumeLayout(False)
        Me.Panel_All.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BasePanel As RoundPanel
    Friend WithEvents tb_CopyMess As DisTextBox
    Friend WithEvents btn_Run As RoundButton
    Friend WithEvents btn_Cancel As RoundButton
    Friend WithEvents Panel_All As RoundPanel
    Friend WithEvents lb_All As Label
    Friend WithEvents RoundPanel1 As RoundPanel
    Friend WithEvents lb_Tank1 As Label
    Friend WithEvents lb_Tank5 As Label
    Friend WithEvents lb_Tank4 As Label
    Friend WithEvents lb_Tank3 As Label
    Friend WithEvents lb_Tank2 As Label
    Friend WithEvents cb_Tank1 As CheckBox
    Friend WithEvents cb_Tank5 As CheckBox
    Friend WithEvents cb_Tank4 As CheckBox
    Friend WithEvents cb_Tank3 As CheckBox
    Friend WithEvents cb_Tank2 As CheckBox
    Friend WithEvents cb_All As CheckBox
End Class
