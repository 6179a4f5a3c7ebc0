' Sets up and lays out the main window. On load it restores the saved display, window mode, size
' and position, sets the shared flags, and builds the grid and connection views. After that it
' keeps every control placed in proportion to the client size whenever the form resizes, the
' device list is rebuilt or the panel changes. Layout goes through PartsSize, which hands the
' right pane to ResizeMP1 or ResizeMP2. Device panels in the left list are built from the first
' Dev_Item entries of zenneria.Dev_Info, sorted with DeviceSort and named dv_01, dv_02 and so on;
' removal, selection and resizing all find them by that name pattern. Device scanning runs
' thread_GetWMI on a new thread once the form is shown and on each device-change message, and
' state such as WindowMode, ConnectedEnable, OpenDevMFG and StandByOk is shared through zenneria.
Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets code outside this class raise ReList; here EndReList handles it and reruns PartsSize,
    ''' so newly added device panels get their size and position.
    ''' </summary>
    Public Sub InvokeEvent()
        RaiseEvent ReList(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Raises GetParam_End with this form as sender, for whatever handlers are attached to that
    ''' event.
    ''' </summary>
    Public Sub InvokeGetParam()
        RaiseEvent GetParam_End(Me, New EventArgs)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Each WM_DEVICECHANGE notice starts a new thread_GetWMI thread and returns
        ' without calling MyBase.WndProc, so default handling of this message never runs.
        If m.Msg = zenneria.WM_DEVICECHANGE Then
            Dim th As New Thread(New ThreadStart(AddressOf thread_GetWMI))
            th.Start()
            Exit Sub
        ElseIf m.Msg = zenneria.WM_SIZING Then


            If zenneria.WindowMode = zenneria.WINDOW_MAXIMUM Then

            End If

        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Each time the window handle is created, one extra extended-style bit is ORed into the
    ''' parameters from MyBase, leaving every other style bit as it was.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Makes Enter act like Tab when neither Ctrl nor Alt is held: plain Enter moves focus to the
    ''' next control and Shift+Enter to the previous one, and returning True keeps the key from the
    ''' focused control; every other key takes the default path.
    ''' </summary>
    <Security.Permissions.UIPermission(Security.Permissions.SecurityAction.Demand, Window:=Security.Permissions.UIPermissionWindow.AllWindows)>
    Protected Overrides Function ProcessDialogKey(ByVal KeyData As Keys) As Boolean
        If ((KeyData And Keys.KeyCode) = Keys.Enter AndAlso (KeyData And (Keys.Control Or Keys.Alt)) = Nothing) Then
            ProcessTabKey((KeyData And Keys.Shift) <> Keys.Shift)
            Return True
        Else
            Return MyBase.ProcessDialogKey(KeyData)
        End If
    End Function

    ''' <summary>
    ''' StandByOk stays -1 for the whole load and becomes 1 only in MainForm_Shown. DefaultParam
    ''' runs before InitializeApplication; when that returns -1 an error window is shown, but
    ''' loading still goes on.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        zenneria.StandByOk = -1
        zenneria.ThreadEnable = False
        AddHandler SystemEvents.DisplaySettingsChanged, AddressOf DisplayChanged
        PanelManager1.SelectedIndex = 0 'パネル0を初期画面にする。

        'Iwaki初期設定
        zenneria.DefaultPrinter = PrintDocument1.PrinterSettings.PrinterName

        DefaultParam()

        zenneria.Language = zenneria.LANG_JP
        zenneria.DefEncode = Encoding.GetEncoding("SHIFT_JIS")

        If InitializeApplication() = -1 Then
            ErrorWindow("FileReadErr")
        End If

        ' ShowDialog blocks here until the splash form closes, so the styling and layout steps
        ' below run after it.
        SplashForm.ShowDialog()

        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        zenneria.DGVMode = 0

        Pm1_VisibleChange()

        zenneria.DNameChange = False

        zenneria.ConnectedEnable = False
        ' The second grid and the return, transmit, CSV and print buttons start hidden;
        ' PanelManager1_SelectedIndexChanged and ResetDeviceList later show them per panel.
        DataGridView2.Visible = False
        Pb_Ret.Visible = False
        Pb_tx_btn.Visible = False
        Pm1_pb_CSV_btn.Visible = False
        Pm1_pb_Print_btn.Visible = False
        zenneria.DevNameProcess = False
        zenneria.CheckBoxEnable = False
        zenneria.PCTimeEnable = True
        zenneria.UnderRangeText = "UNDER"
        zenneria.OverRangeText = "OVER"
        Pm1_btn_TankA.Checked = True
        PMChange = False 'パネルCHANGED実行中フラグ

        ' Form_Initial runs before Form_Repaint so the size and WindowMode it sets are the ones
        ' PartsSize lays out against; the grid is then built by StructDT, AddDG and DGSizeSet in
        ' that order.
        Form_Initial()
        Form_Repaint()

        StructDT()
        AddDG()
        DGSizeSet()

        ConnectViewInit()
        ConnectionView()

    End Sub

    Sub Form_Initial()
        Dim primaryScr = Screen.PrimaryScreen
        Dim targetScr = Screen.FromControl(Me)
        Dim flag As Boolean
        Dim rightEdge As Integer
        Dim bottomEdge As Integer

        ' targetScr is reused as the loop variable. After a match it holds the saved display. With
        ' no match it keeps the last entry of AllScreens, and that screen is used for centering
        ' and full-size placement below.
        For Each targetScr In Screen.AllScreens
            If targetScr.DeviceName = zenneria.AldatiaFSSystem.LastDisplay Then
                flag = True
                Exit For
            End If
        Next

        zenneria.WindowMode = zenneria.AldatiaFSSystem.LastWindowMode

        ' In normal mode the saved size is kept only when the saved display was found; otherwise
        ' the saved location and size are replaced by a default-size window centred in targetScr's
        ' working area.
        If zenneria.WindowMode = zenneria.WINDOW_NORMAL Then
            If flag = True Then

                Me.Size = zenneria.AldatiaFSSystem.LastWindowSize

            Else
                ' VB converts the Double result of / to Integer with banker's rounding: a
                ' 1921-pixel width and a 1200-pixel default would give 360.5, stored as 360.
                zenneria.AldatiaFSSystem.LastLocation.X = (targetScr.WorkingArea.Width - zenneria.WIDTH_DEFAULT) / 2
                zenneria.AldatiaFSSystem.LastLocation.Y = (targetScr.WorkingArea.Height - zenneria.HEIGHT_DEFAULT) / 2
                zenneria.AldatiaFSSystem.LastWindowSize = New Size(zenneria.WIDTH_DEFAULT, zenneria.HEIGHT_DEFAULT)
            End If

            ' CheckScreen is asked about a point 8 pixels right of the saved corner; only a
            ' location it accepts is applied, otherwise the saved location is overwritten with the
            ' centred one.
            If zenneria.CheckScreen(New Point(zenneria.AldatiaFSSystem.LastLocation.X + 8, zenneria.AldatiaFSSystem.LastLocation.Y)) Then
                Me.SetDesktopLocation(zenneria.AldatiaFSSystem.LastLocation.X, zenneria.AldatiaFSSystem.LastLocation.Y)
            Else
                zenneria.AldatiaFSSystem.LastLocation.X = (targetScr.WorkingArea.Width - zenneria.WIDTH_DEFAULT) / 2
                zenneria.AldatiaFSSystem.LastLocation.Y = (targetScr.WorkingArea.Height - zenneria.HEIGHT_DEFAULT) / 2
            End If

            Me.Size = zenneria.AldatiaFSSystem.LastWindowSize
            Btn_Max.Image = My.Resources.img_max
        Else
            ' rightEdge and bottomEdge start from the working area's X and Y of targetScr before
            ' the taskbar offset is taken off.
            rightEdge = targetScr.WorkingArea.X
            bottomEdge = targetScr.WorkingArea.Y
            ' The taskbar offset comes from the primary screen even when targetScr is another
            ' display; e.g. a 60-pixel difference between Bounds and WorkingArea shifts the edge
            ' by 60.
            Select Case zenneria.TaskbarPosition(primaryScr)
                Case zenneria.TASKBAR_LEFT
                    rightEdge -= primaryScr.Bounds.Width - primaryScr.WorkingArea.Width
                Case zenneria.TASKBAR_TOP
                    bottomEdge -= primaryScr.Bounds.Height - primaryScr.WorkingArea.Height
            End Select

            ' タスクバーの非表示を考慮して、サイズも調整する。
            Me.SetDesktopLocation(rightEdge - 8, bottomEdge)
            ' The window overshoots the working area by 8 pixels on the left, right and bottom: a
            ' 1920x1040 working area at (0,0) gives a 1936x1048 window at (-8,0).
            Me.Size = New Size(targetScr.WorkingArea.Width + 16, targetScr.WorkingArea.Height + 8)
            zenneria.WindowMode = zenneria.WINDOW_MAXIMUM
            Btn_Max.Image = My.Resources.img_nomal
        End If
    End Sub

    ''' <summary>
    ''' The first device scan starts here, after StandByOk is set to 1, on its own thread that
    ''' nothing here waits for.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        zenneria.StandByOk = 1
        Dim th As New Thread(New ThreadStart(AddressOf thread_GetWMI))
        th.Start()
    End Sub

    Sub ColorSet()
        zenneria.Zenneria_Color.SetIwkColor(Color.FromArgb(zenneria.ALDATIA_LIGHTBLUE), Color.FromArgb(zenneria.ALDATIA_BLUE), Color.FromArgb(zenneria.ALDATIA_DARKBLUE))
    End Sub

    ''' <summary>
    ''' Keeps the size at the start of a drag so ResizeEnd can put it back in maximum mode.
    ''' </summary>
    Private Sub MainForm_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        zenneria.CurrentSize = Me.Size
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Form_Repaint()
    End Sub

    ''' <summary>
    ''' In maximum mode a drag is undone when it ends: the window snaps to the working area of the
    ''' screen it is now on, with the same -8 offset as Form_Initial, and takes back the size saved
    ''' at ResizeBegin.
    ''' </summary>
    Private Sub MainForm_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If zenneria.WindowMode = zenneria.WINDOW_MAXIMUM Then
            Dim screen = System.Windows.Forms.Screen.FromControl(Me)
            Me.SetDesktopLocation(screen.WorkingArea.X - 8, screen.WorkingArea.Y)
            Me.Size = zenneria.CurrentSize
        End If

    End Sub

    Sub Form_Repaint()
        With zenneria.Zenneria_Color
        End With

        PartsSize()
    End Sub


    ''' <summary>
    ''' PMChange stays True until PartsSize resets it, which happens for ManagedPanel1 and
    ''' ManagedPanel2 only. The loop polls DeviceEnableSet until it returns True, gives up after
    ''' 10001 calls and carries on either way.
    ''' </summary>
    Private Sub PanelManager1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PanelManager1.SelectedIndexChanged
        Dim i As Long

        Try
            PMChange = True
            While DeviceEnableSet() = False 'パネルチェンジに伴うコントロールのVisible設定中は実行しない。
                i = i + 1
                If i > 10000 Then Exit While
            End While
            'DGVページ
            If PanelManager1.SelectedIndex = 0 Then
                ' Panel 0 clears DGVMode and DGVFilter, hides the second grid and the device-page
                ' buttons, and selects the text in the name box.
                PartsSize()
                zenneria.DGVMode = 0
                DataGridView2.Visible = False
                zenneria.DGVFilter = ""
                DGSizeSet()
                Pb_Ret.Visible = False
                Pb_tx_btn.Visible = False

                If DataGridView2.Visible = True Then
                    Pm1_pb_Print_btn.Visible = True
                    Pm1_pb_CSV_btn.Visible = True
                    Pm1_pb_Print_btn.Image = My.Resources.btn_Print 'Printボタンイメージセット

                    If zenneria.AldatiaFSSystem.ExportType = zenneria.EXP_XLSX Then
                        Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx  'Exportボタンイメージセット
                    Else
                        Pm1_pb_CSV_btn.Image = My.Resources.btn_csv  'Exportボタンイメージセット
                    End If
                End If
                Pm1_tb_DvName.SelectAll()
                Activate()

                'Deviceページ
            ElseIf PanelManager1.SelectedIndex = 1 Then
                PartsSize()
                Pb_Ret.Visible = True
                ' If OpenDevMFG is not in Dev_Info, i is -1. AndAlso reads Dev_Info(i) only while
                ' connected; then a missing entry throws, and the exception goes to ErrorWindow.
                i = Array.IndexOf(zenneria.Dev_Info, zenneria.OpenDevMFG)

                If zenneria.ConnectedEnable AndAlso zenneria.Dev_Info(i).dv_port <> "" Then
                    Pb_tx_btn.Visible = True
                Else
                    Pb_tx_btn.Visible = False
                End If

                Pm1_pb_Print_btn.Visible = False
                Pm1_pb_CSV_btn.Visible = False
                Pm2_tb_DvName.SelectAll()
                Activate()

            Else
                Pb_Ret.Visible = False
                Pb_tx_btn.Visible = False

                Pm1_pb_Print_btn.Visible = False
                Pm1_pb_CSV_btn.Visible = False
            End If

        Catch ex As Exception
            ErrorWindow(ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' Adds panels without removing existing ones and places them 160 pixels apart; PartsSize later
    ''' moves them to the 87-pixel pitch. A count of zero equals Nothing, so an empty list adds no
    ''' panels.
    ''' </summary>
    Sub SetDeviceList()
        If zenneria.Dev_Item <> Nothing Then

            Dim resultInfo As New ArrayList
            Dim i As Integer
            Dim Btnx As DevicePanel
            For i = 1 To zenneria.Dev_Item
                resultInfo.Add(zenneria.Dev_Info(i - 1))
            Next

            ' Only the copy is sorted, so Dev_Info keeps its own order and an index into Dev_Info
            ' is not an index into resultInfo.
            resultInfo.Sort(New DeviceSort)

            i = resultInfo.Count

            For i = 1 To zenneria.Dev_Item
                Btnx = New DevicePanel
                Btnx.Location = New System.Drawing.Point(1, (i - 1) * 160)
                ' Names are "dv_0" & i, so the tenth panel is dv_010; every lookup in this file
                ' builds names the same way.
                Btnx.Name = "dv_0" & i
                Btnx.MFG_No = resultInfo(i - 1).dv_id
                Btnx.DeviceName = resultInfo(i - 1).dv_name
                If resultInfo(i - 1).dv_port <> "" Then
                    Btnx.ConnectionDevice = 2
                Else
                    Btnx.ConnectionDevice = 0
                End If

                Pn_LLItem.Controls.Add(Btnx)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the list. It removes the panels by name, re-adds them sorted, recomputes
    ''' ConnectedEnable and the status label, and records the panel whose device matches OpenDevMFG.
    ''' Any exception is shown in a message box, and the remaining steps are skipped.
    ''' </summary>
    Sub ResetDeviceList()
        Dim RemoveObject As Object
        Dim resultInfo As New ArrayList
        Dim i As Integer
        Dim Btnx As DevicePanel
        Dim DvPort As String
        Dim SelectedDv As String = ""

        Try

            '既存コントロール全削除
            For i = 1 To zenneria.Dev_Item
                RemoveObject = Pn_LLItem.Controls("dv_0" & i)   'コントロール検索
                Pn_LLItem.Controls.Remove(RemoveObject)   '発見したのなら削除
            Next

            ' j stays -1 when OpenDevMFG is not found or there is no device list; no panel is
            ' then marked as selected or stored in OpenSetting.
            Dim j = If(IsNothing(zenneria.Dev_Info), -1, Array.IndexOf(zenneria.Dev_Info, zenneria.OpenDevMFG))
            If IsNothing(zenneria.Dev_Info) = False Then
                For i = 1 To zenneria.Dev_Item
                    resultInfo.Add(zenneria.Dev_Info(i - 1))
                Next
                resultInfo.Sort(New DeviceSort)

                'mconnectedEnableセット
                zenneria.ConnectedEnable = False

                For i = 1 To zenneria.Dev_Item
                    Btnx = New DevicePanel
                    Btnx.Location = New Point(1, (i - 1) * 160)
                    With Btnx
                        .Name = "dv_0" & i
                        .MFG_No = resultInfo(i - 1).dv_id
                        .DeviceName = resultInfo(i - 1).dv_name
                        .Left = 1
                        ' Top is (i-1)*86+i, an 87-pixel pitch starting at 1: panels 1, 2 and 3
                        ' sit at 1, 88 and 175. This matches the Dev_Item*87 height PartsSize
                        ' gives Pn_LLItem and overrides the Location set above.
                        .Top = (i - 1) * 86 + i
                        .Width = Pn_LLItem.Width - 2

                        DvPort = resultInfo(i - 1).dv_port
                        ' An empty port or the text NotConnect counts as disconnected; any other
                        ' port marks the panel connected and sets ConnectedEnable, so it ends True
                        ' when at least one device has a port.
                        If DvPort = "" Or DvPort = "NotConnect" Then
                            .ConnectionDevice = 0
                        Else
                            .ConnectionDevice = 2
                            zenneria.ConnectedEnable = True
                        End If

                        ' The match uses dv_id because j indexes the unsorted Dev_Info while i
                        ' indexes the sorted copy; with several matches the last one wins.
                        If j >= 0 Then
                            If zenneria.Dev_Info(j).dv_id = resultInfo(i - 1).dv_id Then
                                SelectedDv = Btnx.Name
                                zenneria.OpenSetting = Btnx.Name
                            End If
                        End If
                    End With

                    Pn_LLItem.Controls.Add(Btnx)
                Next

            End If

            ' Raising ReList runs EndReList, so PartsSize lays out the new panels before the
            ' selected one is opened below.
            InvokeEvent()

            ' On the device page the panel named in SelectedDv gets DvCfgImg_Open and the transmit
            ' button is hidden.
            If PanelManager1.SelectedIndex = 1 And SelectedDv <> "" Then
                CType(Pn_LLItem.Controls(SelectedDv), DevicePanel).DvCfgImg_Open()
                Pb_tx_btn.Visible = False
            End If
            If zenneria.ConnectedEnable = True Then
                Lb_DevStatus.Text = "接続"
            Else
                Lb_DevStatus.Text = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub EndReList() Handles Me.ReList
        PartsSize()
    End Sub

    ''' <summary>
    ''' Does nothing while minimized, so sizes are never computed from a collapsed client area. Any
    ''' exception during layout is shown in a message box and the rest of the layout is skipped.
    ''' </summary>
    Sub PartsSize()
        Dim l As Integer
        Dim i As Integer

        If Me.WindowState <> FormWindowState.Minimized Then
            Try
                ColorSet()

                With Me
                    '####################
                    '# Topobject
                    '####################
                    l = Me.ClientSize.Width
                    ' l is the client width and the caption buttons sit 48 pixels apart from the
                    ' right: with l = 1000, Close is at 952, Max at 904, Min at 856 and the logo
                    ' at 464.
                    Btn_Close.Left = l - 48
                    Btn_Max.Left = l - 96
                    Btn_Min.Left = l - 144

                    Pb_Logo.Left = l * 0.5 - 36
                    Pn_Top.Location = New System.Drawing.Point(0, 24)
                    Pn_Top.Size = New Drawing.Size(.ClientSize.Width, 100)
                    Pb_Com.Left = l * 0.1
                    Btn_Reload.Left = l * 0.1 + 59
                    Lb_DevInfo.Left = l * 0.1 + 100
                    ' Label fonts follow FontSizeBig.FontSizeEx of the whole form width plus 2
                    ' points, with a new Font on each layout pass.
                    Lb_DevInfo.Font = New Font(Lb_DevInfo.Font.Name, zenneria.FontSizeBig.FontSizeEx(Me.Width) + 2, Lb_DevInfo.Font.Style)

                    Lb_DevStatus.Left = l * 0.1 + 100
                    Lb_DevStatus.Font = New Font(Lb_DevStatus.Font.Name, zenneria.FontSizeBig.FontSizeEx(Me.Width) + 2, Lb_DevStatus.Font.Style)


                    Pb_rx_btn.Left = l * 0.2 + l / 4.2 + 100
                    '####################################################################################################
                    '#
                    '# 左ペイン     リストパネル
                    '#
                    '####################################################################################################

                    Pn_Left.BackColor = zenneria.Zenneria_Color.Light
                    ' The left pane takes 40% of the client width and the panel manager the other
                    ' 60%, both below the 124-pixel band made of a 24-pixel strip and the
                    ' 100-pixel Pn_Top.
                    Pn_Left.Left = 0
                    Pn_Left.Top = 124
                    Pn_Left.Width = .ClientSize.Width * 0.4
                    Pn_Left.Height = .ClientSize.Height - 124

                    '丸角四角
                    Pb_Left.Location = New System.Drawing.Point(20, 20)
                    Pb_Left.Size = New Drawing.Size(Pn_Left.Width - 40, Pn_Left.Height - 100)

                End With

                ' The rounded rectangle is 40 pixels smaller each way than Pb_Left and starts at
                ' Pb_Left's own Left and Top of 20.
                Dim r As Rectangle = New Rectangle(Pb_Left.Left, Pb_Left.Top, Pb_Left.Width - 40, Pb_Left.Height - 40)
                RoundRect(Pb_Left, Color.White, r, 15)

                Pb_Device.Location = New System.Drawing.Point(40, 40)
                Lb_Device.Location = New System.Drawing.Point(80, 46)
                Lb_Device.Font = New Font(Lb_Device.Font.Name, zenneria.FontSizeMiddle.FontSizeEx(Me.Width) + 2, Lb_Device.Font.Style)

                Pn_LList.Location = New Point(40, 85)
                Pn_LList.Size = New Size(Pb_Left.Width - 40, Pb_Left.Height - 85)
                ' The item panel grows by 87 pixels per device, the same pitch ResetDeviceList
                ' uses, so the scrolling list fits every panel.
                Pn_LLItem.Size = New Size(Pn_LList.Width - 17, zenneria.Dev_Item * 87)

                ' Panels are repositioned only once dv_01 exists, that is, after the list has been
                ' built.
                If Pn_LLItem.Controls("dv_01") IsNot Nothing Then
                    For i = 1 To zenneria.Dev_Item
                        With Pn_LLItem.Controls("dv_0" & i)
                            .Left = 1
                            .Top = (i - 1) * 86 + i
                            .Width = Pn_LLItem.Width - 2
                        End With
                    Next
                End If

                Pb_tx_btn.Left = Pn_Left.Width / 2 - 100 '100=BtnRセット.Width / 2
                Pb_tx_btn.Top = Pn_Left.Height - 70  '70=BtnRセット.Height+20

                '####################################################################################################
                '#
                '# 右ペイン
                '#
                '####################################################################################################
                PanelManager1.BackColor = zenneria.Zenneria_Color.Light
                PanelManager1.Left = Me.ClientSize.Width * 0.4
                PanelManager1.Top = 124
                PanelManager1.Width = Me.ClientSize.Width * 0.6
                PanelManager1.Height = Me.ClientSize.Height - 124

                ' After the right pane is resized, PMChange is cleared for the first two panels;
                ' ManagedPanel3 gets no layout and leaves PMChange as it was.
                Select Case PanelManager1.SelectedPanel.Name
                    Case "ManagedPanel1"
                        ResizeMP1()
                        PMChange = False
                    Case "ManagedPanel2"
                        ResizeMP2()
                        PMChange = False
                    Case "ManagedPanel3"
                End Select
                ' Pn_Ret is placed 24 pixels inside the left pane's right edge, 30 pixels above
                ' the vertical middle of the left pane.
                Pn_Ret.Location = New Point(Pn_Left.Width - 24, Pn_Top.Height + (Pn_Left.Height / 2) - 30)


            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Lays out the grid page from ManagedPanel1's current size: the rounded box, name box, grid,
    ''' print and export pair around the centre, tank buttons, and the AL and Err indicators.
    ''' </summary>
    Sub ResizeMP1()

        With ManagedPanel1
            '丸角四角
            Pm1_pb_Right.Location = New System.Drawing.Point(20, 20)
            Pm1_pb_Right.Size = New Size(.Width - 40, .Height - 100)
            Dim r As Rectangle = New Rectangle(Pm1_pb_Right.Left, Pm1_pb_Right.Top, Pm1_pb_Right.Width - 40, Pm1_pb_Right.Height - 40)
            RoundRect(Pm1_pb_Right, Color.White, r, 15)

            Pm1_tb_DvName.Location = New Point(160, 60)
            Pm1_tb_DvName.Width = .Width - 200
            Pm1_pb_Sep.Location = New Point(0, 20)
            Pm1_pb_Sep.Size = New Size(2, .Height - 100)

            Pm1_pn_DGV.Location = New Point(40, 85)
            Pm1_pn_DGV.Size = New Size(Pm1_pb_Right.Width - 40, Pm1_pb_Right.Height - 125)
            ' DataGridView2 gets the same bounds as Pm1_pn_DGV, so either one fills the same area.
            DataGridView2.Location = New Point(40, 85)
            DataGridView2.Size = New Size(Pm1_pb_Right.Width - 40, Pm1_pb_Right.Height - 125)

            ' DGV_Width is skipped in minimum window mode.
            If zenneria.WindowMode <> zenneria.WINDOW_MINIMUM Then DGV_Width()

            Pm1_lb_CLSens.Location = New Point(.Width - 133, .Height - 40)
            Pm1_pb_Print_btn.Location = New Point(.Width / 2 - 160, .Height - 70)
            Pm1_pb_CSV_btn.Location = New Point(.Width / 2 + 40, .Height - 70)

            Pm1_lb_SpotFilter.Location = New Point(100, .Height - 136)
            Pm1_btn_TankA.Location = New Point(40, .Height - 118)
            Pm1_btn_Tank1.Location = New Point(83, .Height - 118)
            Pm1_btn_Tank2.Location = New Point(102, .Height - 118)
            Pm1_btn_Tank3.Location = New Point(119, .Height - 118)
            Pm1_btn_Tank4.Location = New Point(136, .Height - 118)
            Pm1_btn_Tank5.Location = New Point(153, .Height - 118)

            Dim alx, erx As Integer
            ' Above 500 pixels the AL and Err controls sit at fixed fractions of the width,
            ' otherwise at fixed x positions: a width of 700 gives 250 and 388.9, stored as 389,
            ' while any width up to 500 gives 179 and 277.
            If .Width > 500 Then
                alx = .Width / 2.8
                erx = .Width / 1.8
            Else
                alx = 179
                erx = 277
            End If
            Pm1_btn_AL.Location = New Point(alx, .Height - 129)
            Pm1_lb_ALlb.Location = New Point(alx + 26, .Height - 122)
            Pm1_btn_Err.Location = New Point(erx, .Height - 129)
            Pm1_lb_Errlb.Location = New Point(erx + 26, .Height - 122)

        End With
    End Sub

End Class
