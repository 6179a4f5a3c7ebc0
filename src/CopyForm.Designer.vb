<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CopyForm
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
        Me.tb_CopyMess = New PR_Series.DisTextBox()
        Me.btn_Yes = New PR_Series.RoundButton()
        Me.btn_No = New PR_Series.RoundButton()
        Me.RoundPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RoundPanel1
        '
        Me.RoundPanel1.BackColor = System.Drawing.Color.White
        Me.RoundPanel1.Controls.Add(Me.tb_CopyMess)
        Me.RoundPanel1.Controls.Add(Me.btn_Yes)
        Me.RoundPanel1.Controls.Add(Me.btn_No)
        Me.RoundPanel1.Location = New System.Drawing.Point(1, 1)
        Me.RoundPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.RoundPanel1.Name = "RoundPanel1"
        Me.RoundPanel1.Round = 14!
        Me.RoundPanel1.Size = New System.Drawing.Size(238, 148)
        Me.RoundPanel1.TabIndex = 0
        '
        'tb_CopyMess
        '
        Me.tb_CopyMess.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tb_CopyMess.Enabled = False
        Me.tb_CopyMess.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_CopyMess.Location = New System.Drawing.Point(43, 20)
        Me.tb_CopyMess.Multiline = True
        Me.tb_CopyMess.Name = "tb_CopyMess"
        Me.tb_CopyMess.Size = New System.Drawing.Size(160, 59)
        Me.tb_CopyMess.TabIndex = 4
        Me.tb_CopyMess.Text = "コピーメッセージ"
        '
        'btn_Yes
        '
        Me.btn_Yes.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.btn_Yes.Checked = True
        Me.btn_Yes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btn_Yes.DisableImage = Nothing
        Me.btn_Yes.FlatAppearance.BorderSize = 0
        Me.btn_Yes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Yes.Font = New System.Drawing.Font("Yu Gothic UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Yes.Location = New System.Drawing.Point(20, 97)
        Me.btn_Yes.Name = "btn_Yes"
        Me.btn_Yes.Round = 10!
        Me.btn_Yes.Size = New System.Drawing.Size(80, 40)
        Me.btn_Yes.TabIndex = 1
        Me.btn_Yes.TabStop = False
        Me.btn_Yes.Text = "はい"
        Me.btn_Yes.UseVisualStyleBackColor = False
        '
        'btn_No
        '
        Me.btn_No.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.btn_No.Checked = True
        Me.btn_No.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btn_No.DisableImage = Nothing
        Me.btn_No.FlatAppearance.BorderSize = 0
        Me.btn_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_No.Font = New System.Drawing.Font("Yu Gothic UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_No.Location = New System.Drawing.Point(138, 97)
        Me.btn_No.Name = "btn_No"
        Me.btn_No.Round = 10!
        Me.btn_No.Size = New System.Drawing.Size(80, 40)
        Me.btn_No.TabIndex = 2
        Me.btn_No.TabStop = False
        Me.btn_No.Text = "いいえ"
        Me.btn_No.UseVisualStyleBackColor = False
        '
        'RoundForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(240, 150)
        Me.ControlBox = False
        Me.Controls.Add(Me.RoundPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "RoundForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "RoundForm"
        Me.TopMost = True
        Me.RoundPanel1.ResumeLayout(False)
        Me.RoundPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundPanel1 As RoundPanel
    Friend WithEvents btn_Yes As RoundButton
    Friend WithEvents btn_No As RoundButton
    Friend WithEvents tb_CopyMess As DisTextBox
End Class
