<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VersionForm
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RoundPanel1 = New PR_Series.RoundPanel()
        Me.Pb_Miran = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Lb_Copyright = New System.Windows.Forms.Label()
        Me.Lb_Version = New System.Windows.Forms.Label()
        Me.Lb_Program = New System.Windows.Forms.Label()
        Me.btn_Close = New PR_Series.RoundButton()
        Me.Lb_Title = New System.Windows.Forms.Label()
        Me.RoundPanel1.SuspendLayout()
        CType(Me.Pb_Miran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RoundPanel1
        '
        Me.RoundPanel1.BackColor = System.Drawing.Color.White
        Me.RoundPanel1.Controls.Add(Me.Pb_Miran)
        Me.RoundPanel1.Controls.Add(Me.PictureBox1)
        Me.RoundPanel1.Controls.Add(Me.Lb_Copyright)
        Me.RoundPanel1.Controls.Add(Me.Lb_Version)
        Me.RoundPanel1.Controls.Add(Me.Lb_Program)
        Me.RoundPanel1.Controls.Add(Me.btn_Close)
        Me.RoundPanel1.Location = New System.Drawing.Point(2, 22)
        Me.RoundPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.RoundPanel1.Name = "RoundPanel1"
        Me.RoundPanel1.Round = 14.0!
        Me.RoundPanel1.Size = New System.Drawing.Size(316, 176)
        Me.RoundPanel1.TabIndex = 0
        '
        'Pb_Miran
        '
        Me.Pb_Miran.Image = My.Resources.Resources.Miran
        Me.Pb_Miran.Location = New System.Drawing.Point(240, 100)
        Me.Pb_Miran.Margin = New System.Windows.Forms.Padding(0)
        Me.Pb_Miran.Name = "Pb_Miran"
        Me.Pb_Miran.Size = New System.Drawing.Size(64, 64)
        Me.Pb_Miran.TabIndex = 6
        Me.Pb_Miran.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Copyright
        Me.PictureBox1.Location = New System.Drawing.Point(85, 101)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Lb_Copyright
        '
        Me.Lb_Copyright.AutoSize = True
        Me.Lb_Copyright.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Copyright.Location = New System.Drawing.Point(23, 100)
        Me.Lb_Copyright.Name = "Lb_Copyright"
        Me.Lb_Copyright.Size = New System.Drawing.Size(205, 17)
        Me.Lb_Copyright.TabIndex = 4
        Me.Lb_Copyright.Text = "Copyright     2026   ZENNERIA Co.,Ltd."
        '
        'Lb_Version
        '
        Me.Lb_Version.AutoSize = True
        Me.Lb_Version.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Version.Location = New System.Drawing.Point(23, 74)
        Me.Lb_Version.Name = "Lb_Version"
        Me.Lb_Version.Size = New System.Drawing.Size(51, 17)
        Me.Lb_Version.TabIndex = 3
        Me.Lb_Version.Text = "Version"
        '
        'Lb_Program
        '
        Me.Lb_Program.AutoSize = True
        Me.Lb_Program.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Program.Location = New System.Drawing.Point(23, 27)
        Me.Lb_Program.Name = "Lb_Program"
        Me.Lb_Program.Size = New System.Drawing.Size(219, 17)
        Me.Lb_Program.TabIndex = 2
        Me.Lb_Program.Text = "ZENNERIA PR Series 用 データメモリビューアー"
        '
        'btn_Close
        '
        Me.btn_Close.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.btn_Close.Checked = True
        Me.btn_Close.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btn_Close.DisableImage = Nothing
        Me.btn_Close.FlatAppearance.BorderSize = 0
        Me.btn_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Close.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Close.Location = New System.Drawing.Point(120, 136)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Round = 10.0!
        Me.btn_Close.Size = New System.Drawing.Size(80, 26)
        Me.btn_Close.TabIndex = 1
        Me.btn_Close.TabStop = False
        Me.btn_Close.Text = "閉じる"
        Me.btn_Close.UseVisualStyleBackColor = False
        '
        'Lb_Title
        '
        Me.Lb_Title.ForeColor = System.Drawing.Color.White
        Me.Lb_Title.Location = New System.Drawing.Point(10, 5)
        Me.Lb_Title.Name = "Lb_Title"
        Me.Lb_Title.Size = New System.Drawing.Size(60, 14)
        Me.Lb_Title.TabIndex = 5
        Me.Lb_Title.Text = "PR Viewer"
        Me.Lb_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VersionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(320, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.Lb_Title)
        Me.Controls.Add(Me.RoundPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "VersionForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "VersionForm"
        Me.TopMost = True
        Me.RoundPanel1.ResumeLayout(False)
        Me.RoundPanel1.PerformLayout()
        CType(Me.Pb_Miran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundPanel1 As RoundPanel
    Friend WithEvents btn_Close As RoundButton
    Friend WithEvents Lb_Title As Label
    Friend WithEvents Lb_Program As Label
    Friend WithEvents Lb_Version As Label
    Friend WithEvents Lb_Copyright As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Pb_Miran As PictureBox
End Class
