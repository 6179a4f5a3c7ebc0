<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaitForm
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
        Me.Lb_Message = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RoundPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RoundPanel1
        '
        Me.RoundPanel1.BackColor = System.Drawing.Color.White
        Me.RoundPanel1.Controls.Add(Me.Lb_Message)
        Me.RoundPanel1.Controls.Add(Me.PictureBox1)
        Me.RoundPanel1.Location = New System.Drawing.Point(1, 1)
        Me.RoundPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.RoundPanel1.Name = "RoundPanel1"
        Me.RoundPanel1.Round = 14!
        Me.RoundPanel1.Size = New System.Drawing.Size(318, 238)
        Me.RoundPanel1.TabIndex = 0
        '
        'Lb_Message
        '
        Me.Lb_Message.Font = New System.Drawing.Font("游ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Message.Location = New System.Drawing.Point(10, 22)
        Me.Lb_Message.Name = "Lb_Message"
        Me.Lb_Message.Size = New System.Drawing.Size(300, 75)
        Me.Lb_Message.TabIndex = 6
        Me.Lb_Message.Text = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.PR_Series.My.Resources.Resources.wait02
        Me.PictureBox1.Location = New System.Drawing.Point(110, 100)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'WaitForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(320, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.RoundPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WaitForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "RoundForm"
        Me.TopMost = True
        Me.RoundPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundPanel1 As RoundPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Lb_Message As Label
End Class
