Imports System.IO

Public Class StartupTests

    <Fact>
    Public Sub FirstStartCreatesSystemFileAndSecondStartReadsItBack()
        Dim dir = AppHost.NewDir()
        Environment.CurrentDirectory = dir
        Fresh.Run(AddressOf FirstStart)
        Dim sysFile = Path.Combine(dir, "SYSTEM", "PR-v.system")
        Assert.True(File.Exists(sysFile))
        Dim lines = File.ReadAllLines(sysFile)
        lines(2) = "ExportType        ,CSV"
        lines(3) = "ExportDir         ," & dir & "/out"
        File.WriteAllLines(sysFile, lines)
        Fresh.Run(AddressOf SecondStart)
    End Sub

    Shared Sub FirstStart()
        ' Creating and disposing the host is enough to write the system file.
        Using app As New AppHost(Environment.CurrentDirectory)
        End Using
    End Sub

    Shared Sub SecondStart()
        Using app As New AppHost(Environment.CurrentDirectory)
            Assert.Equal(EXP_CSV, zenneria.AldatiaFSSystem.ExportType)
            ' ExportDir comes back exactly as written, so the value is not normalised to the
            ' platform's separator.
            Assert.Equal(app.Dir & "/out", zenneria.AldatiaFSSystem.ExportDir)
        End Using
    End Sub

End Class
