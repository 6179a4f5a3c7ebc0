Imports System.ComponentModel
Imports System.IO

Public Class SettingsTests

    ''' <summary>Clicks the gear of the device panel of the given monitor.</summary>
    Shared Sub Gear(app As AppHost, Optional mfg As String = Monitor.MFG)
        ' First throws if no listed panel shows this manufacturing number.
        Dim panel = app.Form.Pn_LLItem.Controls.OfType(Of DevicePanel).First(Function(p) p.Dtb_MFG.Text = mfg)
        app.Fire(panel.Pb_DevMenu, "OnMouseDown")
        app.WaitDone()
    End Sub

    Shared Sub OpenSettings(app As AppHost, Optional mfg As String = Monitor.MFG)
        Gear(app, mfg)
        ' Gear only clicks, and a second click closes an open page; this waits until PanelManager1
        ' shows page 1, the settings page.
        AppHost.WaitFor(Function() app.Form.PanelManager1.SelectedIndex = 1, 30)
    End Sub

    ''' <summary>Opens a combo's list and picks an entry, as a user does.</summary>
    Shared Sub Choose(app As AppHost, cmb As ComboBox, index As Integer)
        app.Ui(Sub()
                   ' The drop-down event is raised before the index changes, in the order a user's
                   ' click produces.
                   AppHost.Raise(cmb, "OnDropDown", EventArgs.Empty)
                   cmb.SelectedIndex = index
               End Sub)
    End Sub

    ''' <summary>Types a lower alarm into a spot's box and leaves it.</summary>
    Shared Sub TypeAlarm(app As AppHost, tb As TextBox, text As String)
        app.Act(Sub()
                    ' Key press, then the text change, then Validating, the same order as typing
                    ' into the box and leaving it.
                    AppHost.Raise(tb, "OnKeyDown", New KeyEventArgs(Keys.D1))
                    tb.Text = text
                    AppHost.Raise(tb, "OnValidating", New CancelEventArgs())
                End Sub)
    End Sub

    ''' <summary>
    ''' Commands keeps arrival order, so the filtered array lists commands in the order they were
    ''' sent.
    ''' </summary>
    Shared Function Sent(mon As Monitor, prefix As String) As String()
        Return mon.Commands.Where(Function(c) c.StartsWith(prefix)).ToArray()
    End Function

    Shared Function ConfigLines() As String()
        Return File.ReadAllLines(Path.Combine(Environment.CurrentDirectory, "SYSTEM", Monitor.MFG & ".config"))
    End Function

    ''' <summary>Calibration date and time in the newest record of a spot (0-based).</summary>
    Shared Function Calibration(mon As Monitor, spot As Integer) As String
        ' Ask leaves "OK n", and Substring(3) keeps n, the spot's record count, so LOGR reads one
        ' record at index n; fields from the ninth on are joined back with commas.
        Dim n = mon.Ask("LOGN " & spot).Substring(3)
        Return String.Join(",", Split(mon.Ask("LOGR " & spot & " " & n & " 1"), ",").Skip(8))
    End Function

    ''' <summary>
    ''' Gives each test body its own current directory before Fresh.Run.
    ''' </summary>
    Shared Sub Run(body As CrossAppDomainDelegate)
        Environment.CurrentDirectory = AppHost.NewDir()
        Fresh.Run(body)
    End Sub

    <Fact>
    Public Sub GearReadsEverySettingFromTheMonitorAndSyncsItsClock()
        Run(AddressOf ReadSettings)
    End Sub

    Shared Sub ReadSettings()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            ' The values are set on the monitor's console before the page opens, so what the page
            ' shows can only come from reading the monitor.
            For Each cmd In {"SETP 2 7", "SETP 7 1", "SETP 12 1550", "SETP 16 3", "SETP 18 2", "SETP 19 10", "SETP 20 60"}
                Assert.Equal("OK", mon.Ask(cmd))
            Next
            OpenSettings(app)
            Dim f = app.Form
            Dim shown As String = Nothing
            app.Ui(Sub() shown = String.Join("|", f.Pm2_cmb_T2mode.SelectedValue, f.Pm2_cmb_T2cal.SelectedValue, f.Pm2_tb_T2Und.Text,
                                              f.Pm2_cmb_Otank.SelectedValue, f.Pm2_cmb_Obz.SelectedValue, f.Pm2_cmb_Oapoff.SelectedValue, f.Pm2_cmb_Obl.SelectedValue,
                                              f.Pm2_cmb_T1mode.SelectedValue, f.Pm2_tb_T1Und.Text))
            ' Spot 2 fields come first, then the shared ones, then spot 1; "SETP 12 1550" shows as
            ' 15.50, so the alarm is held in hundredths.
            Assert.Equal("7|1|15.50|3|2|10|60|0|OFF", shown)
            ' With time sync off, opening the page sends no SRTC.
            Assert.Empty(Sent(mon, "SRTC"))

            ' 時刻同期 on: saved when the page closes, the clock is set at the next reading.
            app.Ui(Sub() f.Pm2_btn_Otime.PerformClick())
            Gear(app)
            Assert.Contains("PCTimeSync      ,True", ConfigLines())
            OpenSettings(app)
            ' Single also checks that the reopen sent exactly one SRTC; its payload is
            ' yyMMddHHmmss, and the range allows for test delay.
            Dim srtc = Sent(mon, "SRTC ").Single()
            Dim clock = DateTime.ParseExact(srtc.Substring(5), "yyMMddHHmmss", Nothing)
            Assert.InRange((Now - clock).TotalSeconds, -2, 60)
        End Using
        mon.Dispose()
    End Sub

    <Fact>
    Public Sub SendWritesOnlyTheChangedSettingsToTheMonitor()
        Run(AddressOf EditAndSend)
    End Sub

    Shared Sub EditAndSend()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            OpenSettings(app)
            Dim f = app.Form
            ' Using the mapping from the read test: T1mode 6 gives SETP 1 6, T1cal 1 gives SETP 6
            ' 1, 12.5 gives SETP 11 1250.00, and Obz, Obl, Oapoff and Otank give parameters 18,
            ' 20, 19 and 16.
            Choose(app, f.Pm2_cmb_T1mode, 6)
            Choose(app, f.Pm2_cmb_T1cal, 1)
            TypeAlarm(app, f.Pm2_tb_T1Und, "12.5")
            Choose(app, f.Pm2_cmb_Obz, 1)
            Choose(app, f.Pm2_cmb_Obl, 2)
            Choose(app, f.Pm2_cmb_Oapoff, 3)
            Choose(app, f.Pm2_cmb_Otank, 2)
            app.Fire(f.Pb_tx_btn, "OnMouseDown")
            Assert.Equal("データを送信しました。", AppHost.Attention(60))

            ' The commands arrive in parameter-number order, not in the order the choices were
            ' made.
            Assert.Equal({"SETP 1 6", "SETP 6 1", "SETP 11 1250.00", "SETP 16 3", "SETP 18 2", "SETP 19 10", "SETP 20 60"}, Sent(mon, "SETP"))
            ' The monitor answers 1250 with no decimals for the alarm that was sent as 1250.00.
            For Each pair In {"1 6", "6 1", "11 1250", "16 3", "18 2", "19 10", "20 60"}
                Assert.Equal("OK " & Split(pair, " ")(1), mon.Ask("GETP " & Split(pair, " ")(0)))
            Next
            Assert.Contains("1.MesureMode    ,6", ConfigLines())
            Assert.Contains("1.LowAlerm      ,12.50", ConfigLines())
        End Using
        mon.Dispose()
    End Sub

    <Fact>
    Public Sub LowerAlarmThatIsNotANumberOutOfRangeOrEmptyIsRefused()
        Run(AddressOf RefuseAlarms)
    End Sub

    Shared Sub RefuseAlarms()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            OpenSettings(app)
            ' T3Und belongs to spot 3, which is TankCfg(2) in the zero-based config array.
            Dim tb = app.Form.Pm2_tb_T3Und
            TypeAlarm(app, tb, "abc")
            Assert.Equal("入力できるのは数値のみです。", AppHost.Attention())
            TypeAlarm(app, tb, "")
            Assert.Equal("入力できるのは数値のみです。", AppHost.Attention())
            TypeAlarm(app, tb, "250")
            ' 250 is above the upper limit 199.99, and the refused value never reaches the config,
            ' which stays 0.
            Assert.Equal("測定範囲外です。" & vbCrLf & "0.10 ～ 199.99", AppHost.Attention())
            Assert.Equal(0D, zenneria.Dev_Cfg.TankCfg(2).LowAlerm)
            ' OFF is accepted, and since nothing differs from what was read, sending writes no
            ' SETP.
            TypeAlarm(app, tb, "OFF")
            app.Fire(app.Form.Pb_tx_btn, "OnMouseDown")
            Assert.Empty(Sent(mon, "SETP"))
        End Using
        mon.Dispose()
    End Sub

    <Fact>
    Public Sub CopyGivesTheTargetSpotTheSourceSettingsAndCalibration()
        Run(AddressOf CopyCalibration)
    End Sub

    Shared Sub CopyCalibration()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            ' Spot 1 is given an Init (23), calibration 1 and alarm 500, so the copy below has
            ' known values to carry over.
            Assert.Equal("OK", mon.Ask("SETP 23 1"))
            Assert.Equal("OK", mon.Ask("SETP 6 1"))
            Assert.Equal("OK", mon.Ask("SETP 11 500"))
            OpenSettings(app)
            Dim f = app.Form
            ' The first click chooses spot 1 as source. Act is used for the second click because
            ' it brings up the CopyForm question, which is answered Yes.
            app.Ui(Sub() f.Pm2_btn_T1copy.PerformClick())
            app.Act(Sub() f.Pm2_btn_T2copy.PerformClick())
            AppHost.Answer(Of CopyForm)(Sub(c) c.btn_Yes.PerformClick())
            Assert.Equal("spot1 の校正結果を" & vbCrLf & "spot2 にコピーしますか？", zenneria.CopyMessage)
            Assert.Equal("spot1 の校正結果を" & vbCrLf & "spot2 にコピーしました。", AppHost.Attention(60))

            ' Spot 2 receives spot 1's mode 0, calibration 1 and alarm 500.00, then CLBUC with the
            ' zero-based source 0 and target 1.
            Assert.Equal({"SETP 2 0", "SETP 7 1", "SETP 12 500.00", "CLBUC 0 1"}, mon.Commands.Where(Function(c) c.StartsWith("SETP") Or c.StartsWith("CLBUC")).ToArray())
            Assert.Equal("OK 0", mon.Ask("GETP 2"))
            Assert.Equal("OK 1", mon.Ask("GETP 7"))
            Assert.Equal("OK 500", mon.Ask("GETP 12"))
            mon.Record()
            ' After a new recording, the newest records of both spots carry the same calibration
            ' fields.
            Assert.Equal(Calibration(mon, 0), Calibration(mon, 1))
        End Using
        mon.Dispose()
    End Sub

    ''' <summary>Runs Clear (22) or Init (23) for spot 2 and spot 4 through TankSetForm.</summary>
    Shared Function ForSpots2And4(app As AppHost, button As Button) As String
        ' The click opens TankSetForm; spots 2 and 4 are ticked through their click handlers
        ' before Run, and the final message is returned.
        app.Act(Sub() button.PerformClick())
        AppHost.Answer(Of TankSetForm)(Sub(t)
                                           AppHost.Raise(t.cb_Tank2, "OnClick", EventArgs.Empty)
                                           AppHost.Raise(t.cb_Tank4, "OnClick", EventArgs.Empty)
                                           t.btn_Run.PerformClick()
                                       End Sub)
        Return AppHost.Attention(60)
    End Function

    <Fact>
    Public Sub ClearEmptiesTheChosenSpotsLogsOnTheMonitor()
        Run(AddressOf ClearMemory)
    End Sub

    Shared Sub ClearMemory()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            OpenSettings(app)
            Assert.Equal("本体のデータメモリを消去しました。", ForSpots2And4(app, app.Form.Pm2_btn_OAllcls))
            ' One SETP 22 is sent per ticked spot, numbered from 1; LOGN is numbered from 0, so
            ' indexes 1 and 3 are empty and the other spots keep 3 records.
            Assert.Equal({"SETP 22 2", "SETP 22 4"}, Sent(mon, "SETP"))
            Assert.Equal({"OK 3", "OK 0", "OK 3", "OK 0", "OK 3"}, Enumerable.Range(0, 5).Select(Function(t) mon.Ask("LOGN " & t)).ToArray())
        End Using
        mon.Dispose()
    End Sub

    <Fact>
    Public Sub InitResetsTheChosenSpotsCalibrationOnTheMonitor()
        Run(AddressOf InitCalibration)
    End Sub

    Shared Sub InitCalibration()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            OpenSettings(app)
            Dim before = Calibration(mon, 0)
            Assert.Equal("本体の校正データを消去しました。", ForSpots2And4(app, app.Form.Pm2_btn_OAllini))
            Assert.Equal({"SETP 23 2", "SETP 23 4"}, Sent(mon, "SETP"))
            mon.Record()
            ' Spot 1 keeps its calibration, while the initialised spots, zero-based 1 and 3, show
            ' a different one in their new records.
            Assert.Equal(before, Calibration(mon, 0))
            Assert.NotEqual(before, Calibration(mon, 1))
            Assert.NotEqual(before, Calibration(mon, 3))
        End Using
        mon.Dispose()
    End Sub

    <Fact>
    Public Sub ClosingAsksAboutUnsentChangesAndSavesANewNameForTheOpenMonitor()
        Run(AddressOf CloseSettings)
    End Sub

    Shared Sub CloseSettings()
        Dim dir = Environment.CurrentDirectory
        ' Two monitors share the directory on COM7 and COM8, so Dev_Info(1) can be opened while
        ' Dev_Info(0) stays untouched as the comparison.
        Dim mon1 As New Monitor(dir)
        Dim mon2 As New Monitor(dir, "COM8", "DN765432", "11401240002")
        Using app As New AppHost(dir, idle:=False)
            ' Two startup messages are taken before waiting for the host to settle.
            AppHost.Attention()
            AppHost.Attention()
            app.WaitIdle()
            app.WaitDone()
            Dim other = zenneria.Dev_Info(0)
            Dim open = zenneria.Dev_Info(1).dv_id
            OpenSettings(app, open)
            Dim f = app.Form

            ' An unsent change: No keeps the page open, Yes closes it.
            Choose(app, f.Pm2_cmb_T1mode, 6)
            ' Clicking the open monitor's gear while a change is unsent brings up a RoundForm
            ' question, which is answered with the given button.
            Dim ask = Sub(button As String)
                          Dim panel = f.Pn_LLItem.Controls.OfType(Of DevicePanel).First(Function(p) p.Dtb_MFG.Text = open)
                          app.Fire(panel.Pb_DevMenu, "OnMouseDown")
                          Dim q = AppHost.Answer(Of RoundForm)(Sub(r) If button = "No" Then r.btn_No.PerformClick() Else r.btn_Yes.PerformClick())
                          Assert.StartsWith("設定が変更されています。", q.Message)
                      End Sub
            ask("No")
            ' No leaves page 1 showing along with a message; Yes closes the page without sending
            ' any SETP to that monitor.
            Assert.StartsWith("変更を有効にする場合", AppHost.Attention())
            Assert.Equal(1, f.PanelManager1.SelectedIndex)
            ask("Yes")
            AppHost.WaitFor(Function() f.PanelManager1.SelectedIndex = 0, 30)
            Assert.Empty(Sent(mon2, "SETP"))

            ' A new name alone is saved when the page closes, and dated on the open monitor.
            OpenSettings(app, open)
            app.Act(Sub()
                        AppHost.Raise(f.Pm2_tb_DvName, "OnKeyDown", New KeyEventArgs(Keys.A))
                        f.Pm2_tb_DvName.Text = "Tank-room"
                        AppHost.Raise(f.Pm2_tb_DvName, "OnValidating", New CancelEventArgs())
                    End Sub)
            AppHost.Answer(Of RoundForm)(Sub(r) r.btn_Yes.PerformClick())
            ' The bound is one second early, so a date saved in the same second still passes.
            Dim before = Now.AddSeconds(-1)
            app.Fire(f.Pb_Ret, "OnClick", EventArgs.Empty)
            AppHost.WaitFor(Function() f.PanelManager1.SelectedIndex = 0, 30)
            ' Only the open monitor's entry gets a new date, and the new name reaches both its
            ' config and the devices file.
            Assert.Equal(other.dv_date, zenneria.Dev_Info(0).dv_date)
            Assert.True(zenneria.Dev_Info(1).dv_date >= before)
            Dim sysDir = Path.Combine(dir, "SYSTEM")
            Assert.Contains("DeviceName      ,""Tank-room""", File.ReadAllLines(Path.Combine(sysDir, open & ".config")))
            Assert.Contains("Tank-room", File.ReadAllText(Path.Combine(sysDir, "PR-v.devices")))
        End Using
        mon1.Dispose()
        mon2.Dispose()
    End Sub

    <Fact>
    Public Sub CopySelectionStepsThroughSourceTargetAndCancel()
        ' SpanCopy gets slots 0 to 5, and spots 1 to 5 start unchosen; spot 4 gets CopyGp -1.
        ReDim zenneria.SpanCopy(5)
        For i = 1 To 5
            zenneria.SpanCopy(i).CopyEn = 0
        Next
        zenneria.SpanCopy(4).CopyGp = -1
        ' First click: the source.
        Assert.Equal(0, zenneria.SpanCopyChange(2))
        ' The first click on spot 2 returns 0, marking spot 2 with 1 and spot 3 with 2.
        Assert.Equal({1, 2}, {zenneria.SpanCopy(2).CopyEn, zenneria.SpanCopy(3).CopyEn})
        ' Second click on the source: back to none chosen; a spot outside any group is locked.
        Assert.Equal(0, zenneria.SpanCopyChange(2))
        ' A second click on spot 2 resets spots 2 and 3 to 0, and spot 4, with group -1, becomes
        ' -1.
        Assert.Equal({0, 0, -1}, {zenneria.SpanCopy(2).CopyEn, zenneria.SpanCopy(3).CopyEn, zenneria.SpanCopy(4).CopyEn})
        ' Source, then another spot: the copy question.
        zenneria.SpanCopyChange(5)
        ' Spot 5 then spot 1 returns 1, stores {5, 1} and builds the question from them.
        Assert.Equal(1, zenneria.SpanCopyChange(1))
        Assert.Equal({5, 1}, zenneria.CopyTankNum)
        Assert.Equal("spot5 の校正結果を" & vbCrLf & "spot1 にコピーしますか？", zenneria.CopyMessage)
    End Sub

    <Fact>
    Public Sub CheckConfigTellsDeviceChangesFromLocalOnesAndNone()
        ' After Dev_Cfg_Temp, an identical deep clone as the original gives 4; a new name plus
        ' TimeSync gives 5; a changed spot alarm gives 0.
        zenneria.Dev_Cfg_Temp()
        zenneria.Dev_Cfg_org = zenneria.DeepClone(zenneria.Dev_Cfg)
        Assert.Equal(4, zenneria.CheckConfig())
        zenneria.Dev_Cfg.DevName = "renamed"
        zenneria.Dev_Cfg.TimeSync = True
        Assert.Equal(5, zenneria.CheckConfig())
        zenneria.Dev_Cfg.TankCfg(4).LowAlerm = 1.5D
        Assert.Equal(0, zenneria.CheckConfig())
    End Sub

End Class
