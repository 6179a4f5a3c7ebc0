Imports System.IO
Imports System.Threading

''' <summary>
''' Starts the program the way its own Main does, on a UI thread of its own, in a new working
''' directory, and waits until the start-up device scan has ended.
''' </summary>
Partial Public Class AppHost
    Implements IDisposable

    Public ReadOnly Dir As String
    Public Form As MainForm
    Private ReadOnly UiThread As Thread

    Public Sub New(Optional workDir As String = Nothing, Optional idle As Boolean = True)
        Dir = If(workDir, NewDir())
        Environment.CurrentDirectory = Dir
        UiThread = New Thread(Sub() GetType(MainForm).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.Start()
        Form = WaitFor(Function() Application.OpenForms.OfType(Of MainForm).FirstOrDefault(), 30)
        WaitFor(Function() Form.Visible And Application.OpenForms.OfType(Of SplashForm).Count = 0, 30)
        If idle Then WaitIdle()
    End Sub

    Public Shared Function NewDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "prs-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>Waits until no device scan runs.</summary>
    Public Sub WaitIdle()
        Thread.Sleep(300)
        WaitFor(Function() zenneria.StandByOk = 1 And Not zenneria.WMI_Threading, 60)
        Settle()
    End Sub

    ''' <summary>
    ''' Waits until the device icon's flash has stopped and its timer's last ticks, which redraw
    ''' the icon every 100 ms, have ended, as a user's pause would.
    ''' </summary>
    Public Sub Settle()
        WaitFor(Function() Not Form.FLTmFlag, 60)
        Dim icon As Drawing.Image = Nothing
        Dim quiet = Diagnostics.Stopwatch.StartNew()
        WaitFor(Of Boolean)(Function()
                    If Form.Pb_Com.Image IsNot icon Then icon = Form.Pb_Com.Image : quiet.Restart()
                    Return quiet.ElapsedMilliseconds > 2100
                End Function, 60)
    End Sub

    ''' <summary>Runs the action on the UI thread.</summary>
    Public Sub Ui(action As Action)
        Form.Invoke(action)
    End Sub

    Public Shared Function WaitFor(Of T)(probe As Func(Of T), seconds As Integer) As T
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Do
            Dim v As T = probe()
            If TypeOf v Is Boolean Then
                If CBool(CObj(v)) Then Return v
            ElseIf v IsNot Nothing Then
                Return v
            End If
            If sw.Elapsed.TotalSeconds > seconds Then Throw New TimeoutException("waited " & seconds & " s")
            Thread.Sleep(50)
        Loop
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
        If UiThread.IsAlive Then Form.BeginInvoke(Sub() Form.Close())
        UiThread.Join(30000)
    End Sub
End Class

Partial Class AppHost
    ''' <summary>Waits for a shown form of type T, then runs the action on that form's thread.</summary>
    Public Shared Function Answer(Of T As Form)(act As Action(Of T), Optional seconds As Integer = 30) As T
        Dim f As T = WaitFor(Function() Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible), seconds)
        f.BeginInvoke(Sub() act(f)).AsyncWaitHandle.WaitOne(2000)
        Return f
    End Function
End Class

Partial Class AppHost
    ''' <summary>Calls a control's own OnXxx (or key) method, as a user's action does (UI thread only).</summary>
    Public Shared Sub Raise(c As Object, method As String, Optional arg As Object = Nothing)
        If arg Is Nothing Then arg = New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim m = c.GetType().GetMethod(method, flags, Nothing, {arg.GetType()}, Nothing)
        If m Is Nothing Then m = c.GetType().GetMethod(method, flags)
        m.Invoke(c, {arg})
    End Sub

    ''' <summary>
    ''' Runs a user's action on the UI thread without waiting for the dialogs it opens; returns
    ''' when it has ended or after two seconds.
    ''' </summary>
    Public Sub Act(action As Action)
        Form.BeginInvoke(action).AsyncWaitHandle.WaitOne(2000)
    End Sub

    Public Sub Fire(ctrl As Control, onMethod As String, Optional args As EventArgs = Nothing)
        Act(Sub() Raise(ctrl, onMethod, args))
    End Sub

    ''' <summary>
    ''' Waits for the program's notice window, confirms it and returns its message. A thread shows
    ''' its notices in one window, so the message is read, and Yes clicked once, on that thread
    ''' while the window is shown: a notice being closed is not taken for the next one.
    ''' </summary>
    Public Shared Function Attention(Optional seconds As Integer = 30) As String
        Dim msg As String = Nothing
        Dim pending As IAsyncResult = Nothing
        WaitFor(Function()
                    Dim f = Application.OpenForms.OfType(Of AttentionForm).FirstOrDefault(Function(x) x.Visible)
                    If f IsNot Nothing AndAlso (pending Is Nothing OrElse pending.IsCompleted) Then
                        pending = f.BeginInvoke(Sub()
                                                    If f.Visible AndAlso msg Is Nothing Then
                                                        msg = f.Message
                                                        f.btn_Yes.PerformClick()
                                                    End If
                                                End Sub)
                        pending.AsyncWaitHandle.WaitOne(2000)
                    End If
                    Return msg IsNot Nothing
                End Function, seconds)
        Return msg
    End Function

    ''' <summary>Waits until the program's wait window has closed.</summary>
    Public Sub WaitDone(Optional seconds As Integer = 60)
        Threading.Thread.Sleep(200)
        WaitFor(Function() Not Application.OpenForms.OfType(Of WaitForm).Any(Function(f) f.Visible), seconds)
        Settle()
    End Sub

    ''' <summary>Starts the program with a new monitor stand-in attached and registers it.</summary>
    Public Shared Function WithMonitor(ByRef mon As Monitor) As AppHost
        Dim dir = Environment.CurrentDirectory
        mon = New Monitor(dir)
        Dim app As New AppHost(dir, idle:=False)
        Attention()
        app.WaitIdle()
        app.WaitDone()
        Return app
    End Function
End Class

Partial Class AppHost
    Private Shared LogTemplate As String

    ''' <summary>Clicks the (only) monitor in the device list.</summary>
    Public Sub SelectMonitor()
        Form.BeginInvoke(Sub() Raise(Form.Pn_LLItem.Controls.OfType(Of DevicePanel).Single(), "OnClick", EventArgs.Empty))
    End Sub

    ''' <summary>
    ''' Makes the working directory a new one holding a registered monitor and its stored log: a copy
    ''' of SYSTEM/ from one run of the program that registered the monitor stand-in and received its
    ''' log (made on first use). The monitor is not plugged in.
    ''' </summary>
    Public Shared Function WithLog() As String
        If LogTemplate Is Nothing Then
            Environment.CurrentDirectory = NewDir()
            Fresh.Run(AddressOf RegisterAndReceive)
            LogTemplate = Environment.CurrentDirectory
        End If
        Dim d = NewDir()
        Directory.CreateDirectory(Path.Combine(d, "SYSTEM"))
        For Each f In Directory.GetFiles(Path.Combine(LogTemplate, "SYSTEM"))
            File.Copy(f, Path.Combine(d, "SYSTEM", Path.GetFileName(f)))
        Next
        Environment.CurrentDirectory = d
        Return d
    End Function

    Private Shared Sub RegisterAndReceive()
        Dim mon As Monitor = Nothing
        Using app = WithMonitor(mon)
            MonitorJobTests.Receive(app)
        End Using
        mon.Dispose()
    End Sub
End Class
