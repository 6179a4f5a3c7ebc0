Imports System.IO

Public Class MonitorJobTests

    ''' <summary>
    ''' Builds the path of the memory file for the default monitor: the SYSTEM folder under the
    ''' current directory, named after Monitor.MFG. It therefore matches only monitors started with
    ''' the default manufacturing number.
    ''' </summary>
    Shared Function MemoryFile() As String
        Return Path.Combine(Environment.CurrentDirectory, "SYSTEM", Monitor.MFG & ".memory")
    End Function

    ''' <summary>
    ''' Presses the receive button through its mouse-down handler, then waits for the job to finish,
    ''' so the file and the grid can be read right after it returns.
    ''' </summary>
    Shared Sub Receive(app As AppHost)
        app.Fire(app.Form.Pb_rx_btn, "OnMouseDown")
        app.WaitDone()
    End Sub

    <Fact>
    Public Sub ReceiveReadsAllRecordsThenOnlyNewOnes()
        ' Each test gets a new current directory before Fresh.Run, so SYSTEM files written by one
        ' test never reach another.
        Environment.CurrentDirectory = AppHost.NewDir()
        Fresh.Run(AddressOf ReceiveAllThenNew)
    End Sub

    Shared Sub ReceiveAllThenNew()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            Receive(app)
            Dim lines = File.ReadAllLines(MemoryFile())
            Assert.Equal(15, lines.Length)
            Assert.Equal(15, app.Form.DataGridView2.Rows.Count)
            Assert.True(CDate(Split(lines(0), ",")(0)) > CDate(Split(lines(14), ",")(0)))
            ' Drop the oldest record: a read of the new records only does not bring it back.
            File.WriteAllLines(MemoryFile(), lines.Take(14))
            ' Record adds one measurement per spot, so 14 kept lines plus 5 new ones make 19; the
            ' dropped line does not come back.
            mon.Record()
            Receive(app)
            Assert.Equal(19, File.ReadAllLines(MemoryFile()).Length)
            Assert.Equal(19, app.Form.DataGridView2.Rows.Count)

            ' Once the monitor process has quit and the list is reloaded, a receive shows the
            ' monitor-selection prompt instead of reading.
            mon.Dispose()
            app.Ui(Sub() app.Form.Btn_Reload.PerformClick())
            app.WaitIdle()
            app.Fire(app.Form.Pb_rx_btn, "OnMouseDown")
            Assert.Equal("接続中のモニタを選択してください。", AppHost.Attention())
        End Using
    End Sub

    Public Const BusyMessage As String = "通信可能なモードにして、" & vbCrLf & "モニタを接続しなおして下さい。"

    <Fact>
    Public Sub ReceiveFromABusyMonitorSaysSoAndTheMonitorConnectsAgainOnReload()
        Environment.CurrentDirectory = AppHost.NewDir()
        Fresh.Run(AddressOf ReceiveBusy)
    End Sub

    Shared Sub ReceiveBusy()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            mon.SetBusy(True)
            app.Fire(app.Form.Pb_rx_btn, "OnMouseDown")
            Assert.Equal(BusyMessage, AppHost.Attention(60))
            app.WaitDone()
            ' While the monitor is busy, its device entry is left with an empty port; after
            ' standby and Reload it is found on COM7 again and gives the full 15 records.
            Assert.Equal("", zenneria.Dev_Info(0).dv_port)
            mon.SetBusy(False)
            app.Ui(Sub() app.Form.Btn_Reload.PerformClick())
            app.WaitIdle()
            Assert.Equal("COM7", zenneria.Dev_Info(0).dv_port)
            Receive(app)
            Assert.Equal(15, File.ReadAllLines(MemoryFile()).Length)
        End Using
        mon.Dispose()
    End Sub

    <Fact>
    Public Sub ReceivedRecordsKeepOverAndUnderFlagLowAlarmsAndCutToTheModeDecimals()
        Environment.CurrentDirectory = AppHost.NewDir()
        Fresh.Run(AddressOf ParseRecords)
    End Sub

    Shared Sub ParseRecords()
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            ' Rows are grouped per spot by MesTank and ordered by MesDT, so index 0 of each spot
            ' is its oldest record; spot 2 and spot 3 keep ±99999999 as read.
            Assert.Equal("OK", mon.Ask("SETP 131 1"))
            Receive(app)
            Dim rows = zenneria.DataTable1.Rows.Cast(Of Data.DataRow).OrderBy(Function(r) r("MesDT")).ToArray()
            Dim spot = Function(t As Integer) rows.Where(Function(r) r("MesTank") = t).ToArray()
            Assert.Equal({10.0D, 10.2D, 10.5D}, spot(1).Select(Function(r) CDec(r("MesData"))))
            Assert.Equal({1, 0, 0}, spot(1).Select(Function(r) CInt(r("LowAL"))))
            Assert.Equal(15D, CDec(spot(1)(0)("LowALSet")))
            Assert.Equal(20D, CDec(spot(2)(0)("MesData")))
            Assert.Equal(99999999D, CDec(spot(2)(1)("MesData")))
            Assert.Equal(-99999999D, CDec(spot(3)(1)("MesData")))
        End Using
        mon.Dispose()
    End Sub

End Class
