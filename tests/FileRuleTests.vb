Imports System.IO
Imports System.Text

''' <summary>The rules the data jobs rest on: decimal cut-off and the SYSTEM files' round trips.</summary>
Public Class FileRuleTests

    <Fact>
    Public Sub DPParamCutsToTheDecimalPlacesWithoutRounding()
        Assert.Equal({"1", "1.2", "1.23", "-1.24", "1,234.5", "2.0000", "Err"},
                     {DPParam(1.999D, 0), DPParam(1.29D, 1), DPParam(1.239D, 2), DPParam(-1.231D, 2),
                      DPParam(1234.56D, 1), DPParam(2D, 4), DPParam(1D, 6)})
    End Sub

    <Fact>
    Public Sub SystemFileReadsBackWhatWasWrittenAndFallsBackToDefaultsWhenBroken()
        ' A new directory means InitializeApplication starts without any SYSTEM files.
        Environment.CurrentDirectory = AppHost.NewDir()
        Fresh.Run(AddressOf SystemFile)
    End Sub

    Shared Sub SystemFile()
        ' All SYSTEM files in these tests are read and written in shift_jis.
        zenneria.DefEncode = Encoding.GetEncoding("shift_jis")
        Assert.Equal(0, InitializeApplication())
        With zenneria.AldatiaFSSystem
            .ExportType = EXP_CSV : .ExportDir = "/data/出力" : .PrintSize = "A5" : .PrintLand = True
            .LastLocation = New Drawing.Point(-20, 35) : .LastWindowSize = New Drawing.Size(1000, 700) : .LastDisplay = "Display 1"
        End With
        ' WindowMode is not a field of the settings record; WriteSystem stores it, and ReadSystem
        ' brings it back as LastWindowMode.
        zenneria.WindowMode = 2
        Dim fields = Function(f As FS_SYSTEM) String.Join("|", f.CurrentDir, f.ExportType, f.ExportDir, f.PrinterName, f.PrintSize, f.PrintLand,
                                                         f.FirstDate.ToString(), f.LastLocation, f.LastWindowSize, f.LastDisplay)
        Dim written = fields(zenneria.AldatiaFSSystem)
        Assert.Equal(0, WriteSystem())
        ' Clearing the record before ReadSystem proves that every compared value comes from the
        ' file.
        zenneria.AldatiaFSSystem = Nothing
        Assert.Equal(0, ReadSystem())
        Assert.Equal(written, fields(zenneria.AldatiaFSSystem))
        Assert.Equal(2, zenneria.AldatiaFSSystem.LastWindowMode)

        Dim sysFile = Path.Combine(Environment.CurrentDirectory, "SYSTEM", "PR-v.system")
        ' Keeping only 12 lines breaks the file, so ReadSystem returns -1 and falls back to
        ' defaults: XLSX export, the current directory, A4, 1280x768 and window mode 0.
        File.WriteAllLines(sysFile, File.ReadAllLines(sysFile).Take(12))
        Assert.Equal(-1, ReadSystem())
        With zenneria.AldatiaFSSystem
            Assert.Equal({CStr(EXP_XLSX), Environment.CurrentDirectory, "A4", "{Width=1280, Height=768}", "0"},
                         {CStr(.ExportType), .ExportDir, .PrintSize, .LastWindowSize.ToString(), CStr(.LastWindowMode)})
        End With
        ' The broken file is written again in full, 13 lines.
        Assert.Equal(13, File.ReadAllLines(sysFile).Length)
    End Sub

    <Fact>
    Public Sub ConfigFileReadsBackWhatWasWritten()
        AppHost.WithLog()
        Fresh.Run(AddressOf ConfigFile)
    End Sub

    Shared Sub ConfigFile()
        zenneria.DefEncode = Encoding.GetEncoding("shift_jis")
        ' ReadConfig needs the config file that WithLog copied into SYSTEM.
        Assert.Equal(0, InitializeApplication())
        Dim cfgFile = Path.Combine(Environment.CurrentDirectory, "SYSTEM", Monitor.MFG & ".config")
        Dim before = File.ReadAllLines(cfgFile, zenneria.DefEncode)
        Assert.Equal(0, ReadConfig(Monitor.MFG))
        zenneria.Dev_Cfg.DevName = "水槽 A"
        ' TankCfg(2) is the third tank, which the file labels "3.LowAlerm".
        zenneria.Dev_Cfg.TankCfg(2).LowAlerm = 1.5D
        Assert.Equal(0, WriteConfig())
        zenneria.Dev_Cfg = Nothing
        ' Reading after clearing Dev_Cfg proves the values come from the file; the device list's
        ' name follows DevName too.
        Assert.Equal(0, ReadConfig(Monitor.MFG))
        Assert.Equal({"水槽 A", "水槽 A", "1.5"}, {zenneria.Dev_Cfg.DevName, zenneria.Dev_Info(0).dv_name, CStr(zenneria.Dev_Cfg.TankCfg(2).LowAlerm)})
        before(2) = "DeviceName      ,""水槽 A"""
        before(13) = "3.LowAlerm      ,1.5"
        Assert.Equal(before, File.ReadAllLines(cfgFile, zenneria.DefEncode))
    End Sub

    <Fact>
    Public Sub MemoryFileReadsBackAndIsWrittenAgainUnchanged()
        AppHost.WithLog()
        Fresh.Run(AddressOf MemoryFile)
    End Sub

    Shared Sub MemoryFile()
        zenneria.DefEncode = Encoding.GetEncoding("shift_jis")
        InitializeApplication()
        StructDT()
        ReadConfig(Monitor.MFG)
        Dim memFile = MonitorJobTests.MemoryFile()
        Dim before = File.ReadAllBytes(memFile)
        Assert.Equal(0, ReadMemoryData(Monitor.MFG))
        ' The 15 records include rows 7 and 8, whose reading is stored as -99999999 and 99999999.
        Assert.Equal({15D, 99999999D, -99999999D}, {CDec(zenneria.DataTable0.Rows.Count), CDec(zenneria.DataTable0.Rows(8)(3)), CDec(zenneria.DataTable0.Rows(7)(3))})
        Assert.Equal(0, WriteMemoryData())
        ' Writing the records back gives the same bytes as the copied file.
        Assert.Equal(before, File.ReadAllBytes(memFile))
    End Sub

End Class
