Namespace Controls

    ''' <summary>パネル切替コンテナ</summary>
    ''' <remarks>Controlsに追加されたManagedPanelのうち、選択中のパネルだけを全面に表示する</remarks>
    Public Class PanelManager
        Inherits Panel

        ''' <summary>
        ''' Starts at 0, so the first page added is shown; nothing keeps it in range, and an index
        ''' outside the pages hides them all.
        ''' </summary>
        Private _SelectedIndex As Integer

        Public Event SelectedIndexChanged As EventHandler

        Public Property SelectedIndex As Integer
            Get
                Return _SelectedIndex
            End Get
            Set(value As Integer)
                ' Compared before storing so the event fires only on a real change, while
                ' visibility is reapplied on every set.
                Dim changed As Boolean = (value <> _SelectedIndex)
                _SelectedIndex = value
                ShowSelected()
                If changed Then RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedPanel As ManagedPanel
            Get
                If _SelectedIndex < 0 Or _SelectedIndex >= Controls.Count Then Return Nothing
                Return Controls(_SelectedIndex)
            End Get
            Set(value As ManagedPanel)
                ' A panel not among Controls gives -1, which hides every page and makes
                ' SelectedPanel return Nothing.
                SelectedIndex = Controls.IndexOf(value)
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            e.Control.Dock = DockStyle.Fill
            MyBase.OnControlAdded(e)
            ' Reapplies visibility so a page added at an unselected index stays hidden; with index
            ' 1 and three pages, only the second shows.
            ShowSelected()
        End Sub

        Private Sub ShowSelected()
            For i As Integer = 0 To Controls.Count - 1
                Controls(i).Visible = (i = _SelectedIndex)
            Next
        End Sub

    End Class

    ''' <summary>PanelManagerの1ページ</summary>
    Public Class ManagedPanel
        Inherits Panel
    End Class

End Namespace
