''' <summary>
''' Shows a rounded dialog with a drop shadow and a centred message, and once it is visible, runs
''' the operation chosen by Command. Message and Command have to be set before the form loads and
''' appears, because Load copies the text once and Shown reads cmd once. The outcome goes into the
''' shared zenneria.WaitFormRslt instead of DialogResult.
''' </summary>
Public Class ProgressDialog
    ''' <summary>
    ''' 角丸半径(Pixcel)
    ''' </summary>
    Private pr As Integer = 40
    Private msg As String = ""
    Private cmd As Integer

    ''' <summary>
    ''' サイズ変更
    ''' </summary>
    ''' <param name="eventargs"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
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
            pr = CInt(Value)
        End Set

        Get
            Return pr
        End Get
    End Property

    Public Property Message() As String
        Set(ByVal Value As String)
            msg = Value
        End Set

        Get
            Return msg
        End Get
    End Property
    Public Property Command() As Integer
        Set(ByVal Value As Integer)
            cmd = Value
        End Set

        Get
            Return cmd
        End Get
    End Property

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Const CS_DROPSHADOW As Integer = &H20000
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property
    Private Sub ProgressDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Insets the panel 2 px on every side with a radius 2 smaller than the form's, leaving a 2
        ' px rim.
        RoundPanel1.Round = pr - 2
        RoundPanel1.Location = New Point(2, 2)
        RoundPanel1.Size = New Size(Me.Width - 4, Me.Height - 4)
        tb_Message.TextAlign = HorizontalAlignment.Center
        tb_Message.Text = msg
    End Sub
    Private Sub FormClose()
        ' Closes MainFormShade before this form, so both go away together.
        MainFormShade.Close()
        Me.Close()
    End Sub

    Private Sub ProgressDialog_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Shown fires after the first display, so the dialog is already visible while the command
        ' runs on the UI thread.
        Cmd_Select()
    End Sub

    Private Sub Cmd_Select()
        ' Starts as "Err"; only a Case branch that assigns Rslt changes what is reported, so an
        ' unmatched cmd reports "Err".
        Dim Rslt As String = "Err"

        Select Case cmd
            Case 0 '設定

        End Select

        ' Writes the result into shared state on zenneria, where it outlives this form.
        zenneria.WaitFormRslt = Rslt

    End Sub

End Class
