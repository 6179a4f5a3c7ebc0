''' <summary>
''' Rounded message dialog with a settable Message and a Round setter that reshapes the window at
''' once. Load lays the controls out from the form size: RoundPanel1 inset by two pixels, tb_Message
''' inset 40 pixels at each side, and the buttons centred on the left and right quarters near the
''' bottom edge. Each button only closes the form.
''' </summary>
Public Class RoundForm
    Private pr As Integer = 40
    Private msg As String = ""

    Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
        Me.Region = New System.Drawing.Region(ModifierControl(pr, Size))
        MyBase.OnResize(eventargs)
    End Sub

    Public Property Round As Single
        Get
            Return pr
        End Get
        Set(ByVal Value As Single)
            pr = Value
            Me.Region = New System.Drawing.Region(ModifierControl(pr, Size))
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


    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub RoundForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.RoundPanel1.Round = pr - 2
        Me.RoundPanel1.Location = New System.Drawing.Point(2, 2)
        Me.RoundPanel1.Size = New System.Drawing.Size(Me.Width - 4, Me.Height - 4)
        Me.btn_No.Parent = Me.RoundPanel1

        With Me.tb_Message
            .Location = New Point(40, 20)
            .Width = Me.Width - 80
            .Height = Me.Height - 80
            ' Message must be set before the form loads, because later changes are not copied into
            ' the text box.
            .Text = Me.msg
        End With

        With Me.btn_Yes
            ' For a 400x200 form and an 80x30 button: x = 100 - 40 = 60 and y = 200 - 45 = 155.
            ' The Double results are rounded to Integer.
            .Location = New Point((Me.Width / 4) - (.Width / 2), Me.Height - (.Height * 1.5))
        End With
        With Me.btn_No
            .Location = New Point((Me.Width / 4 * 3) - (.Width / 2), Me.Height - (.Height * 1.5))
        End With

    End Sub

    Private Sub btn_Yes_Click(sender As Object, e As EventArgs) Handles btn_Yes.Click
        Me.Close()
    End Sub

    Private Sub btn_No_Click(sender As Object, e As EventArgs) Handles btn_No.Click
        Me.Close()
    End Sub
End Class
