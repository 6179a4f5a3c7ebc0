<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SettingForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Rp_Export = New PR_Series.RoundPanel()
        Me.Lb_ExpForm = New System.Windows.Forms.Label()
        Me.ICB_ExpForm = New PR_Series.aldatiaComboBox()
        Me.ITB_ExpDir = New PR_Series.aldatiaTextBox()
        Me.Btn_ExpDir = New PR_Series.RoundButton()
        Me.Lb_ExpDir = New System.Windows.Forms.Label()
        Me.Lb_Export = New System.Windows.Forms.Label()
        Me.Pn_Cancel = New PR_Series.RoundPanel()
        Me.Btn_Cancel = New PR_Series.RoundButton()
        Me.Pn_OK = New PR_Series.RoundPanel()
        Me.Btn_OK = New PR_Series.RoundButton()
        Me.Rp_Print = New PR_Series.RoundPanel()
        Me.Lb_Printer = New System.Windows.Forms.Label()
        Me.Lb_Landscape = New System.Windows.Forms.Label()
        Me.ICB_Landscape = New PR_Series.aldatiaComboBox()
        Me.Lb_Paper = New System.Windows.Forms.Label()
        Me.ICB_Paper = New PR_Series.aldatiaComboBox()
        Me.Lb_PrtName = New System.Windows.Forms.Label()
        Me.ICB_PrtName = New PR_Series.aldatiaComboBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Rp_Export.SuspendLayout()
        Me.Pn_Cancel.SuspendLayout()
        Me.Pn_OK.SuspendLayout()
        Me.Rp_Print.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("游ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(44, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 24)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "システム設定"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.img_Gear
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'Rp_Export
        '
        Me.Rp_Export.BackColor = System.Drawing.Color.White
        Me.Rp_Export.Controls.Add(Me.Lb_ExpForm)
        Me.Rp_Export.Controls.Add(Me.ICB_ExpForm)
        Me.Rp_Export.Controls.Add(Me.ITB_ExpDir)
        Me.Rp_Export.Controls.Add(Me.Btn_ExpDir)
        Me.Rp_Export.Controls.Add(Me.Lb_ExpDir)
        Me.Rp_Export.Controls.Add(Me.Lb_Export)
        Me.Rp_Export.Location = New System.Drawing.Point(12, 60)
        Me.Rp_Export.Name = "Rp_Export"
        Me.Rp_Export.Round = 13.0!
        Me.Rp_Export.Size = New System.Drawing.Size(330, 142)
        Me.Rp_Export.TabIndex = 13
        '
        'Lb_ExpForm
        '
        Me.Lb_ExpForm.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_ExpForm.Location = New System.Drawing.Point(10, 40)
        Me.Lb_ExpForm.Margin = New System.Windows.Forms.Padding(0)
        Me.Lb_ExpForm.Name = "Lb_ExpForm"
        Me.Lb_ExpForm.Size = New System.Drawing.Size(64, 23)
        Me.Lb_ExpForm.TabIndex = 15
        Me.Lb_ExpForm.Text = "出力形式"
        Me.Lb_ExpForm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ICB_ExpForm
        '
        Me.ICB_ExpForm.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ICB_ExpForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ICB_ExpForm.FormattingEnabled = True
        Me.ICB_ExpForm.Location = New System.Drawing.Point(80, 42)
        Me.ICB_ExpForm.Name = "ICB_ExpForm"
        Me.ICB_ExpForm.Size = New System.Drawing.Size(180, 20)
        Me.ICB_ExpForm.TabIndex = 16
        '
        'ITB_ExpDir
        '
        Me.ITB_ExpDir.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ITB_ExpDir.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ITB_ExpDir.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ITB_ExpDir.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ITB_ExpDir.Location = New System.Drawing.Point(70, 72)
        Me.ITB_ExpDir.Margin = New System.Windows.Forms.Padding(0)
        Me.ITB_ExpDir.Multiline = True
        Me.ITB_ExpDir.Name = "ITB_ExpDir"
        Me.ITB_ExpDir.Round = 5
        Me.ITB_ExpDir.Size = New System.Drawing.Size(224, 63)
        Me.ITB_ExpDir.TabIndex = 9
        Me.ITB_ExpDir.Text = "Text"
        Me.ITB_ExpDir.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        '
        'Btn_ExpDir
        '
        Me.Btn_ExpDir.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_ExpDir.Checked = False
        Me.Btn_ExpDir.DisableImage = Nothing
        Me.Btn_ExpDir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ExpDir.Location = New System.Drawing.Point(302, 73)
        Me.Btn_ExpDir.Name = "Btn_ExpDir"
        Me.Btn_ExpDir.Round = 3.0!
        Me.Btn_ExpDir.Size = New System.Drawing.Size(20, 20)
        Me.Btn_ExpDir.TabIndex = 14
        Me.Btn_ExpDir.Text = "…"
        Me.Btn_ExpDir.UseVisualStyleBackColor = False
        '
        'Lb_ExpDir
        '
        Me.Lb_ExpDir.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_ExpDir.Location = New System.Drawing.Point(10, 72)
        Me.Lb_ExpDir.Margin = New System.Windows.Forms.Padding(0)
        Me.Lb_ExpDir.Name = "Lb_ExpDir"
        Me.Lb_ExpDir.Size = New System.Drawing.Size(64, 23)
        Me.Lb_ExpDir.TabIndex = 8
        Me.Lb_ExpDir.Text = "出力DIR"
        Me.Lb_ExpDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lb_Export
        '
        Me.Lb_Export.BackColor = System.Drawing.Color.Transparent
        Me.Lb_Export.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Export.Location = New System.Drawing.Point(3, 3)
        Me.Lb_Export.Margin = New System.Windows.Forms.Padding(0)
        Me.Lb_Export.Name = "Lb_Export"
        Me.Lb_Export.Size = New System.Drawing.Size(324, 20)
        Me.Lb_Export.TabIndex = 7
        Me.Lb_Export.Text = "エクスポート設定"
        Me.Lb_Export.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pn_Cancel
        '
        Me.Pn_Cancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pn_Cancel.Controls.Add(Me.Btn_Cancel)
        Me.Pn_Cancel.Location = New System.Drawing.Point(262, 370)
        Me.Pn_Cancel.Margin = New System.Windows.Forms.Padding(0)
        Me.Pn_Cancel.Name = "Pn_Cancel"
        Me.Pn_Cancel.Round = 5.0!
        Me.Pn_Cancel.Size = New System.Drawing.Size(80, 30)
        Me.Pn_Cancel.TabIndex = 12
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.Color.White
        Me.Btn_Cancel.Checked = False
        Me.Btn_Cancel.DisableImage = Nothing
        Me.Btn_Cancel.FlatAppearance.BorderSize = 0
        Me.Btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cancel.Font = New System.Drawing.Font("游ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Cancel.Location = New System.Drawing.Point(2, 2)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Round = 5.0!
        Me.Btn_Cancel.Size = New System.Drawing.Size(76, 26)
        Me.Btn_Cancel.TabIndex = 10
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = False
        '
        'Pn_OK
        '
        Me.Pn_OK.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pn_OK.Controls.Add(Me.Btn_OK)
        Me.Pn_OK.Location = New System.Drawing.Point(168, 370)
        Me.Pn_OK.Margin = New System.Windows.Forms.Padding(0)
        Me.Pn_OK.Name = "Pn_OK"
        Me.Pn_OK.Round = 5.0!
        Me.Pn_OK.Size = New System.Drawing.Size(80, 30)
        Me.Pn_OK.TabIndex = 11
        '
        'Btn_OK
        '
        Me.Btn_OK.BackColor = System.Drawing.Color.White
        Me.Btn_OK.Checked = False
        Me.Btn_OK.DisableImage = Nothing
        Me.Btn_OK.FlatAppearance.BorderSize = 0
        Me.Btn_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_OK.Font = New System.Drawing.Font("游ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_OK.Location = New System.Drawing.Point(2, 2)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Round = 5.0!
        Me.Btn_OK.Size = New System.Drawing.Size(76, 26)
        Me.Btn_OK.TabIndex = 10
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = False
        '
        'Rp_Print
        '
        Me.Rp_Print.BackColor = System.Drawing.Color.White
        Me.Rp_Print.Controls.Add(Me.Lb_Printer)
        Me.Rp_Print.Controls.Add(Me.Lb_Landscape)
        Me.Rp_Print.Controls.Add(Me.ICB_Landscape)
        Me.Rp_Print.Controls.Add(Me.Lb_Paper)
        Me.Rp_Print.Controls.Add(Me.ICB_Paper)
        Me.Rp_Print.Controls.Add(Me.Lb_PrtName)
        Me.Rp_Print.Controls.Add(Me.ICB_PrtName)
        Me.Rp_Print.Location = New System.Drawing.Point(12, 212)
        Me.Rp_Print.Name = "Rp_Print"
        Me.Rp_Print.Round = 13.0!
        Me.Rp_Print.Size = New System.Drawing.Size(330, 145)
        Me.Rp_Print.TabIndex = 6
        '
        'Lb_Printer
        '
        Me.Lb_Printer.BackColor = System.Drawing.Color.Transparent
        Me.Lb_Printer.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Printer.Location = New System.Drawing.Point(3, 3)
        Me.Lb_Printer.Margin = New System.Windows.Forms.Padding(0)
        Me.Lb_Printer.Name = "Lb_Printer"
        Me.Lb_Printer.Size = New System.Drawing.Size(324, 20)
        Me.Lb_Printer.TabIndex = 6
        Me.Lb_Printer.Text = "印刷設定"
        Me.Lb_Printer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lb_Landscape
        '
        Me.Lb_Landscape.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Landscape.Location = New System.Drawing.Point(10, 100)
        Me.Lb_Landscape.Margin = New System.Windows.Forms.Padding(0)
        Me.Lb_Landscape.Name = "Lb_Landscape"
        Me.Lb_Landscape.Size = New System.Drawing.Size(90, 23)
        Me.Lb_Landscape.TabIndex = 2
        Me.Lb_Landscape.Text = "印刷方向"
        Me.Lb_Landscape.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ICB_Landscape
        '
        Me.ICB_Landscape.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ICB_Landscape.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ICB_Landscape.FormattingEnabled = True
        Me.ICB_Landscape.Location = New System.Drawing.Point(100, 102)
        Me.ICB_Landscape.Name = "ICB_Landscape"
        Me.ICB_Landscape.Size = New System.Drawing.Size(100, 20)
        Me.ICB_Landscape.TabIndex = 5
        '
        'Lb_Paper
        '
        Me.Lb_Paper.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Paper.Location = New System.Drawing.Point(10, 70)
        Me.Lb_Paper.Margin = New System.Windows.Forms.Padding(0)
        Me.Lb_Paper.Name = "Lb_Paper"
        Me.Lb_Paper.Size = New System.Drawing.Size(90, 23)
        Me.Lb_Paper.TabIndex = 1
        Me.Lb_Paper.Text = "用紙"
        Me.Lb_Paper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ICB_Paper
        '
        Me.ICB_Paper.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ICB_Paper.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ICB_Paper.FormattingEnabled = True
        Me.ICB_Paper.Location = New System.Drawing.Point(100, 72)
        Me.ICB_Paper.Name = "ICB_Paper"
        Me.ICB_Paper.Size = New System.Drawing.Size(160, 20)
        Me.ICB_Paper.TabIndex = 4
        '
        'Lb_PrtName
        '
        Me.Lb_PrtName.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_PrtName.Location = New System.Drawing.Point(10, 40)
        Me.Lb_PrtName.Margin = New System.Windows.Forms.Padding(0)
        Me.Lb_PrtName.Name = "Lb_PrtName"
        Me.Lb_PrtName.Size = New System.Drawing.Size(90, 23)
        Me.Lb_PrtName.TabIndex = 0
        Me.Lb_PrtName.Text = "プリンター名"
        Me.Lb_PrtName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ICB_PrtName
        '
        Me.ICB_PrtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ICB_PrtName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ICB_PrtName.FormattingEnabled = True
        Me.ICB_PrtName.Location = New System.Drawing.Point(100, 42)
        Me.ICB_PrtName.Name = "ICB_PrtName"
        Me.ICB_PrtName.Size = New System.Drawing.Size(210, 20)
        Me.ICB_PrtName.TabIndex = 3
        '
        'SettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(356, 420)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Rp_Export)
        Me.Controls.Add(Me.Pn_Cancel)
        Me.Controls.Add(Me.Pn_OK)
        Me.Controls.Add(Me.Rp_Print)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SettingForm"
        Me.Text = "SettingForm"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Rp_Export.ResumeLayout(False)
        Me.Rp_Export.PerformLayout()
        Me.Pn_Cancel.ResumeLayout(False)
        Me.Pn_OK.ResumeLayout(False)
        Me.Rp_Print.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lb_PrtName As Label
    Friend WithEvents Lb_Paper As Label
    Friend WithEvents Lb_Landscape As Label
    Friend WithEvents ICB_PrtName As aldatiaComboBox
    Friend WithEvents ICB_Paper As aldatiaComboBox
    Friend WithEvents ICB_Landscape As aldatiaComboBox
    Friend WithEvents Rp_Print As RoundPanel
    Friend WithEvents Lb_Printer As Label
    Friend WithEvents Btn_OK As RoundButton
    Friend WithEvents Pn_OK As RoundPanel
    Friend WithEvents Pn_Cancel As RoundPanel
    Friend WithEvents Btn_Cancel As RoundButton
    Friend WithEvents Rp_Export As RoundPanel
    Friend WithEvents Lb_Export As Label
    Friend WithEvents ITB_ExpDir As aldatiaTextBox
    Friend WithEvents Lb_ExpDir As Label
    Friend WithEvents Btn_ExpDir As RoundButton
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Lb_ExpForm As Label
    Friend WithEvents ICB_ExpForm As aldatiaComboBox
End Class
