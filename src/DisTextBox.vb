''' <summary>
''' Text box that, while disabled, paints its own text in ForeColor through OnPaint, and goes back
''' to the standard drawing when it is enabled again.
''' </summary>
Public Class DisTextBox
    Inherits TextBox


    '------------------------------------------------------------------------------
    ' OnEnabledChanged ( プロパティイベント)
    '------------------------------------------------------------------------------
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)

        MyBase.OnEnabledChanged(e)

        ' With UserPaint on, OnPaint's DrawString draws the text; with it off, the base text box
        ' does its usual drawing.
        If Enabled = True Then

            ' Enabledの時は独自の描画フラグをオフにする
            SetStyle(ControlStyles.UserPaint, False)
        Else

            '独自の描画フラグをオンにする
            SetStyle(ControlStyles.UserPaint, True)
        End If

        ' Without this repaint, the switch of drawing mode would not show until something else
        ' invalidated the control.
        Invalidate()

    End Sub

    '------------------------------------------------------------------------------
    '  OnPaint (ペイントイベント)
    '------------------------------------------------------------------------------
    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        MyBase.OnPaint(e)

        Dim sb As New SolidBrush(ForeColor)

        e.Graphics.DrawString(Text, Font, sb, -1, 1)

        sb.Dispose()

    End Sub

    Private Sub InitializeComponent()
        SuspendLayout()
        '
        'DisTextBox
        '
        BorderStyle = BorderStyle.None
        ResumeLayout(False)

    End Sub

End Class
