''' <summary>
''' Rounded wait dialog that shows Message centred in a label over a shade form. Load shows
''' MainFormShade, owned by MainForm, when it is hidden, then insets RoundPanel1 by two pixels with
''' a corner two smaller. Command is stored for Cmd_Select, which writes its result to the shared
''' WaitFormRslt.
''' </summary>
Public Class WaitForm
    Private pr As Integer = 40
    Private msg As String = ""
    Private cmd As Integer

    Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
        Me.Region = New System.Drawing.Region(ModifierControl(pr, Size))
        MyBase.OnResize(eventargs)
    End Sub

    Public Property Round As Single
        Get
            Return pr
        End Get
        Set(ByVal Value As Single)
            ' The region is not rebuilt here, so the new corner applies on the next resize.
            pr = Value
        End Set
    End Property
    Public Property Message As String
        Get
            Return msg
        End Get
        Set(ByVal Value As String)
            msg = Value
        End Set
    End Property
    Public Property Command As Integer
        Get
            Return cmd
        End Get
        Set(ByVal Value As Integer)
            cmd = Value
        End Set
    End Property


    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub WaitForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '背景にシェードがでていなかったら表示する
        If MainFormShade.Visible = False Then
            MainFormShade.Show(MainForm)
            ' Showing the shade activates it, so this form is activated again to stay in front.
            Activate()
        End If

        Me.RoundPanel1.Round = pr - 2
        Me.RoundPanel1.Location = New System.Drawing.Point(2, 2)
        Me.RoundPanel1.Size = New System.Drawing.Size(Me.Width - 4, Me.Height - 4)

        Me.Lb_Message.TextAlign = ContentAlignment.MiddleCenter
        Me.Lb_Message.Text = Me.msg

    End Sub

    Private Sub Cmd_Select()

        Select Case Me.cmd
            ' Because there is only a Case Else branch, every Command value yields "Err".
            Case Else
                WaitFormRslt = "Err"

        End Select

    End Sub



End Class
