''' <summary>
''' Panel whose region is recut to a rounded outline from pr and its size on every resize. Round
''' changes pr but does not reshape the panel until the next resize.
''' </summary>
Public Class RoundPanel
    Private pr As Integer = 13


    Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
        Me.Region = New System.Drawing.Region(ModifierControl(pr, Me.Size))
        MyBase.OnResize(eventargs)
    End Sub

    Public Property Round As Single
        Get
            Return pr
        End Get
        Set(ByVal Value As Single)
            pr = Value
        End Set
    End Property
End Class
