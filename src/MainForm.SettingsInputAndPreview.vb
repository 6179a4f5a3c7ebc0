' Settings-page input handling and print preview for the form. KeyDown and DropDown handlers raise
' per-control flags in CntFlag, OptFlag and the two name flags, and ControlFlagFalse clears them
' all. The Validating handlers act only when their flag is set: they check the input, write
' accepted values into Dev_Cfg and the Dev_Info entry found by OpenDevMFG, then clear the flag.
' SettingParamSet fills the controls back from those same stores. On the print side, the preview's
' Load hooks the print button and mouse wheel, and BeginPrint builds a sorted table from the
' selected grid rows and works out page geometry, rows per page and PrtPageMax. PPrePrint tells a
' real print apart from a preview render.
Imports System.ComponentModel
Imports System.Drawing.Printing

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Print

    'Parameter Change 各コントロール
    Private Sub Pm2_tb_T3Und_Validating(sender As Object, e As CancelEventArgs) Handles Pm2_tb_T3Und.Validating
        Dim s As String

        ' CntFlag(2) is tank 3. Its alarm flag is set only by this box's KeyDown, so text written
        ' by SettingParamSet or UnderAlmChange is never rechecked here.
        If CntFlag(2).alarm = True Then

            Try
                ' AlmInputCheck returns "Err" after showing its own message; otherwise it returns
                ' the value formatted to the mode's decimals.
                s = AlmInputCheck(sender)

                If s = "Err" Then
                    ' Undo reverts the last edit and Cancel keeps focus in the box. Exit Sub skips
                    ' the flag reset below, so the flag stays set and the next attempt to leave is
                    ' checked again.
                    CType(sender, TextBox).Undo()
                    e.Cancel = True
                    Exit Sub
                Else
                    CntFlag(2).alarm = False
                    UnderAlmChange(sender, s)
                End If

            Catch ex As Exception
                ' An exception, such as an overflow in the hundredths conversion or a bad tank
                ' index, shows its message. The flag is then cleared and focus is allowed to
                ' leave.
                MsgBox(ex.Message)
            End Try
            CntFlag(2).alarm = False
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the tank 3 handler, using CntFlag(3) for tank 4.
    ''' </summary>
    Private Sub Pm2_tb_T4Und_Validating(sender As Object, e As CancelEventArgs) Handles Pm2_tb_T4Und.Validating
        Dim s As String

        If CntFlag(3).alarm = True Then

            Try
                s = AlmInputCheck(sender)

                If s = "Err" Then
                    CType(sender, TextBox).Undo()
                    e.Cancel = True
                    Exit Sub
                Else
                    CntFlag(3).alarm = False
                    UnderAlmChange(sender, s)
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CntFlag(3).alarm = False
        End If

    End Sub
    ''' <summary>
    ''' Same flow again, using CntFlag(4) for tank 5.
    ''' </summary>
    Private Sub Pm2_tb_T5Und_Validating(sender As Object, e As CancelEventArgs) Handles Pm2_tb_T5Und.Validating
        Dim s As String
        If CntFlag(4).alarm = True Then

            Try
                s = AlmInputCheck(sender)

                If s = "Err" Then
                    CType(sender, TextBox).Undo()
                    e.Cancel = True
                    Exit Sub
                Else
                    CntFlag(4).alarm = False
                    UnderAlmChange(sender, s)
                End If


            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CntFlag(4).alarm = False
        End If
    End Sub
    ''' <summary>
    ''' Stores an accepted lower alarm for the tank the sender's name points to, and redisplays it.
    ''' </summary>
    Private Sub UnderAlmChange(sender As Object, s As String)
        Dim i As Integer

        ' Character 9 of the name is the tank digit. "Pm2_tb_T3Und" gives "3", which converts
        ' implicitly to 3 and selects TankCfg(2).
        i = CType(sender, TextBox).Name.Substring(8, 1)
        Dev_Cfg.TankCfg(i - 1).LowAlerm = s
        ' The stored value keeps the numeric string, zero included. Only the shown text becomes
        ' "OFF", matching how SettingParamSet displays a zero alarm.
        If CDec(s) = 0 Then
            s = "OFF"
        End If
        CType(sender, TextBox).Text = s
    End Sub
    ''' <summary>
    ''' Checks the sender's text against the tank's mode range in whole hundredths. Returns "Err"
    ''' after showing a message, or returns the value formatted for display.
    ''' </summary>
    Private Function AlmInputCheck(sender As Object) As String
        Dim s, minrg, maxrg As String
        Dim mrgi, mrga As Decimal
        Dim ctank, val_r As Integer
        Dim dp As Integer

        s = CType(sender, TextBox).Text
        ' Not binds tighter than Xor, so this reads (not numeric) Xor (is OFF). "abc" gives True
        ' Xor False and is rejected. "2.5" gives False Xor False and passes. "off" in any case
        ' gives True Xor True and passes.
        If Not IsNumeric(s) Xor s.ToUpper = "OFF" Then
            ErrorWindow("InputErr")
            Return "Err"
        End If

        'Conv to 0.00
        If s.ToUpper = "OFF" Then
            ' OFF is handled as the value zero from here on.
            val_r = 0
            s = "0"
        Else
            ' The Integer conversion rounds to even. "2.5" gives 250, and "2.505" gives 250.5,
            ' which becomes 250.
            val_r = CDec(s) * 100
        End If

        'Mode Param Check
        ctank = CType(sender, TextBox).Name.Substring(8, 1)
        'Mode Range
        mrgi = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(ctank - 1).mMode).ModeMin * 100
        ' The upper bound is one hundredth below modeMax. With ModeMin 0 and modeMax 10, the
        ' bounds are 0 and 999.
        mrga = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(ctank - 1).mMode).modeMax * 100 - 1

        ' dp is the mode's number of decimal places and is used only for formatting.
        dp = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(ctank - 1).mMode).ModeDP
        ' The Xor with val_r = 0 flips the test for zero. A nonzero value passes only inside the
        ' bounds, while zero passes only when it lies outside them. With ModeMin 1, zero (OFF) is
        ' accepted; with ModeMin 0, it is rejected.
        If ((val_r < mrgi) Or (val_r > mrga)) Xor val_r = 0 Then
            ' The value only holds two decimals, so the range shown never uses more than two, even
            ' when dp is larger.
            If dp > 2 Then
                minrg = DPParam(mrgi / 100, 2)
                maxrg = DPParam(mrga / 100, 2)
            Else
                minrg = DPParam(mrgi / 100, dp)
                maxrg = DPParam(mrga / 100, dp)
            End If

            ' The message says the value is outside the measurement range and gives the limits
            ' converted back from hundredths.
            AttFormOpen(300, 200, "測定範囲外です。" + vbCrLf + minrg + " ～ " + maxrg, True)
            Return "Err"
        End If

        ' The returned text uses the same two-decimal cap. OFF comes back as zero formatted here,
        ' and UnderAlmChange shows it as "OFF" again.
        If dp > 2 Then
            s = DPParam(val_r / 100, 2)
        Else
            s = DPParam(val_r / 100, dp)
        End If
        Return s

    End Function
    ''' <summary>
    ''' Fills the page from the open device's settings. Each control is either a aldatiaComboBox or
    ''' a aldatiaTextBox and is filled to match. Returns 0, or -1 on any exception.
    ''' </summary>
    Public Function SettingParamSet() As Integer
        Dim line As Integer
        Dim ctl As Object
        Dim pn As RoundPanel
        Dim cmb1 As Object, cmb2 As Object, tb As Object
        Dim s As String
        Dim md As Integer
        Try
            ' If OpenDevMFG is not in Dev_Info, line is -1. The first Dev_Info(line) access then
            ' throws, and the function returns -1.
            line = Array.IndexOf(Dev_Info, OpenDevMFG)
            ' Tanks 1 to 5 map to TankCfg(0) to TankCfg(4). Their controls are looked up by name
            ' on per-tank panels inside Pm2_pn_RLItem.
            For i As Integer = 1 To 5
                pn = Pm2_pn_RLItem.Controls("pm2_pn_Tank" + CStr(i))
                cmb1 = pn.Controls("pm2_cmb_T" + CStr(i) + "mode")
                cmb2 = pn.Controls("pm2_cmb_T" + CStr(i) + "cal")
                ' cmb2 is cast to the same kind as cmb1, so the calibration control must match the
                ' mode control's type.
                If TypeOf cmb1 Is aldatiaComboBox Then
                    CType(cmb1, aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).mMode
                    CType(cmb2, aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).cMode
                ElseIf TypeOf cmb1 Is aldatiaTextBox Then
                    md = Dev_Cfg.TankCfg(i - 1).mMode
                    If Language = LANG_JP Then
                        s = Dev_Cfg.ModeCfg(md).ModeNameJP
                    Else
                        s = Dev_Cfg.ModeCfg(md).ModeNameEN
                    End If
                    CType(cmb1, aldatiaTextBox).Text = s
                    ' The text form shows the calibration count as cMode + 1; for example, cMode 0
                    ' shows "1点".
                    CType(cmb2, aldatiaTextBox).Text = CStr(Dev_Cfg.TankCfg(i - 1).cMode + 1) + "点"
                End If
                tb = pn.Controls("pm2_tb_T" + CStr(i) + "Und")
                s = Dev_Cfg.TankCfg(i - 1).LowAlerm.ToString
                ' A zero alarm is shown as "OFF", the same text AlmInputCheck accepts back.
                If CDec(s) = 0 Then
                    s = "OFF"
                End If
                CType(tb, aldatiaTextBox).Text = s
            Next

            ' The type of Pm2_cmb_Obz alone decides the branch for all four option controls.
            ctl = Pm2_cmb_Obz
            If TypeOf ctl Is aldatiaComboBox Then
                ctl = Pm2_cmb_Obz
                CType(ctl, aldatiaComboBox).SelectedValue = Dev_Info(line).dv_bz

                ctl = Pm2_cmb_Obl
                CType(ctl, aldatiaComboBox).SelectedValue = Dev_Info(line).dv_bltime

                ctl = Pm2_cmb_Oapoff
                CType(ctl, aldatiaComboBox).SelectedValue = Dev_Info(line).dv_apoff

                ctl = Pm2_cmb_Otank
                ' The tank count is matched as a string, unlike the other three values.
                CType(ctl, aldatiaComboBox).SelectedValue = CStr(Dev_Info(line).dv_tankc)
            ElseIf TypeOf ctl Is aldatiaTextBox Then
                ctl = Pm2_cmb_Obz
                CType(ctl, aldatiaTextBox).Text = CStr(Dev_Info(line).dv_bz)

                ctl = Pm2_cmb_Obl
                ' The text branch appends the units that the combo values do not carry.
                CType(ctl, aldatiaTextBox).Text = CStr(Dev_Info(line).dv_bltime) + "sec"

                ctl = Pm2_cmb_Oapoff
                CType(ctl, aldatiaTextBox).Text = CStr(Dev_Info(line).dv_apoff) + "min"

                ctl = Pm2_cmb_Otank
                CType(ctl, aldatiaTextBox).Text = CStr(Dev_Info(line).dv_tankc)
            Else
                MsgBox("aldatiaTextBoxエラー")
            End If
            ' The toggle's look and the TimeSync field are set together, since Pm2_btn_Otime_Click
            ' flips from whatever TimeSync holds.
            If Dev_Info(line).dv_pctime Then
                Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_on
                Pm2_lb_Otimeon.ForeColor = Zenneria_Color.Strong
                Pm2_lb_Otimeoff.ForeColor = Color.LightGray
                TimeSync = True
            Else
                Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_off
                Pm2_lb_Otimeon.ForeColor = Color.LightGray
                Pm2_lb_Otimeoff.ForeColor = Zenneria_Color.Strong
                TimeSync = False
            End If

            Return 0
        Catch ex As Exception
            ' Any exception returns -1 with no message, and controls filled before it keep their
            ' new values.
            Return -1
        End Try
    End Function

    '----------------------------------------
    'Device Name Change
    '----------------------------------------
    Private Sub Pm1_tb_DvName_Validating(sender As Object, e As CancelEventArgs) Handles Pm1_tb_DvName.Validating
        Dim s As String
        Dim index As Integer

        ' The flag is set by this box's KeyDown and cleared in Validated, so focus leaving without
        ' typing causes no prompt.
        If FLAG_Pm1_tb_DvName Then
            s = CType(sender, TextBox).Text
            index = Array.IndexOf(Dev_Info, OpenDevMFG)
            ' Unchanged text skips the confirmation entirely.
            If s <> Dev_Info(index).dv_name Then
                ' 4 means the user declined, so the stored name is put back and focus kept.
                If DeviceNameChange(sender) = RESULT_CANCEL Then
                    CType(sender, TextBox).Text = Dev_Info(index).dv_name
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Validated runs only when Validating was not cancelled, so a declined change keeps the flag
    ''' set.
    ''' </summary>
    Private Sub Pm1_tb_DvName_Validated(sender As Object, e As EventArgs) Handles Pm1_tb_DvName.Validated
        FLAG_Pm1_tb_DvName = False
    End Sub
    ''' <summary>
    ''' Mirrors the Pm1 handler; both boxes edit the same stored name.
    ''' </summary>
    Private Sub Pm2_tb_DvName_Validating(sender As Object, e As CancelEventArgs) Handles Pm2_tb_DvName.Validating
        Dim s As String
        Dim index As Integer

        If FLAG_Pm2_tb_DvName Then
            s = CType(sender, TextBox).Text
            index = Array.IndexOf(Dev_Info, OpenDevMFG)
            If s <> Dev_Info(index).dv_name Then
                If DeviceNameChange(sender) = RESULT_CANCEL Then
                    CType(sender, TextBox).Text = Dev_Info(index).dv_name
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    Private Sub Pm2_tb_DvName_Validated(sender As Object, e As EventArgs) Handles Pm2_tb_DvName.Validated
        FLAG_Pm2_tb_DvName = False
    End Sub
    ''' <summary>
    ''' Asks for confirmation and, if given, applies the sender's text as the device name. Returns 0
    ''' on success, RESULT_CANCEL if declined, or -1 if anything throws.
    ''' </summary>
    Private Function DeviceNameChange(sender As Object) As Integer
        Dim index As Integer
        Dim s As String

        DeviceNameChange = -1
        Try
            s = CType(sender, TextBox).Text
            index = Array.IndexOf(Dev_Info, OpenDevMFG)
            'Name Change Form
            If OkNoFormOpen(New Point(Me.Width / 2 - RoundForm.Width / 2, Me.Height / 2 - RoundForm.Height / 2), "モニタ管理名を変更しますか？") = DialogResult.No Then
                DeviceNameChange = RESULT_CANCEL
                Exit Function
            End If
            '----------------------------------------------
            Dev_Info(index).dv_name = s
            Dev_Cfg.DevName = s
            CType(Pn_LLItem.Controls(EnableDevice), DevicePanel).DeviceName = s
            Pn_LLItem.Controls(EnableDevice).Refresh()

            Return 0
        Catch ex As Exception
            MsgBox(ex.Source + ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Flips the time-sync toggle from the TimeSync field and stores the new state.
    ''' </summary>
    Private Sub Pm2_btn_Otime_Click(sender As Object, e As EventArgs) Handles Pm2_btn_Otime.Click
        Dim index As Integer

        index = Array.IndexOf(Dev_Info, OpenDevMFG)
        'OFF -> ON
        If TimeSync = False Then
            Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_on
            Pm2_lb_Otimeon.ForeColor = Zenneria_Color.Strong
            Pm2_lb_Otimeoff.ForeColor = Color.LightGray
            TimeSync = True
        Else
            'ON -> OFF
            Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_off
            Pm2_lb_Otimeon.ForeColor = Color.LightGray
            Pm2_lb_Otimeoff.ForeColor = Zenneria_Color.Strong
            TimeSync = False
        End If
        ' Both stores are updated so they stay in step with what SettingParamSet reads back.
        Dev_Cfg.TimeSync = TimeSync
        Dev_Info(index).dv_pctime = TimeSync

    End Sub

    '----------------------------------------
    'ctlFlag Action
    '----------------------------------------
    Private Sub Pm2_cmb_T1mode_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T1mode.DropDown
        ' DropDown and KeyDown come only from the user, so these flags separate user changes from
        ' values set by code. Index 0 is tank 1.
        CntFlag(0).mode = True
    End Sub
    Private Sub Pm2_cmb_T1mode_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T1mode.KeyDown
        CntFlag(0).mode_k = True
    End Sub
    Private Sub Pm2_cmb_T1cal_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T1cal.DropDown
        CntFlag(0).cal = True
    End Sub
    Private Sub Pm2_cmb_T1cal_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T1cal.KeyDown
        CntFlag(0).cal_k = True
    End Sub
    Private Sub Pm2_tb_T1Und_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_tb_T1Und.KeyDown
        ' This alarm flag is what the Validating handlers test before checking the box.
        CntFlag(0).alarm = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_T2mode_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T2mode.DropDown
        CntFlag(1).mode = True
    End Sub
    Private Sub Pm2_cmb_T2mode_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T2mode.KeyDown
        CntFlag(1).mode_k = True
    End Sub
    Private Sub Pm2_cmb_T2cal_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T2cal.DropDown
        CntFlag(1).cal = True
    End Sub
    Private Sub Pm2_cmb_T2cal_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T2cal.KeyDown
        CntFlag(1).cal_k = True
    End Sub
    Private Sub Pm2_tb_T2Und_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_tb_T2Und.KeyDown
        CntFlag(1).alarm = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_T3mode_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T3mode.DropDown
        CntFlag(2).mode = True
    End Sub
    Private Sub Pm2_cmb_T3mode_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T3mode.KeyDown
        CntFlag(2).mode_k = True
    End Sub
    Private Sub Pm2_cmb_T3cal_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T3cal.DropDown
        CntFlag(2).cal = True
    End Sub
    Private Sub Pm2_cmb_T3cal_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T3cal.KeyDown
        CntFlag(2).cal_k = True
    End Sub
    Private Sub Pm2_tb_T3Und_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_tb_T3Und.KeyDown
        CntFlag(2).alarm = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_T4mode_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T4mode.DropDown
        CntFlag(3).mode = True
    End Sub
    Private Sub Pm2_cmb_T4mode_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T4mode.KeyDown
        CntFlag(3).mode_k = True
    End Sub
    Private Sub Pm2_cmb_T4cal_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T4cal.DropDown
        CntFlag(3).cal = True
    End Sub
    Private Sub Pm2_cmb_T4cal_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T4cal.KeyDown
        CntFlag(3).cal_k = True
    End Sub
    Private Sub Pm2_tb_T4Und_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_tb_T4Und.KeyDown
        CntFlag(3).alarm = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_T5mode_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T5mode.DropDown
        CntFlag(4).mode = True
    End Sub
    Private Sub Pm2_cmb_T5mode_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T5mode.KeyDown
        CntFlag(4).mode_k = True
    End Sub
    Private Sub Pm2_cmb_T5cal_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_T5cal.DropDown
        CntFlag(4).cal = True
    End Sub
    Private Sub Pm2_cmb_T5cal_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_T5cal.KeyDown
        CntFlag(4).cal_k = True
    End Sub
    Private Sub Pm2_tb_T5Und_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_tb_T5Und.KeyDown
        CntFlag(4).alarm = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_Obz_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_Obz.DropDown
        ' OptFlag indexes 0 to 3 follow Obz, Obl, Oapoff and Otank, the same order SettingParamSet
        ' fills.
        OptFlag(0).cmb = True
    End Sub
    Private Sub Pm2_cmb_Obz_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_Obz.KeyDown
        OptFlag(0).tb = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_Obl_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_Obl.DropDown
        OptFlag(1).cmb = True
    End Sub
    Private Sub Pm2_cmb_Obl_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_Obl.KeyDown
        OptFlag(1).tb = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_Oapoff_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_Oapoff.DropDown
        OptFlag(2).cmb = True
    End Sub
    Private Sub Pm2_cmb_Oapoff_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_Oapoff.KeyDown
        OptFlag(2).tb = True
    End Sub
    '----------------------------------------
    Private Sub Pm2_cmb_Otank_DropDown(sender As Object, e As EventArgs) Handles Pm2_cmb_Otank.DropDown
        OptFlag(3).cmb = True
    End Sub
    Private Sub Pm2_cmb_Otank_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_cmb_Otank.KeyDown
        OptFlag(3).tb = True
    End Sub
    Private Sub Pm1_tb_DvName_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm1_tb_DvName.KeyDown
        ' Any key, Escape included, arms the Validating check.
        FLAG_Pm1_tb_DvName = True

        ' Escape puts the stored name back (Mono's Undo does not restore a replaced selection).
        ' The flag stays set, so Validating still compares against the stored name.
        If e.KeyData = Keys.Escape Then
            Pm1_tb_DvName.Text = Dev_Info(Array.IndexOf(Dev_Info, OpenDevMFG)).dv_name
        End If
    End Sub
    Private Sub Pm2_tb_DvName_KeyDown(sender As Object, e As KeyEventArgs) Handles Pm2_tb_DvName.KeyDown
        ' Mirrors the Pm1 handler for the second name box.
        FLAG_Pm2_tb_DvName = True

        If e.KeyData = Keys.Escape Then
            Pm2_tb_DvName.Text = Dev_Info(Array.IndexOf(Dev_Info, OpenDevMFG)).dv_name
        End If
    End Sub
    ''' <summary>
    ''' Clears every interaction flag. The loop bounds match the five tanks and four option controls
    ''' used above.
    ''' </summary>
    Private Sub ControlFlagFalse()
        Dim i As Integer
        For i = 0 To 4
            CntFlag(i).mode = False
            CntFlag(i).mode_k = False
            CntFlag(i).cal = False
            CntFlag(i).cal_k = False
            CntFlag(i).alarm = False
        Next
        For i = 0 To 3
            OptFlag(i).cmb = False
            OptFlag(i).tb = False
        Next
        FLAG_Pm1_tb_DvName = False
        FLAG_Pm2_tb_DvName = False
    End Sub

    '----------------------------------------
    'Print Preview
    '----------------------------------------
    Private Sub PrintPreviewDialog1_Load(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Load
        ' This relies on the preview dialog's child order, with control 1 being its tool strip.
        ' MouseDown on item 0 marks the next job as a real print (PPrePrint = 1). Mono's dialog
        ' has a ToolBar as control 0 instead, whose print button (button 0) is handled below.
        If TypeOf PrintPreviewDialog1.Controls.Item(1) Is ToolStrip Then
            RemoveHandler CType(PrintPreviewDialog1.Controls.Item(1), ToolStrip).Items(0).MouseDown, AddressOf PPrintClick
            AddHandler CType(PrintPreviewDialog1.Controls.Item(1), ToolStrip).Items(0).MouseDown, AddressOf PPrintClick
        Else
            RemoveHandler CType(PrintPreviewDialog1.Controls.Item(0), ToolBar).ButtonClick, AddressOf PPrintBarClick
            AddHandler CType(PrintPreviewDialog1.Controls.Item(0), ToolBar).ButtonClick, AddressOf PPrintBarClick
        End If
        ' The dialog is reused, so each handler is removed before it is added again.
        RemoveHandler PrintPreviewDialog1.MouseWheel, AddressOf PPrintWheel
        AddHandler PrintPreviewDialog1.MouseWheel, AddressOf PPrintWheel
        ' Each opening resets paging, so PPrintWheel starts from the first page.
        CurrentPage = 0
        PrintPreviewDialog1.PrintPreviewControl.StartPage = 0

    End Sub
    Private Sub PPrintClick(sender As Object, e As EventArgs)
        ' BeginPrint reads this to decide whether a large job needs confirmation. The Closed
        ' handler sets it back to 0.
        PPrePrint = 1
    End Sub
    Private Sub PPrintBarClick(sender As Object, e As ToolBarButtonClickEventArgs)
        ' Mono's print button prints nothing itself, so the real print starts here, with the
        ' printer's controller in place of the preview's that Mono leaves on the document.
        If e.Button Is CType(sender, ToolBar).Buttons(0) Then
            PPrePrint = 1
            PrintDocument1.PrintController = New StandardPrintController
            PrintDocument1.Print()
        End If
    End Sub
    Private Sub PPrintWheel(sender As Object, e As MouseEventArgs)
        Dim ChgPageParam As Integer
        Dim CntPage As Integer

        ' Wheel events less than 100 ms after the last handled one are dropped. The timer is
        ' restarted at the end of each handled event.
        If TaskTimer.IsRunning And TaskTimer.ElapsedMilliseconds < 100 Then
            Exit Sub
        Else
            TaskTimer.Stop()
            TaskTimer.Reset()
        End If
        ' PrtPageMax is computed in BeginPrint, which runs when the preview renders.
        If PrtPageMax >= 1 Then
            ' Wheel up (positive delta) moves back one page; wheel down moves forward one.
            If e.Delta > 0 Then
                ChgPageParam = -1
            Else
                ChgPageParam = 1
            End If
            ' This is the number of pages shown at once. The start page is clamped so the last
            ' screen stays full; for example, 7 pages in a 1x2 layout allow start pages 0 to 5,
            ' and fewer pages than the layout shows keep start page 0.
            CntPage = PrintPreviewDialog1.PrintPreviewControl.Columns * PrintPreviewDialog1.PrintPreviewControl.Rows
            CurrentPage += ChgPageParam
            If CurrentPage <= 0 Then
                CurrentPage = 0
            ElseIf CurrentPage >= (PrtPageMax - CntPage) Then
                CurrentPage = Math.Max(PrtPageMax - CntPage, 0)
            End If
            PrintPreviewDialog1.PrintPreviewControl.StartPage = CurrentPage
        End If
        ' The timer restarts even when there is nothing to page, so the debounce still applies.
        TaskTimer.Start()
    End Sub
    Private Sub PrintPreviewDialog1_Close(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Closed
        ' Resetting PPrePrint stops a later preview render from asking for confirmation. Resetting
        ' the timer stops a stale time from blocking the next wheel event.
        PPrePrint = 0
        TaskTimer.Stop()
        TaskTimer.Reset()
    End Sub
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Runs before every preview render or print. It rebuilds the table and layout values that
        ' the page drawing relies on, and can cancel the job.
        Dim doc As PrintDocument = PrintDocument1
        Dim i As Integer

        Dim pcoef As Single

        'Table
        PrtDataTable = DataTableColumn.Clone()
        '選択されているRow-> DataGridView->DataTable
        i = Me.DataGridView2.SelectedRows.Count - 1
        ' i counts down from the last selected row, so rows are copied in the reverse of the
        ' SelectedRows order. The sort below sets the final order.
        For Each sr As DataGridViewRow In DataGridView2.SelectedRows()
            Dim dr As DataRow = PrtDataTable.NewRow
            ' Dates become text in one fixed format. Column 7 gets the same format.
            dr(0) = CDate(Me.DataGridView2.SelectedRows(i).Cells(0).Value).ToString("yyyy/MM/dd H:mm:ss")
            dr(1) = CInt(Me.DataGridView2.SelectedRows(i).Cells(1).Value)
            dr(2) = CStr(Me.DataGridView2.SelectedRows(i).Cells(2).Value)
            ' Commas are stripped so the text has no grouping separators.
            dr(3) = Me.DataGridView2.SelectedRows(i).Cells(3).Value.ToString.Replace(",", "").Trim
            ' Column 4 is printed with one decimal place.
            dr(4) = DPParam(CDec(Me.DataGridView2.SelectedRows(i).Cells(4).Value), 1)
            dr(5) = Me.DataGridView2.SelectedRows(i).Cells(5).Value.ToString.Replace(",", "").Trim
            dr(6) = CInt(Me.DataGridView2.SelectedRows(i).Cells(6).Value)
            dr(7) = CDate(Me.DataGridView2.SelectedRows(i).Cells(7).Value).ToString("yyyy/MM/dd H:mm:ss")
            PrtDataTable.Rows.Add(dr)
            i -= 1
        Next

        '-----　降順ソート
        Dim view As System.Data.DataView = New System.Data.DataView(PrtDataTable)
        ' Orders the copied rows by MesDT, newest first, before paging.
        view.Sort = "MesDT DESC"
        PrtDataTable = view.ToTable()

        'Color
        PrtColor = doc.DefaultPageSettings.Color

        ' PageSettings.Bounds is measured in hundredths of an inch, as are the width thresholds
        ' below.
        SheetSize.Width = doc.DefaultPageSettings.Bounds.Width
        SheetSize.Height = doc.DefaultPageSettings.Bounds.Height

        'Font
        Select Case SheetSize.Width
            ' Widths up to 394 get a 3-point version of the Small font. Widths over 1169 fall back
            ' to Small.
            Case Is <= 394  'sw(394)
                PrtCurFont = New Font(PrtFont.Small.Name, 3)
            Case Is <= 583  's(583)
                PrtCurFont = PrtFont.Small
            Case Is <= 827  'm(827)
                PrtCurFont = PrtFont.Middle
            Case Is <= 1169 'l(1169)
                PrtCurFont = PrtFont.Large
            Case Else
                PrtCurFont = PrtFont.Small
        End Select

        'Margin
        If AldatiaFSSystem.PrintLand Then
            ' The margin is one twentieth of one side of the page. Landscape uses the width and
            ' portrait uses the height; for example, a height of 1100 gives 55.
            pcoef = doc.DefaultPageSettings.Bounds.Width / 20
        Else
            pcoef = doc.DefaultPageSettings.Bounds.Height / 20
        End If

        ' Margins takes integers, so pcoef is rounded here. The print rectangle is the page shrunk
        ' by pcoef on every edge.
        PrtMargin = New Drawing.Printing.Margins(pcoef, pcoef, pcoef, pcoef)
        doc.DefaultPageSettings.Margins = PrtMargin
        PrtRect.Location = New Point(pcoef, pcoef)
        PrtRect.Size = New Size(SheetSize.Width - (pcoef * 2), SheetSize.Height - (pcoef * 2))
        PrtArea.Width = PrtRect.Width
        PrtArea.Height = PrtRect.Height
        PrtTitle = "PR-viewer"
        PrtMonName = Me.Pm1_tb_DvName.Text

        'Logo
        PrtHeader = GetHeaderHeight()
        ' Page and row counters are reset at the start of each job.
        PrtPageCount = 1
        PrtRowCount = -1
        ' The logo is one sixth of the print width with a 3.6 to 1 ratio. For example, a width of
        ' 864 gives 144 by 40.
        PrtLogoSize.Width = PrtRect.Width / 6
        PrtLogoSize.Height = PrtLogoSize.Width / 3.6
        'Reduce Size -  (PrtHeader + PrtLogoSize.Height)
        PrtRowMax = (PrtRect.Height - PrtHeader - PrtLogoSize.Height) / CInt(PrtCurFont.Height * 1.5) - 1
        If AldatiaFSSystem.PrintLand = False Then
            ' Portrait gets one more row, which is 40 in the example above.
            PrtRowMax += 1
        End If

        'Paging
        If PrtDataTable.Rows.Count > PrtRowMax Then
            ' For example, 85 rows at 40 per page give 3 pages.
            PrtPageMax = CInt(Math.Ceiling(PrtDataTable.Rows.Count / PrtRowMax))
            ' Only a real print from the print button asks for confirmation when there are more
            ' than 9 pages; a preview render never does.
            If PrtPageMax > 9 And PPrePrint = 1 Then
                Dim msgstr As String = "印刷枚数が " + CStr(PrtPageMax) + " 枚になります。" + vbCrLf + "本当に印刷しますか？"
                Dim dgr As DialogResult = OkNoFormOpen(New Point(Me.Width / 2 - RoundForm.Width / 2, Me.Height / 2 - RoundForm.Height / 2), msgstr)
                If dgr = DialogResult.No Then 'キャンセルの場合
                    ' Declining cancels the job and closes the preview as well.
                    e.Cancel = True
                    PrintPreviewDialog1.Close()
                    Exit Sub
                End If
            End If
        Else
            ' A table that fits on one page, including an empty one, still counts as one page.
            PrtPageMax = 1
        End If
    End Sub
End Class
