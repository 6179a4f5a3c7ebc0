''' <summary>
''' A flat button, red by default, clipped to a rounded shape whose radius cr is applied again
''' whenever Round or the size changes. Each reshape also redraws the image in PictureBox1 through
''' PBPaint, which paints a white rounded rectangle one pixel inside the button edge. Checked and
''' DisableImage only store values for callers.
''' </summary>
Public Class RoundButton
    Inherits Button
    Friend WithEvents PictureBox1 As PictureBox
    Private cr As Integer = 3
    Private ck As Boolean = False
    ''' <summary>
    ''' Read while fields are initialised, before InitializeComponent runs, so it takes whatever
    ''' Image the base Button holds at that point.
    ''' </summary>
    Private di As Image = Me.Image

    Public Property Round As Single
        Get
            Return cr
        End Get
        Set(value As Single)
            ' CInt rounds to the nearest integer, so 3.6 becomes 4.
            cr = CInt(value)
            Me.Region = New Region(zenneria.ModifierControl(cr, Me.Size))
            PBPaint()
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return ck
        End Get
        Set(value As Boolean)
            ck = value
        End Set
    End Property

    Public Property DisableImage() As Image
        Get
            Return di
        End Get
        Set(value As Image)
            di = value
        End Set
    End Property

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        Me.Region = New Region(zenneria.ModifierControl(cr, Me.Size))
        PBPaint()
        MyBase.OnResize(e)
    End Sub

    Private Sub InitializeComponent()

        PictureBox1 = New PictureBox

        DirectCast(PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()

        ' PictureBox1
        PictureBox1.Name = "PictureBox1"
        PictureBox1.BackColor = Color.Transparent
        PictureBox1.Size = Size
        PictureBox1.BackColor = Color.White
        DirectCast(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        PictureBox1.Enabled = False

        ResumeLayout(False)

    End Sub

    Public Sub New()
        InitializeComponent()

        Me.FlatStyle = FlatStyle.Flat
        Me.FlatAppearance.BorderSize = 0
        BackColor = Color.Red

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub PBPaint()
        ' Uses a 1 px offset and a radius one less than the region's, so the drawing sits just
        ' inside the clipped edge; a 100x30 button with cr 3 draws at (1,1), 98x28, r 2.
        RoundRectLo(PictureBox1, Color.White, New Point(1, 1), New Size(Me.Width - 2, Me.Height - 2), cr - 1)

    End Sub

    Public Sub RoundRectLo(ByVal o As PictureBox, ByVal col As Color, ByVal lc As Point, ByVal sz As Size, ByVal r As Integer)
        'Instructs the GDI+ rendering engine how to handle joins between lines in a path.

        If Not IsNothing(o) Then
            Try
                Dim hbmp00 As New Bitmap(o.Width, o.Height)
                Dim g0 As Graphics = Graphics.FromImage(hbmp00)
                g0.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

                ' A pen 2r wide on the rectangle outline, with round joins, reaches r past the
                ' outline and rounds the outer corners to radius r.
                Dim p As New Pen(col, r * 2)
                Dim br As New SolidBrush(col)

                Dim x0 As Integer = lc.X
                Dim x1 As Integer = CInt(lc.X + r / 2)
                Dim y0 As Integer = lc.Y
                Dim y1 As Integer = CInt(lc.Y + r / 2)
                Dim w0 As Integer = sz.Width
                Dim w1 As Integer = sz.Width - r
                Dim h0 As Integer = sz.Height
                Dim h1 As Integer = sz.Height - r

                p.LineJoin = Drawing2D.LineJoin.Round
                'the joint between two lines in a graphics path is rounded.

                g0.DrawRectangle(p, New Rectangle(x0, y0, w0, h0))
                ' The fill starts r/2 in and is r smaller; with r 2 at (1,1), 98x28, it covers
                ' (2,2), 96x26.
                g0.FillRectangle(br, New Rectangle(x1, y1, w1, h1))

                p.Dispose()
                br.Dispose()
                g0.Dispose()
                ' Puts the new image in before disposing the old one, so the PictureBox never
                ' holds a disposed bitmap.
                Dim OldImage As Image = o.Image
                o.Image = hbmp00
                If OldImage IsNot Nothing Then OldImage.Dispose()
            Catch ex As Exception
                ' Any drawing failure, such as the Bitmap constructor throwing for a zero-sized
                ' PictureBox, shows in a message box instead of propagating.
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

End Class
