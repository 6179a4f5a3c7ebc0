' Clips the panel to the path that zenneria.ModifierControl returns on every paint, using the
' Round radius and the current client size.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class TankPanel
    ''' <summary>
    ''' Stored as Integer, so a Single set through Round is rounded, e.g. 2.5 becomes 2.
    ''' </summary>
    Dim pr As Integer = 16
    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        Dim p As GraphicsPath = New GraphicsPath()
        Dim rect As Size = New Size(Me.ClientSize.Width, Me.ClientSize.Height)
        p = zenneria.ModifierControl(pr, rect)
        ' The new Region limits both drawing and mouse hits to the path.
        Me.Region = New [Region](p)
        MyBase.OnPaint(pevent)
    End Sub

    'Khai báo thuộc tính public
    <Browsable(True)>
    <Description("This sets rounding radius")>
    Public Property Round As Single
        Get
            Return pr
        End Get
        Set(value As Single)
            pr = value

        End Set
    End Property

End Class
