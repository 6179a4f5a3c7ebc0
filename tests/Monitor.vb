Imports System.Diagnostics
Imports System.IO

''' <summary>Runs the PR Series monitor stand-in (stubs/PRMonitor) in a working directory.</summary>
Public Class Monitor
    Implements IDisposable

    Public Const Serial As String = "DN123456"
    Public Const MFG As String = "11401240001"
    Private ReadOnly Proc As Process

    Public Sub New(dir As String, Optional com As String = "COM7")
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PRMonitor.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & Serial & " " & MFG & " " & com) With {
            .WorkingDirectory = dir, .UseShellExecute = False,
            .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Proc = Process.Start(info)
        Dim ready = Proc.StandardOutput.ReadLine()
        If ready Is Nothing OrElse Not ready.StartsWith("ready") Then Throw New Exception("monitor: " & ready)
    End Sub

    ''' <summary>Makes the monitor record one measurement on every spot.</summary>
    Public Sub Record()
        Proc.StandardInput.WriteLine("rec")
        Proc.StandardOutput.ReadLine()
    End Sub

    ''' <summary>Unplugs the monitor.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Proc.HasExited Then Return
        Proc.StandardInput.WriteLine("quit")
        Proc.WaitForExit(10000)
    End Sub
End Class
