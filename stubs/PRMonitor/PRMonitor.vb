' Stand-in for the PR Series monitor on its USB serial line (FTDI, VID_0403 PID_6015).
' It owns a pseudo-terminal, links ./COMn in the current directory to it, adds "<serial> <COMn>"
' to ./PRSeries.plugged (read by the System.Management stand-in), and answers the serial protocol
' of shared/device-protocol.md from its own state: settings, clock, calibration and five spots' logs.
'
' Start (in the program's working directory):  mono PRMonitor.exe DN123456 11401240001 COM7
' It prints "ready COM7 -> /dev/pts/N" once listening. Lines on its standard input:
'   rec   adds one new measurement to every spot (prints "recorded")
'   busy  puts it in a mode that does not communicate: every serial command gets BUSY (prints "busy")
'   idle  brings it back to communication standby (prints "idle")
'   quit  (or end of input) removes ./COMn and the plugged entry, then exits.
'   any other line is answered like a serial command; the reply is printed after "> ".
' Every command that arrives on the serial line is printed after "< ".
' SIGTERM, SIGINT and SIGHUP clean up the same way.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports Mono.Unix
Imports Mono.Unix.Native

Module Program

    <DllImport("libc")> Private Function posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="open")> Private Function open_(path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function tcgetattr(fd As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(termios As Byte())
    End Sub
    <DllImport("libc")> Private Function tcsetattr(fd As Integer, action As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Function symlink(target As String, link As String) As Integer
    End Function
    <DllImport("libc")> Private Function unlink(path As String) As Integer
    End Function
    <DllImport("libc", EntryPoint:="read")> Private Function read_(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="write")> Private Function write_(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    Private Class Rec
        Public Stamp As DateTime
        Public Mode As Integer
        Public Value As Long      ' x10000, or 99999999 OVER / -99999999 UNDER
        Public Temp As Integer    ' x100
        Public Alarm As Integer   ' x100
        Public Cal As DateTime
    End Class

    Private Serial, Mfg, Com, LinkPath, PluggedPath As String
    Private Master As Integer
    Private ReadOnly Sjis As Encoding = Encoding.GetEncoding("shift_jis")
    Private ReadOnly Gate As New Object
    Private ReadOnly Params As New Dictionary(Of Integer, Integer)
    Private ReadOnly Logs(4) As List(Of Rec)
    Private ReadOnly NewCount(4) As Integer
    Private ReadOnly Cal(4) As DateTime
    Private ClockOffset As TimeSpan
    Private LastStamp As DateTime
    Private Busy As Boolean

    Sub Main(args As String())
        Serial = args(0) : Mfg = args(1) : Com = args(2)
        LinkPath = Path.Combine(Environment.CurrentDirectory, Com)
        PluggedPath = Path.Combine(Environment.CurrentDirectory, "PRSeries.plugged")
        InitState()

        ' The pty: keep a slave fd open so the program's open/close per job never hangs up the master.
        Master = posix_openpt(O_RDWR Or O_NOCTTY)
        grantpt(Master)
        unlockpt(Master)
        Dim slaveName = Marshal.PtrToStringAnsi(ptsname(Master))
        Dim slave = open_(slaveName, O_RDWR Or O_NOCTTY)
        Dim tio(255) As Byte
        tcgetattr(slave, tio)
        cfmakeraw(tio)
        tcsetattr(slave, 0, tio)

        unlink(LinkPath)
        symlink(slaveName, LinkPath)
        SetPlugged(True)

        Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True}
        reader.Start()
        Dim signals As New Thread(AddressOf SignalLoop) With {.IsBackground = True}
        signals.Start()
        Console.WriteLine("ready " & Com & " -> " & slaveName)

        Do
            Dim line = Console.ReadLine()
            If line Is Nothing OrElse line.Trim().ToLower() = "quit" Then Exit Do
            If line.Trim().ToLower() = "rec" Then
                SyncLock Gate
                    For s = 0 To 4
                        AddRec(s, NextStamp(), Nothing)
                    Next
                End SyncLock
                Console.WriteLine("recorded")
            ElseIf line.Trim().ToLower() = "busy" OrElse line.Trim().ToLower() = "idle" Then
                SyncLock Gate
                    Busy = line.Trim().ToLower() = "busy"
                End SyncLock
                Console.WriteLine(line.Trim().ToLower())
            ElseIf line.Trim() <> "" Then
                SyncLock Gate
                    Console.WriteLine("> " & Answer(line.Trim()).TrimEnd().Replace(vbCrLf, " | "))
                End SyncLock
            End If
        Loop
        Quit()
    End Sub

    Private Sub SignalLoop()
        UnixSignal.WaitAny({New UnixSignal(Signum.SIGTERM), New UnixSignal(Signum.SIGINT), New UnixSignal(Signum.SIGHUP)})
        Quit()
    End Sub

    Private Sub Quit()
        unlink(LinkPath)
        SetPlugged(False)
        Environment.Exit(0)
    End Sub

    ' PRSeries.plugged: one line "<serial> <COMn>" per plugged monitor.
    Private Sub SetPlugged(plugged As Boolean)
        Dim lines As New List(Of String)
        If File.Exists(PluggedPath) Then
            For Each l In File.ReadAllLines(PluggedPath)
                If l.Trim() <> "" AndAlso l.Split(" "c)(0) <> Serial Then lines.Add(l)
            Next
        End If
        If plugged Then lines.Add(Serial & " " & Com)
        If lines.Count = 0 Then
            File.Delete(PluggedPath)
        Else
            File.WriteAllLines(PluggedPath, lines)
        End If
    End Sub

    Private Sub InitState()
        For s = 1 To 5
            Params(s) = s - 1        ' mode
            Params(s + 5) = 0        ' calibration mode
            Params(s + 10) = 0       ' lower alarm x100 (0 = off)
        Next
        Params(16) = 5   ' spots in use
        Params(18) = 0   ' buzzer
        Params(19) = 5   ' auto power off
        Params(20) = 30  ' back light
        Params(30) = 0   ' language
        For m = 1 To 10
            Params(m * 100) = 1          ' mode enabled
            Params(m * 100 + 31) = 2     ' decimal places
            Params(m * 100 + 3) = 10     ' lower limit x100 (0.10)
            Params(m * 100 + 4) = 20000 ' upper limit x100 (200.00)
        Next

        Dim now = Clock()
        For s = 0 To 4
            Logs(s) = New List(Of Rec)
            Cal(s) = now.Date.AddDays(-1).AddHours(9)
        Next
        ' Three records per spot, one second apart, going back from now.
        For k = 0 To 2
            For s = 0 To 4
                Dim alarm As Object = Nothing
                If k = 0 AndAlso s = 0 Then alarm = 1500   ' 10.00 is below this 15.00 alarm
                AddRec(s, now.AddSeconds(k * 5 + s - 15), alarm)
            Next
        Next
        Logs(1)(1).Value = 99999999    ' OVER
        Logs(2)(1).Value = -99999999   ' UNDER
        LastStamp = now.AddSeconds(-1)
    End Sub

    Private Function Clock() As DateTime
        Dim t = DateTime.Now.Add(ClockOffset)
        Return New DateTime(t.Ticks - t.Ticks Mod TimeSpan.TicksPerSecond)
    End Function

    ' Timestamps stay unique across all spots.
    Private Function NextStamp() As DateTime
        Dim t = Clock()
        If t <= LastStamp Then t = LastStamp.AddSeconds(1)
        LastStamp = t
        Return t
    End Function

    Private Sub AddRec(s As Integer, stamp As DateTime, alarm As Object)
        Dim n = Logs(s).Count
        Logs(s).Add(New Rec With {
            .Stamp = stamp, .Mode = Params(s + 1), .Value = 100000L * (s + 1) + 2500L * n,
            .Temp = 2000 + 10 * n, .Alarm = If(alarm, Params(s + 11)), .Cal = Cal(s)})
        NewCount(s) += 1
    End Sub

    Private Sub ReadLoop()
        Dim buf(1023) As Byte
        Dim line As New List(Of Byte)
        Do
            Dim n = read_(Master, buf, New IntPtr(buf.Length)).ToInt32()
            If n <= 0 Then Thread.Sleep(50) : Continue Do
            For i = 0 To n - 1
                If buf(i) = 13 OrElse buf(i) = 10 Then
                    If line.Count > 0 Then
                        Dim reply As String
                        Dim cmd = Sjis.GetString(line.ToArray()).Trim()
                        Console.WriteLine("< " & cmd)
                        SyncLock Gate
                            reply = If(Busy, "BUSY" & vbCrLf, Answer(cmd))
                        End SyncLock
                        Dim bytes = Sjis.GetBytes(reply)
                        Dim done = 0
                        While done < bytes.Length
                            Dim part(bytes.Length - done - 1) As Byte
                            Array.Copy(bytes, done, part, 0, part.Length)
                            Dim w = write_(Master, part, New IntPtr(part.Length)).ToInt32()
                            If w > 0 Then done += w
                        End While
                        line.Clear()
                    End If
                Else
                    line.Add(buf(i))
                End If
            Next
        Loop
    End Sub

    ' One command line in, the whole reply out (every line ends in CR LF).
    Private Function Answer(cmd As String) As String
        Dim a = cmd.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Try
            Select Case a(0).ToUpper()
                Case "GMFG" : Return "OK " & Mfg & vbCrLf
                Case "VERS" : Return "Ver 1.01" & vbCrLf
                Case "BUILD" : Return "2024/07/16" & vbCrLf
                Case "GNAME"
                    Dim names = {"ｶｽﾀﾑ1", "ｶｽﾀﾑ2", "Custom1", "Custom2"}
                    Return "OK " & names(CInt(a(1)) * 2 + CInt(a(2)) - 1) & vbCrLf
                Case "GETP"
                    Dim p = CInt(a(1))
                    If Not Params.ContainsKey(p) Then Return "INVALID" & vbCrLf
                    Return "OK " & Params(p) & vbCrLf
                Case "SETP" : Return SetP(CInt(a(1)), a(2)) & vbCrLf
                Case "CLBUC"
                    Cal(CInt(a(2))) = Cal(CInt(a(1)))
                    Return "OK" & vbCrLf
                Case "SRTC"
                    ClockOffset = DateTime.ParseExact(a(1), "yyMMddHHmmss", CultureInfo.InvariantCulture) - DateTime.Now
                    Return "OK" & vbCrLf
                Case "LOGG" : Return "OK " & NewCount(CInt(a(1))) & vbCrLf
                Case "LOGN" : Return "OK " & Logs(CInt(a(1))).Count & vbCrLf
                Case "LOGR"
                    Dim t = CInt(a(1)), from = CInt(a(2)), count = CInt(a(3))
                    If from < 1 OrElse count < 0 OrElse from - 1 + count > Logs(t).Count Then Return "NG" & vbCrLf
                    Dim sb As New StringBuilder("OK" & vbCrLf)
                    For i = from - 1 To from + count - 2
                        Dim r = Logs(t)(i)
                        sb.Append(String.Format(CultureInfo.InvariantCulture,
                            "{0:yyyy/MM/dd},{0:HH:mm:ss},{1},{2},{3},{4},{5},0,{6:yyyy/MM/dd},{6:HH:mm:ss}" & vbCrLf,
                            r.Stamp, t, r.Mode, r.Value, r.Temp, r.Alarm, r.Cal))
                    Next
                    If from - 1 + count = Logs(t).Count Then NewCount(t) = 0
                    Return sb.ToString()
            End Select
        Catch ex As Exception
        End Try
        Return "NG" & vbCrLf
    End Function

    Private Function SetP(p As Integer, text As String) As String
        Dim v = CInt(Math.Round(Decimal.Parse(text.Replace(",", "."), CultureInfo.InvariantCulture), MidpointRounding.AwayFromZero))
        If p = 22 OrElse p = 23 Then
            If v < 1 OrElse v > 6 Then Return "NG"
            For s = 0 To 4
                If v = 6 OrElse v = s + 1 Then
                    If p = 22 Then
                        Logs(s).Clear()
                        NewCount(s) = 0
                    Else
                        Cal(s) = Clock()
                    End If
                End If
            Next
            Return "OK"
        End If
        If Not Params.ContainsKey(p) Then Return "NG"
        If p <= 5 AndAlso (v < 0 OrElse v > 9) Then Return "NG"
        If p >= 6 AndAlso p <= 10 AndAlso (v < 0 OrElse v > 1) Then Return "NG"
        If p = 16 AndAlso (v < 1 OrElse v > 5) Then Return "NG"
        Params(p) = v
        Return "OK"
    End Function

End Module
