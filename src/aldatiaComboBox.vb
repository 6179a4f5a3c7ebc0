Public Class aldatiaComboBox
    Inherits ComboBox

    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        ' Rebuilt on every resize so the rounded outline follows the new size.
        Me.Region = New System.Drawing.Region(zenneria.ModifierControl(13, Me.Size))

        MyBase.OnResize(e)

    End Sub
    ''' <summary>
    ''' The option tables hold their Index values as text while the callers set numbers. .NET finds
    ''' the item through the column's type; Mono compares with Equals, so the value is handed on as
    ''' text.
    ''' </summary>
    Public Shadows Property SelectedValue As Object
        Get
            Return MyBase.SelectedValue
        End Get
        Set(value As Object)
            MyBase.SelectedValue = If(IsNothing(value), value, CStr(value))
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

End Class
