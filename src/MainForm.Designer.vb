Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TS_Menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsm_Export = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsm_Print = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsm_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsm_Dir = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsm_Line1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tsm_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TS_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsh_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsh_Line1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tsh_Zenneria = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsh_Version = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pn_Ret = New System.Windows.Forms.Panel()
        Me.Pb_Ret = New System.Windows.Forms.PictureBox()
        Me.Pn_Left = New System.Windows.Forms.Panel()
        Me.Pn_LList = New PR_Series.RoundPanel()
        Me.Pn_LLItem = New System.Windows.Forms.Panel()
        Me.Pb_tx_btn = New System.Windows.Forms.PictureBox()
        Me.Lb_Device = New System.Windows.Forms.Label()
        Me.Pb_Device = New System.Windows.Forms.PictureBox()
        Me.Pb_Left = New System.Windows.Forms.PictureBox()
        Me.Btn_Max = New System.Windows.Forms.Button()
        Me.Btn_Min = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.Pb_Logo = New System.Windows.Forms.PictureBox()
        Me.Pn_Top = New System.Windows.Forms.Panel()
        Me.Btn_Reload = New System.Windows.Forms.Button()
        Me.Lb_DevStatus = New System.Windows.Forms.Label()
        Me.Pb_rx_btn = New System.Windows.Forms.PictureBox()
        Me.Lb_DevInfo = New System.Windows.Forms.Label()
        Me.Pb_Com = New System.Windows.Forms.PictureBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.メニューToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelManager1 = New PR_Series.Controls.PanelManager()
        Me.ManagedPanel1 = New PR_Series.Controls.ManagedPanel()
        Me.Pm1_lb_SpotFilter = New PR_Series.DisTextBox()
        Me.Pm1_lb_Errlb = New PR_Series.DisTextBox()
        Me.Pm1_btn_Err = New System.Windows.Forms.Button()
        Me.Pm1_pb_CSV_btn = New System.Windows.Forms.PictureBox()
        Me.Pm1_pb_Print_btn = New System.Windows.Forms.PictureBox()
        Me.Pm1_lb_ALlb = New PR_Series.DisTextBox()
        Me.Pm1_tb_DvName = New PR_Series.aldatiaTextBox()
        Me.Pm1_pn_DGV = New PR_Series.RoundPanel()
        Me.Pm1_btn_Tank5 = New System.Windows.Forms.CheckBox()
        Me.Pm1_btn_Tank4 = New System.Windows.Forms.CheckBox()
        Me.Pm1_btn_Tank3 = New System.Windows.Forms.CheckBox()
        Me.Pm1_btn_Tank2 = New System.Windows.Forms.CheckBox()
        Me.Pm1_btn_TankA = New System.Windows.Forms.CheckBox()
        Me.Pm1_btn_Tank1 = New System.Windows.Forms.CheckBox()
        Me.Pm1_lb_CLSens = New System.Windows.Forms.Label()
        Me.Pm1_lb_Title = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Pm1_pb_Sep = New System.Windows.Forms.PictureBox()
        Me.Pm1_btn_AL = New System.Windows.Forms.Button()
        Me.Pm1_pb_Icon = New System.Windows.Forms.PictureBox()
        Me.Pm1_pb_Right = New System.Windows.Forms.PictureBox()
        Me.ManagedPanel2 = New PR_Series.Controls.ManagedPanel()
        Me.Pm2_tb_DvName = New PR_Series.aldatiaTextBox()
        Me.Pm2_pn_Opt = New PR_Series.RoundPanel()
        Me.Pm2_pn_OptItem = New System.Windows.Forms.Panel()
        Me.RoundPanel1 = New PR_Series.RoundPanel()
        Me.Pm2_cmb_Obz = New PR_Series.aldatiaComboBox()
        Me.Pm2_cmb_Otank = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_Otank = New PR_Series.DisTextBox()
        Me.Pm2_lb_Otimeoff = New PR_Series.DisTextBox()
        Me.Pm2_btn_OAllini = New System.Windows.Forms.Button()
        Me.Pm2_btn_OAllcls = New System.Windows.Forms.Button()
        Me.Pm2_cmb_Oapoff = New PR_Series.aldatiaComboBox()
        Me.Pm2_cmb_Obl = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_Oapoff = New PR_Series.DisTextBox()
        Me.Pm2_lb_Obl = New PR_Series.DisTextBox()
        Me.Pm2_lb_Otimeon = New PR_Series.DisTextBox()
        Me.Pm2_btn_Otime = New System.Windows.Forms.Button()
        Me.Pm2_lb_Otime = New PR_Series.DisTextBox()
        Me.Pm2_lb_Obz = New PR_Series.DisTextBox()
        Me.Pm2_pn_RList = New PR_Series.RoundPanel()
        Me.Pm2_pn_RLItem = New System.Windows.Forms.Panel()
        Me.Pm2_pn_Tank1 = New PR_Series.RoundPanel()
        Me.Pm2_tb_T1Und = New PR_Series.aldatiaTextBox()
        Me.Pm2_btn_T1copy = New System.Windows.Forms.Button()
        Me.Pm2_lb_T1mg = New PR_Series.DisTextBox()
        Me.Pm2_lb_T1No = New System.Windows.Forms.Label()
        Me.Pm2_pb_T1img = New System.Windows.Forms.PictureBox()
        Me.Pm2_cmb_T1cal = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T1mode = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T1mode = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T1la = New PR_Series.DisTextBox()
        Me.Pm2_lb_T1cal = New PR_Series.DisTextBox()
        Me.Pm2_pn_Tank2 = New PR_Series.RoundPanel()
        Me.Pm2_tb_T2Und = New PR_Series.aldatiaTextBox()
        Me.Pm2_btn_T2copy = New System.Windows.Forms.Button()
        Me.Pm2_lb_T2mg = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T2cal = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T2mode = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T2mode = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T2la = New PR_Series.DisTextBox()
        Me.Pm2_lb_T2cal = New PR_Series.DisTextBox()
        Me.Pm2_lb_T2No = New System.Windows.Forms.Label()
        Me.Pm2_pb_T2img = New System.Windows.Forms.PictureBox()
        Me.Pm2_pn_Tank3 = New PR_Series.RoundPanel()
        Me.Pm2_tb_T3Und = New PR_Series.aldatiaTextBox()
        Me.Pm2_btn_T3copy = New System.Windows.Forms.Button()
        Me.Pm2_lb_T3mg = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T3cal = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T3mode = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T3mode = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T3la = New PR_Series.DisTextBox()
        Me.Pm2_lb_T3cal = New PR_Series.DisTextBox()
        Me.Pm2_lb_T3No = New System.Windows.Forms.Label()
        Me.Pm2_pb_T3img = New System.Windows.Forms.PictureBox()
        Me.Pm2_pn_Tank4 = New PR_Series.RoundPanel()
        Me.Pm2_btn_T4copy = New System.Windows.Forms.Button()
        Me.Pm2_lb_T4mg = New PR_Series.DisTextBox()
        Me.Pm2_tb_T4Und = New PR_Series.aldatiaTextBox()
        Me.Pm2_lb_T4No = New System.Windows.Forms.Label()
        Me.Pm2_pb_T4img = New System.Windows.Forms.PictureBox()
        Me.Pm2_lb_T4la = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T4cal = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T4mode = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T4mode = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T4cal = New PR_Series.DisTextBox()
        Me.Pm2_pn_Tank5 = New PR_Series.RoundPanel()
        Me.Pm2_btn_T5copy = New System.Windows.Forms.Button()
        Me.Pm2_lb_T5mg = New PR_Series.DisTextBox()
        Me.Pm2_tb_T5Und = New PR_Series.aldatiaTextBox()
        Me.Pm2_lb_T5No = New System.Windows.Forms.Label()
        Me.Pm2_pb_T5img = New System.Windows.Forms.PictureBox()
        Me.Pm2_lb_T5la = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T5cal = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T5mode = New PR_Series.DisTextBox()
        Me.Pm2_cmb_T5mode = New PR_Series.aldatiaComboBox()
        Me.Pm2_lb_T5cal = New PR_Series.DisTextBox()
        Me.Pm2_lb_Title = New System.Windows.Forms.Label()
        Me.Pm2_lb_CLSens = New System.Windows.Forms.Label()
        Me.Pm2_pb_Icon = New System.Windows.Forms.PictureBox()
        Me.Pm2_pb_Sep = New System.Windows.Forms.PictureBox()
        Me.Pm2_pb_Right = New System.Windows.Forms.PictureBox()
        Me.Pm2_lb_DevName = New PR_Series.DisTextBox()
        Me.ManagedPanel3 = New PR_Series.Controls.ManagedPanel()
        Me.MenuStrip1.SuspendLayout()
        Me.Pn_Ret.SuspendLayout()
        CType(Me.Pb_Ret, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pn_Left.SuspendLayout()
        Me.Pn_LList.SuspendLayout()
        CType(Me.Pb_tx_btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pb_Device, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pb_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pb_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pn_Top.SuspendLayout()
        CType(Me.Pb_rx_btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pb_Com, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelManager1.SuspendLayout()
        Me.ManagedPanel1.SuspendLayout()
        CType(Me.Pm1_pb_CSV_btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pm1_pb_Print_btn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pm1_pb_Sep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pm1_pb_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pm1_pb_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel2.SuspendLayout()
        Me.Pm2_pn_Opt.SuspendLayout()
        Me.Pm2_pn_OptItem.SuspendLayout()
        Me.RoundPanel1.SuspendLayout()
        Me.Pm2_pn_RList.SuspendLayout()
        Me.Pm2_pn_RLItem.SuspendLayout()
        Me.Pm2_pn_Tank1.SuspendLayout()
        CType(Me.Pm2_pb_T1img, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pm2_pn_Tank2.SuspendLayout()
        CType(Me.Pm2_pb_T2img, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pm2_pn_Tank3.SuspendLayout()
        CType(Me.Pm2_pb_T3img, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pm2_pn_Tank4.SuspendLayout()
        CType(Me.Pm2_pb_T4img, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pm2_pn_Tank5.SuspendLayout()
        CType(Me.Pm2_pb_T5img, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pm2_pb_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pm2_pb_Sep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pm2_pb_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_Menu, Me.TS_Help})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(144, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'TS_Menu
        '
        Me.TS_Menu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tsm_Export, Me.Tsm_Print, Me.Tsm_Config, Me.Tsm_Dir, Me.Tsm_Line1, Me.Tsm_Exit})
        Me.TS_Menu.Name = "TS_Menu"
        Me.TS_Menu.Size = New System.Drawing.Size(71, 20)
        Me.TS_Menu.Text = "メニュー(&M)"
        '
        'Tsm_Export
        '
        Me.Tsm_Export.Image = My.Resources.Resources.icon16_save
        Me.Tsm_Export.Name = "Tsm_Export"
        Me.Tsm_Export.ShortcutKeyDisplayString = ""
        Me.Tsm_Export.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.Tsm_Export.Size = New System.Drawing.Size(227, 22)
        Me.Tsm_Export.Text = "全データエクスポート(S)..."
        '
        'Tsm_Print
        '
        Me.Tsm_Print.Image = My.Resources.Resources.icon16_printer
        Me.Tsm_Print.Name = "Tsm_Print"
        Me.Tsm_Print.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.Tsm_Print.Size = New System.Drawing.Size(227, 22)
        Me.Tsm_Print.Text = "全データ印刷(P)..."
        '
        'Tsm_Config
        '
        Me.Tsm_Config.Image = My.Resources.Resources.icon16_gear
        Me.Tsm_Config.Name = "Tsm_Config"
        Me.Tsm_Config.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.Tsm_Config.Size = New System.Drawing.Size(227, 22)
        Me.Tsm_Config.Text = "システム設定(I)..."
        '
        'Tsm_Dir
        '
        Me.Tsm_Dir.Image = My.Resources.Resources.Folder_16
        Me.Tsm_Dir.Name = "Tsm_Dir"
        Me.Tsm_Dir.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.Tsm_Dir.Size = New System.Drawing.Size(227, 22)
        Me.Tsm_Dir.Text = "システムディレクトリ(E)..."
        '
        'Tsm_Line1
        '
        Me.Tsm_Line1.Name = "Tsm_Line1"
        Me.Tsm_Line1.Size = New System.Drawing.Size(224, 6)
        '
        'Tsm_Exit
        '
        Me.Tsm_Exit.Name = "Tsm_Exit"
        Me.Tsm_Exit.ShortcutKeyDisplayString = ""
        Me.Tsm_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.Tsm_Exit.Size = New System.Drawing.Size(227, 22)
        Me.Tsm_Exit.Text = "終了(X)"
        '
        'TS_Help
        '
        Me.TS_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tsh_Help, Me.Tsh_Line1, Me.Tsh_Zenneria, Me.Tsh_Version})
        Me.TS_Help.Name = "TS_Help"
        Me.TS_Help.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.TS_Help.Size = New System.Drawing.Size(65, 20)
        Me.TS_Help.Text = "ヘルプ(&H)"
        '
        'Tsh_Help
        '
        Me.Tsh_Help.Image = My.Resources.Resources.icon16_help
        Me.Tsh_Help.Name = "Tsh_Help"
        Me.Tsh_Help.Size = New System.Drawing.Size(162, 22)
        Me.Tsh_Help.Text = "このアプリの使い方"
        '
        'Tsh_Line1
        '
        Me.Tsh_Line1.Name = "Tsh_Line1"
        Me.Tsh_Line1.Size = New System.Drawing.Size(159, 6)
        '
        'Tsh_Zenneria
        '
        Me.Tsh_Zenneria.Image = My.Resources.Resources.logo16
        Me.Tsh_Zenneria.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tsh_Zenneria.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Tsh_Zenneria.Name = "Tsh_Zenneria"
        Me.Tsh_Zenneria.Size = New System.Drawing.Size(162, 22)
        Me.Tsh_Zenneria.Text = "株式会社サンプル"
        '
        'Tsh_Version
        '
        Me.Tsh_Version.Name = "Tsh_Version"
        Me.Tsh_Version.Size = New System.Drawing.Size(162, 22)
        Me.Tsh_Version.Text = "バージョン情報"
        '
        'Pn_Ret
        '
        Me.Pn_Ret.BackColor = System.Drawing.Color.Transparent
        Me.Pn_Ret.BackgroundImage = My.Resources.Resources.btn_Ret_BG
        Me.Pn_Ret.Controls.Add(Me.Pb_Ret)
        Me.Pn_Ret.Location = New System.Drawing.Point(481, 300)
        Me.Pn_Ret.Margin = New System.Windows.Forms.Padding(0)
        Me.Pn_Ret.Name = "Pn_Ret"
        Me.Pn_Ret.Size = New System.Drawing.Size(44, 60)
        Me.Pn_Ret.TabIndex = 73
        '
        'Pb_Ret
        '
        Me.Pb_Ret.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pb_Ret.Image = My.Resources.Resources.btn_Ret
        Me.Pb_Ret.Location = New System.Drawing.Point(0, 0)
        Me.Pb_Ret.Name = "Pb_Ret"
        Me.Pb_Ret.Size = New System.Drawing.Size(44, 60)
        Me.Pb_Ret.TabIndex = 16
        Me.Pb_Ret.TabStop = False
        '
        'Pn_Left
        '
        Me.Pn_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pn_Left.Controls.Add(Me.Pn_LList)
        Me.Pn_Left.Controls.Add(Me.Pb_tx_btn)
        Me.Pn_Left.Controls.Add(Me.Lb_Device)
        Me.Pn_Left.Controls.Add(Me.Pb_Device)
        Me.Pn_Left.Controls.Add(Me.Pb_Left)
        Me.Pn_Left.Location = New System.Drawing.Point(0, 124)
        Me.Pn_Left.Name = "Pn_Left"
        Me.Pn_Left.Size = New System.Drawing.Size(505, 605)
        Me.Pn_Left.TabIndex = 7
        '
        'Pn_LList
        '
        Me.Pn_LList.AutoScroll = True
        Me.Pn_LList.BackColor = System.Drawing.Color.White
        Me.Pn_LList.Controls.Add(Me.Pn_LLItem)
        Me.Pn_LList.Location = New System.Drawing.Point(40, 80)
        Me.Pn_LList.Name = "Pn_LList"
        Me.Pn_LList.Round = 13.0!
        Me.Pn_LList.Size = New System.Drawing.Size(421, 418)
        Me.Pn_LList.TabIndex = 1
        '
        'Pn_LLItem
        '
        Me.Pn_LLItem.BackColor = System.Drawing.Color.White
        Me.Pn_LLItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Pn_LLItem.Location = New System.Drawing.Point(0, 0)
        Me.Pn_LLItem.Name = "Pn_LLItem"
        Me.Pn_LLItem.Size = New System.Drawing.Size(404, 537)
        Me.Pn_LLItem.TabIndex = 0
        '
        'Pb_tx_btn
        '
        Me.Pb_tx_btn.Image = CType(resources.GetObject("Pb_tx_btn.Image"), System.Drawing.Image)
        Me.Pb_tx_btn.Location = New System.Drawing.Point(133, 537)
        Me.Pb_tx_btn.Name = "Pb_tx_btn"
        Me.Pb_tx_btn.Size = New System.Drawing.Size(200, 32)
        Me.Pb_tx_btn.TabIndex = 15
        Me.Pb_tx_btn.TabStop = False
        '
        'Lb_Device
        '
        Me.Lb_Device.AutoSize = True
        Me.Lb_Device.BackColor = System.Drawing.Color.White
        Me.Lb_Device.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Device.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Lb_Device.Location = New System.Drawing.Point(80, 46)
        Me.Lb_Device.Name = "Lb_Device"
        Me.Lb_Device.Size = New System.Drawing.Size(78, 21)
        Me.Lb_Device.TabIndex = 3
        Me.Lb_Device.Text = "管理モニタ"
        '
        'Pb_Device
        '
        Me.Pb_Device.BackColor = System.Drawing.Color.White
        Me.Pb_Device.Image = CType(resources.GetObject("Pb_Device.Image"), System.Drawing.Image)
        Me.Pb_Device.Location = New System.Drawing.Point(40, 40)
        Me.Pb_Device.Name = "Pb_Device"
        Me.Pb_Device.Size = New System.Drawing.Size(32, 32)
        Me.Pb_Device.TabIndex = 2
        Me.Pb_Device.TabStop = False
        '
        'Pb_Left
        '
        Me.Pb_Left.BackColor = System.Drawing.Color.Transparent
        Me.Pb_Left.Location = New System.Drawing.Point(20, 20)
        Me.Pb_Left.Name = "Pb_Left"
        Me.Pb_Left.Size = New System.Drawing.Size(465, 500)
        Me.Pb_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pb_Left.TabIndex = 1
        Me.Pb_Left.TabStop = False
        '
        'Btn_Max
        '
        Me.Btn_Max.BackColor = System.Drawing.Color.White
        Me.Btn_Max.FlatAppearance.BorderSize = 0
        Me.Btn_Max.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Max.Image = CType(resources.GetObject("Btn_Max.Image"), System.Drawing.Image)
        Me.Btn_Max.Location = New System.Drawing.Point(1168, 0)
        Me.Btn_Max.Name = "Btn_Max"
        Me.Btn_Max.Size = New System.Drawing.Size(48, 24)
        Me.Btn_Max.TabIndex = 9
        Me.Btn_Max.TabStop = False
        Me.Btn_Max.UseVisualStyleBackColor = False
        '
        'Btn_Min
        '
        Me.Btn_Min.BackColor = System.Drawing.Color.White
        Me.Btn_Min.FlatAppearance.BorderSize = 0
        Me.Btn_Min.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Min.Image = CType(resources.GetObject("Btn_Min.Image"), System.Drawing.Image)
        Me.Btn_Min.Location = New System.Drawing.Point(1120, 0)
        Me.Btn_Min.Name = "Btn_Min"
        Me.Btn_Min.Size = New System.Drawing.Size(48, 24)
        Me.Btn_Min.TabIndex = 8
        Me.Btn_Min.TabStop = False
        Me.Btn_Min.UseVisualStyleBackColor = False
        '
        'Btn_Close
        '
        Me.Btn_Close.BackColor = System.Drawing.Color.White
        Me.Btn_Close.FlatAppearance.BorderSize = 0
        Me.Btn_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Close.Image = CType(resources.GetObject("Btn_Close.Image"), System.Drawing.Image)
        Me.Btn_Close.Location = New System.Drawing.Point(1216, 0)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(48, 24)
        Me.Btn_Close.TabIndex = 6
        Me.Btn_Close.TabStop = False
        Me.Btn_Close.UseVisualStyleBackColor = False
        '
        'Pb_Logo
        '
        Me.Pb_Logo.Enabled = False
        Me.Pb_Logo.Image = CType(resources.GetObject("Pb_Logo.Image"), System.Drawing.Image)
        Me.Pb_Logo.Location = New System.Drawing.Point(608, 0)
        Me.Pb_Logo.Name = "Pb_Logo"
        Me.Pb_Logo.Size = New System.Drawing.Size(72, 24)
        Me.Pb_Logo.TabIndex = 3
        Me.Pb_Logo.TabStop = False
        '
        'Pn_Top
        '
        Me.Pn_Top.BackColor = System.Drawing.Color.White
        Me.Pn_Top.BackgroundImage = CType(resources.GetObject("Pn_Top.BackgroundImage"), System.Drawing.Image)
        Me.Pn_Top.Controls.Add(Me.Btn_Reload)
        Me.Pn_Top.Controls.Add(Me.Lb_DevStatus)
        Me.Pn_Top.Controls.Add(Me.Pb_rx_btn)
        Me.Pn_Top.Controls.Add(Me.Lb_DevInfo)
        Me.Pn_Top.Controls.Add(Me.Pb_Com)
        Me.Pn_Top.Location = New System.Drawing.Point(0, 24)
        Me.Pn_Top.Name = "Pn_Top"
        Me.Pn_Top.Size = New System.Drawing.Size(1264, 100)
        Me.Pn_Top.TabIndex = 0
        '
        'Btn_Reload
        '
        Me.Btn_Reload.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Reload.BackgroundImage = My.Resources.Resources.btn_Refresh
        Me.Btn_Reload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_Reload.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Reload.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Btn_Reload.FlatAppearance.BorderSize = 0
        Me.Btn_Reload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Reload.Location = New System.Drawing.Point(187, 11)
        Me.Btn_Reload.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_Reload.Name = "Btn_Reload"
        Me.Btn_Reload.Size = New System.Drawing.Size(20, 20)
        Me.Btn_Reload.TabIndex = 6
        Me.Btn_Reload.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Btn_Reload, "モニタ再読み込み")
        Me.Btn_Reload.UseVisualStyleBackColor = False
        '
        'Lb_DevStatus
        '
        Me.Lb_DevStatus.AutoSize = True
        Me.Lb_DevStatus.BackColor = System.Drawing.Color.Transparent
        Me.Lb_DevStatus.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_DevStatus.ForeColor = System.Drawing.Color.White
        Me.Lb_DevStatus.Location = New System.Drawing.Point(228, 58)
        Me.Lb_DevStatus.Name = "Lb_DevStatus"
        Me.Lb_DevStatus.Size = New System.Drawing.Size(85, 23)
        Me.Lb_DevStatus.TabIndex = 5
        Me.Lb_DevStatus.Text = "ステータス"
        '
        'Pb_rx_btn
        '
        Me.Pb_rx_btn.BackColor = System.Drawing.Color.Transparent
        Me.Pb_rx_btn.Image = CType(resources.GetObject("Pb_rx_btn.Image"), System.Drawing.Image)
        Me.Pb_rx_btn.Location = New System.Drawing.Point(632, 24)
        Me.Pb_rx_btn.Name = "Pb_rx_btn"
        Me.Pb_rx_btn.Size = New System.Drawing.Size(200, 48)
        Me.Pb_rx_btn.TabIndex = 4
        Me.Pb_rx_btn.TabStop = False
        '
        'Lb_DevInfo
        '
        Me.Lb_DevInfo.AutoSize = True
        Me.Lb_DevInfo.BackColor = System.Drawing.Color.Transparent
        Me.Lb_DevInfo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_DevInfo.ForeColor = System.Drawing.Color.White
        Me.Lb_DevInfo.Location = New System.Drawing.Point(228, 23)
        Me.Lb_DevInfo.Name = "Lb_DevInfo"
        Me.Lb_DevInfo.Size = New System.Drawing.Size(85, 23)
        Me.Lb_DevInfo.TabIndex = 1
        Me.Lb_DevInfo.Text = "モニタ情報"
        '
        'Pb_Com
        '
        Me.Pb_Com.BackColor = System.Drawing.Color.Transparent
        Me.Pb_Com.Image = CType(resources.GetObject("Pb_Com.Image"), System.Drawing.Image)
        Me.Pb_Com.InitialImage = My.Resources.Resources.PRC_conn
        Me.Pb_Com.Location = New System.Drawing.Point(128, 10)
        Me.Pb_Com.Name = "Pb_Com"
        Me.Pb_Com.Size = New System.Drawing.Size(80, 80)
        Me.Pb_Com.TabIndex = 0
        Me.Pb_Com.TabStop = False
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 38400
        Me.SerialPort1.ReadTimeout = 3000
        Me.SerialPort1.WriteTimeout = 3000
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'メニューToolStripMenuItem
        '
        Me.メニューToolStripMenuItem.Name = "メニューToolStripMenuItem"
        Me.メニューToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.メニューToolStripMenuItem.Text = "メニュー"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'PanelManager1
        '
        Me.PanelManager1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PanelManager1.Controls.Add(Me.ManagedPanel1)
        Me.PanelManager1.Controls.Add(Me.ManagedPanel2)
        Me.PanelManager1.Controls.Add(Me.ManagedPanel3)
        Me.PanelManager1.Location = New System.Drawing.Point(505, 124)
        Me.PanelManager1.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelManager1.Name = "PanelManager1"
        Me.PanelManager1.SelectedIndex = 0
        Me.PanelManager1.SelectedPanel = Me.ManagedPanel1
        Me.PanelManager1.Size = New System.Drawing.Size(758, 605)
        Me.PanelManager1.TabIndex = 24
        '
        'ManagedPanel1
        '
        Me.ManagedPanel1.Controls.Add(Me.Pm1_lb_SpotFilter)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_lb_Errlb)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_Err)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_pb_CSV_btn)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_pb_Print_btn)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_lb_ALlb)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_tb_DvName)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_pn_DGV)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_Tank5)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_Tank4)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_Tank3)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_Tank2)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_TankA)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_Tank1)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_lb_CLSens)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_lb_Title)
        Me.ManagedPanel1.Controls.Add(Me.DataGridView2)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_pb_Sep)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_btn_AL)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_pb_Icon)
        Me.ManagedPanel1.Controls.Add(Me.Pm1_pb_Right)
        Me.ManagedPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.ManagedPanel1.Name = "ManagedPanel1"
        Me.ManagedPanel1.Size = New System.Drawing.Size(758, 605)
        Me.ManagedPanel1.Text = "ManagedPanel1"
        '
        'Pm1_lb_SpotFilter
        '
        Me.Pm1_lb_SpotFilter.BackColor = System.Drawing.Color.White
        Me.Pm1_lb_SpotFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm1_lb_SpotFilter.Enabled = False
        Me.Pm1_lb_SpotFilter.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_lb_SpotFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_lb_SpotFilter.Location = New System.Drawing.Point(101, 470)
        Me.Pm1_lb_SpotFilter.Name = "Pm1_lb_SpotFilter"
        Me.Pm1_lb_SpotFilter.Size = New System.Drawing.Size(56, 16)
        Me.Pm1_lb_SpotFilter.TabIndex = 42
        Me.Pm1_lb_SpotFilter.TabStop = False
        Me.Pm1_lb_SpotFilter.Text = "spot 選択"
        '
        'Pm1_lb_Errlb
        '
        Me.Pm1_lb_Errlb.BackColor = System.Drawing.Color.White
        Me.Pm1_lb_Errlb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm1_lb_Errlb.Enabled = False
        Me.Pm1_lb_Errlb.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_lb_Errlb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_lb_Errlb.Location = New System.Drawing.Point(426, 486)
        Me.Pm1_lb_Errlb.Name = "Pm1_lb_Errlb"
        Me.Pm1_lb_Errlb.Size = New System.Drawing.Size(64, 16)
        Me.Pm1_lb_Errlb.TabIndex = 41
        Me.Pm1_lb_Errlb.TabStop = False
        Me.Pm1_lb_Errlb.Text = "測定範囲外"
        '
        'Pm1_btn_Err
        '
        Me.Pm1_btn_Err.BackColor = System.Drawing.Color.White
        Me.Pm1_btn_Err.BackgroundImage = My.Resources.Resources.btn_Sw3_off
        Me.Pm1_btn_Err.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pm1_btn_Err.FlatAppearance.BorderSize = 0
        Me.Pm1_btn_Err.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_Err.Location = New System.Drawing.Point(400, 478)
        Me.Pm1_btn_Err.Name = "Pm1_btn_Err"
        Me.Pm1_btn_Err.Size = New System.Drawing.Size(24, 24)
        Me.Pm1_btn_Err.TabIndex = 40
        Me.Pm1_btn_Err.TabStop = False
        Me.Pm1_btn_Err.UseVisualStyleBackColor = False
        '
        'Pm1_pb_CSV_btn
        '
        Me.Pm1_pb_CSV_btn.Image = My.Resources.Resources.btn_xlsx
        Me.Pm1_pb_CSV_btn.Location = New System.Drawing.Point(423, 537)
        Me.Pm1_pb_CSV_btn.Name = "Pm1_pb_CSV_btn"
        Me.Pm1_pb_CSV_btn.Size = New System.Drawing.Size(120, 32)
        Me.Pm1_pb_CSV_btn.TabIndex = 16
        Me.Pm1_pb_CSV_btn.TabStop = False
        '
        'Pm1_pb_Print_btn
        '
        Me.Pm1_pb_Print_btn.Image = My.Resources.Resources.btn_Print
        Me.Pm1_pb_Print_btn.Location = New System.Drawing.Point(230, 537)
        Me.Pm1_pb_Print_btn.Name = "Pm1_pb_Print_btn"
        Me.Pm1_pb_Print_btn.Size = New System.Drawing.Size(120, 32)
        Me.Pm1_pb_Print_btn.TabIndex = 14
        Me.Pm1_pb_Print_btn.TabStop = False
        '
        'Pm1_lb_ALlb
        '
        Me.Pm1_lb_ALlb.BackColor = System.Drawing.Color.White
        Me.Pm1_lb_ALlb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm1_lb_ALlb.Enabled = False
        Me.Pm1_lb_ALlb.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_lb_ALlb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_lb_ALlb.Location = New System.Drawing.Point(256, 486)
        Me.Pm1_lb_ALlb.Name = "Pm1_lb_ALlb"
        Me.Pm1_lb_ALlb.Size = New System.Drawing.Size(72, 16)
        Me.Pm1_lb_ALlb.TabIndex = 24
        Me.Pm1_lb_ALlb.TabStop = False
        Me.Pm1_lb_ALlb.Text = "下限警報値"
        '
        'Pm1_tb_DvName
        '
        Me.Pm1_tb_DvName.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm1_tb_DvName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm1_tb_DvName.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_tb_DvName.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_tb_DvName.Location = New System.Drawing.Point(169, 51)
        Me.Pm1_tb_DvName.Name = "Pm1_tb_DvName"
        Me.Pm1_tb_DvName.Round = CType(5, Object)
        Me.Pm1_tb_DvName.Size = New System.Drawing.Size(364, 19)
        Me.Pm1_tb_DvName.TabIndex = 1
        Me.Pm1_tb_DvName.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        Me.Pm1_tb_DvName.WordWrap = False
        '
        'Pm1_pn_DGV
        '
        Me.Pm1_pn_DGV.BackColor = System.Drawing.Color.White
        Me.Pm1_pn_DGV.BackgroundImage = My.Resources.Resources.zenneria_logo
        Me.Pm1_pn_DGV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Pm1_pn_DGV.Location = New System.Drawing.Point(40, 85)
        Me.Pm1_pn_DGV.Name = "Pm1_pn_DGV"
        Me.Pm1_pn_DGV.Round = 13.0!
        Me.Pm1_pn_DGV.Size = New System.Drawing.Size(336, 299)
        Me.Pm1_pn_DGV.TabIndex = 38
        '
        'Pm1_btn_Tank5
        '
        Me.Pm1_btn_Tank5.Appearance = System.Windows.Forms.Appearance.Button
        Me.Pm1_btn_Tank5.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank5.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank5.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(163, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Pm1_btn_Tank5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Pm1_btn_Tank5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_Tank5.Font = New System.Drawing.Font("游ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_btn_Tank5.Location = New System.Drawing.Point(153, 490)
        Me.Pm1_btn_Tank5.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm1_btn_Tank5.Name = "Pm1_btn_Tank5"
        Me.Pm1_btn_Tank5.Size = New System.Drawing.Size(16, 24)
        Me.Pm1_btn_Tank5.TabIndex = 36
        Me.Pm1_btn_Tank5.TabStop = False
        Me.Pm1_btn_Tank5.Text = "5"
        Me.Pm1_btn_Tank5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank5.UseVisualStyleBackColor = True
        '
        'Pm1_btn_Tank4
        '
        Me.Pm1_btn_Tank4.Appearance = System.Windows.Forms.Appearance.Button
        Me.Pm1_btn_Tank4.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank4.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank4.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(163, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Pm1_btn_Tank4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Pm1_btn_Tank4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_Tank4.Font = New System.Drawing.Font("游ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_btn_Tank4.Location = New System.Drawing.Point(136, 490)
        Me.Pm1_btn_Tank4.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm1_btn_Tank4.Name = "Pm1_btn_Tank4"
        Me.Pm1_btn_Tank4.Size = New System.Drawing.Size(16, 24)
        Me.Pm1_btn_Tank4.TabIndex = 35
        Me.Pm1_btn_Tank4.TabStop = False
        Me.Pm1_btn_Tank4.Text = "4"
        Me.Pm1_btn_Tank4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank4.UseVisualStyleBackColor = True
        '
        'Pm1_btn_Tank3
        '
        Me.Pm1_btn_Tank3.Appearance = System.Windows.Forms.Appearance.Button
        Me.Pm1_btn_Tank3.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank3.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank3.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(163, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Pm1_btn_Tank3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Pm1_btn_Tank3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_Tank3.Font = New System.Drawing.Font("游ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_btn_Tank3.Location = New System.Drawing.Point(119, 490)
        Me.Pm1_btn_Tank3.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm1_btn_Tank3.Name = "Pm1_btn_Tank3"
        Me.Pm1_btn_Tank3.Size = New System.Drawing.Size(16, 24)
        Me.Pm1_btn_Tank3.TabIndex = 34
        Me.Pm1_btn_Tank3.TabStop = False
        Me.Pm1_btn_Tank3.Text = "3"
        Me.Pm1_btn_Tank3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank3.UseVisualStyleBackColor = True
        '
        'Pm1_btn_Tank2
        '
        Me.Pm1_btn_Tank2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Pm1_btn_Tank2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank2.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(163, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Pm1_btn_Tank2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Pm1_btn_Tank2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_Tank2.Font = New System.Drawing.Font("游ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_btn_Tank2.Location = New System.Drawing.Point(102, 490)
        Me.Pm1_btn_Tank2.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm1_btn_Tank2.Name = "Pm1_btn_Tank2"
        Me.Pm1_btn_Tank2.Size = New System.Drawing.Size(16, 24)
        Me.Pm1_btn_Tank2.TabIndex = 33
        Me.Pm1_btn_Tank2.TabStop = False
        Me.Pm1_btn_Tank2.Text = "2"
        Me.Pm1_btn_Tank2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank2.UseVisualStyleBackColor = True
        '
        'Pm1_btn_TankA
        '
        Me.Pm1_btn_TankA.Appearance = System.Windows.Forms.Appearance.Button
        Me.Pm1_btn_TankA.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_TankA.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_TankA.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(163, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Pm1_btn_TankA.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_TankA.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Pm1_btn_TankA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_TankA.Font = New System.Drawing.Font("游ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_btn_TankA.Location = New System.Drawing.Point(40, 490)
        Me.Pm1_btn_TankA.Name = "Pm1_btn_TankA"
        Me.Pm1_btn_TankA.Size = New System.Drawing.Size(42, 24)
        Me.Pm1_btn_TankA.TabIndex = 31
        Me.Pm1_btn_TankA.TabStop = False
        Me.Pm1_btn_TankA.Text = "ALL"
        Me.Pm1_btn_TankA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_TankA.UseVisualStyleBackColor = True
        '
        'Pm1_btn_Tank1
        '
        Me.Pm1_btn_Tank1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Pm1_btn_Tank1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(163, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Pm1_btn_Tank1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_btn_Tank1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Pm1_btn_Tank1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_Tank1.Font = New System.Drawing.Font("游ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_btn_Tank1.Location = New System.Drawing.Point(83, 490)
        Me.Pm1_btn_Tank1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm1_btn_Tank1.Name = "Pm1_btn_Tank1"
        Me.Pm1_btn_Tank1.Size = New System.Drawing.Size(18, 24)
        Me.Pm1_btn_Tank1.TabIndex = 32
        Me.Pm1_btn_Tank1.TabStop = False
        Me.Pm1_btn_Tank1.Text = "1"
        Me.Pm1_btn_Tank1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pm1_btn_Tank1.UseVisualStyleBackColor = True
        '
        'Pm1_lb_CLSens
        '
        Me.Pm1_lb_CLSens.AutoSize = True
        Me.Pm1_lb_CLSens.Font = New System.Drawing.Font("Corbel", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pm1_lb_CLSens.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.Pm1_lb_CLSens.Location = New System.Drawing.Point(625, 552)
        Me.Pm1_lb_CLSens.Name = "Pm1_lb_CLSens"
        Me.Pm1_lb_CLSens.Size = New System.Drawing.Size(112, 29)
        Me.Pm1_lb_CLSens.TabIndex = 0
        Me.Pm1_lb_CLSens.Text = "PR viewer"
        '
        'Pm1_lb_Title
        '
        Me.Pm1_lb_Title.AutoSize = True
        Me.Pm1_lb_Title.BackColor = System.Drawing.Color.White
        Me.Pm1_lb_Title.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm1_lb_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_lb_Title.Location = New System.Drawing.Point(78, 46)
        Me.Pm1_lb_Title.Name = "Pm1_lb_Title"
        Me.Pm1_lb_Title.Size = New System.Drawing.Size(74, 21)
        Me.Pm1_lb_Title.TabIndex = 18
        Me.Pm1_lb_Title.Text = "測定結果"
        '
        'DataGridView2
        '
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.Location = New System.Drawing.Point(40, 85)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(678, 380)
        Me.DataGridView2.TabIndex = 37
        '
        'Pm1_pb_Sep
        '
        Me.Pm1_pb_Sep.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm1_pb_Sep.Location = New System.Drawing.Point(0, 20)
        Me.Pm1_pb_Sep.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm1_pb_Sep.Name = "Pm1_pb_Sep"
        Me.Pm1_pb_Sep.Size = New System.Drawing.Size(2, 500)
        Me.Pm1_pb_Sep.TabIndex = 10
        Me.Pm1_pb_Sep.TabStop = False
        '
        'Pm1_btn_AL
        '
        Me.Pm1_btn_AL.BackColor = System.Drawing.Color.White
        Me.Pm1_btn_AL.BackgroundImage = My.Resources.Resources.btn_Sw3_off
        Me.Pm1_btn_AL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pm1_btn_AL.FlatAppearance.BorderSize = 0
        Me.Pm1_btn_AL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm1_btn_AL.Location = New System.Drawing.Point(230, 478)
        Me.Pm1_btn_AL.Name = "Pm1_btn_AL"
        Me.Pm1_btn_AL.Size = New System.Drawing.Size(24, 24)
        Me.Pm1_btn_AL.TabIndex = 21
        Me.Pm1_btn_AL.TabStop = False
        Me.Pm1_btn_AL.UseVisualStyleBackColor = False
        '
        'Pm1_pb_Icon
        '
        Me.Pm1_pb_Icon.BackColor = System.Drawing.Color.White
        Me.Pm1_pb_Icon.Image = My.Resources.Resources.img_View
        Me.Pm1_pb_Icon.Location = New System.Drawing.Point(40, 40)
        Me.Pm1_pb_Icon.Name = "Pm1_pb_Icon"
        Me.Pm1_pb_Icon.Size = New System.Drawing.Size(32, 32)
        Me.Pm1_pb_Icon.TabIndex = 17
        Me.Pm1_pb_Icon.TabStop = False
        '
        'Pm1_pb_Right
        '
        Me.Pm1_pb_Right.BackColor = System.Drawing.Color.Transparent
        Me.Pm1_pb_Right.Location = New System.Drawing.Point(20, 20)
        Me.Pm1_pb_Right.Name = "Pm1_pb_Right"
        Me.Pm1_pb_Right.Size = New System.Drawing.Size(718, 500)
        Me.Pm1_pb_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pm1_pb_Right.TabIndex = 0
        Me.Pm1_pb_Right.TabStop = False
        '
        'ManagedPanel2
        '
        Me.ManagedPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ManagedPanel2.Controls.Add(Me.Pm2_tb_DvName)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_pn_Opt)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_pn_RList)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_lb_Title)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_lb_CLSens)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_pb_Icon)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_pb_Sep)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_pb_Right)
        Me.ManagedPanel2.Controls.Add(Me.Pm2_lb_DevName)
        Me.ManagedPanel2.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.ManagedPanel2.Name = "ManagedPanel2"
        Me.ManagedPanel2.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel2.Text = "ManagedPanel2"
        '
        'Pm2_tb_DvName
        '
        Me.Pm2_tb_DvName.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_tb_DvName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_tb_DvName.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_DvName.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_DvName.Location = New System.Drawing.Point(160, 57)
        Me.Pm2_tb_DvName.Name = "Pm2_tb_DvName"
        Me.Pm2_tb_DvName.Round = CType(5, Object)
        Me.Pm2_tb_DvName.Size = New System.Drawing.Size(306, 19)
        Me.Pm2_tb_DvName.TabIndex = 1
        Me.Pm2_tb_DvName.Text = "モニタ管理名"
        Me.Pm2_tb_DvName.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        Me.Pm2_tb_DvName.WordWrap = False
        '
        'Pm2_pn_Opt
        '
        Me.Pm2_pn_Opt.AutoScroll = True
        Me.Pm2_pn_Opt.Controls.Add(Me.Pm2_pn_OptItem)
        Me.Pm2_pn_Opt.Location = New System.Drawing.Point(584, 84)
        Me.Pm2_pn_Opt.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pn_Opt.Name = "Pm2_pn_Opt"
        Me.Pm2_pn_Opt.Round = 13.0!
        Me.Pm2_pn_Opt.Size = New System.Drawing.Size(137, 418)
        Me.Pm2_pn_Opt.TabIndex = 70
        '
        'Pm2_pn_OptItem
        '
        Me.Pm2_pn_OptItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_pn_OptItem.Controls.Add(Me.RoundPanel1)
        Me.Pm2_pn_OptItem.Location = New System.Drawing.Point(0, 0)
        Me.Pm2_pn_OptItem.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pn_OptItem.Name = "Pm2_pn_OptItem"
        Me.Pm2_pn_OptItem.Size = New System.Drawing.Size(120, 418)
        Me.Pm2_pn_OptItem.TabIndex = 0
        '
        'RoundPanel1
        '
        Me.RoundPanel1.BackColor = System.Drawing.Color.White
        Me.RoundPanel1.Controls.Add(Me.Pm2_cmb_Obz)
        Me.RoundPanel1.Controls.Add(Me.Pm2_cmb_Otank)
        Me.RoundPanel1.Controls.Add(Me.Pm2_lb_Otank)
        Me.RoundPanel1.Controls.Add(Me.Pm2_lb_Otimeoff)
        Me.RoundPanel1.Controls.Add(Me.Pm2_btn_OAllini)
        Me.RoundPanel1.Controls.Add(Me.Pm2_btn_OAllcls)
        Me.RoundPanel1.Controls.Add(Me.Pm2_cmb_Oapoff)
        Me.RoundPanel1.Controls.Add(Me.Pm2_cmb_Obl)
        Me.RoundPanel1.Controls.Add(Me.Pm2_lb_Oapoff)
        Me.RoundPanel1.Controls.Add(Me.Pm2_lb_Obl)
        Me.RoundPanel1.Controls.Add(Me.Pm2_lb_Otimeon)
        Me.RoundPanel1.Controls.Add(Me.Pm2_btn_Otime)
        Me.RoundPanel1.Controls.Add(Me.Pm2_lb_Otime)
        Me.RoundPanel1.Controls.Add(Me.Pm2_lb_Obz)
        Me.RoundPanel1.Location = New System.Drawing.Point(3, 3)
        Me.RoundPanel1.Name = "RoundPanel1"
        Me.RoundPanel1.Round = 10.0!
        Me.RoundPanel1.Size = New System.Drawing.Size(114, 412)
        Me.RoundPanel1.TabIndex = 36
        '
        'Pm2_cmb_Obz
        '
        Me.Pm2_cmb_Obz.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_Obz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_Obz.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_Obz.FormattingEnabled = True
        Me.Pm2_cmb_Obz.Items.AddRange(New Object() {"ON (ALL)", "ON (PART)", "OFF"})
        Me.Pm2_cmb_Obz.Location = New System.Drawing.Point(32, 28)
        Me.Pm2_cmb_Obz.Name = "Pm2_cmb_Obz"
        Me.Pm2_cmb_Obz.Size = New System.Drawing.Size(62, 23)
        Me.Pm2_cmb_Obz.TabIndex = 17
        '
        'Pm2_cmb_Otank
        '
        Me.Pm2_cmb_Otank.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_Otank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_Otank.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_Otank.FormattingEnabled = True
        Me.Pm2_cmb_Otank.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.Pm2_cmb_Otank.Location = New System.Drawing.Point(32, 193)
        Me.Pm2_cmb_Otank.Name = "Pm2_cmb_Otank"
        Me.Pm2_cmb_Otank.Size = New System.Drawing.Size(62, 23)
        Me.Pm2_cmb_Otank.TabIndex = 20
        '
        'Pm2_lb_Otank
        '
        Me.Pm2_lb_Otank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_Otank.Enabled = False
        Me.Pm2_lb_Otank.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Otank.Location = New System.Drawing.Point(8, 176)
        Me.Pm2_lb_Otank.Name = "Pm2_lb_Otank"
        Me.Pm2_lb_Otank.Size = New System.Drawing.Size(86, 16)
        Me.Pm2_lb_Otank.TabIndex = 69
        Me.Pm2_lb_Otank.TabStop = False
        Me.Pm2_lb_Otank.Text = "spot 数"
        '
        'Pm2_lb_Otimeoff
        '
        Me.Pm2_lb_Otimeoff.BackColor = System.Drawing.Color.White
        Me.Pm2_lb_Otimeoff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_Otimeoff.Enabled = False
        Me.Pm2_lb_Otimeoff.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Otimeoff.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_Otimeoff.Location = New System.Drawing.Point(10, 253)
        Me.Pm2_lb_Otimeoff.Name = "Pm2_lb_Otimeoff"
        Me.Pm2_lb_Otimeoff.Size = New System.Drawing.Size(24, 16)
        Me.Pm2_lb_Otimeoff.TabIndex = 68
        Me.Pm2_lb_Otimeoff.TabStop = False
        Me.Pm2_lb_Otimeoff.Text = "OFF"
        Me.Pm2_lb_Otimeoff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Pm2_btn_OAllini
        '
        Me.Pm2_btn_OAllini.BackgroundImage = My.Resources.Resources.btn_Init
        Me.Pm2_btn_OAllini.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_OAllini.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_OAllini.Location = New System.Drawing.Point(17, 368)
        Me.Pm2_btn_OAllini.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_btn_OAllini.Name = "Pm2_btn_OAllini"
        Me.Pm2_btn_OAllini.Size = New System.Drawing.Size(80, 23)
        Me.Pm2_btn_OAllini.TabIndex = 66
        Me.Pm2_btn_OAllini.TabStop = False
        Me.Pm2_btn_OAllini.UseVisualStyleBackColor = True
        '
        'Pm2_btn_OAllcls
        '
        Me.Pm2_btn_OAllcls.BackgroundImage = My.Resources.Resources.btn_Clear
        Me.Pm2_btn_OAllcls.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_OAllcls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_OAllcls.Location = New System.Drawing.Point(17, 331)
        Me.Pm2_btn_OAllcls.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_btn_OAllcls.Name = "Pm2_btn_OAllcls"
        Me.Pm2_btn_OAllcls.Size = New System.Drawing.Size(80, 23)
        Me.Pm2_btn_OAllcls.TabIndex = 65
        Me.Pm2_btn_OAllcls.TabStop = False
        Me.Pm2_btn_OAllcls.UseVisualStyleBackColor = True
        '
        'Pm2_cmb_Oapoff
        '
        Me.Pm2_cmb_Oapoff.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_Oapoff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_Oapoff.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_Oapoff.FormattingEnabled = True
        Me.Pm2_cmb_Oapoff.Items.AddRange(New Object() {"1min", "2min", "5min", "10min", "30min"})
        Me.Pm2_cmb_Oapoff.Location = New System.Drawing.Point(32, 137)
        Me.Pm2_cmb_Oapoff.Name = "Pm2_cmb_Oapoff"
        Me.Pm2_cmb_Oapoff.Size = New System.Drawing.Size(62, 23)
        Me.Pm2_cmb_Oapoff.TabIndex = 19
        '
        'Pm2_cmb_Obl
        '
        Me.Pm2_cmb_Obl.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_Obl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_Obl.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_Obl.FormattingEnabled = True
        Me.Pm2_cmb_Obl.Items.AddRange(New Object() {"30sec", "60sec"})
        Me.Pm2_cmb_Obl.Location = New System.Drawing.Point(32, 84)
        Me.Pm2_cmb_Obl.Name = "Pm2_cmb_Obl"
        Me.Pm2_cmb_Obl.Size = New System.Drawing.Size(62, 23)
        Me.Pm2_cmb_Obl.TabIndex = 18
        '
        'Pm2_lb_Oapoff
        '
        Me.Pm2_lb_Oapoff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_Oapoff.Enabled = False
        Me.Pm2_lb_Oapoff.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Oapoff.Location = New System.Drawing.Point(8, 120)
        Me.Pm2_lb_Oapoff.Name = "Pm2_lb_Oapoff"
        Me.Pm2_lb_Oapoff.Size = New System.Drawing.Size(86, 16)
        Me.Pm2_lb_Oapoff.TabIndex = 29
        Me.Pm2_lb_Oapoff.TabStop = False
        Me.Pm2_lb_Oapoff.Text = "オートパワーオフ"
        '
        'Pm2_lb_Obl
        '
        Me.Pm2_lb_Obl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_Obl.Enabled = False
        Me.Pm2_lb_Obl.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Obl.Location = New System.Drawing.Point(8, 64)
        Me.Pm2_lb_Obl.Name = "Pm2_lb_Obl"
        Me.Pm2_lb_Obl.Size = New System.Drawing.Size(86, 16)
        Me.Pm2_lb_Obl.TabIndex = 28
        Me.Pm2_lb_Obl.Text = "バックライト点灯"
        '
        'Pm2_lb_Otimeon
        '
        Me.Pm2_lb_Otimeon.BackColor = System.Drawing.Color.White
        Me.Pm2_lb_Otimeon.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_Otimeon.Enabled = False
        Me.Pm2_lb_Otimeon.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Otimeon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_Otimeon.Location = New System.Drawing.Point(74, 253)
        Me.Pm2_lb_Otimeon.Name = "Pm2_lb_Otimeon"
        Me.Pm2_lb_Otimeon.Size = New System.Drawing.Size(32, 16)
        Me.Pm2_lb_Otimeon.TabIndex = 27
        Me.Pm2_lb_Otimeon.TabStop = False
        Me.Pm2_lb_Otimeon.Text = "ON"
        '
        'Pm2_btn_Otime
        '
        Me.Pm2_btn_Otime.BackColor = System.Drawing.Color.White
        Me.Pm2_btn_Otime.BackgroundImage = My.Resources.Resources.tgl2_off
        Me.Pm2_btn_Otime.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pm2_btn_Otime.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_Otime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_Otime.Location = New System.Drawing.Point(38, 254)
        Me.Pm2_btn_Otime.Name = "Pm2_btn_Otime"
        Me.Pm2_btn_Otime.Size = New System.Drawing.Size(32, 16)
        Me.Pm2_btn_Otime.TabIndex = 21
        Me.Pm2_btn_Otime.UseVisualStyleBackColor = False
        '
        'Pm2_lb_Otime
        '
        Me.Pm2_lb_Otime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_Otime.Enabled = False
        Me.Pm2_lb_Otime.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Otime.Location = New System.Drawing.Point(8, 232)
        Me.Pm2_lb_Otime.Name = "Pm2_lb_Otime"
        Me.Pm2_lb_Otime.Size = New System.Drawing.Size(86, 16)
        Me.Pm2_lb_Otime.TabIndex = 25
        Me.Pm2_lb_Otime.TabStop = False
        Me.Pm2_lb_Otime.Text = "パソコン時刻同期"
        '
        'Pm2_lb_Obz
        '
        Me.Pm2_lb_Obz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_Obz.Enabled = False
        Me.Pm2_lb_Obz.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Obz.Location = New System.Drawing.Point(8, 8)
        Me.Pm2_lb_Obz.Name = "Pm2_lb_Obz"
        Me.Pm2_lb_Obz.Size = New System.Drawing.Size(42, 16)
        Me.Pm2_lb_Obz.TabIndex = 0
        Me.Pm2_lb_Obz.Text = "ブザー音"
        '
        'Pm2_pn_RList
        '
        Me.Pm2_pn_RList.AutoScroll = True
        Me.Pm2_pn_RList.Controls.Add(Me.Pm2_pn_RLItem)
        Me.Pm2_pn_RList.Location = New System.Drawing.Point(40, 84)
        Me.Pm2_pn_RList.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pn_RList.Name = "Pm2_pn_RList"
        Me.Pm2_pn_RList.Round = 13.0!
        Me.Pm2_pn_RList.Size = New System.Drawing.Size(530, 418)
        Me.Pm2_pn_RList.TabIndex = 68
        '
        'Pm2_pn_RLItem
        '
        Me.Pm2_pn_RLItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_pn_RLItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Pm2_pn_RLItem.Controls.Add(Me.Pm2_pn_Tank1)
        Me.Pm2_pn_RLItem.Controls.Add(Me.Pm2_pn_Tank2)
        Me.Pm2_pn_RLItem.Controls.Add(Me.Pm2_pn_Tank3)
        Me.Pm2_pn_RLItem.Controls.Add(Me.Pm2_pn_Tank4)
        Me.Pm2_pn_RLItem.Controls.Add(Me.Pm2_pn_Tank5)
        Me.Pm2_pn_RLItem.Location = New System.Drawing.Point(0, 0)
        Me.Pm2_pn_RLItem.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pn_RLItem.Name = "Pm2_pn_RLItem"
        Me.Pm2_pn_RLItem.Size = New System.Drawing.Size(510, 418)
        Me.Pm2_pn_RLItem.TabIndex = 0
        '
        'Pm2_pn_Tank1
        '
        Me.Pm2_pn_Tank1.BackColor = System.Drawing.Color.White
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_tb_T1Und)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_btn_T1copy)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_lb_T1mg)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_lb_T1No)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_pb_T1img)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_cmb_T1cal)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_lb_T1mode)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_cmb_T1mode)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_lb_T1la)
        Me.Pm2_pn_Tank1.Controls.Add(Me.Pm2_lb_T1cal)
        Me.Pm2_pn_Tank1.Location = New System.Drawing.Point(3, 3)
        Me.Pm2_pn_Tank1.Name = "Pm2_pn_Tank1"
        Me.Pm2_pn_Tank1.Round = 7.0!
        Me.Pm2_pn_Tank1.Size = New System.Drawing.Size(504, 80)
        Me.Pm2_pn_Tank1.TabIndex = 31
        '
        'Pm2_tb_T1Und
        '
        Me.Pm2_tb_T1Und.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_tb_T1Und.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_tb_T1Und.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T1Und.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T1Und.Location = New System.Drawing.Point(396, 40)
        Me.Pm2_tb_T1Und.Name = "Pm2_tb_T1Und"
        Me.Pm2_tb_T1Und.Round = CType(5, Object)
        Me.Pm2_tb_T1Und.Size = New System.Drawing.Size(60, 23)
        Me.Pm2_tb_T1Und.TabIndex = 4
        Me.Pm2_tb_T1Und.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pm2_tb_T1Und.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        '
        'Pm2_btn_T1copy
        '
        Me.Pm2_btn_T1copy.BackgroundImage = My.Resources.Resources.btn_CP
        Me.Pm2_btn_T1copy.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_T1copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_T1copy.Location = New System.Drawing.Point(328, 30)
        Me.Pm2_btn_T1copy.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_btn_T1copy.Name = "Pm2_btn_T1copy"
        Me.Pm2_btn_T1copy.Size = New System.Drawing.Size(48, 29)
        Me.Pm2_btn_T1copy.TabIndex = 72
        Me.Pm2_btn_T1copy.TabStop = False
        Me.Pm2_btn_T1copy.UseVisualStyleBackColor = True
        '
        'Pm2_lb_T1mg
        '
        Me.Pm2_lb_T1mg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T1mg.Enabled = False
        Me.Pm2_lb_T1mg.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T1mg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T1mg.Location = New System.Drawing.Point(458, 40)
        Me.Pm2_lb_T1mg.Multiline = True
        Me.Pm2_lb_T1mg.Name = "Pm2_lb_T1mg"
        Me.Pm2_lb_T1mg.Size = New System.Drawing.Size(36, 19)
        Me.Pm2_lb_T1mg.TabIndex = 64
        Me.Pm2_lb_T1mg.TabStop = False
        Me.Pm2_lb_T1mg.Text = "mg/L"
        '
        'Pm2_lb_T1No
        '
        Me.Pm2_lb_T1No.AutoSize = True
        Me.Pm2_lb_T1No.BackColor = System.Drawing.Color.Transparent
        Me.Pm2_lb_T1No.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pm2_lb_T1No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T1No.Location = New System.Drawing.Point(42, 30)
        Me.Pm2_lb_T1No.Name = "Pm2_lb_T1No"
        Me.Pm2_lb_T1No.Size = New System.Drawing.Size(21, 23)
        Me.Pm2_lb_T1No.TabIndex = 69
        Me.Pm2_lb_T1No.Text = "1"
        '
        'Pm2_pb_T1img
        '
        Me.Pm2_pb_T1img.BackColor = System.Drawing.Color.White
        Me.Pm2_pb_T1img.Image = My.Resources.Resources.img_Spot
        Me.Pm2_pb_T1img.Location = New System.Drawing.Point(5, 20)
        Me.Pm2_pb_T1img.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pb_T1img.Name = "Pm2_pb_T1img"
        Me.Pm2_pb_T1img.Size = New System.Drawing.Size(60, 40)
        Me.Pm2_pb_T1img.TabIndex = 58
        Me.Pm2_pb_T1img.TabStop = False
        '
        'Pm2_cmb_T1cal
        '
        Me.Pm2_cmb_T1cal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T1cal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T1cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T1cal.FormattingEnabled = True
        Me.Pm2_cmb_T1cal.Items.AddRange(New Object() {"1点", "2点"})
        Me.Pm2_cmb_T1cal.Location = New System.Drawing.Point(240, 37)
        Me.Pm2_cmb_T1cal.Name = "Pm2_cmb_T1cal"
        Me.Pm2_cmb_T1cal.Size = New System.Drawing.Size(63, 23)
        Me.Pm2_cmb_T1cal.TabIndex = 3
        '
        'Pm2_lb_T1mode
        '
        Me.Pm2_lb_T1mode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T1mode.Enabled = False
        Me.Pm2_lb_T1mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T1mode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T1mode.Location = New System.Drawing.Point(78, 20)
        Me.Pm2_lb_T1mode.Name = "Pm2_lb_T1mode"
        Me.Pm2_lb_T1mode.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T1mode.TabIndex = 59
        Me.Pm2_lb_T1mode.TabStop = False
        Me.Pm2_lb_T1mode.Text = "測定モード"
        '
        'Pm2_cmb_T1mode
        '
        Me.Pm2_cmb_T1mode.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T1mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T1mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T1mode.FormattingEnabled = True
        Me.Pm2_cmb_T1mode.Location = New System.Drawing.Point(78, 37)
        Me.Pm2_cmb_T1mode.Name = "Pm2_cmb_T1mode"
        Me.Pm2_cmb_T1mode.Size = New System.Drawing.Size(140, 23)
        Me.Pm2_cmb_T1mode.TabIndex = 2
        '
        'Pm2_lb_T1la
        '
        Me.Pm2_lb_T1la.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T1la.Enabled = False
        Me.Pm2_lb_T1la.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T1la.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T1la.Location = New System.Drawing.Point(396, 20)
        Me.Pm2_lb_T1la.Name = "Pm2_lb_T1la"
        Me.Pm2_lb_T1la.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T1la.TabIndex = 61
        Me.Pm2_lb_T1la.TabStop = False
        Me.Pm2_lb_T1la.Text = "下限値設定"
        '
        'Pm2_lb_T1cal
        '
        Me.Pm2_lb_T1cal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T1cal.Enabled = False
        Me.Pm2_lb_T1cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T1cal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T1cal.Location = New System.Drawing.Point(240, 20)
        Me.Pm2_lb_T1cal.Name = "Pm2_lb_T1cal"
        Me.Pm2_lb_T1cal.Size = New System.Drawing.Size(30, 16)
        Me.Pm2_lb_T1cal.TabIndex = 60
        Me.Pm2_lb_T1cal.TabStop = False
        Me.Pm2_lb_T1cal.Text = "校正"
        '
        'Pm2_pn_Tank2
        '
        Me.Pm2_pn_Tank2.BackColor = System.Drawing.Color.White
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_tb_T2Und)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_btn_T2copy)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_lb_T2mg)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_cmb_T2cal)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_lb_T2mode)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_cmb_T2mode)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_lb_T2la)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_lb_T2cal)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_lb_T2No)
        Me.Pm2_pn_Tank2.Controls.Add(Me.Pm2_pb_T2img)
        Me.Pm2_pn_Tank2.Location = New System.Drawing.Point(3, 86)
        Me.Pm2_pn_Tank2.Name = "Pm2_pn_Tank2"
        Me.Pm2_pn_Tank2.Round = 7.0!
        Me.Pm2_pn_Tank2.Size = New System.Drawing.Size(504, 80)
        Me.Pm2_pn_Tank2.TabIndex = 32
        '
        'Pm2_tb_T2Und
        '
        Me.Pm2_tb_T2Und.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_tb_T2Und.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_tb_T2Und.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T2Und.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T2Und.Location = New System.Drawing.Point(396, 37)
        Me.Pm2_tb_T2Und.Name = "Pm2_tb_T2Und"
        Me.Pm2_tb_T2Und.Round = CType(5, Object)
        Me.Pm2_tb_T2Und.Size = New System.Drawing.Size(60, 23)
        Me.Pm2_tb_T2Und.TabIndex = 7
        Me.Pm2_tb_T2Und.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pm2_tb_T2Und.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        '
        'Pm2_btn_T2copy
        '
        Me.Pm2_btn_T2copy.BackgroundImage = My.Resources.Resources.btn_CP
        Me.Pm2_btn_T2copy.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_T2copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_T2copy.Location = New System.Drawing.Point(328, 30)
        Me.Pm2_btn_T2copy.Name = "Pm2_btn_T2copy"
        Me.Pm2_btn_T2copy.Size = New System.Drawing.Size(48, 29)
        Me.Pm2_btn_T2copy.TabIndex = 82
        Me.Pm2_btn_T2copy.TabStop = False
        Me.Pm2_btn_T2copy.UseVisualStyleBackColor = True
        '
        'Pm2_lb_T2mg
        '
        Me.Pm2_lb_T2mg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T2mg.Enabled = False
        Me.Pm2_lb_T2mg.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T2mg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T2mg.Location = New System.Drawing.Point(458, 40)
        Me.Pm2_lb_T2mg.Multiline = True
        Me.Pm2_lb_T2mg.Name = "Pm2_lb_T2mg"
        Me.Pm2_lb_T2mg.Size = New System.Drawing.Size(36, 19)
        Me.Pm2_lb_T2mg.TabIndex = 79
        Me.Pm2_lb_T2mg.TabStop = False
        Me.Pm2_lb_T2mg.Text = "mg/L"
        '
        'Pm2_cmb_T2cal
        '
        Me.Pm2_cmb_T2cal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T2cal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T2cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T2cal.FormattingEnabled = True
        Me.Pm2_cmb_T2cal.Items.AddRange(New Object() {"1点", "2点"})
        Me.Pm2_cmb_T2cal.Location = New System.Drawing.Point(240, 37)
        Me.Pm2_cmb_T2cal.Name = "Pm2_cmb_T2cal"
        Me.Pm2_cmb_T2cal.Size = New System.Drawing.Size(63, 23)
        Me.Pm2_cmb_T2cal.TabIndex = 6
        '
        'Pm2_lb_T2mode
        '
        Me.Pm2_lb_T2mode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T2mode.Enabled = False
        Me.Pm2_lb_T2mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T2mode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T2mode.Location = New System.Drawing.Point(78, 20)
        Me.Pm2_lb_T2mode.Name = "Pm2_lb_T2mode"
        Me.Pm2_lb_T2mode.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T2mode.TabIndex = 75
        Me.Pm2_lb_T2mode.TabStop = False
        Me.Pm2_lb_T2mode.Text = "測定モード"
        '
        'Pm2_cmb_T2mode
        '
        Me.Pm2_cmb_T2mode.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T2mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T2mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T2mode.FormattingEnabled = True
        Me.Pm2_cmb_T2mode.ItemHeight = 15
        Me.Pm2_cmb_T2mode.Location = New System.Drawing.Point(78, 37)
        Me.Pm2_cmb_T2mode.Name = "Pm2_cmb_T2mode"
        Me.Pm2_cmb_T2mode.Size = New System.Drawing.Size(140, 23)
        Me.Pm2_cmb_T2mode.TabIndex = 5
        '
        'Pm2_lb_T2la
        '
        Me.Pm2_lb_T2la.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T2la.Enabled = False
        Me.Pm2_lb_T2la.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T2la.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T2la.Location = New System.Drawing.Point(396, 20)
        Me.Pm2_lb_T2la.Name = "Pm2_lb_T2la"
        Me.Pm2_lb_T2la.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T2la.TabIndex = 77
        Me.Pm2_lb_T2la.TabStop = False
        Me.Pm2_lb_T2la.Text = "下限値設定"
        '
        'Pm2_lb_T2cal
        '
        Me.Pm2_lb_T2cal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T2cal.Enabled = False
        Me.Pm2_lb_T2cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T2cal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T2cal.Location = New System.Drawing.Point(240, 20)
        Me.Pm2_lb_T2cal.Name = "Pm2_lb_T2cal"
        Me.Pm2_lb_T2cal.Size = New System.Drawing.Size(30, 16)
        Me.Pm2_lb_T2cal.TabIndex = 76
        Me.Pm2_lb_T2cal.TabStop = False
        Me.Pm2_lb_T2cal.Text = "校正"
        '
        'Pm2_lb_T2No
        '
        Me.Pm2_lb_T2No.AutoSize = True
        Me.Pm2_lb_T2No.BackColor = System.Drawing.Color.Transparent
        Me.Pm2_lb_T2No.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pm2_lb_T2No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T2No.Location = New System.Drawing.Point(42, 30)
        Me.Pm2_lb_T2No.Name = "Pm2_lb_T2No"
        Me.Pm2_lb_T2No.Size = New System.Drawing.Size(21, 23)
        Me.Pm2_lb_T2No.TabIndex = 69
        Me.Pm2_lb_T2No.Text = "2"
        '
        'Pm2_pb_T2img
        '
        Me.Pm2_pb_T2img.BackColor = System.Drawing.Color.White
        Me.Pm2_pb_T2img.Image = My.Resources.Resources.img_Spot
        Me.Pm2_pb_T2img.Location = New System.Drawing.Point(5, 20)
        Me.Pm2_pb_T2img.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pb_T2img.Name = "Pm2_pb_T2img"
        Me.Pm2_pb_T2img.Size = New System.Drawing.Size(60, 40)
        Me.Pm2_pb_T2img.TabIndex = 58
        Me.Pm2_pb_T2img.TabStop = False
        '
        'Pm2_pn_Tank3
        '
        Me.Pm2_pn_Tank3.BackColor = System.Drawing.Color.White
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_tb_T3Und)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_btn_T3copy)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_lb_T3mg)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_cmb_T3cal)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_lb_T3mode)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_cmb_T3mode)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_lb_T3la)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_lb_T3cal)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_lb_T3No)
        Me.Pm2_pn_Tank3.Controls.Add(Me.Pm2_pb_T3img)
        Me.Pm2_pn_Tank3.Location = New System.Drawing.Point(3, 169)
        Me.Pm2_pn_Tank3.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pn_Tank3.Name = "Pm2_pn_Tank3"
        Me.Pm2_pn_Tank3.Round = 7.0!
        Me.Pm2_pn_Tank3.Size = New System.Drawing.Size(504, 80)
        Me.Pm2_pn_Tank3.TabIndex = 33
        '
        'Pm2_tb_T3Und
        '
        Me.Pm2_tb_T3Und.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_tb_T3Und.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_tb_T3Und.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T3Und.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T3Und.Location = New System.Drawing.Point(396, 37)
        Me.Pm2_tb_T3Und.Name = "Pm2_tb_T3Und"
        Me.Pm2_tb_T3Und.Round = CType(5, Object)
        Me.Pm2_tb_T3Und.Size = New System.Drawing.Size(60, 23)
        Me.Pm2_tb_T3Und.TabIndex = 10
        Me.Pm2_tb_T3Und.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pm2_tb_T3Und.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        '
        'Pm2_btn_T3copy
        '
        Me.Pm2_btn_T3copy.BackgroundImage = My.Resources.Resources.btn_CP
        Me.Pm2_btn_T3copy.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_T3copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_T3copy.Location = New System.Drawing.Point(328, 30)
        Me.Pm2_btn_T3copy.Name = "Pm2_btn_T3copy"
        Me.Pm2_btn_T3copy.Size = New System.Drawing.Size(48, 29)
        Me.Pm2_btn_T3copy.TabIndex = 92
        Me.Pm2_btn_T3copy.TabStop = False
        Me.Pm2_btn_T3copy.UseVisualStyleBackColor = True
        '
        'Pm2_lb_T3mg
        '
        Me.Pm2_lb_T3mg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T3mg.Enabled = False
        Me.Pm2_lb_T3mg.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T3mg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T3mg.Location = New System.Drawing.Point(458, 40)
        Me.Pm2_lb_T3mg.Multiline = True
        Me.Pm2_lb_T3mg.Name = "Pm2_lb_T3mg"
        Me.Pm2_lb_T3mg.Size = New System.Drawing.Size(36, 19)
        Me.Pm2_lb_T3mg.TabIndex = 89
        Me.Pm2_lb_T3mg.TabStop = False
        Me.Pm2_lb_T3mg.Text = "mg/L"
        '
        'Pm2_cmb_T3cal
        '
        Me.Pm2_cmb_T3cal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T3cal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T3cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T3cal.FormattingEnabled = True
        Me.Pm2_cmb_T3cal.Items.AddRange(New Object() {"1点", "2点"})
        Me.Pm2_cmb_T3cal.Location = New System.Drawing.Point(240, 37)
        Me.Pm2_cmb_T3cal.Name = "Pm2_cmb_T3cal"
        Me.Pm2_cmb_T3cal.Size = New System.Drawing.Size(63, 23)
        Me.Pm2_cmb_T3cal.TabIndex = 9
        '
        'Pm2_lb_T3mode
        '
        Me.Pm2_lb_T3mode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T3mode.Enabled = False
        Me.Pm2_lb_T3mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T3mode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T3mode.Location = New System.Drawing.Point(78, 20)
        Me.Pm2_lb_T3mode.Name = "Pm2_lb_T3mode"
        Me.Pm2_lb_T3mode.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T3mode.TabIndex = 85
        Me.Pm2_lb_T3mode.TabStop = False
        Me.Pm2_lb_T3mode.Text = "測定モード"
        '
        'Pm2_cmb_T3mode
        '
        Me.Pm2_cmb_T3mode.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T3mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T3mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T3mode.FormattingEnabled = True
        Me.Pm2_cmb_T3mode.Location = New System.Drawing.Point(78, 37)
        Me.Pm2_cmb_T3mode.Name = "Pm2_cmb_T3mode"
        Me.Pm2_cmb_T3mode.Size = New System.Drawing.Size(140, 23)
        Me.Pm2_cmb_T3mode.TabIndex = 8
        '
        'Pm2_lb_T3la
        '
        Me.Pm2_lb_T3la.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T3la.Enabled = False
        Me.Pm2_lb_T3la.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T3la.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T3la.Location = New System.Drawing.Point(396, 20)
        Me.Pm2_lb_T3la.Name = "Pm2_lb_T3la"
        Me.Pm2_lb_T3la.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T3la.TabIndex = 87
        Me.Pm2_lb_T3la.TabStop = False
        Me.Pm2_lb_T3la.Text = "下限値設定"
        '
        'Pm2_lb_T3cal
        '
        Me.Pm2_lb_T3cal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T3cal.Enabled = False
        Me.Pm2_lb_T3cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T3cal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T3cal.Location = New System.Drawing.Point(240, 20)
        Me.Pm2_lb_T3cal.Name = "Pm2_lb_T3cal"
        Me.Pm2_lb_T3cal.Size = New System.Drawing.Size(30, 16)
        Me.Pm2_lb_T3cal.TabIndex = 86
        Me.Pm2_lb_T3cal.TabStop = False
        Me.Pm2_lb_T3cal.Text = "校正"
        '
        'Pm2_lb_T3No
        '
        Me.Pm2_lb_T3No.AutoSize = True
        Me.Pm2_lb_T3No.BackColor = System.Drawing.Color.Transparent
        Me.Pm2_lb_T3No.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pm2_lb_T3No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T3No.Location = New System.Drawing.Point(42, 30)
        Me.Pm2_lb_T3No.Name = "Pm2_lb_T3No"
        Me.Pm2_lb_T3No.Size = New System.Drawing.Size(21, 23)
        Me.Pm2_lb_T3No.TabIndex = 69
        Me.Pm2_lb_T3No.Text = "3"
        '
        'Pm2_pb_T3img
        '
        Me.Pm2_pb_T3img.BackColor = System.Drawing.Color.White
        Me.Pm2_pb_T3img.Image = My.Resources.Resources.img_Spot
        Me.Pm2_pb_T3img.Location = New System.Drawing.Point(5, 20)
        Me.Pm2_pb_T3img.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pb_T3img.Name = "Pm2_pb_T3img"
        Me.Pm2_pb_T3img.Size = New System.Drawing.Size(60, 40)
        Me.Pm2_pb_T3img.TabIndex = 58
        Me.Pm2_pb_T3img.TabStop = False
        '
        'Pm2_pn_Tank4
        '
        Me.Pm2_pn_Tank4.BackColor = System.Drawing.Color.White
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_btn_T4copy)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_lb_T4mg)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_tb_T4Und)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_lb_T4No)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_pb_T4img)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_lb_T4la)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_cmb_T4cal)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_lb_T4mode)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_cmb_T4mode)
        Me.Pm2_pn_Tank4.Controls.Add(Me.Pm2_lb_T4cal)
        Me.Pm2_pn_Tank4.Location = New System.Drawing.Point(3, 252)
        Me.Pm2_pn_Tank4.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pn_Tank4.Name = "Pm2_pn_Tank4"
        Me.Pm2_pn_Tank4.Round = 7.0!
        Me.Pm2_pn_Tank4.Size = New System.Drawing.Size(504, 80)
        Me.Pm2_pn_Tank4.TabIndex = 34
        '
        'Pm2_btn_T4copy
        '
        Me.Pm2_btn_T4copy.BackgroundImage = My.Resources.Resources.btn_CP
        Me.Pm2_btn_T4copy.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_T4copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_T4copy.Location = New System.Drawing.Point(328, 30)
        Me.Pm2_btn_T4copy.Name = "Pm2_btn_T4copy"
        Me.Pm2_btn_T4copy.Size = New System.Drawing.Size(48, 29)
        Me.Pm2_btn_T4copy.TabIndex = 95
        Me.Pm2_btn_T4copy.TabStop = False
        Me.Pm2_btn_T4copy.UseVisualStyleBackColor = True
        '
        'Pm2_lb_T4mg
        '
        Me.Pm2_lb_T4mg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T4mg.Enabled = False
        Me.Pm2_lb_T4mg.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T4mg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T4mg.Location = New System.Drawing.Point(458, 40)
        Me.Pm2_lb_T4mg.Multiline = True
        Me.Pm2_lb_T4mg.Name = "Pm2_lb_T4mg"
        Me.Pm2_lb_T4mg.Size = New System.Drawing.Size(36, 19)
        Me.Pm2_lb_T4mg.TabIndex = 64
        Me.Pm2_lb_T4mg.TabStop = False
        Me.Pm2_lb_T4mg.Text = "mg/L"
        '
        'Pm2_tb_T4Und
        '
        Me.Pm2_tb_T4Und.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_tb_T4Und.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_tb_T4Und.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T4Und.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T4Und.Location = New System.Drawing.Point(396, 37)
        Me.Pm2_tb_T4Und.Name = "Pm2_tb_T4Und"
        Me.Pm2_tb_T4Und.Round = CType(5, Object)
        Me.Pm2_tb_T4Und.Size = New System.Drawing.Size(60, 23)
        Me.Pm2_tb_T4Und.TabIndex = 13
        Me.Pm2_tb_T4Und.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pm2_tb_T4Und.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        '
        'Pm2_lb_T4No
        '
        Me.Pm2_lb_T4No.AutoSize = True
        Me.Pm2_lb_T4No.BackColor = System.Drawing.Color.Transparent
        Me.Pm2_lb_T4No.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pm2_lb_T4No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T4No.Location = New System.Drawing.Point(42, 30)
        Me.Pm2_lb_T4No.Name = "Pm2_lb_T4No"
        Me.Pm2_lb_T4No.Size = New System.Drawing.Size(21, 23)
        Me.Pm2_lb_T4No.TabIndex = 69
        Me.Pm2_lb_T4No.Text = "4"
        '
        'Pm2_pb_T4img
        '
        Me.Pm2_pb_T4img.BackColor = System.Drawing.Color.White
        Me.Pm2_pb_T4img.Image = My.Resources.Resources.img_Spot
        Me.Pm2_pb_T4img.Location = New System.Drawing.Point(5, 20)
        Me.Pm2_pb_T4img.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pb_T4img.Name = "Pm2_pb_T4img"
        Me.Pm2_pb_T4img.Size = New System.Drawing.Size(60, 40)
        Me.Pm2_pb_T4img.TabIndex = 58
        Me.Pm2_pb_T4img.TabStop = False
        '
        'Pm2_lb_T4la
        '
        Me.Pm2_lb_T4la.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T4la.Enabled = False
        Me.Pm2_lb_T4la.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T4la.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T4la.Location = New System.Drawing.Point(396, 20)
        Me.Pm2_lb_T4la.Name = "Pm2_lb_T4la"
        Me.Pm2_lb_T4la.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T4la.TabIndex = 61
        Me.Pm2_lb_T4la.TabStop = False
        Me.Pm2_lb_T4la.Text = "下限値設定"
        '
        'Pm2_cmb_T4cal
        '
        Me.Pm2_cmb_T4cal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T4cal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T4cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T4cal.FormattingEnabled = True
        Me.Pm2_cmb_T4cal.Items.AddRange(New Object() {"1点", "2点"})
        Me.Pm2_cmb_T4cal.Location = New System.Drawing.Point(240, 37)
        Me.Pm2_cmb_T4cal.Name = "Pm2_cmb_T4cal"
        Me.Pm2_cmb_T4cal.Size = New System.Drawing.Size(63, 23)
        Me.Pm2_cmb_T4cal.TabIndex = 12
        '
        'Pm2_lb_T4mode
        '
        Me.Pm2_lb_T4mode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T4mode.Enabled = False
        Me.Pm2_lb_T4mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T4mode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T4mode.Location = New System.Drawing.Point(78, 20)
        Me.Pm2_lb_T4mode.Name = "Pm2_lb_T4mode"
        Me.Pm2_lb_T4mode.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T4mode.TabIndex = 59
        Me.Pm2_lb_T4mode.TabStop = False
        Me.Pm2_lb_T4mode.Text = "測定モード"
        '
        'Pm2_cmb_T4mode
        '
        Me.Pm2_cmb_T4mode.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T4mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T4mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T4mode.FormattingEnabled = True
        Me.Pm2_cmb_T4mode.Location = New System.Drawing.Point(78, 37)
        Me.Pm2_cmb_T4mode.Name = "Pm2_cmb_T4mode"
        Me.Pm2_cmb_T4mode.Size = New System.Drawing.Size(140, 23)
        Me.Pm2_cmb_T4mode.TabIndex = 11
        '
        'Pm2_lb_T4cal
        '
        Me.Pm2_lb_T4cal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T4cal.Enabled = False
        Me.Pm2_lb_T4cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T4cal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T4cal.Location = New System.Drawing.Point(240, 20)
        Me.Pm2_lb_T4cal.Name = "Pm2_lb_T4cal"
        Me.Pm2_lb_T4cal.Size = New System.Drawing.Size(30, 16)
        Me.Pm2_lb_T4cal.TabIndex = 60
        Me.Pm2_lb_T4cal.TabStop = False
        Me.Pm2_lb_T4cal.Text = "校正"
        '
        'Pm2_pn_Tank5
        '
        Me.Pm2_pn_Tank5.BackColor = System.Drawing.Color.White
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_btn_T5copy)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_lb_T5mg)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_tb_T5Und)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_lb_T5No)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_pb_T5img)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_lb_T5la)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_cmb_T5cal)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_lb_T5mode)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_cmb_T5mode)
        Me.Pm2_pn_Tank5.Controls.Add(Me.Pm2_lb_T5cal)
        Me.Pm2_pn_Tank5.Location = New System.Drawing.Point(3, 335)
        Me.Pm2_pn_Tank5.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pn_Tank5.Name = "Pm2_pn_Tank5"
        Me.Pm2_pn_Tank5.Round = 7.0!
        Me.Pm2_pn_Tank5.Size = New System.Drawing.Size(504, 80)
        Me.Pm2_pn_Tank5.TabIndex = 35
        '
        'Pm2_btn_T5copy
        '
        Me.Pm2_btn_T5copy.BackgroundImage = My.Resources.Resources.btn_CP
        Me.Pm2_btn_T5copy.FlatAppearance.BorderSize = 0
        Me.Pm2_btn_T5copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_btn_T5copy.Location = New System.Drawing.Point(328, 30)
        Me.Pm2_btn_T5copy.Name = "Pm2_btn_T5copy"
        Me.Pm2_btn_T5copy.Size = New System.Drawing.Size(48, 29)
        Me.Pm2_btn_T5copy.TabIndex = 95
        Me.Pm2_btn_T5copy.TabStop = False
        Me.Pm2_btn_T5copy.UseVisualStyleBackColor = True
        '
        'Pm2_lb_T5mg
        '
        Me.Pm2_lb_T5mg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T5mg.Enabled = False
        Me.Pm2_lb_T5mg.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T5mg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T5mg.Location = New System.Drawing.Point(458, 40)
        Me.Pm2_lb_T5mg.Multiline = True
        Me.Pm2_lb_T5mg.Name = "Pm2_lb_T5mg"
        Me.Pm2_lb_T5mg.Size = New System.Drawing.Size(36, 19)
        Me.Pm2_lb_T5mg.TabIndex = 64
        Me.Pm2_lb_T5mg.TabStop = False
        Me.Pm2_lb_T5mg.Text = "mg/L"
        '
        'Pm2_tb_T5Und
        '
        Me.Pm2_tb_T5Und.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_tb_T5Und.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_tb_T5Und.DisableFont = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T5Und.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_tb_T5Und.Location = New System.Drawing.Point(396, 37)
        Me.Pm2_tb_T5Und.Name = "Pm2_tb_T5Und"
        Me.Pm2_tb_T5Und.Round = CType(5, Object)
        Me.Pm2_tb_T5Und.Size = New System.Drawing.Size(60, 23)
        Me.Pm2_tb_T5Und.TabIndex = 16
        Me.Pm2_tb_T5Und.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pm2_tb_T5Und.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
        '
        'Pm2_lb_T5No
        '
        Me.Pm2_lb_T5No.AutoSize = True
        Me.Pm2_lb_T5No.BackColor = System.Drawing.Color.Transparent
        Me.Pm2_lb_T5No.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pm2_lb_T5No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T5No.Location = New System.Drawing.Point(42, 30)
        Me.Pm2_lb_T5No.Name = "Pm2_lb_T5No"
        Me.Pm2_lb_T5No.Size = New System.Drawing.Size(21, 23)
        Me.Pm2_lb_T5No.TabIndex = 69
        Me.Pm2_lb_T5No.Text = "5"
        '
        'Pm2_pb_T5img
        '
        Me.Pm2_pb_T5img.BackColor = System.Drawing.Color.White
        Me.Pm2_pb_T5img.Image = My.Resources.Resources.img_Spot
        Me.Pm2_pb_T5img.Location = New System.Drawing.Point(5, 20)
        Me.Pm2_pb_T5img.Margin = New System.Windows.Forms.Padding(0)
        Me.Pm2_pb_T5img.Name = "Pm2_pb_T5img"
        Me.Pm2_pb_T5img.Size = New System.Drawing.Size(60, 40)
        Me.Pm2_pb_T5img.TabIndex = 58
        Me.Pm2_pb_T5img.TabStop = False
        '
        'Pm2_lb_T5la
        '
        Me.Pm2_lb_T5la.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T5la.Enabled = False
        Me.Pm2_lb_T5la.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T5la.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T5la.Location = New System.Drawing.Point(396, 20)
        Me.Pm2_lb_T5la.Name = "Pm2_lb_T5la"
        Me.Pm2_lb_T5la.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T5la.TabIndex = 61
        Me.Pm2_lb_T5la.TabStop = False
        Me.Pm2_lb_T5la.Text = "下限値設定"
        '
        'Pm2_cmb_T5cal
        '
        Me.Pm2_cmb_T5cal.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T5cal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T5cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T5cal.FormattingEnabled = True
        Me.Pm2_cmb_T5cal.Items.AddRange(New Object() {"1点", "2点"})
        Me.Pm2_cmb_T5cal.Location = New System.Drawing.Point(240, 37)
        Me.Pm2_cmb_T5cal.Name = "Pm2_cmb_T5cal"
        Me.Pm2_cmb_T5cal.Size = New System.Drawing.Size(63, 23)
        Me.Pm2_cmb_T5cal.TabIndex = 15
        '
        'Pm2_lb_T5mode
        '
        Me.Pm2_lb_T5mode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T5mode.Enabled = False
        Me.Pm2_lb_T5mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T5mode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T5mode.Location = New System.Drawing.Point(78, 20)
        Me.Pm2_lb_T5mode.Name = "Pm2_lb_T5mode"
        Me.Pm2_lb_T5mode.Size = New System.Drawing.Size(64, 16)
        Me.Pm2_lb_T5mode.TabIndex = 59
        Me.Pm2_lb_T5mode.TabStop = False
        Me.Pm2_lb_T5mode.Text = "測定モード"
        '
        'Pm2_cmb_T5mode
        '
        Me.Pm2_cmb_T5mode.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Pm2_cmb_T5mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pm2_cmb_T5mode.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_cmb_T5mode.FormattingEnabled = True
        Me.Pm2_cmb_T5mode.Location = New System.Drawing.Point(78, 37)
        Me.Pm2_cmb_T5mode.Name = "Pm2_cmb_T5mode"
        Me.Pm2_cmb_T5mode.Size = New System.Drawing.Size(140, 23)
        Me.Pm2_cmb_T5mode.TabIndex = 14
        '
        'Pm2_lb_T5cal
        '
        Me.Pm2_lb_T5cal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_T5cal.Enabled = False
        Me.Pm2_lb_T5cal.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_T5cal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_T5cal.Location = New System.Drawing.Point(240, 20)
        Me.Pm2_lb_T5cal.Name = "Pm2_lb_T5cal"
        Me.Pm2_lb_T5cal.Size = New System.Drawing.Size(30, 16)
        Me.Pm2_lb_T5cal.TabIndex = 60
        Me.Pm2_lb_T5cal.TabStop = False
        Me.Pm2_lb_T5cal.Text = "校正"
        '
        'Pm2_lb_Title
        '
        Me.Pm2_lb_Title.AutoSize = True
        Me.Pm2_lb_Title.BackColor = System.Drawing.Color.White
        Me.Pm2_lb_Title.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_Title.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Pm2_lb_Title.Location = New System.Drawing.Point(78, 46)
        Me.Pm2_lb_Title.Name = "Pm2_lb_Title"
        Me.Pm2_lb_Title.Size = New System.Drawing.Size(78, 21)
        Me.Pm2_lb_Title.TabIndex = 27
        Me.Pm2_lb_Title.Text = "モニタ設定"
        '
        'Pm2_lb_CLSens
        '
        Me.Pm2_lb_CLSens.AutoSize = True
        Me.Pm2_lb_CLSens.Font = New System.Drawing.Font("Corbel", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pm2_lb_CLSens.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.Pm2_lb_CLSens.Location = New System.Drawing.Point(625, 552)
        Me.Pm2_lb_CLSens.Name = "Pm2_lb_CLSens"
        Me.Pm2_lb_CLSens.Size = New System.Drawing.Size(112, 29)
        Me.Pm2_lb_CLSens.TabIndex = 24
        Me.Pm2_lb_CLSens.Text = "PR viewer"
        '
        'Pm2_pb_Icon
        '
        Me.Pm2_pb_Icon.BackColor = System.Drawing.Color.White
        Me.Pm2_pb_Icon.Image = My.Resources.Resources.img_Gear
        Me.Pm2_pb_Icon.Location = New System.Drawing.Point(40, 40)
        Me.Pm2_pb_Icon.Name = "Pm2_pb_Icon"
        Me.Pm2_pb_Icon.Size = New System.Drawing.Size(32, 32)
        Me.Pm2_pb_Icon.TabIndex = 19
        Me.Pm2_pb_Icon.TabStop = False
        '
        'Pm2_pb_Sep
        '
        Me.Pm2_pb_Sep.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_pb_Sep.Location = New System.Drawing.Point(0, 20)
        Me.Pm2_pb_Sep.Name = "Pm2_pb_Sep"
        Me.Pm2_pb_Sep.Size = New System.Drawing.Size(2, 500)
        Me.Pm2_pb_Sep.TabIndex = 11
        Me.Pm2_pb_Sep.TabStop = False
        '
        'Pm2_pb_Right
        '
        Me.Pm2_pb_Right.BackColor = System.Drawing.Color.Transparent
        Me.Pm2_pb_Right.Location = New System.Drawing.Point(20, 20)
        Me.Pm2_pb_Right.Name = "Pm2_pb_Right"
        Me.Pm2_pb_Right.Size = New System.Drawing.Size(718, 500)
        Me.Pm2_pb_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pm2_pb_Right.TabIndex = 12
        Me.Pm2_pb_Right.TabStop = False
        '
        'Pm2_lb_DevName
        '
        Me.Pm2_lb_DevName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Pm2_lb_DevName.Enabled = False
        Me.Pm2_lb_DevName.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pm2_lb_DevName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.Pm2_lb_DevName.Location = New System.Drawing.Point(176, 59)
        Me.Pm2_lb_DevName.Name = "Pm2_lb_DevName"
        Me.Pm2_lb_DevName.Size = New System.Drawing.Size(80, 16)
        Me.Pm2_lb_DevName.TabIndex = 61
        Me.Pm2_lb_DevName.TabStop = False
        Me.Pm2_lb_DevName.Text = "モニタ管理名"
        '
        'ManagedPanel3
        '
        Me.ManagedPanel3.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel3.Name = "ManagedPanel3"
        Me.ManagedPanel3.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel3.Text = "ManagedPanel3"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1264, 729)
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_Max)
        Me.Controls.Add(Me.Btn_Min)
        Me.Controls.Add(Me.Btn_Close)
        Me.Controls.Add(Me.Pb_Logo)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Pn_Ret)
        Me.Controls.Add(Me.Pn_Top)
        Me.Controls.Add(Me.Pn_Left)
        Me.Controls.Add(Me.PanelManager1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(720, 480)
        Me.Name = "MainForm"
        Me.ShowIcon = False
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Pn_Ret.ResumeLayout(False)
        CType(Me.Pb_Ret, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pn_Left.ResumeLayout(False)
        Me.Pn_Left.PerformLayout()
        Me.Pn_LList.ResumeLayout(False)
        CType(Me.Pb_tx_btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pb_Device, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pb_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pb_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pn_Top.ResumeLayout(False)
        Me.Pn_Top.PerformLayout()
        CType(Me.Pb_rx_btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pb_Com, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelManager1.ResumeLayout(False)
        Me.ManagedPanel1.ResumeLayout(False)
        Me.ManagedPanel1.PerformLayout()
        CType(Me.Pm1_pb_CSV_btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pm1_pb_Print_btn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pm1_pb_Sep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pm1_pb_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pm1_pb_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel2.ResumeLayout(False)
        Me.ManagedPanel2.PerformLayout()
        Me.Pm2_pn_Opt.ResumeLayout(False)
        Me.Pm2_pn_OptItem.ResumeLayout(False)
        Me.RoundPanel1.ResumeLayout(False)
        Me.RoundPanel1.PerformLayout()
        Me.Pm2_pn_RList.ResumeLayout(False)
        Me.Pm2_pn_RLItem.ResumeLayout(False)
        Me.Pm2_pn_Tank1.ResumeLayout(False)
        Me.Pm2_pn_Tank1.PerformLayout()
        CType(Me.Pm2_pb_T1img, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pm2_pn_Tank2.ResumeLayout(False)
        Me.Pm2_pn_Tank2.PerformLayout()
        CType(Me.Pm2_pb_T2img, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pm2_pn_Tank3.ResumeLayout(False)
        Me.Pm2_pn_Tank3.PerformLayout()
        CType(Me.Pm2_pb_T3img, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pm2_pn_Tank4.ResumeLayout(False)
        Me.Pm2_pn_Tank4.PerformLayout()
        CType(Me.Pm2_pb_T4img, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pm2_pn_Tank5.ResumeLayout(False)
        Me.Pm2_pn_Tank5.PerformLayout()
        CType(Me.Pm2_pb_T5img, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pm2_pb_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pm2_pb_Sep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pm2_pb_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Pn_Top As Panel
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents TS_Menu As ToolStripMenuItem
    Friend WithEvents Pb_Logo As PictureBox
    Friend WithEvents Pn_Left As Panel
    Friend WithEvents Btn_Close As Button
    Friend WithEvents Btn_Min As Button
    Friend WithEvents Btn_Max As Button
    Friend WithEvents Pm1_lb_CLSens As Label
    Friend WithEvents Pb_Com As PictureBox
    Friend WithEvents Pm1_pb_Right As PictureBox
    Friend WithEvents Pn_Ret As Panel
    Friend WithEvents Pb_Ret As PictureBox
    Friend WithEvents Pb_Left As PictureBox
    Friend WithEvents Lb_DevInfo As Label
    Friend WithEvents Pm1_pb_Sep As PictureBox
    Friend WithEvents Pb_Device As PictureBox
    Friend WithEvents Lb_Device As Label
    Friend WithEvents Pn_LLItem As Panel
    Friend WithEvents Pm1_pb_Print_btn As PictureBox
    Friend WithEvents Pm1_pb_CSV_btn As PictureBox
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Pb_tx_btn As PictureBox
    Friend WithEvents TS_Help As ToolStripMenuItem
    Friend WithEvents Pb_rx_btn As PictureBox
    Friend WithEvents Pm1_pb_Icon As PictureBox
    Friend WithEvents Pm1_lb_Title As Label
    Friend WithEvents Pm1_btn_AL As Button
    Friend WithEvents PanelManager1 As PR_Series.Controls.PanelManager
    Friend WithEvents ManagedPanel1 As PR_Series.Controls.ManagedPanel
    Friend WithEvents ManagedPanel2 As PR_Series.Controls.ManagedPanel
    Friend WithEvents Pm2_lb_CLSens As Label
    Friend WithEvents Pm2_pb_Icon As PictureBox
    Friend WithEvents Pm2_pb_Right As PictureBox
    Friend WithEvents Pm2_pb_Sep As PictureBox
    Friend WithEvents Pm2_cmb_T1mode As aldatiaComboBox
    Friend WithEvents Pm2_lb_Title As Label
    Friend WithEvents Pm1_lb_ALlb As DisTextBox
    Friend WithEvents Pm2_pb_T1img As PictureBox
    Friend WithEvents Pm2_lb_T1mode As DisTextBox
    Friend WithEvents Pm2_lb_DevName As DisTextBox
    Friend WithEvents Pm2_cmb_T1cal As aldatiaComboBox
    Friend WithEvents Pm2_lb_T1la As DisTextBox
    Friend WithEvents Pm2_lb_T1cal As DisTextBox
    Friend WithEvents Pm2_lb_T1mg As DisTextBox
    Friend WithEvents Pm2_tb_DvName As aldatiaTextBox
    Friend WithEvents Pm2_pn_RList As RoundPanel
    Friend WithEvents Pm2_pn_RLItem As Panel
    Friend WithEvents Pm2_lb_T1No As Label
    Friend WithEvents Pm2_lb_T2No As Label
    Friend WithEvents Pm2_pb_T2img As PictureBox
    Friend WithEvents Pm2_lb_T5No As Label
    Friend WithEvents Pm2_tb_T5Und As aldatiaTextBox
    Friend WithEvents Pm2_lb_T5mg As DisTextBox
    Friend WithEvents Pm2_cmb_T5cal As aldatiaComboBox
    Friend WithEvents Pm2_lb_T5la As DisTextBox
    Friend WithEvents Pm2_lb_T5cal As DisTextBox
    Friend WithEvents Pm2_pb_T5img As PictureBox
    Friend WithEvents Pm2_lb_T5mode As DisTextBox
    Friend WithEvents Pm2_cmb_T5mode As aldatiaComboBox
    Friend WithEvents Pm2_lb_T4No As Label
    Friend WithEvents Pm2_tb_T4Und As aldatiaTextBox
    Friend WithEvents Pm2_lb_T4mg As DisTextBox
    Friend WithEvents Pm2_cmb_T4cal As aldatiaComboBox
    Friend WithEvents Pm2_lb_T4la As DisTextBox
    Friend WithEvents Pm2_lb_T4cal As DisTextBox
    Friend WithEvents Pm2_pb_T4img As PictureBox
    Friend WithEvents Pm2_lb_T4mode As DisTextBox
    Friend WithEvents Pm2_cmb_T4mode As aldatiaComboBox
    Friend WithEvents Pm2_lb_T3No As Label
    Friend WithEvents Pm2_pb_T3img As PictureBox
    Friend WithEvents Pm2_pn_Tank3 As RoundPanel
    Friend WithEvents Pm2_pn_Tank5 As RoundPanel
    Friend WithEvents Pm2_pn_Tank4 As RoundPanel
    Friend WithEvents Pm2_pn_Tank1 As RoundPanel
    Friend WithEvents Pm2_pn_Tank2 As RoundPanel
    Friend WithEvents Pm2_pn_Opt As RoundPanel
    Friend WithEvents Pm2_pn_OptItem As Panel
    Friend WithEvents RoundPanel1 As RoundPanel
    Friend WithEvents Pm2_lb_Otime As DisTextBox
    Friend WithEvents Pm2_lb_Obz As DisTextBox
    Friend WithEvents Pm2_lb_Otimeon As DisTextBox
    Friend WithEvents Pm2_btn_Otime As Button
    Friend WithEvents Pm2_lb_Obl As DisTextBox
    Friend WithEvents Pm2_cmb_Oapoff As aldatiaComboBox
    Friend WithEvents Pm2_cmb_Obl As aldatiaComboBox
    Friend WithEvents Pm2_lb_Oapoff As DisTextBox
    Friend WithEvents Pm2_btn_OAllcls As Button
    Friend WithEvents Pm2_btn_OAllini As Button
    Friend WithEvents Pm2_btn_T1copy As Button
    Friend WithEvents Pm2_tb_T1Und As aldatiaTextBox
    Friend WithEvents Pm2_tb_T2Und As aldatiaTextBox
    Friend WithEvents Pm2_btn_T2copy As Button
    Friend WithEvents Pm2_lb_T2mg As DisTextBox
    Friend WithEvents Pm2_cmb_T2cal As aldatiaComboBox
    Friend WithEvents Pm2_lb_T2mode As DisTextBox
    Friend WithEvents Pm2_cmb_T2mode As aldatiaComboBox
    Friend WithEvents Pm2_lb_T2la As DisTextBox
    Friend WithEvents Pm2_lb_T2cal As DisTextBox
    Friend WithEvents Pm2_tb_T3Und As aldatiaTextBox
    Friend WithEvents Pm2_btn_T3copy As System.Windows.Forms.Button
    Friend WithEvents Pm2_lb_T3mg As DisTextBox
    Friend WithEvents Pm2_cmb_T3cal As aldatiaComboBox
    Friend WithEvents Pm2_lb_T3mode As DisTextBox
    Friend WithEvents Pm2_cmb_T3mode As aldatiaComboBox
    Friend WithEvents Pm2_lb_T3la As DisTextBox
    Friend WithEvents Pm2_lb_T3cal As DisTextBox
    Friend WithEvents Pm2_lb_Otimeoff As DisTextBox
    Friend WithEvents Pm2_btn_T4copy As System.Windows.Forms.Button
    Friend WithEvents Pm2_btn_T5copy As System.Windows.Forms.Button
    Friend WithEvents Pm2_cmb_Otank As aldatiaComboBox
    Friend WithEvents Pm2_lb_Otank As DisTextBox
    Friend WithEvents Pm2_cmb_Obz As aldatiaComboBox
    Friend WithEvents ManagedPanel3 As PR_Series.Controls.ManagedPanel
    Friend WithEvents Pm1_btn_TankA As System.Windows.Forms.CheckBox
    Friend WithEvents Pm1_btn_Tank1 As System.Windows.Forms.CheckBox
    Friend WithEvents Pm1_btn_Tank2 As System.Windows.Forms.CheckBox
    Friend WithEvents Pm1_btn_Tank3 As System.Windows.Forms.CheckBox
    Friend WithEvents Pm1_btn_Tank4 As System.Windows.Forms.CheckBox
    Friend WithEvents Pm1_btn_Tank5 As System.Windows.Forms.CheckBox
    Friend WithEvents Pm1_pn_DGV As RoundPanel
    Friend WithEvents Pm1_tb_DvName As aldatiaTextBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Tsh_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tsh_Version As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tsm_Export As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tsm_Line1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tsh_Line1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tsm_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tsh_Zenneria As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Lb_DevStatus As System.Windows.Forms.Label
    Friend WithEvents Tsm_Print As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tsm_Config As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Reload As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Pn_LList As RoundPanel
    Friend WithEvents メニューToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Pm1_btn_Err As Button
    Friend WithEvents Pm1_lb_Errlb As DisTextBox

End Class
