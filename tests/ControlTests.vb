Imports System.ComponentModel
Imports System.Drawing

''' <summary>The program's own controls and the gear's rotation: what is set on them is what they show.</summary>
Public Class ControlTests

    <Fact>
    Public Sub ButtonsAndTextBoxFollowWhatIsSetOnThem()
        ' A check button whose image is set after construction shows it again when re-checked.
        Dim enabled As New Bitmap(4, 4), disabled As New Bitmap(4, 4)
        Dim cb As New CheckButton With {.Image = enabled, .DisableImage = disabled}
        For Each shown In {enabled, disabled, enabled}
            AppHost.Raise(cb, "OnClick", EventArgs.Empty)
            Assert.Same(shown, cb.Image)
        Next

        ' Enter is dropped in a single-line box only, and Top is kept as a non-default alignment.
        Dim tb As New aldatiaTextBox
        Dim enter = Function() As Boolean
                        Dim e As New KeyPressEventArgs(ChrW(13))
                        AppHost.Raise(tb, "OnKeyPress", e)
                        Return e.Handled
                    End Function
        Assert.True(enter())
        tb.Multiline = True
        Assert.False(enter())
        tb.TextVarticalAlign = VisualStyles.VerticalAlignment.Top
        Assert.True(TypeDescriptor.GetProperties(tb)("TextVarticalAlign").ShouldSerializeValue(tb))

        ' A flex button redraws its border at its new size.
        Dim fb As New FlexButton
        fb.Size = New Size(300, 80)
        Assert.Equal(New Size(300, 80), fb.pb_Base.Image.Size)
    End Sub

    <Fact>
    Public Sub RotatedImageKeepsAllItsPixelsInsideItsBounds()
        Dim src As New Bitmap(100, 50)
        Using g = Graphics.FromImage(src)
            g.Clear(Color.Red)
        End Using
        Using rotated As Bitmap = zenneria.Rotate(src, 30, Color.Transparent)
            Assert.Equal(New Size(112, 93), rotated.Size)
            Dim red = 0
            For x = 0 To rotated.Width - 1
                For y = 0 To rotated.Height - 1
                    If rotated.GetPixel(x, y).R > 128 AndAlso rotated.GetPixel(x, y).A > 128 Then red += 1
                Next
            Next
            Assert.InRange(red, 4900, 5100)
        End Using
    End Sub

End Class
