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
        If UiThread.IsAlive Then Form.BeginInvoke(Sub() Form.Close())
        UiThread.Join(30000)
    End Sub
End Class

Partial Class AppHost
    ''' <summary>Waits for a shown form of type T, then runs the action on that form's thread.</summary>
    Public Shared Function Answer(Of T As Form)(act As Action(Of T), Optional seconds As Integer = 30) As T
        Dim f As T = WaitFor(Function() Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible), seconds)
        f.Invoke(Sub() act(f))
        Return f
    End Function
End Class
