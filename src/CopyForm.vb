''' <summary>
''' Dialog whose window is cut to a rounded outline. OnResize rebuilds the region from the corner
''' value pr and the current size. Load insets RoundPanel1 by two pixels with a corner two smaller,
''' moves btn_No onto it and shows CopyMessage centred in tb_CopyMess. Each button only closes the
''' form.
''' </summary>
Public Class CopyForm
    Private pr As Integer = 40

    Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
        Me.Region = New System.Drawing.Region(ModifierControl(pr, Size))
        MyBase.OnResize(eventargs)
    End Sub

    Public Property Round As Single
        Get
            Return pr
        End Get
        Set(ByVal Value As Single)
            ' The Single is rounded into the Integer field. The region keeps its old shape until
            ' the next resize.
            pr = Value
        End Set
    End Property

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub CopyForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.RoundPanel1.Round = pr - 2
        Me.RoundPanel1.Location = New System.Drawing.Point(2, 2)
        Me.RoundPanel1.Size = New System.Drawing.Size(Me.Width - 4, Me.Height - 4)
        Me.btn_No.Parent = Me.RoundPanel1

        Me.tb_CopyMess.Text = CopyMessage
        Me.tb_CopyMess.TextAlign = HorizontalAlignment.Center


    End Sub

    Private Sub btn_Yes_Click(sender As Object, e As EventArgs) Handles btn_Yes.Click
        Me.Close()
    End Sub

    Private Sub btn_No_Click(sender As Object, e As EventArgs) Handles btn_No.Click
        Me.Close()
    End Sub
End Class
