''' <summary>
''' Handles its own Load event with an empty handler, so loading runs no code here.
''' </summary>
Public Class MainFormShade

    Private Sub MainFormShade_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
