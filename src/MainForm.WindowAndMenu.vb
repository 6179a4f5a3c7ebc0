' Runs the borderless main window's own caption behaviour (close, emulated maximize and restore,
' minimize, drag, double-click reset) and its menu commands for export, print, settings, folders
' and help, plus the tank filter on DataGridView2. Window geometry is shared through WindowMode,
' WindowModeRst and zenneria.AldatiaFSSystem.LastLocation and LastWindowSize: the maximize and
' drag handlers record the normal bounds, and restore, return from minimize and MainClose read
' them back, with MainClose also writing them to file. Maximize is emulated by sizing the form to
' the screen's working area plus 16 px in width and 8 px in height, shifted 8 px left. The tank
' check boxes feed RefreshFilter, which rebuilds a DataView RowFilter for the grid; the export and
' print menu items select every grid row before they act.
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Each tank's mode and cal combo gets its own Copy of DT_MMode or DT_CMode. Controls bound to
    ''' the same table share one CurrencyManager through the form's BindingContext, so without the
    ''' copies, picking a value in one tank's combo would move the other tanks' combos too.
    ''' DisplayMember shows the "Name" column, and SelectedValue returns the "Index" column.
    ''' DropDownList allows only listed entries.
    ''' </summary>
    Public Sub CBoxInit()
        Pm2_cmb_T1mode.DataSource = zenneria.DT_MMode.Copy
        Pm2_cmb_T1mode.DisplayMember = "Name"
        Pm2_cmb_T1mode.ValueMember = "Index"
        Pm2_cmb_T1mode.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T1cal.DataSource = zenneria.DT_CMode.Copy
        Pm2_cmb_T1cal.DisplayMember = "Name"
        Pm2_cmb_T1cal.ValueMember = "Index"
        Pm2_cmb_T1cal.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T2mode.DataSource = zenneria.DT_MMode.Copy
        Pm2_cmb_T2mode.DisplayMember = "Name"
        Pm2_cmb_T2mode.ValueMember = "Index"
        Pm2_cmb_T2mode.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T2cal.DataSource = zenneria.DT_CMode.Copy
        Pm2_cmb_T2cal.DisplayMember = "Name"
        Pm2_cmb_T2cal.ValueMember = "Index"
        Pm2_cmb_T2cal.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T3mode.DataSource = zenneria.DT_MMode.Copy
        Pm2_cmb_T3mode.DisplayMember = "Name"
        Pm2_cmb_T3mode.ValueMember = "Index"
        Pm2_cmb_T3mode.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T3cal.DataSource = zenneria.DT_CMode.Copy
        Pm2_cmb_T3cal.DisplayMember = "Name"
        Pm2_cmb_T3cal.ValueMember = "Index"
        Pm2_cmb_T3cal.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T4mode.DataSource = zenneria.DT_MMode.Copy
        Pm2_cmb_T4mode.DisplayMember = "Name"
        Pm2_cmb_T4mode.ValueMember = "Index"
        Pm2_cmb_T4mode.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T4cal.DataSource = zenneria.DT_CMode.Copy
        Pm2_cmb_T4cal.DisplayMember = "Name"
        Pm2_cmb_T4cal.ValueMember = "Index"
        Pm2_cmb_T4cal.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T5mode.DataSource = zenneria.DT_MMode.Copy
        Pm2_cmb_T5mode.DisplayMember = "Name"
        Pm2_cmb_T5mode.ValueMember = "Index"
        Pm2_cmb_T5mode.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_T5cal.DataSource = zenneria.DT_CMode.Copy
        Pm2_cmb_T5cal.DisplayMember = "Name"
        Pm2_cmb_T5cal.ValueMember = "Index"
        Pm2_cmb_T5cal.DropDownStyle = ComboBoxStyle.DropDownList

        ' These four combos each bind a different table, so they need no copy to keep their
        ' selections independent.
        Pm2_cmb_Obz.DataSource = zenneria.DT_OBz
        Pm2_cmb_Obz.DisplayMember = "Name"
        Pm2_cmb_Obz.ValueMember = "Index"
        Pm2_cmb_Obz.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_Obl.DataSource = zenneria.DT_OBl
        Pm2_cmb_Obl.DisplayMember = "Name"
        Pm2_cmb_Obl.ValueMember = "Index"
        Pm2_cmb_Obl.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_Oapoff.DataSource = zenneria.DT_OAPOff
        Pm2_cmb_Oapoff.DisplayMember = "Name"
        Pm2_cmb_Oapoff.ValueMember = "Index"
        Pm2_cmb_Oapoff.DropDownStyle = ComboBoxStyle.DropDownList

        Pm2_cmb_Otank.DataSource = zenneria.DT_OTank
        Pm2_cmb_Otank.DisplayMember = "Name"
        Pm2_cmb_Otank.ValueMember = "Index"
        Pm2_cmb_Otank.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub
    ''------------------------------------------------------------------------''
    ''　×ボタンクリック時                                                     ''
    ''------------------------------------------------------------------------''
    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click

        ' The close button and the Exit menu item both go through MainClose, so the check for
        ' unsent settings and the saving to file happen on either path.
        MainClose()

    End Sub
    ''------------------------------------------------------------------------''
    ''　終了処理                                                             ''
    '' 　(FormClose処理)                                                     ''
    ''------------------------------------------------------------------------''
    Sub MainClose()

        ' The discard question is asked only while a device is connected, the panel at index 1 is
        ' shown, and the open device has a port.
        Try

            If zenneria.ConnectedEnable And PanelManager1.SelectedIndex = 1 Then
                ' The open device's entry is found in Dev_Info with IndexOf, which uses equality.
                ' A result of -1 makes the next line throw, so the Catch skips all saving, and the
                ' form still closes.
                Dim dev_Index As Integer = Array.IndexOf(zenneria.Dev_Info, zenneria.OpenDevMFG)
                If zenneria.Dev_Info(dev_Index).dv_port <> "" Then
                    '設定画面変更確認
                    If ParamModifiCheck() Then
                        Dim MainFormPosition As Point
                        ' Centres the question on the form. The offsets are half of 360x200. For
                        ' example, Left 100 and Width 1000 give X = 100 + 500 - 180 = 420.
                        MainFormPosition.X = Me.Left + (Me.Width / 2) - 180
                        MainFormPosition.Y = Me.Top + (Me.Height / 2) - 100
                        If OkNoFormOpen(MainFormPosition, "設定が変更されています。" & vbCrLf & "設定画面を閉じますか？" & vbCrLf & "現在の変更は破棄されます。") = DialogResult.No Then
                            AttFormOpen(360, 200, "変更を有効にする場合" & vbCrLf & "送信ボタンをクリックしてください。", True)
                            ' Answering No leaves the form open with the edited settings intact,
                            ' after a note telling the user to press send.
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' The display name is always saved. Position and size are saved only in normal mode,
            ' so closing while maximized or minimized keeps the last normal bounds already
            ' recorded by the maximize or drag handlers.
            Dim currentScr As Screen = Screen.FromControl(Me)
            zenneria.AldatiaFSSystem.LastDisplay = currentScr.DeviceName
            If WindowMode = WINDOW_NORMAL Then
                zenneria.AldatiaFSSystem.LastLocation = Me.DesktopLocation
                zenneria.AldatiaFSSystem.LastWindowSize = New Size(Me.DesktopBounds.Width, Me.DesktopBounds.Height)
            End If

            ' System and device files are always written. The config file is written only when a
            ' device config with a non-empty MFGNo is loaded.
            ZenneriaFiles.WriteSystem()

            ZenneriaFiles.WriteDevices()

            If zenneria.Dev_Cfg.MFGNo <> "" Then
                ZenneriaFiles.WriteConfig()
            End If

        Catch ex As Exception
            ' Any exception from the check or from the writes is dropped here, so Me.Close below
            ' still runs.
            Exit Try

        End Try

        Me.Close()
    End Sub

    ''------------------------------------------------------------------------''
    ''　最大ボタンクリック時　 ①                                              ''
    ''------------------------------------------------------------------------''
    Private Sub Btn_Max_Click(sender As Object, e As EventArgs) Handles Btn_Max.Click
        ' Toggles between the emulated maximize and the saved normal bounds. WindowMode, not the
        ' form's WindowState, tracks which one is active.
        Dim PrimaryScr As Screen = Screen.PrimaryScreen
        Dim currentScr As Screen = Screen.FromControl(Me)
        Dim ScrSize As Size = currentScr.WorkingArea.Size

        Dim LocationX As Integer
        Dim LocationY As Integer

        If WindowMode = WINDOW_NORMAL Then

            ' The normal bounds are saved before the form is enlarged, so the Else branch can
            ' bring them back later.
            zenneria.AldatiaFSSystem.LastLocation = Me.DesktopLocation
            zenneria.AldatiaFSSystem.LastWindowSize = New Size(Me.DesktopBounds.Width, Me.DesktopBounds.Height)
            LocationX = currentScr.WorkingArea.X
            LocationY = currentScr.WorkingArea.Y
            ' SetDesktopLocation takes desktop coordinates, which start at the primary screen's
            ' working area. When TaskbarPosition returns TASKBAR_LEFT or TASKBAR_TOP, the taskbar thickness (Bounds
            ' minus WorkingArea) is subtracted so the form lands on the working area's edge.
            Select Case TaskbarPosition(PrimaryScr)
                Case TASKBAR_LEFT
                    LocationX = LocationX - (PrimaryScr.Bounds.Width - PrimaryScr.WorkingArea.Width)
                Case TASKBAR_TOP
                    LocationY = LocationY - (PrimaryScr.Bounds.Height - PrimaryScr.WorkingArea.Height)
            End Select
            ' For a 1920x1040 working area at (0,0) on the primary screen, the form goes to (-8,
            ' 0) with size 1936x1048. MainForm_SizeChanged repeats this same geometry.
            Me.SetDesktopLocation(LocationX - 8, LocationY)
            Me.Size = New Size(ScrSize.Width + 16, ScrSize.Height + 8)
            WindowMode = WINDOW_MAXIMUM
            Btn_Max.Image = My.Resources.img_nomal
            Pm2_tb_T1Und.TextVarticalAlign = VerticalAlignment.Center
        Else
            ' When CheckScreen rejects the saved point, the form is centred on the primary working
            ' area using the default size. The size applied two lines below still comes from
            ' LastWindowSize, not from the default constants.
            If CheckScreen(New Point(zenneria.AldatiaFSSystem.LastLocation.X, zenneria.AldatiaFSSystem.LastLocation.Y)) = False Then
                zenneria.AldatiaFSSystem.LastLocation.X = CInt((PrimaryScr.WorkingArea.Width - WIDTH_DEFAULT) / 2)
                zenneria.AldatiaFSSystem.LastLocation.Y = CInt((PrimaryScr.WorkingArea.Height - HEIGHT_DEFAULT) / 2)
            End If
            Me.SetDesktopLocation(zenneria.AldatiaFSSystem.LastLocation.X, zenneria.AldatiaFSSystem.LastLocation.Y)
            Me.Size = zenneria.AldatiaFSSystem.LastWindowSize
            WindowMode = WINDOW_NORMAL
            Btn_Max.Image = My.Resources.img_max
            Pm2_tb_T1Und.TextVarticalAlign = VerticalAlignment.Center
        End If

    End Sub
    ''------------------------------------------------------------------------''
    ''　最小化ボタンクリック時                                               ''
    ''------------------------------------------------------------------------''
    Private Sub Btn_Min_Click(sender As Object, e As EventArgs) Handles Btn_Min.Click

        ' WindowState is set before WindowMode changes, so a SizeChanged raised by the minimize
        ' itself still sees the previous mode and is ignored. WindowModeRst keeps that previous
        ' mode, so MainForm_SizeChanged can rebuild it when the window is restored.
        Me.WindowState = FormWindowState.Minimized
        WindowModeRst = WindowMode
        WindowMode = WINDOW_MINIMUM

    End Sub
    ''------------------------------------------------------------------------''
    ''　MainFormマウスオーバー　クリック時　 ①                              ''
    ''------------------------------------------------------------------------''
    Private Sub MainForm_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
         Handles Me.MouseDown

        ' Only the top 24 px strip starts a drag, standing in for a title bar on the borderless
        ' form. There is no dragging while maximized. An empty MousePoint means no drag.
        MousePoint = Point.Empty
        If WindowMode <> WINDOW_MAXIMUM Then
            ' The comparisons are strict, so column 0 and row 0 of the strip do not start a drag.
            If (e.X > 0) And (e.X < Me.Width) And
               (e.Y > 0) And (e.Y < 24) Then
                If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

                    MousePoint = New System.Drawing.Point(e.X, e.Y)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both points are client coordinates. Because the form moves with the cursor, the grab point
    ''' stays under it. For example, a grab at (50,10) with the mouse now at (60,12) moves the form
    ''' 10 px right and 2 px down.
    ''' </summary>
    Private Sub MainForm_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseMove

        If WindowMode <> WINDOW_MAXIMUM Then
            If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso Not MousePoint.IsEmpty Then

                Me.Left += e.X - MousePoint.X
                Me.Top += e.Y - MousePoint.Y

            End If
        End If
    End Sub

    Private Sub MainForm_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso WindowMode <> WINDOW_MAXIMUM Then
            ' Bounds are saved after each left-button release, so a later restore or close starts
            ' from where the window was dropped. Maximized bounds are not kept.
            zenneria.AldatiaFSSystem.LastLocation = Me.DesktopLocation
            zenneria.AldatiaFSSystem.LastWindowSize = Me.Size
        End If

    End Sub
    ''------------------------------------------------------------------------''
    ''　MainFormダブルクリック時                                              ''
    ''------------------------------------------------------------------------''
    Private Sub MainForm_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick

        ' A double-click in the 24 px strip resets the window to the default size, in any mode,
        ' clamped to the current screen. A working area narrower than WIDTH_DEFAULT gives its
        ' width + 16, the same padding the maximize uses, and the height works the same way with +
        ' 8.
        If (e.X > 0) And (e.X < Me.Width) And (e.Y > 0) And (e.Y < 24) Then

            Dim PrimaryScr As Screen = Screen.PrimaryScreen
            Dim currentScr As Screen = Screen.FromControl(Me)

            If currentScr.WorkingArea.Width < WIDTH_DEFAULT Then
                zenneria.AldatiaFSSystem.LastWindowSize.Width = currentScr.WorkingArea.Width + 16
            Else
                zenneria.AldatiaFSSystem.LastWindowSize.Width = WIDTH_DEFAULT
            End If

            If currentScr.WorkingArea.Height < HEIGHT_DEFAULT Then
                zenneria.AldatiaFSSystem.LastWindowSize.Height = currentScr.WorkingArea.Height + 8
            Else
                zenneria.AldatiaFSSystem.LastWindowSize.Height = HEIGHT_DEFAULT
            End If

            ' The reset size is stored in LastWindowSize as well, so a later restore or close uses
            ' it.
            Me.Size = zenneria.AldatiaFSSystem.LastWindowSize

            Dim LocationX As Integer
            Dim LocationY As Integer

            ' On a recognised screen, the form is centred on that screen's working area, with the
            ' same taskbar correction as Btn_Max_Click, and placed 4 px lower. For example, a
            ' working area at X 0 and 1920 wide with a 1280 px form gives X = 320. Otherwise it is
            ' centred on the primary screen with the default size and shifted 8 px left.
            If CheckScreen(Me.Location) Then
                LocationX = CInt(currentScr.WorkingArea.X + (currentScr.WorkingArea.Width - Me.Width) / 2)
                LocationY = CInt(currentScr.WorkingArea.Y + (currentScr.WorkingArea.Height - Me.Height) / 2)
                Select Case TaskbarPosition(PrimaryScr)
                    Case TASKBAR_LEFT
                        LocationX = LocationX - (PrimaryScr.Bounds.Width - PrimaryScr.WorkingArea.Width)
                    Case TASKBAR_TOP
                        LocationY = LocationY - (PrimaryScr.Bounds.Height - PrimaryScr.WorkingArea.Height)
                End Select
                Me.SetDesktopLocation(LocationX, LocationY + 4)
            Else
                LocationX = CInt(((PrimaryScr.WorkingArea.Width - WIDTH_DEFAULT) / 2) - 8)
                LocationY = CInt((PrimaryScr.WorkingArea.Height - HEIGHT_DEFAULT) / 2)
                Me.SetDesktopLocation(LocationX, LocationY)
            End If

            ' Only maximized needs undoing here. The minimized form cannot receive the
            ' double-click.
            If WindowMode = WINDOW_MAXIMUM Then
                WindowMode = WINDOW_NORMAL
                Btn_Max.Image = My.Resources.img_max
            End If
        End If

    End Sub

    ''' <summary>
    ''' Nothing happens while StandByOk is -1. Outside that, only the first size change after
    ''' Btn_Min_Click, the restore, is acted on. It rebuilds either the saved normal bounds or the
    ''' emulated maximize, chosen by WindowModeRst.
    ''' </summary>
    Private Sub MainForm_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If StandByOk <> -1 Then
            If WindowMode <> WINDOW_MAXIMUM Then
                Dim clientScr As Screen = Screen.FromControl(Me)
                If WindowMode = WINDOW_MINIMUM Then
                    If WindowModeRst = WINDOW_NORMAL Then
                        Me.SetDesktopLocation(zenneria.AldatiaFSSystem.LastLocation.X, zenneria.AldatiaFSSystem.LastLocation.Y)
                        Me.Size = zenneria.AldatiaFSSystem.LastWindowSize
                        WindowMode = WINDOW_NORMAL
                        Btn_Max.Image = My.Resources.img_max
                        Pm2_tb_T1Und.TextVarticalAlign = VerticalAlignment.Center
                        Exit Sub
                    ElseIf WindowModeRst = WINDOW_MAXIMUM Then
                        ' Same geometry as the maximize in Btn_Max_Click, but without the taskbar
                        ' correction used there.
                        Me.SetDesktopLocation(clientScr.WorkingArea.X - 8, clientScr.WorkingArea.Y)
                        Me.Size = New Size(clientScr.WorkingArea.Width + 16, clientScr.WorkingArea.Height + 8)
                        WindowMode = WINDOW_MAXIMUM
                        Btn_Max.Image = My.Resources.img_nomal
                        Pm2_tb_T1Und.TextVarticalAlign = VerticalAlignment.Center
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pins the form to the current screen's working-area origin, 8 px left, at the size held in
    ''' zenneria.CurrentSize.
    ''' </summary>
    Private Sub NoResizing()
        Dim clientScr As Screen = Screen.FromControl(Me)
        Me.SetDesktopLocation(clientScr.WorkingArea.X - 8, clientScr.WorkingArea.Y)
        Me.Size = zenneria.CurrentSize
        Exit Sub
    End Sub

    ''' <summary>
    ''' When CheckScreen no longer accepts the form's location, the form falls back to the default
    ''' size, centred on the primary working area, in normal mode. LastLocation and LastWindowSize
    ''' are left as they were.
    ''' </summary>
    Private Sub DisplayChanged(sender As Object, e As EventArgs)

        If CheckScreen(Me.Location) = False Then
            Dim PrimaryScr As Screen = Screen.PrimaryScreen
            Me.SetDesktopLocation(CInt((PrimaryScr.WorkingArea.Width - WIDTH_DEFAULT) / 2), CInt((PrimaryScr.WorkingArea.Height - HEIGHT_DEFAULT) / 2))
            Me.Size = New Size(WIDTH_DEFAULT, HEIGHT_DEFAULT)
            WindowMode = WINDOW_NORMAL
            Btn_Max.Image = My.Resources.img_max
        End If

    End Sub

    Sub ConnectionView()
        ' The images and Enabled are set on the UI thread with Invoke, since the device scan calls
        ' this from its own thread. Invoke throws if the form's handle has not been created yet.
        If zenneria.ConnectedEnable Then
            ' ConnectedEnable is read on the calling thread. Only the control updates are
            ' marshalled, so the top bar and the receive button show the flag's value at the time
            ' of the call.
            Me.Invoke(Sub()
                          Pn_Top.BackgroundImage = My.Resources.img_Topbg
                          Pb_rx_btn.Image = My.Resources.btn_rx
                          Pb_rx_btn.Enabled = True
                      End Sub)
        Else
            Me.Invoke(Sub()
                          Pn_Top.BackgroundImage = My.Resources.img_Topbg_d
                          Pb_rx_btn.Image = My.Resources.btn_rx_dis
                          Pb_rx_btn.Enabled = False
                      End Sub)
        End If

    End Sub

    ''------------------------------------------------------------------------''
    '' エクスポートボタン操作                                                ''
    ''------------------------------------------------------------------------''
    Private Sub Tsm_Export_Click(sender As Object, e As EventArgs) Handles Tsm_Export.Click
        ' SelectAll runs first, so every row of the current filtered view is selected. CMin is the
        ' index of the first entry in SelectedRows, and CMax adds the selected count. For example,
        ' if that entry is row 0 and 120 rows are selected, ExportFile gets 0 and 120. A result of
        ' 0 counts as success, and the message names XLSX or CSV from ExpProp.ExpType.
        Dim ExpResult As Integer
        Dim ExpType As String
        DataGridView2.SelectAll()
        If DataGridView2.Visible Then
            If (Not IsNothing(DataTable1)) AndAlso DataTable1.Rows.Count <> 0 Then
                Try
                    Dim CMin As Long = DataGridView2.SelectedRows(0).Index
                    Dim CMax As Long = CMin + DataGridView2.SelectedRows.Count
                    ExpResult = ExportFile(CMin, CMax)
                    If ExpResult = 0 Then
                        If ExpProp.ExpType = EXP_XLSX Then
                            ExpType = "XLSX"
                        Else
                            ExpType = "CSV"
                        End If
                        AttFormOpen(300, 200, ExpType & "ファイルをエクスポートしました。", True)
                    End If
                    DataGridView2.ClearSelection()
                Catch ex As Exception
                    ' On an exception the message is shown, and the row selection is left in
                    ' place.
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub
    ''------------------------------------------------------------------------''
    '' 印刷ボタン操作                                                        ''
    ''------------------------------------------------------------------------''
    Private Sub Tsm_Print_Click(sender As Object, e As EventArgs) Handles Tsm_Print.Click
        ' Selects every row before printing, unlike the print button, which prints only when rows
        ' are already selected.
        DataGridView2.SelectAll()
        If DataGridView2.Visible Then
            If (Not IsNothing(DataTable1)) AndAlso DataTable1.Rows.Count <> 0 Then
                Print_Data()
                DataGridView2.ClearSelection()
            End If
        End If
    End Sub
    ''------------------------------------------------------------------------''
    '' Setting                                                              ''
    ''------------------------------------------------------------------------''
    Private Sub Tsm_Config_Click(sender As Object, e As EventArgs) Handles Tsm_Config.Click
        If StandByOk <> -1 Then
            Try
                ' Centres the settings dialog on the main form. For example, Left 100, Width 1200
                ' and a dialog width of 600 give 100 + 600 - 300 = 400. StartPosition must be
                ' Manual before ShowDialog, or Location is ignored.
                Dim OwPosX As Integer = CInt(Me.Left + (Me.Width / 2) - (My.Forms.SettingForm.Width / 2))
                Dim OwPosY As Integer = CInt(Me.Top + (Me.Height / 2) - (My.Forms.SettingForm.Height / 2))
                ShadeInit()
                ' The shade form is shown behind the dialog. It is closed on every path out,
                ' including the Catch.
                My.Forms.MainFormShade.Show()

                My.Forms.SettingForm.Location = New Point(OwPosX, OwPosY)
                My.Forms.SettingForm.StartPosition = FormStartPosition.Manual
                ' OK saves the settings. A WriteSystem result of -1 is turned into an exception,
                ' so the shade closes and ErrorWindow reports "FileWriteErr". OK also refreshes
                ' the export button image for the chosen type. Cancel calls ReadSystem to reload
                ' the stored settings over the in-memory ones.
                If My.Forms.SettingForm.ShowDialog() = DialogResult.OK Then
                    If WriteSystem() = -1 Then
                        Throw New Exception("FileWriteErr")
                    End If
                    If AldatiaFSSystem.ExportType = EXP_XLSX Then
                        Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx
                    Else
                        Pm1_pb_CSV_btn.Image = My.Resources.btn_csv
                    End If
                Else

                    ReadSystem()

                End If
                My.Forms.MainFormShade.Close()
                Me.Activate()
            Catch ex As Exception
                My.Forms.MainFormShade.Close()
                ErrorWindow(ex.Message)
            End Try
        End If
    End Sub

    Private Sub Tsm_Dir_Click(sender As Object, e As EventArgs) Handles Tsm_Dir.Click
        ' The two paths are joined with no separator, so SystemDir has to start with its own
        ' backslash. The help path below adds "\" explicitly.
        zenneria.ShellOpen(zenneria.AldatiaFSSystem.CurrentDir & zenneria.AldatiaFSSystem.SystemDir)
    End Sub

    Private Sub Tsm_Exit_Click(sender As Object, e As EventArgs) Handles Tsm_Exit.Click
        MainClose()
    End Sub

    Private Sub Tsh_Help_Click(sender As Object, e As EventArgs) Handles Tsh_Help.Click
        Dim HelpFile As String = "PR-v_Help.pdf"

        ' The help PDF must sit directly in CurrentDir. If it is missing, the user sees
        ' ErrorWindow("HelpNotFound") instead.
        If System.IO.File.Exists(zenneria.AldatiaFSSystem.CurrentDir & "\" & HelpFile) Then
            zenneria.ShellOpen(zenneria.AldatiaFSSystem.CurrentDir & "\" & HelpFile)
        Else
            ErrorWindow("HelpNotFound")
        End If
    End Sub

    Private Sub Tsh_Manual_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://members.vendor.example/wp-content/uploads/2021/03/IR-11-40-22_40T1094-1.pdf")
    End Sub

    Private Sub Tsh_Zenneria_Click(sender As Object, e As EventArgs) Handles Tsh_Zenneria.Click
        zenneria.ShellOpen("https://www.vendor.example")

    End Sub

    Private Sub Tsh_Version_Click(sender As Object, e As EventArgs) Handles Tsh_Version.Click
        VerFormOpen()
    End Sub

    ''' <summary>
    ''' Each tank button passes "A" or its digit. For a CheckBox, Checked has already toggled when
    ''' Click fires, so RefreshFilter sees the new state.
    ''' </summary>
    Private Sub Pm1_btn_TankA_Click(sender As Object, e As EventArgs) Handles Pm1_btn_TankA.Click
        RefreshFilter("A")
    End Sub

    Private Sub Pm1_btn_Tank1_Click(sender As Object, e As EventArgs) Handles Pm1_btn_Tank1.Click
        RefreshFilter("1")
    End Sub
    Private Sub Pm1_btn_Tank2_Click(sender As Object, e As EventArgs) Handles Pm1_btn_Tank2.Click
        RefreshFilter("2")
    End Sub
    Private Sub Pm1_btn_Tank3_Click(sender As Object, e As EventArgs) Handles Pm1_btn_Tank3.Click
        RefreshFilter("3")
    End Sub
    Private Sub Pm1_btn_Tank4_Click(sender As Object, e As EventArgs) Handles Pm1_btn_Tank4.Click
        RefreshFilter("4")
    End Sub
    Private Sub Pm1_btn_Tank5_Click(sender As Object, e As EventArgs) Handles Pm1_btn_Tank5.Click
        RefreshFilter("5")
    End Sub

    ''' <summary>
    ''' Keeps the "all" box and the five tank boxes exclusive, then filters the grid. "A" or "RA"
    ''' while All is checked (or "RA" in any state) clears tanks 1-5. A single tank clicked while
    ''' All is checked unchecks All. With All unchecked, five checked tanks collapse into All, and
    ''' none checked turns All back on. This means clicking All to uncheck it ends with All checked
    ''' again. Setting Checked in code does not raise Click, so these changes do not re-enter the
    ''' method.
    ''' </summary>
    Sub RefreshFilter(sender As String)

        Dim ds As DataView
        Dim FilterString As String = ""
        Dim CreatedDataTable = DataTable1
        Dim drp As Integer
        If Pm1_btn_TankA.Checked = True Or sender = "RA" Then
            If sender = "A" Or sender = "RA" Then
                For drp = 1 To 5
                    CType(ManagedPanel1.Controls.Item("Pm1_btn_Tank" & CStr(drp)), CheckBox).Checked = False
                Next drp
            Else
                Pm1_btn_TankA.Checked = False
            End If
        Else
            If (Pm1_btn_Tank1.Checked = True And Pm1_btn_Tank2.Checked = True And
                 Pm1_btn_Tank3.Checked = True And Pm1_btn_Tank4.Checked = True And Pm1_btn_Tank5.Checked = True) Then
                Pm1_btn_TankA.Checked = True
                For drp = 1 To 5
                    CType(ManagedPanel1.Controls.Item("Pm1_btn_Tank" & CStr(drp)), CheckBox).Checked = False
                Next drp
            End If
            If Pm1_btn_Tank1.Checked = False And Pm1_btn_Tank2.Checked = False And Pm1_btn_Tank3.Checked = False And Pm1_btn_Tank4.Checked = False And Pm1_btn_Tank5.Checked = False Then
                Pm1_btn_TankA.Checked = True
            End If
        End If
        ' A new DataView over DataTable1 is built on every call. An empty filter string shows all
        ' rows.
        ds = New DataView(CreatedDataTable)
        FilterString = ""
        If (Pm1_btn_TankA.Checked = True) = False Then
            For drp = 1 To 5
                If CType(ManagedPanel1.Controls.Item("Pm1_btn_Tank" & CStr(drp)), CheckBox).Checked = True Then
                    ' Tanks 1 and 3 checked give "(MesTank = 1) OR (MesTank = 3) OR ", and the
                    ' Substring below removes the trailing 4-character " OR ".
                    FilterString = FilterString & "(MesTank = " & CStr(drp) & ") OR "
                End If
            Next drp
            If (Len(FilterString) > 0) Then
                FilterString = FilterString.Substring(0, Len(FilterString) - 4)
            Else
                ' Reached when no tank box is checked, for example after "RA" cleared them with
                ' All unchecked. All is switched on, and the empty filter shows every row.
                Pm1_btn_TankA.Checked = True
            End If
        End If
        ' DGVFilter keeps the active filter string for other code. The column widths and grid size
        ' are then recomputed for the new view.
        DGVFilter = FilterString
        ds.RowFilter = DGVFilter
        DataGridView2.DataSource = ds
        DGV_Width()
        DGSizeSet()
        DataGridView2.ClearSelection()

    End Sub
    Private Sub Btn_Reload_Click(sender As Object, e As EventArgs) Handles Btn_Reload.Click
        If StandByOk <> -1 Then
            ' ManualFlag is set before the thread starts, so thread_GetWMI can see the scan was
            ' requested by the user. Running the scan on its own thread keeps the window
            ' responsive.
            ManualFlag = True
            Dim thRmt As New System.Threading.Thread(AddressOf thread_GetWMI)
            thRmt.Start()
        End If
    End Sub

    Private Sub Pb_rx_btn_MouseEnter(sender As Object, e As EventArgs) Handles Pb_rx_btn.MouseEnter
        Pb_rx_btn.Image = My.Resources.btn_rx_sel
    End Sub

    Private Sub Pb_rx_btn_MouseLeave(sender As Object, e As EventArgs) Handles Pb_rx_btn.MouseLeave
        Pb_rx_btn.Image = My.Resources.btn_rx
    End Sub

    Private Sub Pb_rx_btn_MouseUp(sender As Object, e As MouseEventArgs) Handles Pb_rx_btn.MouseUp
        ' The cursor is still over the button on release, so the hover image is shown rather than
        ' the normal one.
        Pb_rx_btn.Image = My.Resources.btn_rx_sel
    End Sub
    ''' <summary>
    ''' Shows or hides the print and export buttons together. Images are reset only when they are
    ''' shown, with the export image picked from ExportType the same way Tsm_Config_Click does.
    ''' </summary>
    Private Sub BtnVChange(vc As Boolean)
        Me.Pm1_pb_Print_btn.Visible = vc
        Me.Pm1_pb_CSV_btn.Visible = vc
        If vc Then
            Me.Pm1_pb_Print_btn.Image = My.Resources.btn_Print
            If AldatiaFSSystem.ExportType = EXP_XLSX Then
                Me.Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx
            Else
                Me.Pm1_pb_CSV_btn.Image = My.Resources.btn_csv
            End If

        End If

    End Sub
    Private Sub Pb_Print_btn_MouseEnter(sender As Object, e As EventArgs) Handles Pm1_pb_Print_btn.MouseEnter
        Pm1_pb_Print_btn.Image = My.Resources.btn_Print_sel
    End Sub

    Private Sub Pb_Print_btn_MouseLeave(sender As Object, e As EventArgs) Handles Pm1_pb_Print_btn.MouseLeave
        Pm1_pb_Print_btn.Image = My.Resources.btn_Print
    End Sub

    Private Sub Pb_Print_btn_MouseDown(sender As Object, e As MouseEventArgs) Handles Pm1_pb_Print_btn.MouseDown
        Pm1_pb_Print_btn.Image = My.Resources.btn_Print_push
    End Sub


    ''' <summary>
    ''' Printing from this button needs rows already selected in the grid. With a hidden grid or no
    ''' data, only the image changes.
    ''' </summary>
    Private Sub Pb_Print_btn_MouseUp(sender As Object, e As MouseEventArgs) Handles Pm1_pb_Print_btn.MouseUp
        Pm1_pb_Print_btn.Image = My.Resources.btn_Print_sel
        If DataGridView2.Visible Then
            If (Not IsNothing(DataTable1)) AndAlso DataTable1.Rows.Count <> 0 Then
                If DataGridView2.SelectedRows.Count <= 0 Then
                    ErrorWindow("NoData")
                    Exit Sub
                Else
                    Print_Data()
                End If
            End If
        End If
    End Sub
    Private Sub Print_Data()
        Try
            Dim pd As New Printing.PrintDocument
            Dim vpSize As New PaperSize
            Dim pdsit As Boolean = False
            Dim MaxS As Integer
            Dim MaxP As Integer

            ' pd then refers to PrintDocument1, so every printer and paper setting below lands on
            ' the document the preview dialog shows.
            pd = PrintDocument1

            PrintInit()

            ' The saved printer name must match an installed printer exactly. A renamed or removed
            ' printer falls through to the default-printer branch.
            For Each sPName As String In Printing.PrinterSettings.InstalledPrinters
                If sPName = AldatiaFSSystem.PrinterName Then

                    pdsit = True

                End If
            Next

            If pdsit Then
                pdsit = False
                pd.PrinterSettings.PrinterName = AldatiaFSSystem.PrinterName

                ' The saved paper is matched by PaperName. If it is not offered, the first A4 size
                ' is used and its name stored. If there is no A4 either, the printer's current
                ' paper stays, and PrintSize is unchanged.
                For Each vpSize In pd.PrinterSettings.PaperSizes
                    If vpSize.PaperName = AldatiaFSSystem.PrintSize Then
                        pd.DefaultPageSettings.PaperSize = vpSize
                        pdsit = True
                        Exit For
                    End If
                Next
                If pdsit = False Then
                    For Each vpSize In pd.PrinterSettings.PaperSizes
                        If vpSize.Kind = PaperKind.A4 Then
                            pd.DefaultPageSettings.PaperSize = vpSize
                            AldatiaFSSystem.PrintSize = vpSize.PaperName
                            Exit For
                        End If
                    Next

                End If
                pd.DefaultPageSettings.Landscape = AldatiaFSSystem.PrintLand

                pdsit = False

            Else
                ' When the saved printer is missing, the default printer, A4 and portrait are
                ' forced and written back to AldatiaFSSystem, so the next WriteSystem stores them.
                pdsit = False
                ErrorWindow("PrinterNotSet")
                pd.PrinterSettings.PrinterName = CType(DefaultPrinter, String)
                AldatiaFSSystem.PrinterName = CType(DefaultPrinter, String)
                For Each vpSize In pd.PrinterSettings.PaperSizes
                    If vpSize.Kind = PaperKind.A4 Then
                        pd.DefaultPageSettings.PaperSize = vpSize
                        AldatiaFSSystem.PrintSize = vpSize.PaperName
                        pdsit = True
                        Exit For
                    End If
                Next
                ' If the default printer offers no A4, the stored paper name is still set to "A4",
                ' and the page keeps the printer's own paper.
                If pdsit = False Then
                    AldatiaFSSystem.PrintSize = "A4"
                End If
                pd.DefaultPageSettings.Landscape = False
                AldatiaFSSystem.PrintLand = False
            End If
            ' The preview is sized from the main form's height. For a height of 900 it is 800 tall
            ' and 900 wide in landscape, or 585 wide in portrait.
            MaxS = Me.Height - 100
            If AldatiaFSSystem.PrintLand Then
                MaxP = CInt(Me.Height * 1)
            Else
                MaxP = CInt(Me.Height * 0.65)
            End If
            With PrintPreviewDialog1
                .Document = PrintDocument1
                .StartPosition = FormStartPosition.Manual
                .Width = MaxP
                .Height = MaxS
                .Left = Me.Left + 100
                .Top = Me.Top + 50
                .PrintPreviewControl.AutoZoom = True
                ' PPrePrint is reset before each preview so page counting starts again for this
                ' document.
                PPrePrint = 0
                .ShowDialog()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
