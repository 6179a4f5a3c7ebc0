Imports System.IO

''' <summary>
''' Covers how the program finds the Monitor on COM7, registers it, drops its port when unplugged,
''' retries after failed registrations, and how USB_Name fills the port list.
''' </summary>
Public Class DetectionTests

    <Fact>
    Public Sub NewMonitorIsRegisteredAndUnpluggingClearsItsPort()
        ' A new empty directory means no monitor is registered yet, so the start-up scan registers
        ' this one.
        Environment.CurrentDirectory = AppHost.NewDir()
        Fresh.Run(AddressOf RegisterAndUnplug)
    End Sub

    Shared Sub RegisterAndUnplug()
        Dim dir = Environment.CurrentDirectory
        Dim mon As Monitor = Nothing
        Using app = AppHost.WithMonitor(mon)
            Dim config = File.ReadAllLines(Path.Combine(dir, "SYSTEM", Monitor.MFG & ".config"))
            Assert.Equal("FirmwareVer.    ,""Ver 1.01""", config(3))
            Assert.Equal("SerialNo.       ,""" & Monitor.Serial & """", config(0))
            Assert.True(File.Exists(Path.Combine(dir, "SYSTEM", "PR-v.devices")))
            Assert.Equal("COM7", zenneria.Dev_Info(0).dv_port)

            ' After disposing the Monitor, a reload runs a new scan, and WaitIdle waits for it to
            ' end. The registered device then keeps its entry with an empty port.
            mon.Dispose()
            app.Ui(Sub() app.Form.Btn_Reload.PerformClick())
            app.WaitIdle()
            Assert.Equal("", zenneria.Dev_Info(0).dv_port)

            ' Plugged in again: already registered, so it is only connected.
            mon = New Monitor(dir)
            app.Ui(Sub() app.Form.Btn_Reload.PerformClick())
            app.WaitIdle()
            Assert.Equal("COM7", zenneria.Dev_Info(0).dv_port)
            mon.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationThatFailsEndsItsWaitAndRegistersWhenTriedAgain()
        Environment.CurrentDirectory = AppHost.NewDir()
        Fresh.Run(AddressOf FailedRegistration)
    End Sub

    Shared Sub FailedRegistration()
        Dim dir = Environment.CurrentDirectory
        Dim cfg = Path.Combine(dir, "SYSTEM", Monitor.MFG & ".config")
        Dim mon As New Monitor(dir)
        ' Each attempt starts with the new-monitor notice. A non-Nothing errorShown is the text of
        ' the second notice that must follow; the scan and the wait window must then both end.
        Dim register = Sub(app As AppHost, errorShown As String)
                           Assert.StartsWith("新しいモニタが接続されました。", AppHost.Attention())
                           If errorShown IsNot Nothing Then Assert.Equal(errorShown, AppHost.Attention())
                           app.WaitIdle()
                           app.WaitDone()
                       End Sub
        Using app As New AppHost(dir, idle:=False)
            ' The monitor leaves its communication mode while the new-monitor notice is open.
            AppHost.WaitFor(Function() Application.OpenForms.OfType(Of AttentionForm).Any(Function(f) f.Visible), 30)
            ' A busy monitor makes the first registration fail with BusyMessage, and no config
            ' file is written.
            mon.SetBusy(True)
            register(app, MonitorJobTests.BusyMessage)
            Assert.False(File.Exists(cfg))

            ' A folder in the config file's place: the failed write is shown and the wait ends.
            mon.SetBusy(False)
            ' A directory at the config file's path makes the write fail, and the program shows
            ' its system-error notice.
            Directory.CreateDirectory(cfg)
            app.Ui(Sub() app.Form.Btn_Reload.PerformClick())
            register(app, "システムエラーです。アプリを再起動してください。")

            ' Once the directory is removed, a reload registers the monitor: the config file
            ' exists and the port is COM7.
            Directory.Delete(cfg)
            app.Ui(Sub() app.Form.Btn_Reload.PerformClick())
            register(app, Nothing)
            Assert.True(File.Exists(cfg))
            Assert.Equal("COM7", zenneria.Dev_Info(0).dv_port)
        End Using
        mon.Dispose()
    End Sub

    <Fact>
    Public Sub UsbNameKeepsPortAndMfgOfListedMonitorAndGivesNothingWithoutMonitor()
        Dim dir = AppHost.NewDir()
        Environment.CurrentDirectory = dir
        Using New Monitor(dir)
            ' ConnectMFG starts with one entry whose product is empty. USB_Name replaces the
            ' product with DEVICE_FILTER and keeps the port and MFG.
            zenneriaSerial.ConnectMFG = {New zenneriaSerial.PRC_PORT("", "COM7", Monitor.Serial, Monitor.MFG)}
            USBProduct.USB_Name()
            Assert.Equal(1, zenneriaSerial.ConnectMFG.Length)
            Assert.Equal(DEVICE_FILTER, zenneriaSerial.ConnectMFG(0).Product)
            Assert.Equal("COM7", zenneriaSerial.ConnectMFG(0).Port)
            Assert.Equal(Monitor.MFG, zenneriaSerial.ConnectMFG(0).PR_MFG)
        End Using
        ' With the Monitor disposed, USB_Name leaves ConnectMFG as Nothing rather than an empty
        ' array.
        USBProduct.USB_Name()
        Assert.Null(zenneriaSerial.ConnectMFG)
    End Sub

End Class
