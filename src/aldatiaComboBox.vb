Imports System.Windows.Forms.ComboBox

Public Class aldatiaComboBox
    Inherits ComboBox

    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        ' Rebuilt on every resize so the rounded outline follows the new size.
        Me.Region = New System.Drawing.Region(zenneria.ModifierControl(13, Me.Size))

        MyBase.OnResize(e)

    End Sub
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

End Class
