' A WinForms user control that shows one device as a tile in the main form's device list. It
' paints itself from a display mode (default, enabled, hover) and a connection state, lays out its
' labels when resized, and acts on clicks. Clicking the tile selects it as EnableDevice and loads
' its memory data into the main form's grid. Pressing the gear icon opens the settings page, first
' fetching parameters from the device when a connection is active; pressing it again on that page
' saves or discards changes and returns to the list. State is shared through module-level values
' such as EnableDevice, OpenSetting, OpenDevMFG, Dev_Cfg and Dev_Info, so each tile also repaints
' its siblings by name.
Imports System.Threading

Public Class DevicePanel
    ''' <summary>
    ''' Top-border colours indexed by the mode constants; ItemSet fills them, and ModeReflect and
    ''' ModeReflectA read them.
    ''' </summary>
    Dim PanelBorder(2) As Color
    Dim DeviceID As String
    Dim ManagedName As String
    ''' <summary>
    ''' Current display mode, one of ModeDefault, ModeEnable or ModeHover; ModeReflect leaves the
    ''' tile unchanged for any other value.
    ''' </summary>
    Dim PanelMode As Integer
    ''' <summary>
    ''' Connection state, one of NotConnect, ConnectStandby or Connected; ConnectReflect and the
    ''' resize handler map it to LED and label visibility.
    ''' </summary>
    Dim Dev_Connect As Integer
    Dim pnTopBC As Color
    Dim pnLeftBG As Image
    Dim pnRightBG As Image
    Dim pnBottomBG As Image
    Dim cnFC As Color
    Dim cnBC As Color
    Const ModeDefault As Integer = 0
    Const ModeEnable As Integer = 1
    Const ModeHover As Integer = 2
    Const NotConnect As Integer = 0
    Const ConnectStandby As Integer = 1
    Const Connected As Integer = 2
    ''' <summary>
    ''' Win32 extended style that paints the window and its children bottom-to-top with double
    ''' buffering, cutting flicker while the images and labels here are rewritten.
    ''' </summary>
    Dim WS_EX_COMPOSITED As Integer = &H2000000
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' The flag is ORed onto the styles the base control would use, so its other extended
            ' styles are kept.
            cp.ExStyle = cp.ExStyle Or WS_EX_COMPOSITED
            Return cp
        End Get
    End Property
    Public Property DeviceMode As Integer
        Get
            Return PanelMode
        End Get
        Set(value As Integer)
            ' Storing the value and repainting at once keeps the tile's look in step with its
            ' mode; the click handlers reset another tile just by assigning this.
            PanelMode = value
            ModeReflect()
        End Set
    End Property
    Public Property ConnectionDevice As Integer
        Get
            Return Dev_Connect
        End Get
        Set(value As Integer)
            ' Assigning a state repaints the LED and connection label through ConnectReflect.
            Dev_Connect = value
            ConnectReflect()
        End Set
    End Property

    Public Property MFG_No As String
        Get
            Return DeviceID
        End Get
        Set(value As String)
            Me.Dtb_MFG.Text = value
        End Set
    End Property
    Public Property DeviceName As String
        Get
            Return ManagedName
        End Get
        Set(value As String)
            Me.Dtb_Name.Text = value
            ' Renaming re-measures and repositions the name label, because its width depends on
            ' the text.
            DevNameReflect()
        End Set
    End Property

    ''' <summary>
    ''' The SetPanel and Conn setters write straight to the child controls; ModeReflectA paints the
    ''' tile through them.
    ''' </summary>
    Public Property SetPanelTop As Color
        Get
            Return pnTopBC
        End Get
        Set(value As Color)
            Me.pn_Top.BackColor = value
        End Set
    End Property

    Public Property SetPanelLeft As Image
        Get
            Return pnLeftBG
        End Get
        Set(value As Image)
            Me.pn_Left.BackgroundImage = value
        End Set
    End Property

    Public Property SetPanelRight As Image
        Get
            Return pnRightBG
        End Get
        Set(value As Image)
            Me.Pn_Right.BackgroundImage = value
        End Set
    End Property

    Public Property SetPanelBottom As Image
        Get
            Return pnBottomBG
        End Get
        Set(value As Image)
            Me.Pn_Bottom.BackgroundImage = value
        End Set
    End Property

    Public Property ConnForeColor As Color
        Get
            Return cnFC
        End Get
        Set(value As Color)
            Me.Dtb_Connect.ForeColor = value
        End Set
    End Property

    Public Property ConnBackColor As Color
        Get
            Return cnBC
        End Get
        Set(value As Color)
            Me.Dtb_Connect.BackColor = value
        End Set
    End Property
    Public Property CloseDevSett As String
        Get
            Return ManagedName
        End Get
        Set(value As String)
            ' The assigned value is ignored: setting this property works as a command that runs
            ' CloseSetting.
            CloseSetting()
        End Set
    End Property

    Public WriteOnly Property ClearDevConn As String
        Set(value As String)
            ' Write-only command property: any assignment resets tiles dv_01 to Dev_Item to
            ' ModeDefault.
            ModeClearAll()
        End Set
    End Property

    Private Sub DevicePanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ItemSet must run first so PanelBorder holds real colours before the first repaint.
        Call ItemSet()
        Call ModeReflect()
    End Sub

    Public Sub ItemSet()
        ' PanelBorder is indexed by the mode constants 0–2, which is why the array is declared
        ' with upper bound 2. Load calls this before the first ModeReflect. Until then the entries
        ' are empty colours.
        PanelBorder(ModeDefault) = Color.White
        PanelBorder(ModeEnable) = Color.FromArgb(ALDATIA_DARKBLUE)
        PanelBorder(ModeHover) = Color.FromArgb(91, 113, 145)
    End Sub

    Private Sub DevicePanel_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
        ' Hover effects are suppressed while the settings page (ManagedPanel2) is shown, so tiles
        ' keep their look there.
        If MainForm.PanelManager1.SelectedPanel.Name <> "ManagedPanel2" Then
            ' PanelMode changes only for the length of the repaint and is then restored, so hover
            ' is purely visual and the stored mode stays what clicks set; MouseLeave repaints from
            ' that stored mode.
            Dim PreMode As Integer = PanelMode
            If Me.Name = EnableDevice Then
                ' The enabled tile is painted in its enabled look on hover, since ModeReflect's
                ' hover branch skips that tile.
                PanelMode = ModeEnable
            Else
                PanelMode = ModeHover
            End If
            ModeReflect()
            PanelMode = PreMode
        End If
    End Sub

    Private Sub DevicePanel_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        If MainForm.PanelManager1.SelectedPanel.Name <> "ManagedPanel2" Then
            ModeReflect()
        End If
    End Sub

    Public Sub ModeReflectAll()
        ' Tiles are looked up by the names dv_01, dv_02 and so on up to Dev_Item; the name is
        ' plain concatenation, so the tenth is looked up as dv_010. Each name must exist under
        ' Pn_LLItem, as a missing one yields Nothing and reading its members throws.
        For i As Integer = 1 To Dev_Item
            With CType(MainForm.Pn_LLItem.Controls("dv_0" & i), DevicePanel)
                ' Only the enabled tile's mode is changed; the others are repainted with the mode
                ' they already hold.
                If .Name = EnableDevice Then
                    .PanelMode = ModeEnable
                End If
                .ModeReflect()
            End With
        Next i
    End Sub
    Public Sub ModeClearAll()
        For i As Integer = 1 To Dev_Item
            ' The control's Name is read and then used to look the same control up again before it
            ' is reset.
            Dim DevName As String = MainForm.Pn_LLItem.Controls("dv_0" & i).Name
            With CType(MainForm.Pn_LLItem.Controls(DevName), DevicePanel)
                .PanelMode = ModeDefault
                .ModeReflect()
            End With
        Next i
    End Sub
    ''' <summary>
    ''' Paints this tile from its own DeviceMode through the SetPanel and Conn setters. Unlike
    ''' ModeReflect, it sets the connection label colours whatever the connection state, and
    ''' ModeHover or any other mode leaves the tile as it is.
    ''' </summary>
    Public Sub ModeReflectA(Optional ItemName As String = "")

        If ItemName = "" Then
            ItemName = Me.Name
        End If
        Select Case DeviceMode
            Case ModeDefault
                SetPanelTop = Color.Transparent
                SetPanelLeft = My.Resources.dvbg_lnml
                SetPanelRight = My.Resources.dvbg_rnml
                SetPanelBottom = My.Resources.dvbg_bnml
                ConnForeColor = Color.FromArgb(16, 95, 207)
                ConnBackColor = Color.White
            Case ModeEnable
                SetPanelTop = PanelBorder(ModeEnable)
                SetPanelLeft = My.Resources.dvbg_lact
                SetPanelRight = My.Resources.dvbg_ract
                SetPanelBottom = My.Resources.dvbg_bact
                ConnForeColor = Color.White
                ConnBackColor = Color.FromArgb(16, 95, 207)

            Case Else

        End Select


    End Sub

    ''' <summary>
    ''' Repaints the three edge images and the top border colour from PanelMode, and the connection
    ''' label colours only when Connected; in other states a label keeps whatever colours it had.
    ''' </summary>
    Public Sub ModeReflect()
        Select Case PanelMode
            Case ModeDefault
                Me.pn_Left.BackgroundImage = My.Resources.dvbg_lnml
                Me.Pn_Bottom.BackgroundImage = My.Resources.dvbg_bnml
                Me.Pn_Right.BackgroundImage = My.Resources.dvbg_rnml
                Me.pn_Top.BackColor = Color.Transparent
                If Dev_Connect = Connected Then
                    Me.Dtb_Connect.ForeColor = Color.FromArgb(16, 95, 207)
                    Me.Dtb_Connect.BackColor = Color.White
                End If
            Case ModeEnable
                Me.pn_Left.BackgroundImage = My.Resources.dvbg_lact
                Me.Pn_Bottom.BackgroundImage = My.Resources.dvbg_bact
                Me.Pn_Right.BackgroundImage = My.Resources.dvbg_ract
                Me.pn_Top.BackColor = PanelBorder(ModeEnable)
                If Dev_Connect = Connected Then
                    Me.Dtb_Connect.ForeColor = Color.White
                    Me.Dtb_Connect.BackColor = Color.FromArgb(16, 95, 207)
                End If
            Case ModeHover
                ' The enabled tile never takes the hover look; MouseEnter paints it as enabled
                ' instead.
                If Me.Name <> EnableDevice Then
                    Me.pn_Left.BackgroundImage = My.Resources.dvbg_lsel
                    Me.Pn_Bottom.BackgroundImage = My.Resources.dvbg_bsel
                    Me.Pn_Right.BackgroundImage = My.Resources.dvbg_rsel
                    Me.pn_Top.BackColor = PanelBorder(ModeHover)
                    If Dev_Connect = Connected Then
                        Me.Dtb_Connect.ForeColor = Color.White
                        Me.Dtb_Connect.BackColor = PanelBorder(ModeHover)
                    End If
                End If
        End Select


    End Sub

    Public Sub DevNameReflect()
        ' The bitmap, sized like the LED picture box, only serves as a surface for MeasureString;
        ' a zero-size LED box makes the Bitmap constructor throw, which the catch reports.
        Dim DestImg As New Bitmap(Pb_LED.Width, Pb_LED.Height)
        Dim FontsMes As SizeF
        Dim LengthW As Integer
        Dim DType As Graphics
        Try
            DType = Graphics.FromImage(DestImg)
            With Me
                LengthW = .Width
                With Me.Dtb_Name
                    FontsMes = DType.MeasureString(.Text, .Font)
                    ' The measured width is set first, but both branches below overwrite it to
                    ' fill the tile up to a 10-pixel right margin.
                    .Width = CInt(FontsMes.Width)
                End With
                DType.Dispose()
                ' Above 300 pixels wide the name sits at 35.5% of the width; a 400-pixel tile puts
                ' it at x = 142 and makes it 400 - 142 - 10 = 248 pixels wide. Narrower tiles use
                ' the fixed stacked position (28, 57).
                If LengthW > 300 Then
                    Me.Dtb_Name.Location = New Point(CInt(LengthW * 0.355), 45)
                    Me.Dtb_Name.Width = Me.Width - Me.Dtb_Name.Left - 10
                Else
                    Me.Dtb_Name.Location = New Point(28, 57)
                    Me.Dtb_Name.Width = Me.Width - Me.Dtb_Name.Left - 10
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
        End Try

    End Sub

    Public Sub ConnectReflect()
        Try
            ' Connected and standby both show the LED and label, with different LED images;
            ' NotConnect and any other value hide them.
            If Dev_Connect = Connected Then
                Me.Pb_LED.Image = My.Resources.cnn_Enable
                Me.Pb_LED.Visible = True
                Me.Dtb_Connect.Visible = True
            ElseIf Dev_Connect = ConnectStandby Then
                Me.Pb_LED.Image = My.Resources.cnn_Disable
                Me.Pb_LED.Visible = True
                Me.Dtb_Connect.Visible = True
            Else
                Me.Pb_LED.Visible = False
                Me.Dtb_Connect.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Lays out the tile for its new width: the top and bottom strips span the width less 36
    ''' pixels, the right strip sits 10 pixels from the right edge, and the labels switch between a
    ''' wide one-row layout and a narrow stacked one.
    ''' </summary>
    Private Sub DevicePanel_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim DestImg As New Bitmap(Pb_LED.Width, Pb_LED.Height)
        Dim FontsMes As SizeF
        Dim LengthW As Integer
        Dim DType As Graphics
        DType = Graphics.FromImage(DestImg)
        With Me
            LengthW = .Width
            ' Only Connected shows the LED and label here, so a resize hides a standby tile's LED
            ' and label that ConnectReflect had shown.
            If Me.ConnectionDevice = Connected Then
                Me.Dtb_Connect.Visible = True
                Me.Pb_LED.Visible = True
            Else
                Me.Dtb_Connect.Visible = False
                Me.Pb_LED.Visible = False
            End If

            With Me.Dtb_Name
                FontsMes = DType.MeasureString(.Text, .Font)
                .Width = CInt(FontsMes.Width)
            End With
            DType.Dispose()
            ' For a 400-pixel tile: strips 364 wide, right strip at 390, number and MFG labels at
            ' x = 43, name caption at 140, name at 142, menu icon at 336. The wide branch keeps
            ' the measured name width, while the narrow one stretches the name to the right
            ' margin.
            If LengthW > 300 Then
                Me.pn_Top.Width = LengthW - 26 - 10
                Me.Pn_Bottom.Width = LengthW - 26 - 10
                Me.Pn_Right.Left = LengthW - 10
                Me.Dtb_DevNo.Location = New Point(CInt(LengthW * 0.1075), 16)
                Me.Dtb_MFG.Location = New Point(CInt(LengthW * 0.1075), 45)
                Me.Dtb_DevName.Location = New Point(CInt(LengthW * 0.35), 16)
                Me.Dtb_Name.Location = New Point(CInt(LengthW * 0.355), 45)
                Me.Pb_DevMenu.Left = LengthW - 64
            Else
                Me.pn_Top.Width = LengthW - 26 - 10
                Me.Pn_Bottom.Width = LengthW - 26 - 10
                Me.Pn_Right.Left = LengthW - 10
                Me.Dtb_DevNo.Location = New Point(22, 3)
                Me.Dtb_MFG.Location = New Point(28, 20)
                Me.Dtb_DevName.Location = New Point(22, 40)
                Me.Dtb_Name.Location = New Point(28, 57)
                Me.Dtb_Name.Width = Me.Width - Me.Dtb_Name.Left - 10
                Me.Pb_DevMenu.Left = LengthW - 50
            End If
        End With

    End Sub
    ''' <summary>
    ''' Closes the settings page when this tile is the open one, using CheckConfig to decide whether
    ''' to save. RESULT_OK while connected asks the user to confirm: No keeps the page open with a
    ''' hint about the send button, and any other answer closes without writing. RESULT_OK offline
    ''' and RESULT_LOCAL stamp the device's date, write the config and device files and refresh the
    ''' snapshot. Other results close without writing.
    ''' </summary>
    Private Sub CloseSetting()
        Dim ItemNo As Integer
        Try
            DevNameProcess = True
            ' Tiles other than the one whose settings are open do nothing.
            If Me.Name = OpenSetting Then
                Dim SetResult As Integer = CheckConfig()
                ItemNo = Array.IndexOf(Dev_Info, OpenDevMFG)
                If SetResult = RESULT_OK Then
                    If ConnectedEnable Then
                        Dim CurP As Point = Cursor.Position
                        Dim SetRes As Integer = MainForm.OkNoFormOpen(CurP, "設定が変更されています。" & Chr(13) + Chr(10) &
                                                                      "設定画面を閉じますか？" & Chr(13) + Chr(10) &
                                                                      "現在の変更は破棄されます。")
                        If SetRes <> DialogResult.No Then

                        Else
                            MainForm.AttFormOpen(360, 200, "変更を有効にする場合" & Chr(13) + Chr(10) &
                            "送信ボタンをクリックしてください。", True)
                            Exit Sub
                        End If
                    Else
                        Dev_Info(ItemNo).dv_date = Now.ToString("yyyy/MM/dd HH:mm:ss")
                        If WriteConfig() = -1 Then
                            ' A write failure jumps to the catch before the page switch below, so
                            ' the settings page stays open and ErrorWindow shows the message.
                            Throw New Exception("FileWriteErr")
                        End If
                        If WriteDevices() = -1 Then
                            Throw New Exception("FileWriteErr")
                        End If
                        ' Dev_Cfg_org is refreshed only once the files are written, so a failed
                        ' write is still seen as a change at the next close.
                        Dev_Cfg_org = DeepClone(Of DEVICE_CONFIG)(Dev_Cfg)
                    End If
                ElseIf SetResult = RESULT_LOCAL Then
                    Dev_Info(ItemNo).dv_date = Now.ToString("yyyy/MM/dd HH:mm:ss")
                    If WriteConfig() = -1 Then
                        Throw New Exception("FileWriteErr")
                    End If
                    If WriteDevices() = -1 Then
                        Throw New Exception("FileWriteErr")
                    End If
                    Dev_Cfg_org = DeepClone(Of DEVICE_CONFIG)(Dev_Cfg)
                End If
                ' Plays the gear's closing animation, which runs to completion inside this call
                ' because ImageRotate awaits nothing before its loops end.
                ImageRotate(False).GetAwaiter()
                MainForm.PanelManager1.SelectedPanel = MainForm.ManagedPanel1
            End If
        Catch ex As Exception
            MainForm.ErrorWindow(ex.Message)
        End Try
    End Sub

    Public Sub DvCfgImg_Open()
        ' Shows the gear in its opened position, turned 180 degrees, without the animation
        ' ImageRotate plays.
        Dim SetImg As New Bitmap(My.Resources.img_Gear_r)
        SetImg.RotateFlip(RotateFlipType.Rotate180FlipNone)
        Pb_DevMenu.BackgroundImage = My.Resources.img_Gear_l
        Pb_DevMenu.Image = SetImg
    End Sub

    Private Sub DevicePanel_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Try
            ' While the settings page is shown, clicks on any tile other than the open one are
            ' ignored.
            If Me.Name IsNot OpenSetting And MainForm.PanelManager1.SelectedPanel.Name = "ManagedPanel2" Then
                Exit Sub
            End If
            ' On the list page a click selects this device and loads its memory data into the
            ' grid; on any other page it only moves the enabled highlight.
            If MainForm.PanelManager1.SelectedPanel.Name = "ManagedPanel1" Then

                Dim RC As Integer = ReadConfig(Dtb_MFG.Text)
                ' An unregistered device stops here, before the selection changes.
                If RC = RESULT_NOT_FILE Then
                    MainForm.AttFormOpen(450, 200, "未登録のモニタです。" & Chr(13) + Chr(10) & "モニタを待機状態にして接続し直してください。", True)
                    Exit Sub
                End If

                ' The previously enabled tile is reset through its DeviceMode setter, which
                ' repaints it.
                If EnableDevice IsNot Nothing Then
                    CType(MainForm.Pn_LLItem.Controls(EnableDevice), DevicePanel).DeviceMode = ModeDefault
                    ModeReflectA(EnableDevice)
                End If
                ' Clicking a tile other than the enabled one always reloads data; clicking the
                ' enabled tile again reloads only when DataGridView2 is hidden.
                If EnableDevice IsNot sender.name Then

                    DGVMode = 1
                    ' The branches below treat RESULT_NOT_FILE as a missing file, -1 as a read
                    ' error and any other result as loaded data.
                    RC = ReadMemoryData(Dtb_MFG.Text)
                    If RC = RESULT_NOT_FILE Then
                        MainForm.AttFormOpen(400, 200, "データメモリファイルが有りません。", True)
                        DataTable1.Clear()
                        EnableDevice = Me.Name
                        OpenDevMFG = Dtb_MFG.Text
                        PanelMode = ModeEnable
                        With MainForm
                            ' The manager is hidden while its page is switched away and back, so
                            ' the intermediate page is never displayed; the export buttons are
                            ' then hidden because there is no data.
                            .PanelManager1.Visible = False
                            .Pm2_tb_DvName.Text = Dtb_Name.Text
                            .PanelManager1.SelectedPanel = MainForm.ManagedPanel3
                            .PanelManager1.SelectedPanel = MainForm.ManagedPanel1
                            .PanelManager1.Visible = True
                            Call BtnVChange(False)
                            ModeReflectA(EnableDevice)
                            Exit Sub
                        End With
                    ElseIf RC = -1 Then
                        EnableDevice = Me.Name
                        OpenDevMFG = Dtb_MFG.Text
                        PanelMode = ModeEnable
                        With MainForm
                            .PanelManager1.Visible = False
                            .Pm2_tb_DvName.Text = Dtb_Name.Text
                            .PanelManager1.SelectedPanel = .ManagedPanel2
                            .PanelManager1.SelectedPanel = .ManagedPanel1
                            .PanelManager1.Visible = True
                            Call BtnVChange(False)
                            ModeReflectA(EnableDevice)
                        End With
                        ' The read error is raised only after the tile is marked enabled and the
                        ' view is reset, so the selection still moves; the catch shows
                        ' FileReadErr.
                        Throw New Exception("FileReadErr")
                    Else
                        EnableDevice = Me.Name
                        OpenDevMFG = Dtb_MFG.Text
                        PanelMode = ModeEnable
                        ' The alert and error flags are switched on before the toggle and filter
                        ' refresh run.
                        DGV_Alert = True
                        DGV_Error = True
                        With MainForm
                            .DGV2_Tgl_Change()
                            .RefreshFilter("RA")
                            .Pm1_tb_DvName.Text = Dtb_Name.Text
                        End With
                        Call BtnVChange(True)
                        ModeReflectA(EnableDevice)
                    End If
                    MainForm.Pm1_tb_DvName.Focus()
                Else
                    If MainForm.DataGridView2.Visible = False Then

                        DGVMode = 1
                        RC = ReadMemoryData(Dtb_MFG.Text)
                        If RC = RESULT_NOT_FILE Then
                            MainForm.AttFormOpen(300, 200, "データメモリファイルが" & Chr(13) + Chr(10) & "有りません。", True)
                            EnableDevice = Me.Name
                            OpenDevMFG = Dtb_MFG.Text
                            PanelMode = ModeEnable
                            With MainForm
                                .PanelManager1.Visible = False
                                .Pm2_tb_DvName.Text = Dtb_Name.Text
                                .PanelManager1.SelectedPanel = .ManagedPanel2
                                .PanelManager1.SelectedPanel = .ManagedPanel1
                                .PanelManager1.Visible = True
                                Call BtnVChange(False)
                                ModeReflectA(EnableDevice)
                            End With
                            Exit Sub
                        ElseIf RC = -1 Then
                            Throw New Exception("FileReadErr")
                        Else
                            EnableDevice = Me.Name
                            OpenDevMFG = Dtb_MFG.Text
                            PanelMode = ModeEnable
                            DGV_Alert = True
                            DGV_Error = True

                            With MainForm
                                .DGV2_Tgl_Change()
                                .RefreshFilter("RA")
                                .Pm1_tb_DvName.Text = Dtb_Name.Text
                            End With
                            Call BtnVChange(True)
                            ModeReflectA(EnableDevice)
                        End If
                    Else
                        ' The grid already shows this device's data, so only the highlight is
                        ' refreshed.
                        EnableDevice = Me.Name
                        OpenDevMFG = Dtb_MFG.Text
                        PanelMode = ModeEnable
                        ModeReflectA(EnableDevice)
                    End If
                    MainForm.Pm1_tb_DvName.Focus()
                End If

            Else
                ' Off the list page, and on the settings page for the open tile, the highlight
                ' moves without reading any files.
                If EnableDevice IsNot Nothing Then
                    CType(MainForm.Pn_LLItem.Controls(EnableDevice), DevicePanel).DeviceMode = ModeDefault
                    ModeReflectA(EnableDevice)
                End If
                EnableDevice = Me.Name
                PanelMode = ModeEnable
                ModeReflectA(EnableDevice)

            End If
            ' Resizes the grid on every path that reaches this point; the early exits above skip
            ' it.
            MainForm.DGSizeSet()
        Catch ex As Exception
            ' Every exception, whatever its cause, is reported as FileReadErr.
            MainForm.ErrorWindow("FileReadErr")
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the print and export buttons together; the export icon is the xlsx one for
    ''' EXP_XLSX and the csv one otherwise.
    ''' </summary>
    Private Sub BtnVChange(vc As Boolean)
        With MainForm
            .Pm1_pb_Print_btn.Visible = vc
            .Pm1_pb_CSV_btn.Visible = vc
            If vc = True Then
                .Pm1_pb_Print_btn.Image = My.Resources.btn_Print
                If AldatiaFSSystem.ExportType = EXP_XLSX Then
                    .Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx
                Else
                    .Pm1_pb_CSV_btn.Image = My.Resources.btn_csv
                End If
            End If
        End With
    End Sub

    Private Sub WaitFormInit(Msg As String)
        Dim FrmMain As Form = MainForm
        ' Centres the wait form on the main form; for a main form at Left 100 and 800 wide, with a
        ' 300-wide wait form, lt = 100 + 400 - 150 = 350.
        Dim lt As Integer = CInt(FrmMain.Left + FrmMain.Width / 2 - WaitForm.Width / 2)
        Dim tp As Integer = CInt(FrmMain.Top + FrmMain.Height / 2 - WaitForm.Height / 2)
        With WaitForm
            .Message = Msg
            .Location = New Point(lt, tp)
            ' A manual start position is needed, or Show would ignore the computed Location.
            .StartPosition = FormStartPosition.Manual
            .Show()
            ' Refresh paints the message at once, before the caller starts work that may hold the
            ' UI thread.
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Binds the five tanks' mode and cal combos and selects each one from Dev_Cfg.TankCfg(0) to
    ''' TankCfg(4). Each mMode and cMode is used as a row index into its table, so an out-of-range
    ''' value throws; the catch shows the error and leaves the remaining combos unset.
    ''' </summary>
    Public Sub TankParamSet()
        Try

            With MainForm
                .Pm2_cmb_T1mode.DataSource = DT_MMode
                .Pm2_cmb_T1mode.DisplayMember = "Name"
                .Pm2_cmb_T1mode.ValueMember = "Index"
                .Pm2_cmb_T1mode.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T1mode.SelectedIndex = Dev_Cfg.TankCfg(0).mMode

                .Pm2_cmb_T2mode.DataSource = DT_MMode
                .Pm2_cmb_T2mode.DisplayMember = "Name"
                .Pm2_cmb_T2mode.ValueMember = "Index"
                .Pm2_cmb_T2mode.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T2mode.SelectedIndex = Dev_Cfg.TankCfg(1).mMode

                .Pm2_cmb_T3mode.DataSource = DT_MMode
                .Pm2_cmb_T3mode.DisplayMember = "Name"
                .Pm2_cmb_T3mode.ValueMember = "Index"
                .Pm2_cmb_T3mode.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T3mode.SelectedIndex = Dev_Cfg.TankCfg(2).mMode

                .Pm2_cmb_T4mode.DataSource = DT_MMode
                .Pm2_cmb_T4mode.DisplayMember = "Name"
                .Pm2_cmb_T4mode.ValueMember = "Index"
                .Pm2_cmb_T4mode.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T4mode.SelectedIndex = Dev_Cfg.TankCfg(3).mMode

                .Pm2_cmb_T5mode.DataSource = DT_MMode
                .Pm2_cmb_T5mode.DisplayMember = "Name"
                .Pm2_cmb_T5mode.ValueMember = "Index"
                .Pm2_cmb_T5mode.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T5mode.SelectedIndex = Dev_Cfg.TankCfg(4).mMode

                .Pm2_cmb_T1cal.DataSource = DT_CMode
                .Pm2_cmb_T1cal.DisplayMember = "Name"
                .Pm2_cmb_T1cal.ValueMember = "Index"
                .Pm2_cmb_T1cal.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T1cal.SelectedIndex = Dev_Cfg.TankCfg(0).cMode

                .Pm2_cmb_T2cal.DataSource = DT_CMode
                .Pm2_cmb_T2cal.DisplayMember = "Name"
                .Pm2_cmb_T2cal.ValueMember = "Index"
                .Pm2_cmb_T2cal.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T2cal.SelectedIndex = Dev_Cfg.TankCfg(1).cMode

                .Pm2_cmb_T3cal.DataSource = DT_CMode
                .Pm2_cmb_T3cal.DisplayMember = "Name"
                .Pm2_cmb_T3cal.ValueMember = "Index"
                .Pm2_cmb_T3cal.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T3cal.SelectedIndex = Dev_Cfg.TankCfg(2).cMode

                .Pm2_cmb_T4cal.DataSource = DT_CMode
                .Pm2_cmb_T4cal.DisplayMember = "Name"
                .Pm2_cmb_T4cal.ValueMember = "Index"
                .Pm2_cmb_T4cal.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T4cal.SelectedIndex = Dev_Cfg.TankCfg(3).cMode

                .Pm2_cmb_T5cal.DataSource = DT_CMode
                .Pm2_cmb_T5cal.DisplayMember = "Name"
                .Pm2_cmb_T5cal.ValueMember = "Index"
                .Pm2_cmb_T5cal.DropDownStyle = ComboBoxStyle.DropDownList
                .Pm2_cmb_T5cal.SelectedIndex = Dev_Cfg.TankCfg(4).cMode
            End With
        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On the list page this opens the device's settings page; on the settings page it closes it
    ''' with the same save rules as CloseSetting. DevNameProcess stays True throughout and is
    ''' cleared in Finally.
    ''' </summary>
    Private Async Sub Pb_DevMenu_MouseDown(sender As Object, e As MouseEventArgs) Handles Pb_DevMenu.MouseDown
        Dim MFG_No As String
        Dim ItemNo As Integer = 0
        Try
            If MainForm.PanelManager1.SelectedPanel.Name = "ManagedPanel1" Then
                DevNameProcess = True
                ' The opening animation runs synchronously before any data is fetched.
                Call ImageRotate(True)
                MFG_No = Dtb_MFG.Text
                OpenDevMFG = MFG_No
                ' ItemNo locates this device's entry in Dev_Info and is reused below for its port,
                ' tank count and date.
                ItemNo = Array.IndexOf(Dev_Info, OpenDevMFG)
                ' Settings are fetched from the device only when a connection is active and the
                ' device has a port; otherwise they come from the saved config file.
                If ConnectedEnable And Dev_Info(ItemNo).dv_port <> "" Then
                    MonitorStatus = "通信中・・・"
                    MainForm.ShadeInit()
                    MainFormShade.Show()
                    Call WaitFormInit("モニタから設定を取得中です。" & Chr(13) + Chr(10) & "しばらくお待ちください。")
                    Invoke(Sub()
                               MainForm.ConnectView(True)
                           End Sub)
                    ' ThreadEnable is the handshake with the fetch: the background task spins
                    ' until other code sets it False, while the Await keeps the UI thread
                    ' responsive. It is set True before Task.Run so a leftover False cannot end
                    ' the loop at once.
                    ThreadEnable = True
                    Await Task.Run(Sub()
                                       MainForm.GetDevParm_set(MFG_No)
                                       Do
                                       Loop While ThreadEnable = True
                                   End Sub)
                    MainFormShade.Close()

                    WaitForm.Close()
                    ' Any result other than OK counts as a lost connection: the gear closes, the
                    ' tile and main form are marked disconnected, CheckMonData runs off the UI
                    ' thread and the device list is rebuilt.
                    If GetDevParm_set_parm <> "OK" Then
                        MainForm.ErrorWindow(GetDevParm_set_parm)
                        ImageRotate(False).GetAwaiter()
                        ConnectedEnable = False
                        Dev_Connect = NotConnect
                        ConnectReflect()

                        MainForm.ConnectionView()
                        MainForm.ConnectView(False)
                        PanelMode = ModeDefault
                        ModeReflectA(EnableDevice)
                        '接続が切断されたデバイスを確認
                        Await Task.Run(Sub() CheckMonData())
                        MainForm.ResetDeviceList()
                        Exit Sub
                    End If

                    CmbDataTableSet()
                    Call MainForm.CBoxInit()
                    MainForm.ConnectView(False)
                Else
                    If ReadConfig(MFG_No) = RESULT_NOT_FILE Then
                        MainForm.AttFormOpen(300, 200, "未登録のモニタです。" & Chr(13) + Chr(10) & "設定を登録してください。", True)
                        ImageRotate(False).GetAwaiter()
                        Exit Sub
                    End If
                    CmbDataTableSet()
                    Call MainForm.CBoxInit()
                End If
                MainForm.Pm2_tb_DvName.Text = Dtb_Name.Text
                ' TankVCount is taken from the device entry located above.
                TankVCount = Dev_Info(ItemNo).dv_tankc
                If ConnectedEnable And Dev_Info(ItemNo).dv_port <> "" Then
                    SpanCopyInit(True)
                Else
                    SpanCopyInit(False)
                End If
                MainForm.DeviceEnableSet()
                MainForm.PanelManager1.SelectedPanel = MainForm.ManagedPanel2
                OpenSetting = Me.Name
                If Not IsNothing(EnableDevice) Then
                    CType(MainForm.Pn_LLItem.Controls(EnableDevice), DevicePanel).DeviceMode = ModeDefault
                    ModeReflectA(EnableDevice)
                End If
                ' The snapshot of the configuration is taken as the page opens; the close path
                ' refreshes it after a successful write.
                Dev_Cfg_org = DeepClone(Of DEVICE_CONFIG)(Dev_Cfg)

                EnableDevice = Me.Name
                PanelMode = ModeEnable
                ModeReflectA(EnableDevice)
                MainForm.Pm2_tb_DvName.Focus()
            Else
                DevNameProcess = True
                If Me.Name = OpenSetting Then
                    Dim SetResult As Integer = CheckConfig()
                    ItemNo = Array.IndexOf(Dev_Info, OpenDevMFG)
                    If SetResult = RESULT_OK Then
                        If ConnectedEnable Then
                            Dim CurP As Point = Cursor.Position
                            Dim SetRes As Integer = MainForm.OkNoFormOpen(CurP, "設定が変更されています。" & Chr(13) + Chr(10) &
                                                                          "設定画面を閉じますか？" & Chr(13) + Chr(10) &
                                                                          "現在の変更は破棄されます。")
                            If SetRes <> DialogResult.No Then

                            Else
                                MainForm.AttFormOpen(360, 200, "変更を有効にする場合" & Chr(13) + Chr(10) &
                                "送信ボタンをクリックしてください。", True)
                                ' Exit Try skips the save and the page switch, and Finally then
                                ' clears DevNameProcess.
                                Exit Try
                            End If
                        Else
                            ' This path also stamps Dev_Cfg.LastUpdate and stores dv_date as Now
                            ' directly, where CloseSetting stores a formatted string.
                            Dev_Cfg.LastUpdate = Now
                            Dev_Info(ItemNo).dv_date = Now
                            If WriteConfig() = -1 Then
                                Throw New Exception("FileWriteErr")
                            End If
                            If WriteDevices() = -1 Then
                                Throw New Exception("FileWriteErr")
                            End If
                            Dev_Cfg_org = DeepClone(Of DEVICE_CONFIG)(Dev_Cfg)
                        End If
                    ElseIf SetResult = RESULT_LOCAL Then
                        Dev_Cfg.LastUpdate = Now
                        Dev_Info(ItemNo).dv_date = Now
                        If WriteConfig() = -1 Then
                            Throw New Exception("FileWriteErr")
                        End If
                        If WriteDevices() = -1 Then
                            Throw New Exception("FileWriteErr")
                        End If
                        Dev_Cfg_org = DeepClone(Of DEVICE_CONFIG)(Dev_Cfg)
                    End If
                    ImageRotate(False).GetAwaiter()
                    MainForm.PanelManager1.SelectedPanel = MainForm.ManagedPanel1
                End If
            End If

        Catch ex As Exception
            MainForm.ErrorWindow(ex.Message)
        Finally
            DevNameProcess = False
        End Try
    End Sub

    ''' <summary>
    ''' Plays the gear icon's open or close animation in 23 frames (steps of 8 from 4 to 180) while
    ''' sliding a return button image into or out of MainForm.Pb_Ret. Each frame is composited into
    ''' a 44 x 60 bitmap in this order: right shade, button base at ImgPosition, left shade, button
    ''' front.
    ''' </summary>
    Public Async Function ImageRotate(OpenRotate As Boolean) As Task
        Dim IcoImg As New Bitmap(My.Resources.img_Gear_l)
        Dim DesImg As New Bitmap(44, 60)
        Dim DesGraphic As Graphics = Graphics.FromImage(DesImg)
        Dim ImgBase As Image = My.Resources.btn_Ret_border
        Dim ImgFront As Image = My.Resources.btn_Ret_front
        Dim ImgShade As Image = My.Resources.ret_shade
        Dim ImgShadeR As Image = My.Resources.ret_shade_r
        Dim rModulus As Integer
        Dim ImgPosition As Integer
        If OpenRotate = True Then
            DesGraphic.Clear(Color.Transparent)
            MainForm.Pb_Ret.Image = DesImg
            MainForm.Pb_Ret.Visible = True

            For i As Integer = 4 To 180 Step 8
                Dim RotImg As Bitmap = Rotate(IcoImg, i, Color.Transparent)
                Pb_DevMenu.Image = RotImg
                Pb_DevMenu.BackgroundImage = My.Resources.img_Gear_r

                Pb_DevMenu.Refresh()
                ' rModulus is the frame number, 0 to 22. Opening starts the button at x = -45 and
                ' moves it 3 pixels for frames 1-9 (to -18), 2 for frames 10-15 (to -6) and 1 for
                ' frames 16-21 (to 0), so it eases into place; frame 22 pins it at 0.
                rModulus = ((i - 4) / 8)
                If rModulus = 0 Then
                    ImgPosition = -45
                ElseIf rModulus <= 9 Then
                    ImgPosition += 3
                ElseIf rModulus < 16 Then
                    ImgPosition += 2
                ElseIf rModulus < 22 Then
                    ImgPosition += 1
                Else
                    ImgPosition = 0
                End If
                DesGraphic.DrawImage(ImgShadeR, 24, 0, 20, 60)
                DesGraphic.DrawImage(ImgBase, ImgPosition, 0, 44, 60)
                DesGraphic.DrawImage(ImgShade, 0, 0, 24, 60)
                DesGraphic.DrawImage(ImgFront, ImgPosition, 0, 44, 60)
                MainForm.Pb_Ret.Image = DesImg
                ' Each frame pauses 1 ms on the calling thread; Pb_DevMenu.Refresh forces each
                ' gear frame to paint before the next.
                Thread.Sleep(1)
            Next
            ' After opening, the composite is replaced by the static return button image.
            MainForm.Pb_Ret.Image = My.Resources.btn_Ret
            DesGraphic.Dispose()
        Else
            For i As Integer = 4 To 180 Step 8
                ' Closing turns the gear back from 176 degrees to 0.
                Dim RotImg As Bitmap = Rotate(IcoImg, 180 - i, Color.Transparent)
                Pb_DevMenu.Image = RotImg
                Pb_DevMenu.BackgroundImage = My.Resources.img_Gear_r

                Pb_DevMenu.Refresh()
                rModulus = ((i - 4) / 8)
                If rModulus = 0 Then
                    ImgPosition = 0
                Else
                    ' The button slides left 2 pixels per frame from 0 and ends at -44 on frame
                    ' 22, its full 44-pixel width, so it leaves the frame.
                    ImgPosition -= 2
                End If
                DesGraphic.DrawImage(ImgShadeR, 24, 0, 20, 60)
                DesGraphic.DrawImage(ImgBase, ImgPosition, 0, 44, 60)
                DesGraphic.DrawImage(ImgShade, 0, 0, 24, 60)
                DesGraphic.DrawImage(ImgFront, ImgPosition, 0, 44, 60)
                MainForm.Pb_Ret.Image = DesImg
                Thread.Sleep(1)
            Next
            DesGraphic.Dispose()
        End If
        Await Task.WhenAny()
    End Function
End Class
