Partial Class aldatiaTextBox

#Region "Designer が生成したコード"

    Private Sub InitializeComponent()
        Me.SuspendLayout()

        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
