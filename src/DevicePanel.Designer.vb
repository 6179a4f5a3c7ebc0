<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DevicePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.pn_Top = New System.Windows.Forms.Panel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Pb_DevMenu = New System.Windows.Forms.PictureBox()
        Me.Pn_Bottom = New System.Windows.Forms.Panel()
        Me.Pn_Right = New System.Windows.Forms.Panel()
        Me.pn_Left = New System.Windows.Forms.Panel()
        Me.Pb_LED = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Dtb_Name = New PR_Series.DisTextBox()
        Me.Dtb_MFG = New PR_Series.DisTextBox()
        Me.Dtb_DevName = New PR_Series.DisTextBox()
        Me.Dtb_DevNo = New PR_Series.DisTextBox()
        Me.Dtb_Connect = New PR_Series.DisTextBox()
        CType(Me.Pb_DevMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pn_Left.SuspendLayout()
        CType(Me.Pb_LED, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pn_Top
        '
        Me.pn_Top.Enabled = False
        Me.pn_Top.Location = New System.Drawing.Point(26, 0)
        Me.pn_Top.Margin = New System.Windows.Forms.Padding(0)
        Me.pn_Top.Name = "pn_Top"
        Me.pn_Top.Size = New System.Drawing.Size(364, 2)
        Me.pn_Top.TabIndex = 8
        '
        'Pb_DevMenu
        '
        Me.Pb_DevMenu.BackColor = System.Drawing.Color.Transparent
        Me.Pb_DevMenu.BackgroundImage = My.Resources.Resources.img_Gear_r
        Me.Pb_DevMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Pb_DevMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pb_DevMenu.Image = My.Resources.Resources.img_Gear_l
        Me.Pb_DevMenu.Location = New System.Drawing.Point(336, 20)
        Me.Pb_DevMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.Pb_DevMenu.Name = "Pb_DevMenu"
        Me.Pb_DevMenu.Size = New System.Drawing.Size(32, 32)
        Me.Pb_DevMenu.TabIndex = 3
        Me.Pb_DevMenu.TabStop = False
        '
        'Pn_Bottom
        '
        Me.Pn_Bottom.BackColor = System.Drawing.Color.Transparent
        Me.Pn_Bottom.BackgroundImage = My.Resources.Resources.dvbg_bnml
        Me.Pn_Bottom.Enabled = False
        Me.Pn_Bottom.Location = New System.Drawing.Point(26, 75)
        Me.Pn_Bottom.Margin = New System.Windows.Forms.Padding(0)
        Me.Pn_Bottom.Name = "Pn_Bottom"
        Me.Pn_Bottom.Size = New System.Drawing.Size(364, 5)
        Me.Pn_Bottom.TabIndex = 7
        '
        'Pn_Right
        '
        Me.Pn_Right.BackColor = System.Drawing.Color.Transparent
        Me.Pn_Right.BackgroundImage = My.Resources.Resources.dvbg_rnml
        Me.Pn_Right.Enabled = False
        Me.Pn_Right.Location = New System.Drawing.Point(390, 0)
        Me.Pn_Right.Margin = New System.Windows.Forms.Padding(0)
        Me.Pn_Right.Name = "Pn_Right"
        Me.Pn_Right.Size = New System.Drawing.Size(10, 80)
        Me.Pn_Right.TabIndex = 4
        '
        'pn_Left
        '
        Me.pn_Left.BackColor = System.Drawing.Color.Transparent
        Me.pn_Left.BackgroundImage = My.Resources.Resources.dvbg_lnml
        Me.pn_Left.Controls.Add(Me.Pb_LED)
        Me.pn_Left.Controls.Add(Me.Panel1)
        Me.pn_Left.Enabled = False
        Me.pn_Left.Location = New System.Drawing.Point(0, 0)
        Me.pn_Left.Margin = New System.Windows.Forms.Padding(0)
        Me.pn_Left.Name = "pn_Left"
        Me.pn_Left.Size = New System.Drawing.Size(26, 80)
        Me.pn_Left.TabIndex = 2
        '
        'Pb_LED
        '
        Me.Pb_LED.Image = My.Resources.Resources.cnn_Enable
        Me.Pb_LED.Location = New System.Drawing.Point(5, 10)
        Me.Pb_LED.Margin = New System.Windows.Forms.Padding(0)
        Me.Pb_LED.Name = "Pb_LED"
        Me.Pb_LED.Size = New System.Drawing.Size(12, 3)
        Me.Pb_LED.TabIndex = 1
        Me.Pb_LED.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(303, 80)
        Me.Panel1.TabIndex = 16
        '
        'Dtb_Name
        '
        Me.Dtb_Name.BackColor = System.Drawing.Color.White
        Me.Dtb_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Dtb_Name.Enabled = False
        Me.Dtb_Name.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Dtb_Name.ForeColor = System.Drawing.Color.Black
        Me.Dtb_Name.Location = New System.Drawing.Point(129, 45)
        Me.Dtb_Name.Margin = New System.Windows.Forms.Padding(0)
        Me.Dtb_Name.Name = "Dtb_Name"
        Me.Dtb_Name.Size = New System.Drawing.Size(120, 16)
        Me.Dtb_Name.TabIndex = 21
        Me.Dtb_Name.TabStop = False
        Me.Dtb_Name.Text = "デバイス管理名"
        '
        'Dtb_MFG
        '
        Me.Dtb_MFG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Dtb_MFG.Enabled = False
        Me.Dtb_MFG.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Dtb_MFG.Location = New System.Drawing.Point(43, 45)
        Me.Dtb_MFG.Margin = New System.Windows.Forms.Padding(0)
        Me.Dtb_MFG.Name = "Dtb_MFG"
        Me.Dtb_MFG.Size = New System.Drawing.Size(80, 16)
        Me.Dtb_MFG.TabIndex = 20
        Me.Dtb_MFG.TabStop = False
        Me.Dtb_MFG.Text = "デバイス No."
        '
        'Dtb_DevName
        '
        Me.Dtb_DevName.BackColor = System.Drawing.Color.White
        Me.Dtb_DevName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Dtb_DevName.Enabled = False
        Me.Dtb_DevName.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Dtb_DevName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Dtb_DevName.Location = New System.Drawing.Point(127, 16)
        Me.Dtb_DevName.Margin = New System.Windows.Forms.Padding(0)
        Me.Dtb_DevName.Name = "Dtb_DevName"
        Me.Dtb_DevName.Size = New System.Drawing.Size(81, 16)
        Me.Dtb_DevName.TabIndex = 19
        Me.Dtb_DevName.TabStop = False
        Me.Dtb_DevName.Text = "モニタ管理名"
        '
        'Dtb_DevNo
        '
        Me.Dtb_DevNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Dtb_DevNo.Enabled = False
        Me.Dtb_DevNo.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Dtb_DevNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Dtb_DevNo.Location = New System.Drawing.Point(43, 16)
        Me.Dtb_DevNo.Margin = New System.Windows.Forms.Padding(0)
        Me.Dtb_DevNo.Name = "Dtb_DevNo"
        Me.Dtb_DevNo.Size = New System.Drawing.Size(67, 16)
        Me.Dtb_DevNo.TabIndex = 18
        Me.Dtb_DevNo.TabStop = False
        Me.Dtb_DevNo.Text = "MFG No."
        '
        'Dtb_Connect
        '
        Me.Dtb_Connect.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.Dtb_Connect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Dtb_Connect.Enabled = False
        Me.Dtb_Connect.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Dtb_Connect.ForeColor = System.Drawing.Color.White
        Me.Dtb_Connect.Location = New System.Drawing.Point(3, 16)
        Me.Dtb_Connect.Margin = New System.Windows.Forms.Padding(0)
        Me.Dtb_Connect.Multiline = True
        Me.Dtb_Connect.Name = "Dtb_Connect"
        Me.Dtb_Connect.Size = New System.Drawing.Size(16, 50)
        Me.Dtb_Connect.TabIndex = 17
        Me.Dtb_Connect.TabStop = False
        Me.Dtb_Connect.Text = "接" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "続" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "中"
        '
        'DevicePanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Pb_DevMenu)
        Me.Controls.Add(Me.Dtb_Name)
        Me.Controls.Add(Me.Dtb_MFG)
        Me.Controls.Add(Me.Dtb_DevName)
        Me.Controls.Add(Me.Dtb_DevNo)
        Me.Controls.Add(Me.Dtb_Connect)
        Me.Controls.Add(Me.pn_Top)
        Me.Controls.Add(Me.Pn_Bottom)
        Me.Controls.Add(Me.Pn_Right)
        Me.Controls.Add(Me.pn_Left)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DevicePanel"
        Me.Size = New System.Drawing.Size(400, 80)
        CType(Me.Pb_DevMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pn_Left.ResumeLayout(False)
        CType(Me.Pb_LED, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pn_Left As Panel
    Friend WithEvents Pb_DevMenu As PictureBox
    Friend WithEvents Pn_Right As Panel
    Friend WithEvents Pn_Bottom As Panel
    Friend WithEvents pn_Top As Panel
    Friend WithEvents Pb_LED As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Dtb_Connect As DisTextBox
    Friend WithEvents Dtb_DevNo As DisTextBox
    Friend WithEvents Dtb_DevName As DisTextBox
    Friend WithEvents Dtb_MFG As DisTextBox
    Friend WithEvents Dtb_Name As DisTextBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
