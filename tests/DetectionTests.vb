Imports System.IO

Public Class DetectionTests

    <Fact>
    Public Sub NewMonitorIsRegisteredAndUnpluggingClearsItsPort()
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
    Public Sub UsbNameKeepsPortAndMfgOfListedMonitorAndGivesNothingWithoutMonitor()
        Dim dir = AppHost.NewDir()
        Environment.CurrentDirectory = dir
        Using New Monitor(dir)
            zenneriaSerial.ConnectMFG = {New zenneriaSerial.PRC_PORT("", "COM7", Monitor.Serial, Monitor.MFG)}
            USBProduct.USB_Name()
            Assert.Equal(1, zenneriaSerial.ConnectMFG.Length)
            Assert.Equal(DEVICE_FILTER, zenneriaSerial.ConnectMFG(0).Product)
            Assert.Equal("COM7", zenneriaSerial.ConnectMFG(0).Port)
            Assert.Equal(Monitor.MFG, zenneriaSerial.ConnectMFG(0).PR_MFG)
        End Using
        USBProduct.USB_Name()
        Assert.Null(zenneriaSerial.ConnectMFG)
    End Sub

End Class
