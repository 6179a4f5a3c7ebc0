' Builds the measurement-history grid and handles the per-spot calibration copy buttons and mode
' combo boxes on MainForm. AddDG filters DataTable0 into a new table using DGV_Alert and
' DGV_Error, keeps a copy in DataTable1 and binds the grid. DGSizeSet restyles and relabels the
' eight columns and rebinds to a copy of DataTable1 when PMChange is True, while DGV_Width sizes
' the columns from the grid width. The CellFormatting and CellPainting handlers turn the ±99999999
' readings into range text, colour alarm rows and draw row numbers. CopyClick confirms a copy,
' sends the source spot's settings to the target over SerialPort1, saves the configuration and
' refreshes the icons through CopyIconSet.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Sub DGSizeSet()
        Dim DT = New DataTable

        ' Exits only when no table has been stored yet. DataTable1 is filled by AddDG, so AddDG
        ' must have run at least once before anything here is restyled.
        If IsNothing(DataTable1) Then Exit Sub

        ' Visibility is switched before the DGVMode check, so with DGVMode 0 the grid and its
        ' controls are still hidden before the early exit.
        Pm1_VisibleChange()

        If DGVMode = 0 Then Exit Sub

        With DataGridView2
            ' The column setup below indexes Columns(0) to Columns(7) directly, so the grid must
            ' already hold at least eight columns, for example from an earlier binding with
            ' AutoGenerateColumns.
            .AutoGenerateColumns = True
            'DataGridView設定（全モード共通）
            .DefaultCellStyle.Font = New Font("Yu Gothic UI", 9)
            .RowHeadersVisible = True
            .ColumnHeadersDefaultCellStyle.BackColor = Zenneria_Color.Middle
            .RowsDefaultCellStyle.BackColor = Color.White
            .EnableHeadersVisualStyles = False
            .AlternatingRowsDefaultCellStyle.BackColor = Zenneria_Color.Light
            .BackgroundColor = Color.White
            .GridColor = Zenneria_Color.Light

            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            .ColumnHeadersHeight = 24
            .ColumnHeadersDefaultCellStyle.ForeColor = Zenneria_Color.Light

            .ColumnHeadersDefaultCellStyle.Font = New Font("Yu Gothic UI", 9)
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            ' DataGridView項目設定
            ' 履歴・警報・CSV作成
            .Columns(0).DataPropertyName = "MesDT"
            .Columns(0).HeaderText = "測定日時"
            .Columns(0).DefaultCellStyle.Format = "yy/MM/dd H:mm:ss"
            .Columns(1).DataPropertyName = "MesTank"
            .Columns(1).HeaderText = "spot"
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DataPropertyName = "MesMode"
            .Columns(2).HeaderText = "測定モード"
            .Columns(3).DataPropertyName = "MesData"
            .Columns(3).HeaderText = "残留塩素濃度"
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(3).DefaultCellStyle.Padding = New Padding(0, 0, 10, 0)
            .Columns(4).DataPropertyName = "MesTemp"
            .Columns(4).HeaderText = "水温"
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(4).DefaultCellStyle.Padding = New Padding(0, 0, 10, 0)
            .Columns(4).DefaultCellStyle.Format = "n1"
            .Columns(5).DataPropertyName = "LowALSet"
            .Columns(5).HeaderText = "警報設定値"
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(5).DefaultCellStyle.Padding = New Padding(0, 0, 10, 0)
            .Columns(6).DataPropertyName = "LowAL"
            .Columns(6).HeaderText = "警報有無"
            .Columns(7).DataPropertyName = "CalDT"
            .Columns(7).HeaderText = "校正日時"
            .Columns(7).DefaultCellStyle.Format = "yy/MM/dd H:mm:ss"

            ' The grid is rebound only when PMChange is set, and it gets a copy, so sorting or
            ' changes in the grid never reach DataTable1 itself.
            If PMChange = True Then
                DT = DataTable1.Copy()
                If Not IsNothing(DT) Then
                    .DataSource = DT
                End If
            End If

            .ClearSelection()
        End With

        ' Re-shows the filter and alarm controls after the restyle. Pm1_lb_Errlb is not touched
        ' here, so it keeps whatever Pm1_VisibleChange gave it.
        Pm1_btn_AL.Visible = True
        Pm1_btn_Err.Visible = True
        Pm1_lb_ALlb.Visible = True
        Pm1_lb_SpotFilter.Visible = True
        Pm1_btn_TankA.Visible = True
        ' Finds the five spot CheckBoxes by name, pm1_btn_Tank1 to pm1_btn_Tank5. The WinForms key
        ' lookup ignores case, and the cast throws if a control with that name is not a CheckBox.
        For i As Integer = 1 To 5
            CType(ManagedPanel1.Controls("pm1_btn_Tank" & i), CheckBox).Visible = True
        Next

    End Sub

    Public Sub DGV_Width()
        With DataGridView2
            ' With no rows the layout is left alone. Otherwise the columns from DGSizeSet must
            ' already exist.
            If .Rows.Count = 0 Then Exit Sub
            Dim cw = .Width - 36 '罫線幅1ｘ3 + RowHeaderWidth
            '設定より小さな値はエラーとなるため、この順番である必要あり
            .RowHeadersWidth = 36

            ' Width shares are taken from cw. For a 736-pixel grid, cw = 700, which gives 112, 56,
            ' 147, 98, 70, 84 and 119. The shares add up to 0.98 of cw, and column 6 is hidden, so
            ' a little slack is left.
            .Columns(0).Width = cw * 0.16
            .Columns(1).Width = cw * 0.08
            .Columns(2).Width = cw * 0.21
            .Columns(3).Width = cw * 0.14
            .Columns(4).Width = cw * 0.1
            .Columns(5).Width = cw * 0.12
            ' Column 6 holds the alarm flag. It is hidden but still bound, and CellFormatting
            ' reads its value to colour alarm rows.
            .Columns(6).Visible = False
            .Columns(7).Width = cw * 0.17

        End With
    End Sub

    Public Sub Pm1_VisibleChange()
        Dim vb As Boolean
        ' DGVMode 0 shows only the settings panel Pm1_pn_DGV. Any other value shows the title,
        ' grid, spot filter and alarm controls and hides that panel.
        If DGVMode = 0 Then
            vb = False
        Else
            vb = True
        End If

        Pm1_pb_Icon.Visible = vb                             'PmTitle
        Pm1_lb_Title.Visible = vb
        Pm1_tb_DvName.Visible = vb

        Pm1_pn_DGV.Visible = Not vb                                  'DGV設定
        DataGridView2.Visible = vb

        Pm1_lb_SpotFilter.Visible = vb
        Pm1_btn_TankA.Visible = vb
        Pm1_btn_Tank1.Visible = vb
        Pm1_btn_Tank2.Visible = vb
        Pm1_btn_Tank3.Visible = vb
        Pm1_btn_Tank4.Visible = vb
        Pm1_btn_Tank5.Visible = vb

        Pm1_btn_AL.Visible = vb                          'PM1 BottomArea
        Pm1_lb_ALlb.Visible = vb
        Pm1_btn_Err.Visible = vb
        Pm1_lb_Errlb.Visible = vb

    End Sub

    Private Sub DataGridView2_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView2.CellFormatting
        If Not IsNothing(e.Value) Then
            ' Column 3 values are converted with CInt. Exactly 99999999 becomes OverRangeText and
            ' -99999999 becomes UnderRangeText, shown in red on a MistyRose row. Any other number
            ' is left for normal formatting.
            If e.ColumnIndex = 3 Then
                Dim tkd = CInt(e.Value)
                Dim tkw = ""
                If tkd = 99999999 Or tkd = -99999999 Then
                    If tkd = 99999999 Then
                        tkw = OverRangeText
                    End If
                    If tkd = -99999999 Then
                        tkw = UnderRangeText
                    End If
                    e.Value = tkw
                    e.CellStyle.ForeColor = Color.Red
                    DataGridView2.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.MistyRose
                End If
            End If
            If e.ColumnIndex = 5 Then
                ' A zero alarm setpoint is shown as OFF, and no alarm colouring is applied to that
                ' row.
                If CDec(e.Value) = 0 Then       '警報設定値 = 0 はOFFで表示
                    e.Value = "OFF"
                Else
                    ' Reads the hidden flag in column 6 and the raw reading in column 3 of the
                    ' same row. An alarm flag of 1 only turns the row LemonChiffon when the
                    ' reading is not an out-of-range sentinel, so the MistyRose colouring from
                    ' column 3 is kept.
                    Dim tk = CInt(DataGridView2.Rows(e.RowIndex).Cells(6).Value)
                    Dim kl As Boolean
                    If DataGridView2.Rows(e.RowIndex).Cells(3).Value = 99999999 Or DataGridView2.Rows(e.RowIndex).Cells(3).Value = -99999999 Then
                        kl = True
                    End If
                    If tk = 1 And kl = False Then         '警報有の行は赤
                        e.CellStyle.ForeColor = Color.Red
                        DataGridView2.Rows(e.RowIndex).Cells(3).Style.ForeColor = Color.Red
                        DataGridView2.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LemonChiffon
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView2_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView2.CellPainting

        ' 行ヘッダセル上での描画か (値には行番号が入ります)
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then

            ' 選択状態の表示遷移を行うため
            ' いったん、セル全体の描画を CellPaint イベントの機能によって行います
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            ' セルの内部表示域を求めます
            Dim rc As Rectangle = e.CellBounds
            ' Shrinks the cell rectangle by 2 pixels on every side, so the right-aligned number
            ' stays clear of the header border. A 36×22 header gives a 32×18 text area.
            rc.Inflate(-2, -2)

            ' 行番号を描き込みます (行番号は設定で ReadOnly にしておいてください)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(),
                e.CellStyle.Font,
                rc, e.CellStyle.ForeColor,
                TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            ' 一応、処理済の意味で
            e.Handled = True
        End If
    End Sub

    Public Sub AddDG()
        ' The check is on DataTable1, although the rows come from DataTable0, so this method does
        ' nothing until DataTable1 has been set once.
        If IsNothing(DataTable1) Then Exit Sub
        Try
            Dim filtered = New DataTable
            Dim keepRow As Boolean = True
            ' Clone copies only the schema, so filtered starts empty with the same columns as
            ' DataTable0.
            filtered = DataTable0.Clone()
            With DataGridView2
                ' Unbinds first, so the settings below are applied to an empty grid and not to the
                ' previously bound table.
                .DataSource = Nothing
                .ReadOnly = True                           '編集可能なときはFalse設定とのセット
                .AllowUserToAddRows = False
                .EnableHeadersVisualStyles = False
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .ColumnHeadersHeight = 36
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single '区切り線表示設定
                .AllowUserToResizeColumns = False '列幅を変更不可に設定
                .AllowUserToResizeRows = False    '行高さを変更不可に設定
                .CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical  '垂直方向のみ区切り線表示
                .RowHeadersVisible = False
                .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                ' Every row of DataTable0 is tested against two display switches. A row flagged in
                ' column 6 with a normal reading is dropped when DGV_Alert is off. A row whose
                ' column 3 is a ±99999999 sentinel is dropped when DGV_Error is off. All other
                ' rows are imported.
                For Each DR2 As DataRow In DataTable0.Rows
                    If DR2.Item(6) = 1 Then
                        If (Not (DR2.Item(3) = "99999999")) And (Not (DR2.Item(3) = "-99999999")) Then
                            If Not DGV_Alert Then                     '警報表示設定
                                keepRow = False
                            End If
                        End If
                    End If
                    If (DR2.Item(3) = "99999999") Or (DR2.Item(3) = "-99999999") Then
                        If Not DGV_Error Then                    'エラー表示設定
                            keepRow = False
                        End If
                    End If
                    If keepRow = True Then
                        filtered.NewRow()
                        ' ImportRow copies the row's values into filtered, so DataTable0 is left
                        ' unchanged.
                        filtered.ImportRow(DR2)
                    End If
                    ' keepRow is reset for every row, so a rejection applies only to the row that
                    ' caused it.
                    keepRow = True
                Next

                ' DataTable1 receives a separate copy while the grid binds to filtered, so later
                ' rebinding in DGSizeSet starts from the unchanged filtered data.
                DataTable1 = filtered.Copy()
                DataGridView2.DataSource = filtered

            End With
        Catch ex As Exception
            ' Any failure during filtering is shown as a message. The grid then stays unbound,
            ' because DataSource was already cleared.
            MsgBox(ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' A CopyEn of -1 disables copying for that spot. It is the state that CopyIconSet draws with
    ''' the btn_CPD images. The other four buttons follow the same pattern with their own spot
    ''' number.
    ''' </summary>
    Private Sub Pm2_btn_T1copy_Click(sender As Object, e As EventArgs) Handles Pm2_btn_T1copy.Click
        If SpanCopy(1).CopyEn = -1 Then Exit Sub
        CopyClick(1)
    End Sub

    Private Sub Pm2_btn_T2copy_Click(sender As Object, e As EventArgs) Handles Pm2_btn_T2copy.Click
        If SpanCopy(2).CopyEn = -1 Then Exit Sub
        CopyClick(2)
    End Sub

    Private Sub Pm2_btn_T3copy_Click(sender As Object, e As EventArgs) Handles Pm2_btn_T3copy.Click
        If SpanCopy(3).CopyEn = -1 Then Exit Sub
        CopyClick(3)
    End Sub

    Private Sub Pm2_btn_T4copy_Click(sender As Object, e As EventArgs) Handles Pm2_btn_T4copy.Click
        If SpanCopy(4).CopyEn = -1 Then Exit Sub
        CopyClick(4)
    End Sub

    Private Sub Pm2_btn_T5copy_Click(sender As Object, e As EventArgs) Handles Pm2_btn_T5copy.Click
        If SpanCopy(5).CopyEn = -1 Then Exit Sub
        CopyClick(5)
    End Sub

    Private Sub CopyClick(TankNo As Integer)
        Try
            Dim DevIdx As Integer
            Dim CfgFlg As Boolean
            Dim copyRet As Integer

            ' Only a result of 1 from SpanCopyChange leads to the confirmation dialog. Any other
            ' result skips straight to the icon refresh below.
            copyRet = SpanCopyChange(TankNo)
            If copyRet = 1 Then

                ' Gets the screen position of this spot's copy button through its named panel. The
                ' dialog is then placed to the left of it: a button at (900, 400) with a RoundForm
                ' 300 wide gives (580, 380).
                Dim pos As Point = CType(CType(Pm2_pn_RLItem.Controls("pm2_pn_Tank" & TankNo), RoundPanel).Controls("pm2_btn_T" & TankNo & "copy"), Button).PointToScreen(New Point(0, 0))
                pos.X = pos.X - RoundForm.Width - 20
                pos.Y = pos.Y - 20
                copyRet = CopyFormOpen(pos, "")

                ' copyRet is reused here to hold the dialog result, so only a Yes answer
                ' continues.
                If copyRet = DialogResult.Yes Then

                    ' Resets CopyEn to 0 for every spot in the same CopyGp as TankNo, including
                    ' TankNo itself. This happens before the device is written, so it also holds
                    ' on the failure path.
                    For i As Integer = 1 To 5
                        If SpanCopy(TankNo).CopyGp = SpanCopy(i).CopyGp Then    '同系列の校正値をクリア
                            SpanCopy(i).CopyEn = 0
                        End If
                    Next

                    ' Array.IndexOf returns -1 when OpenDevMFG is not an element of Dev_Info.
                    ' Indexing with -1 then throws into the Catch, which closes the port and shows
                    ' the message.
                    DevIdx = Array.IndexOf(Dev_Info, OpenDevMFG)        '対象デバイスのDevInfoインデックス
                    If SerialPort1.IsOpen = False Then
                        SerialPort1.PortName = Dev_Info(DevIdx).dv_port   '既存デバイスでポートを開く
                        SerialPort1.Open()
                    End If

                    ' Each field is written to the device first, and copied into Dev_Cfg only if
                    ' SetParam succeeds. TankCfg is zero-based, while spot numbers start at 1. For
                    ' target spot 3, the parameters written are 3, 8 and 13.
                    copyRet = SetParam(CopyTankNum(1), Dev_Cfg.TankCfg(CopyTankNum(0) - 1).mMode)
                    If copyRet = -1 Then
                        CfgFlg = True
                        GoTo CopyEndLine
                    End If
                    Dev_Cfg.TankCfg(CopyTankNum(1) - 1).mMode = Dev_Cfg.TankCfg(CopyTankNum(0) - 1).mMode

                    copyRet = SetParam(CopyTankNum(1) + 5, Dev_Cfg.TankCfg(CopyTankNum(0) - 1).cMode)
                    If copyRet = -1 Then
                        CfgFlg = True
                        GoTo CopyEndLine
                    End If
                    Dev_Cfg.TankCfg(CopyTankNum(1) - 1).cMode = Dev_Cfg.TankCfg(CopyTankNum(0) - 1).cMode

                    ' The alarm setpoint is sent multiplied by 100, so 0.35 goes out as 35, while
                    ' Dev_Cfg keeps the unscaled value.
                    copyRet = SetParam(CopyTankNum(1) + 10, Dev_Cfg.TankCfg(CopyTankNum(0) - 1).LowAlerm * 100)
                    If copyRet = -1 Then
                        CfgFlg = True
                        GoTo CopyEndLine
                    End If
                    Dev_Cfg.TankCfg(CopyTankNum(1) - 1).LowAlerm = Dev_Cfg.TankCfg(CopyTankNum(0) - 1).LowAlerm

                    ' Sends the copy from the source spot CopyTankNum(0) to the target spot
                    ' CopyTankNum(1), after the three settings have been accepted.
                    copyRet = SendCopy(CopyTankNum(0), CopyTankNum(1))
                    If copyRet = -1 Then
                        CfgFlg = True
                        GoTo CopyEndLine
                    End If

                    AttFormOpen(300, 200, "spot" & CopyTankNum(0) & " の校正結果を" & vbCrLf & "spot" & CopyTankNum(1) & " にコピーしました。", True)

CopyEndLine:
                    ' On failure, fields already copied into Dev_Cfg stay changed, but Dev_Cfg_org
                    ' and the files are not updated. The port is closed before the early exit.
                    If CfgFlg Then
                        ErrorWindow("CopyErr")
                        ' The copy states were reset above, so the icons follow them here too.
                        CopyIconSet()
                        DeviceEnableSet()
                        SerialPort1.Close()
                        Exit Sub
                    Else
                        ' Only a completed copy stamps the device time, takes a new Dev_Cfg_org
                        ' snapshot and writes both files. A write returning -1 is raised as
                        ' FileWriteErr and reported by the Catch.
                        Dev_Info(DevIdx).dv_date = Now.ToString("yyyy/MM/dd HH:mm:ss")

                        Dev_Cfg_org = DeepClone(Dev_Cfg)
                        If ZenneriaFiles.WriteConfig() = -1 Then Throw New Exception("FileWriteErr")
                        If ZenneriaFiles.WriteDevices() = -1 Then Throw New Exception("FileWriteErr")
                        SettingParamSet()
                    End If

                End If
            End If

            ' Also runs when SpanCopyChange did not return 1 or the dialog was declined, so the
            ' icons always match the current CopyEn values.
            CopyIconSet()
            DeviceEnableSet()

        Catch ex As Exception
            SerialPort1.Close()
            ErrorWindow(ex.Message)
            Exit Sub
        End Try

        ' The port is closed here on the normal path; the Exit Sub branches above close it
        ' themselves.
        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If

    End Sub

    Private Sub CopyIconSet()
        Try
            Dim c1 As Object
            Dim tkl As Boolean = False
            Dim tkb As Image

            ' The width of the first copy button decides the image size for all five buttons.
            ' Below 48 pixels, the _i variants are used.
            If Pm2_btn_T1copy.Width < 48 Then tkl = True
            For i As Integer = 1 To 5
                c1 = CType(Pm2_pn_RLItem.Controls("pm2_pn_Tank" & i), RoundPanel).Controls("pm2_btn_T" & i & "copy")
                ' Each CopyEn state from -1 to 2 has its own image. Any other value falls back to
                ' btn_CP_i, whatever the button size.
                Select Case SpanCopy(i).CopyEn
                    Case -1
                        If tkl = False Then
                            tkb = My.Resources.btn_CPD
                        Else
                            tkb = My.Resources.btn_CPD_i
                        End If
                    Case 0
                        If tkl = False Then
                            tkb = My.Resources.btn_CP
                        Else
                            tkb = My.Resources.btn_CP_i
                        End If
                    Case 1
                        If tkl = False Then
                            tkb = My.Resources.btn_CPE
                        Else
                            tkb = My.Resources.btn_CPE_i
                        End If
                    Case 2
                        If tkl = False Then
                            tkb = My.Resources.btn_CPP
                        Else
                            tkb = My.Resources.btn_CPP_i
                        End If
                    Case Else
                        tkb = My.Resources.btn_CP_i
                End Select
                CType(c1, Button).BackgroundImage = tkb
            Next
            Pm2_pn_RLItem.Refresh()
        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        End Try

    End Sub

    Private Sub Pm2_cmb_T1mode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T1mode.SelectedIndexChanged
        ' CntFlag(0).mode works as a one-shot guard: the handler runs only when it is set, and
        ' Finally clears it even after an error.
        If CntFlag(0).mode = False Then Exit Sub
        Try

            ' The combo items are read late-bound as rows. The first field of the selected row is
            ' stored in the shared ComboValue before TankComboChange is called for spot 1.
            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(1)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(0).mode = False
        End Try

    End Sub
    Private Sub Pm2_cmb_T1mode_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T1mode.Validated
        ' Does the same as the SelectedIndexChanged handler, but is gated by the separate mode_k
        ' flag, which is cleared in Finally.
        If CntFlag(0).mode_k = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(1)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(0).mode_k = False
        End Try

    End Sub
    Private Sub Pm2_cmb_T2mode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T2mode.SelectedIndexChanged
        ' Spot 2 uses index 1 of CntFlag. Each spot number n uses CntFlag(n - 1).
        If CntFlag(1).mode = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(2)
        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(1).mode = False
        End Try

    End Sub
    Private Sub Pm2_cmb_T2mode_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T2mode.Validated
        ' Validated path for spot 2, gated by mode_k and cleared after one run.
        If CntFlag(1).mode_k = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(2)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(1).mode_k = False
        End Try
    End Sub
    Private Sub Pm2_cmb_T3mode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T3mode.SelectedIndexChanged
        ' Spot 3 uses CntFlag(2).
        If CntFlag(2).mode = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(3)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(2).mode = False
        End Try
    End Sub
    Private Sub Pm2_cmb_T3mode_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T3mode.Validated
        ' Validated path for spot 3 under its own mode_k flag.
        If CntFlag(2).mode_k = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(3)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(2).mode_k = False
        End Try
    End Sub
    Private Sub Pm2_cmb_T4mode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T4mode.SelectedIndexChanged
        ' Spot 4 uses CntFlag(3).
        If CntFlag(3).mode = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(4)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(3).mode = False
        End Try
    End Sub
    Private Sub Pm2_cmb_T4mode_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T4mode.Validated
        ' Validated path for spot 4 under its own mode_k flag.
        If CntFlag(3).mode_k = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(4)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(3).mode_k = False
        End Try
    End Sub
    Private Sub Pm2_cmb_T5mode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T5mode.SelectedIndexChanged
        ' Spot 5 uses CntFlag(4). The mode flag is cleared in Finally whether or not
        ' TankComboChange succeeds.
        If CntFlag(4).mode = False Then Exit Sub
        Try

            ComboValue = CStr(CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0))

            TankComboChange(5)

        Catch ex As Exception
            MsgBox(ex.Source & ex.Message)
            Exit Sub
        Finally
            CntFlag(4).mode = False
        End Try
    End Sub

End Class
