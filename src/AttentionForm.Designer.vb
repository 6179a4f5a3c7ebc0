<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttentionForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Lb_Message = New System.Windows.Forms.Label()
        Me.btn_Yes = New PR_Series.RoundButton()
        Me.RoundPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RoundPanel1
        '
        Me.RoundPanel1.BackColor = System.Drawing.Color.White
        Me.RoundPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.RoundPanel1.Controls.Add(Me.Panel1)
        Me.RoundPanel1.Controls.Add(Me.Lb_Message)
        Me.RoundPanel1.Controls.Add(Me.btn_Yes)
        Me.RoundPanel1.Location = New System.Drawing.Point(1, 1)
        Me.RoundPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.RoundPanel1.Name = "RoundPanel1"
        Me.RoundPanel1.Round = 14.0!
        Me.RoundPanel1.Size = New System.Drawing.Size(358, 198)
        Me.RoundPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(358, 24)
        Me.Panel1.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.info
        Me.PictureBox1.Location = New System.Drawing.Point(8, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Lb_Message
        '
        Me.Lb_Message.BackColor = System.Drawing.Color.Transparent
        Me.Lb_Message.Font = New System.Drawing.Font("游ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Message.Location = New System.Drawing.Point(10, 40)
        Me.Lb_Message.Name = "Lb_Message"
        Me.Lb_Message.Size = New System.Drawing.Size(340, 100)
        Me.Lb_Message.TabIndex = 5
        Me.Lb_Message.Text = "あ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "い" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "う" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "え" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "お"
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
        Me.btn_Yes.Location = New System.Drawing.Point(140, 144)
        Me.btn_Yes.Name = "btn_Yes"
        Me.btn_Yes.Round = 10.0!
        Me.btn_Yes.Size = New System.Drawing.Size(80, 40)
        Me.btn_Yes.TabIndex = 1
        Me.btn_Yes.Text = "はい"
        Me.btn_Yes.UseVisualStyleBackColor = False
        '
        'AttentionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(360, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.RoundPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AttentionForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "AttentionForm"
        Me.TopMost = True
        Me.RoundPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundPanel1 As RoundPanel
    Friend WithEvents btn_Yes As RoundButton
    Friend WithEvents Lb_Message As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
End Class
