''' <summary>
''' A small version window, clipped on every resize to a region built from pr and its size, drawn
''' with a drop shadow, showing VERSION in a label and closed by its close button.
''' </summary>
Public Class VersionForm
    Dim pr As Integer = 16
    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
        ' The region is rebuilt whenever the size changes, so the clipped shape always follows the
        ' current Size.
        Me.Region = New Region(zenneria.ModifierControl(pr, Me.Size))
        MyBase.OnResize(eventargs)
    End Sub
    Property Round() As Single
        Get
            Return pr
        End Get
        Set(ByVal value As Single)
            ' CInt rounds to the nearest integer, ties to even, so 12.5 stores 12 and 13.5 stores
            ' 14.
            pr = CInt(value)
        End Set
    End Property
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Const CS_DROPSHADOW As Integer = &H20000
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property
    Dim msg As String = ""

    Private Sub VersionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The inner panel takes a value 4 less than the form's, so the default 16 gives 12;
        ' setting Round after Load does not update the panel.
        RoundPanel1.Round = pr - 4
        Lb_Version.Text = "Version " & VERSION
    End Sub

    Private Sub btn_Close_Click(sender As Object, e As EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub
    Private Sub btn_Yes_Click(sender As Object, e As EventArgs)


    End Sub

End Class
