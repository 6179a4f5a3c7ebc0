''' <summary>
''' Has only an empty public constructor, so creating one sets no state.
''' </summary>
Public Class oxExcelBook
    Public Sub New()
    End Sub
End Class
