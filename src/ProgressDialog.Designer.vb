<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressDialog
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
        Me.RoundPanel1 = New PR_Series.RoundPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tb_Message = New PR_Series.DisTextBox()
        Me.RoundPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RoundPanel1
        '
        Me.RoundPanel1.BackColor = System.Drawing.Color.White
        Me.RoundPanel1.Controls.Add(Me.PictureBox1)
        Me.RoundPanel1.Controls.Add(Me.tb_Message)
        Me.RoundPanel1.Location = New System.Drawing.Point(1, 1)
        Me.RoundPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.RoundPanel1.Name = "RoundPanel1"
        Me.RoundPanel1.Round = 14.0!
        Me.RoundPanel1.Size = New System.Drawing.Size(318, 238)
        Me.RoundPanel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.wait02
        Me.PictureBox1.Location = New System.Drawing.Point(80, 64)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 160)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'tb_Message
        '
        Me.tb_Message.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tb_Message.Enabled = False
        Me.tb_Message.Font = New System.Drawing.Font("Yu Gothic UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_Message.Location = New System.Drawing.Point(10, 22)
        Me.tb_Message.Multiline = True
        Me.tb_Message.Name = "tb_Message"
        Me.tb_Message.Size = New System.Drawing.Size(300, 32)
        Me.tb_Message.TabIndex = 4
        Me.tb_Message.Text = "しばらくお待ちください。"
        Me.tb_Message.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ProgressDialog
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
        Me.RoundPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundPanel1 As RoundPanel
    Friend WithEvents tb_Message As DisTextBox
    Friend WithEvents PictureBox1 As PictureBox
End Class
