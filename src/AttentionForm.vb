''' <summary>
''' Shows a rounded message window with a drop shadow and a single Yes button. The radius pr clips
''' the window on each resize, and Load uses it again, minus 2, for the inner RoundPanel1. Message
''' has to be set before the form loads, because Load copies it into the label only once. The Yes
''' button, Enter and Space all close the form with DialogResult.Yes.
''' </summary>
Public Class AttentionForm
    ''' <summary>
    ''' 角丸半径(Pixcel)
    ''' </summary>
    Private pr As Integer = 40
    Private AttMsg As String


    ''' <summary>
    ''' サイズ変更
    ''' </summary>
    ''' <param name="eventargs"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
        ' Clips the window to the shape that zenneria.ModifierControl builds from pr and the
        ' current Size, so nothing outside that shape is drawn.
        Region = New Region(zenneria.ModifierControl(pr, Size))
        MyBase.OnResize(eventargs)
    End Sub

    ''' <summary>
    ''' 角丸半径(Pixcel)
    ''' </summary>
    ''' <returns>角丸半径(Pixcel)</returns>
    ''' <remarks>数値を小さくすれば、小さい角丸になります。</remarks>
    Public Property Round() As Single
        Set(ByVal Value As Single)
            ' CInt rounds to the nearest integer, and halves go to the even one, so 12.5 becomes
            ' 12. The new radius only shows at the next resize or load.
            pr = CInt(Value)
        End Set

        Get
            Return pr
        End Get
    End Property
    Public Property Message() As String
        Set(ByVal Value As String)
            AttMsg = Value
        End Set

        Get
            Return AttMsg
        End Get
    End Property

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Const CS_DROPSHADOW As Integer = &H20000
            Dim cp As CreateParams = MyBase.CreateParams
            ' ORs in the CS_DROPSHADOW class style so Windows draws a shadow under the form.
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property
    Private Sub AttentionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Insets the panel 2 px on every side with a radius 2 smaller, leaving a 2 px rim of the
        ' form visible; for example, a 300x200 form gets a 296x196 panel.
        RoundPanel1.Round = pr - 2
        RoundPanel1.Location = New Point(2, 2)
        RoundPanel1.Size = New Size(Me.Width - 4, Me.Height - 4)
        Panel1.Width = Me.Width
        Lb_Message.Location = New Point(10, 40)
        Lb_Message.Width = Me.Width - 20
        Lb_Message.Height = Me.Height - 100
        Lb_Message.Text = AttMsg
        Lb_Message.TextAlign = ContentAlignment.TopLeft
        ' Centres the button horizontally, 16 px above the bottom edge; for example, a form 300
        ' wide and a button 80 wide give X = 110.
        btn_Yes.Location = New Point(CInt((Me.Width - btn_Yes.Width) / 2), Me.Height - btn_Yes.Height - 16)
    End Sub

    Private Sub btn_Yes_Click(sender As Object, e As EventArgs) Handles btn_Yes.Click
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub AttentionForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Space Then
            Me.DialogResult = DialogResult.Yes
            Me.Close()
        End If
    End Sub

End Class
