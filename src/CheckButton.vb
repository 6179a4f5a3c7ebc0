' A button that flips its Checked flag on each click and swaps its Image, showing DisableImage
' while unchecked and restoring the remembered earlier picture when checked.
Imports System.Windows.Forms

Public Class CheckButton
    Inherits Button


    Property Checked As Boolean
        Get
            Return ck
        End Get
        Set(value As Boolean)
            ck = value
            ' The image swap runs on every assignment, even when the value is unchanged.
            CheckedChange()
        End Set
    End Property

    Property DisableImage As Image
        Get
            Return DisImage
        End Get
        Set(value As Image)
            DisImage = value
        End Set
    End Property
    Private ck As Boolean = False
    Private EnImage As Image
    Private DisImage As Image

    Sub New()
        ' Empty at construction; the image shown before the first uncheck is kept below.
        EnImage = Me.Image
    End Sub

    Private Sub CheckedChange()
        Try

            If Checked Then
                ' Until a first uncheck has saved an image, checking leaves the current image as
                ' it is.
                If IsNothing(EnImage) Then Exit Sub
                Me.Image = EnImage
            Else
                If IsNothing(DisImage) Then Exit Sub
                ' Repeated unchecks skip the save, so the remembered image is never overwritten by
                ' DisImage itself.
                If Me.Image IsNot DisImage Then EnImage = Me.Image
                Me.Image = DisImage

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub CheckButton_Click(sender As Object, e As EventArgs) Handles Me.Click
        Try

            ' Toggling goes through the property so that the image swap runs.
            If Checked Then
                Checked = False

            Else
                Checked = True

            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
