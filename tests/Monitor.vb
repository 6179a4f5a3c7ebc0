Imports System.Collections.Concurrent
Imports System.Diagnostics
Imports System.IO

''' <summary>Runs the PR Series monitor stand-in (stubs/PRMonitor) in a working directory.</summary>
Public Class Monitor
    Implements IDisposable

    Public Const Serial As String = "DN123456"
    Public Const MFG As String = "11401240001"
    ''' <summary>Every command the monitor received on its serial line, in order.</summary>
    Public ReadOnly Commands As New ConcurrentQueue(Of String)
    Private ReadOnly Replies As New BlockingCollection(Of String)
    Private ReadOnly Proc As Process

    Public Sub New(dir As String, Optional com As String = "COM7", Optional serialNo As String = Serial, Optional mfgNo As String = MFG)
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PRMonitor.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & serialNo & " " & mfgNo & " " & com) With {
            .WorkingDirectory = dir, .UseShellExecute = False,
            .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Proc = Process.Start(info)
        Dim reader As New Threading.Thread(
            Sub()
                Dim line = Proc.StandardOutput.ReadLine()
                Do While line IsNot Nothing
                    If line.StartsWith("< ") Then Commands.Enqueue(line.Substring(2)) Else Replies.Add(line)
                    line = Proc.StandardOutput.ReadLine()
                Loop
            End Sub) With {.IsBackground = True}
        reader.Start()
        Dim ready = Next_()
        If Not ready.StartsWith("ready") Then Throw New Exception("monitor: " & ready)
    End Sub

    Private Function Next_() As String
        Dim line As String = Nothing
        If Not Replies.TryTake(line, 15000) Then Throw New TimeoutException("monitor gave no answer")
        Return line
    End Function

    ''' <summary>Makes the monitor record one measurement on every spot.</summary>
    Public Sub Record()
        Proc.StandardInput.WriteLine("rec")
        Next_()
    End Sub

    ''' <summary>Puts the monitor in a mode that answers BUSY, or back to standby.</summary>
    Public Sub SetBusy(busy As Boolean)
        Proc.StandardInput.WriteLine(If(busy, "busy", "idle"))
        Next_()
    End Sub

    ''' <summary>Asks the monitor a protocol command on its console, for its state: "GETP 1" gives "OK 0".</summary>
    Public Function Ask(cmd As String) As String
        Proc.StandardInput.WriteLine(cmd)
        Return Next_().Substring(2)
    End Function

    ''' <summary>Unplugs the monitor.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Proc.HasExited Then Return
        Proc.StandardInput.WriteLine("quit")
        Proc.WaitForExit(10000)
    End Sub
End Class
