''' <summary>
''' Button-like control drawn as a rounded rectangle. rRect paints a border and a BackColor interior
''' into a bitmap shown by pb_Base, and Lb_Message is centred over it. The Load handler and OnResize
''' size pb_Base to the control before calling rRect. Round and BorderColor only store values that
''' the next drawing reads.
''' </summary>
Public Class FlexButton

    Public cr As Integer = 4
    Public bs As Integer = 0
    Public mes As String
    Public bc As Color
    Public ba As Color

    '矩形の角丸め度合プロパティ

    Public Property Round() As Integer
        Set(ByVal value As Integer)
            cr = value
        End Set
        Get
            Return cr
        End Get
    End Property

    '矩形の外枠の色
    Public Property BorderColor() As Color
        Set(ByVal value As Color)
            bc = value
        End Set
        Get
            Return bc
        End Get
    End Property

    ''' <summary>
    ''' Message is copied into the label only in the Load handler, so setting it later does not
    ''' change the shown text.
    ''' </summary>
    Public Property Message() As String
        Set(ByVal value As String)
            mes = value
        End Set
        Get
            Return mes
        End Get
    End Property

    Public Property BorderStyle() As Object
        Set(ByVal value As Object)
            bs = CInt(value)
        End Set
        Get
            Return bs
        End Get
    End Property


    'リサイズイベント
    Protected Overrides Sub OnResize(e As EventArgs)
        ' pb_Base follows the new size before the border is redrawn from the ClientRectangle.
        Me.pb_Base.Size = Me.Size
        Call Me.rRect(Me.pb_Base, cr)
        MyBase.OnResize(e)
    End Sub


    '初期処理
    Public Sub New()
        Call InitializeComponent()
        Me.pb_Base.BackColor = Color.Transparent
    End Sub

    Private Sub FlexButton_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.pb_Base.Size = Me.Size
        Call rRect(Me.pb_Base, cr)

        With Me.Lb_Message
            .Text = Me.mes
            ' The / operator gives a Double, and the Integer assignment rounds half to even. For
            ' example, a 101-wide control with a 40-wide label gives 30.5, which is stored as 30.
            Dim posX As Integer = (Me.Width() - .Width) / 2
            Dim posY As Integer = (Me.Height() - .Height) / 2
            .Location = New Point(posX, posY)
        End With

    End Sub

    Public Sub rRect(ByVal o As PictureBox, ByVal r As Integer)

        If Not IsNothing(o) Then

            Try

                Dim rect As Rectangle = Me.ClientRectangle()
                ' The passed radius is overwritten with cr. The pens are r*2 and r*2-1 wide, and
                ' their round line joins make the rounded corners.
                r = Me.cr
                Dim c1 As Color = Me.BackColor
                Dim bmp As New Bitmap(o.Width, o.Height)
                Dim g As Graphics = Graphics.FromImage(bmp)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Dim penBorder As New Pen(Me.bc, r * 2)
                Dim penBack As New Pen(c1, r * 2 - 1)
                Dim brBack As New SolidBrush(c1)

                '描画する長方形の座標の指定
                Dim X As Integer = r
                Dim Y As Integer = r
                ' For a 100x40 client area with cr 4: the border is (4,4,91,31) with an 8-pixel
                ' pen, the back is (5,5,89,29) with a 7-pixel pen, and the fill (2,2,92,32) is
                ' drawn last over both.
                Dim W As Integer = rect.Width() - (r * 2) - 1
                Dim H As Integer = rect.Height() - (r * 2) - 1
                Dim X2 As Integer = r + 1
                Dim Y2 As Integer = r + 1
                Dim W2 As Integer = rect.Width() - (r * 2) - (r / 2) - 1
                Dim H2 As Integer = rect.Height() - (r * 2) - (r / 2) - 1

                Dim X3 As Integer = rect.X + (r / 2)
                Dim Y3 As Integer = rect.Y + (r / 2)
                Dim W3 As Integer = rect.Width() - r - 4
                Dim H3 As Integer = rect.Height() - (r * 2)
                penBorder.LineJoin = Drawing2D.LineJoin.Round

                g.DrawRectangle(penBorder, New Rectangle(X, Y, W, H))

                penBack.LineJoin = Drawing2D.LineJoin.Round
                g.DrawRectangle(penBack, New Rectangle(X2, Y2, W2, H2))

                g.FillRectangle(brBack, New Rectangle(X3, Y3, W3, H3))

                '後始末
                penBack.Dispose()
                penBorder.Dispose()
                brBack.Dispose()
                g.Dispose()

                ' The new image is assigned before the old one is disposed, so pb_Base never shows
                ' a disposed image and each redraw releases the previous bitmap.
                Dim OldImage As Image = o.Image
                o.Image = bmp
                If OldImage IsNot Nothing Then OldImage.Dispose()

            Catch ex As Exception

                ' o.Image is set only after all drawing, so a failure leaves the previous image in
                ' place.
                MsgBox(ex.Message())

            End Try

        End If

    End Sub

    Private Sub FlexButton_Click(sender As Object, e As EventArgs) Handles MyBase.Click
    End Sub

    Private Sub pb_Base_Click(sender As Object, e As EventArgs) Handles pb_Base.Click
    End Sub

End Class
