<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceiveForm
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
        Me.pn_Receive = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lb_Sou1 = New System.Windows.Forms.Label()
        Me.lb_SouAll = New System.Windows.Forms.Label()
        Me.cb_Area = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pn_Line = New System.Windows.Forms.Panel()
        Me.pb_c6 = New System.Windows.Forms.PictureBox()
        Me.pb_c5 = New System.Windows.Forms.PictureBox()
        Me.pb_c4 = New System.Windows.Forms.PictureBox()
        Me.pb_c3 = New System.Windows.Forms.PictureBox()
        Me.pb_c2 = New System.Windows.Forms.PictureBox()
        Me.pb_c1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pn_TopLine1 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pn_Receive.SuspendLayout()
        CType(Me.pb_c6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_c5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_c4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_c3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_c2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_c1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pn_Receive
        '
        Me.pn_Receive.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.pn_Receive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pn_Receive.Controls.Add(Me.Label6)
        Me.pn_Receive.Controls.Add(Me.Label5)
        Me.pn_Receive.Controls.Add(Me.Label4)
        Me.pn_Receive.Controls.Add(Me.Label3)
        Me.pn_Receive.Controls.Add(Me.lb_Sou1)
        Me.pn_Receive.Controls.Add(Me.lb_SouAll)
        Me.pn_Receive.Controls.Add(Me.cb_Area)
        Me.pn_Receive.Controls.Add(Me.Label2)
        Me.pn_Receive.Controls.Add(Me.pn_Line)
        Me.pn_Receive.Controls.Add(Me.pb_c6)
        Me.pn_Receive.Controls.Add(Me.pb_c5)
        Me.pn_Receive.Controls.Add(Me.pb_c4)
        Me.pn_Receive.Controls.Add(Me.pb_c3)
        Me.pn_Receive.Controls.Add(Me.pb_c2)
        Me.pn_Receive.Controls.Add(Me.pb_c1)
        Me.pn_Receive.Controls.Add(Me.Label1)
        Me.pn_Receive.Location = New System.Drawing.Point(0, 24)
        Me.pn_Receive.Name = "pn_Receive"
        Me.pn_Receive.Size = New System.Drawing.Size(240, 400)
        Me.pn_Receive.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(105, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 20)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "槽 5"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(105, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 20)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "槽 4"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(105, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 20)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "槽 3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(105, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 20)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "槽 2"
        '
        'lb_Sou1
        '
        Me.lb_Sou1.AutoSize = True
        Me.lb_Sou1.BackColor = System.Drawing.Color.Transparent
        Me.lb_Sou1.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_Sou1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lb_Sou1.Location = New System.Drawing.Point(105, 88)
        Me.lb_Sou1.Name = "lb_Sou1"
        Me.lb_Sou1.Size = New System.Drawing.Size(36, 20)
        Me.lb_Sou1.TabIndex = 28
        Me.lb_Sou1.Text = "槽 1"
        '
        'lb_SouAll
        '
        Me.lb_SouAll.AutoSize = True
        Me.lb_SouAll.BackColor = System.Drawing.Color.Transparent
        Me.lb_SouAll.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_SouAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lb_SouAll.Location = New System.Drawing.Point(105, 48)
        Me.lb_SouAll.Name = "lb_SouAll"
        Me.lb_SouAll.Size = New System.Drawing.Size(39, 20)
        Me.lb_SouAll.TabIndex = 27
        Me.lb_SouAll.Text = "全て"
        '
        'cb_Area
        '
        Me.cb_Area.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_Area.FormattingEnabled = True
        Me.cb_Area.Items.AddRange(New Object() {"100", "200", "300", "400", "500"})
        Me.cb_Area.Location = New System.Drawing.Point(75, 346)
        Me.cb_Area.Name = "cb_Area"
        Me.cb_Area.Size = New System.Drawing.Size(121, 25)
        Me.cb_Area.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(15, 313)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 20)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "対象範囲"
        '
        'pn_Line
        '
        Me.pn_Line.BackColor = System.Drawing.Color.DodgerBlue
        Me.pn_Line.Location = New System.Drawing.Point(19, 296)
        Me.pn_Line.Margin = New System.Windows.Forms.Padding(0)
        Me.pn_Line.Name = "pn_Line"
        Me.pn_Line.Size = New System.Drawing.Size(200, 2)
        Me.pn_Line.TabIndex = 24
        '
        'pb_c6
        '
        Me.pb_c6.BackColor = System.Drawing.Color.Transparent
        Me.pb_c6.BackgroundImage = My.Resources.Resources.cbox
        Me.pb_c6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_c6.Location = New System.Drawing.Point(75, 246)
        Me.pb_c6.Margin = New System.Windows.Forms.Padding(0)
        Me.pb_c6.Name = "pb_c6"
        Me.pb_c6.Size = New System.Drawing.Size(24, 24)
        Me.pb_c6.TabIndex = 23
        Me.pb_c6.TabStop = False
        '
        'pb_c5
        '
        Me.pb_c5.BackColor = System.Drawing.Color.Transparent
        Me.pb_c5.BackgroundImage = My.Resources.Resources.cbox
        Me.pb_c5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_c5.Location = New System.Drawing.Point(75, 206)
        Me.pb_c5.Margin = New System.Windows.Forms.Padding(0)
        Me.pb_c5.Name = "pb_c5"
        Me.pb_c5.Size = New System.Drawing.Size(24, 24)
        Me.pb_c5.TabIndex = 22
        Me.pb_c5.TabStop = False
        '
        'pb_c4
        '
        Me.pb_c4.BackColor = System.Drawing.Color.Transparent
        Me.pb_c4.BackgroundImage = My.Resources.Resources.cbox
        Me.pb_c4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_c4.Location = New System.Drawing.Point(75, 166)
        Me.pb_c4.Margin = New System.Windows.Forms.Padding(0)
        Me.pb_c4.Name = "pb_c4"
        Me.pb_c4.Size = New System.Drawing.Size(24, 24)
        Me.pb_c4.TabIndex = 21
        Me.pb_c4.TabStop = False
        '
        'pb_c3
        '
        Me.pb_c3.BackColor = System.Drawing.Color.Transparent
        Me.pb_c3.BackgroundImage = My.Resources.Resources.cbox
        Me.pb_c3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_c3.Location = New System.Drawing.Point(75, 126)
        Me.pb_c3.Margin = New System.Windows.Forms.Padding(0)
        Me.pb_c3.Name = "pb_c3"
        Me.pb_c3.Size = New System.Drawing.Size(24, 24)
        Me.pb_c3.TabIndex = 20
        Me.pb_c3.TabStop = False
        '
        'pb_c2
        '
        Me.pb_c2.BackColor = System.Drawing.Color.Transparent
        Me.pb_c2.BackgroundImage = My.Resources.Resources.cbox
        Me.pb_c2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_c2.Location = New System.Drawing.Point(75, 86)
        Me.pb_c2.Margin = New System.Windows.Forms.Padding(0)
        Me.pb_c2.Name = "pb_c2"
        Me.pb_c2.Size = New System.Drawing.Size(24, 24)
        Me.pb_c2.TabIndex = 19
        Me.pb_c2.TabStop = False
        '
        'pb_c1
        '
        Me.pb_c1.BackColor = System.Drawing.Color.Transparent
        Me.pb_c1.BackgroundImage = My.Resources.Resources.cbox
        Me.pb_c1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_c1.Location = New System.Drawing.Point(75, 46)
        Me.pb_c1.Margin = New System.Windows.Forms.Padding(0)
        Me.pb_c1.Name = "pb_c1"
        Me.pb_c1.Size = New System.Drawing.Size(24, 24)
        Me.pb_c1.TabIndex = 18
        Me.pb_c1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("游ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 20)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "読み込み対象の消毒槽"
        '
        'pn_TopLine1
        '
        Me.pn_TopLine1.BackColor = System.Drawing.Color.DodgerBlue
        Me.pn_TopLine1.Location = New System.Drawing.Point(16, 0)
        Me.pn_TopLine1.Margin = New System.Windows.Forms.Padding(0)
        Me.pn_TopLine1.Name = "pn_TopLine1"
        Me.pn_TopLine1.Size = New System.Drawing.Size(160, 2)
        Me.pn_TopLine1.TabIndex = 25
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DodgerBlue
        Me.Panel1.Location = New System.Drawing.Point(80, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 24)
        Me.Panel1.TabIndex = 26
        '
        'ReceiveForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lime
        Me.ClientSize = New System.Drawing.Size(240, 424)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pn_TopLine1)
        Me.Controls.Add(Me.pn_Receive)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ReceiveForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TransparencyKey = System.Drawing.Color.Lime
        Me.pn_Receive.ResumeLayout(False)
        Me.pn_Receive.PerformLayout()
        CType(Me.pb_c6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_c5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_c4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_c3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_c2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_c1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pn_Receive As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lb_Sou1 As Label
    Friend WithEvents lb_SouAll As Label
    Friend WithEvents cb_Area As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents pn_Line As Panel
    Friend WithEvents pb_c6 As PictureBox
    Friend WithEvents pb_c5 As PictureBox
    Friend WithEvents pb_c4 As PictureBox
    Friend WithEvents pb_c3 As PictureBox
    Friend WithEvents pb_c2 As PictureBox
    Friend WithEvents pb_c1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents pn_TopLine1 As Panel
    Friend WithEvents Panel1 As Panel
End Class
