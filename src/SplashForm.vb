''' <summary>
''' Splash screen that fades in on the saved display, sets the three font sizes, then fades out and
''' closes itself. A 500 ms timer counts ticks in iTimeUp. SplashTimeUp closes the form once six
''' ticks have passed and Load has set ThreadEnd.
''' </summary>
Public Class SplashForm
    'タイマオブジェクト
    Public SpTimer As New System.Windows.Forms.Timer()

    'カウンター
    Public iTimeUp As Integer = 0
    Public ThreadEnd As Boolean = False

    Private Sub SplashForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        'タイマイベント設定
        AddHandler SpTimer.Tick, New System.EventHandler(AddressOf SplashTimeUp)

        Dim scr As Screen = Screen.FromControl(Me)

        ' The saved display is used when it is connected; otherwise the FromControl screen stays.
        For Each s As Screen In Screen.AllScreens
            If s.DeviceName = AldatiaFSSystem.LastDisplay Then
                scr = s
                Exit For
            End If
        Next

        '500msecタイマ起動
        SpTimer.Interval = 500
        SpTimer.Start()

        ' Centres the form in the working area: an X of 0, a width of 1920 and a form width of 400
        ' give x = 760.
        Dim x As Integer = CInt(scr.WorkingArea.X + (scr.WorkingArea.Width - Me.Width) / 2)
        Dim y As Integer = CInt(scr.WorkingArea.Y + (scr.WorkingArea.Height - Me.Height) / 2)
        Me.Location = New System.Drawing.Point(x, y)

        Me.Opacity = 0
        Me.Visible = True

        ' Takes 51 steps from opacity 0 to 1.0, all on the UI thread before Load returns.
        For i = 0 To 100 Step 2    ' 抜粋: Chrome のフェードインアニメーションくらいの速度に
            System.Threading.Thread.Sleep(1)    ' 1ミリ秒待機 (適当)
            Me.Opacity = i / 100

        Next


        '印字フォントの設定
        FontSizeSmall.SetSize(5, 7, 10)
        FontSizeMiddle.SetSize(6, 9, 12)
        FontSizeBig.SetSize(8, 11, 14)
        ThreadEnd = True

    End Sub

    Sub SplashTimeUp()

        iTimeUp += 1

        ' Closing needs at least six ticks, about three seconds after the timer starts.
        If iTimeUp >= 6 And ThreadEnd = True Then

            SpTimer.Enabled = False
            Me.FadeClose()
        End If

    End Sub

    Public Sub FadeClose()
        ' Takes 26 steps from opacity 1.0 down to 0.
        For j As Double = 0 To 100 Step 4
            System.Threading.Thread.Sleep(1)
            Me.Opacity = 1.0 - (j / 100)
        Next
        Me.Close()

    End Sub

End Class
