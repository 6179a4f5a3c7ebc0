Partial Class RoundPanel
    Inherits System.Windows.Forms.Panel

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
