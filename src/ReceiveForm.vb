' Tracks six on/off check boxes drawn as PictureBoxes pb_c1 to pb_c6 inside pn_Receive, with their
' state held in CBoxCheck at indices 1 to 6 (index 0 is never read). On load, box 1 is switched on
' and cb_bgrep paints every box from the flags. Entering a box shows a highlighted image that
' matches its flag. Releasing the mouse flips the flag and repaints all boxes, and leaving a box
' repaints them to drop the highlight. FormLine separately renders a bar and a double-stroked
' frame into a new bitmap and assigns it to a given PictureBox.
Imports System.Drawing.Drawing2D
Public Class ReceiveForm
    '消毒槽のcbox
    Public CBoxCheck(6) As Integer

    '読み込み時
    Private Sub ReceiveForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        '読み込み時、先頭のcboxを選択
        CBoxCheck(1) = 1

        'cbの背景色変更
        cb_bgrep()

    End Sub

    Private Sub ReceiveForm_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub
    '枠線の追加
    Public Sub FormLine(ByVal o As PictureBox, ByVal rect As Rectangle, ByVal r As Integer)
        ' The bitmap matches the PictureBox size, so anything drawn outside it is clipped; r sets
        ' the stroke widths, so r = 3 gives a 6-pixel outer stroke and a 4-pixel inner one.
        Dim rtn As New Bitmap(o.Width, o.Height)
        Dim g As Graphics = Graphics.FromImage(rtn)

        ' ジャギー対策を行う.
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' ペンの作成.
        Dim p As New Pen(Color.DodgerBlue, r * 2)   ' 外枠用.
        Dim p2 As New Pen(Color.Azure, (r - 1) * 2) ' 内枠用.
        Dim b As New SolidBrush(Color.DodgerBlue)   ' 外枠用.
        Dim b2 As New SolidBrush(Color.Azure)       ' 内枠用.

        Dim x As Integer = rect.X
        Dim y As Integer = rect.Y
        Dim rw As Integer = rect.Width
        Dim rh As Integer = rect.Height

        g.FillRectangle(b, New Rectangle(x, y, 160, 2))          '横
        ' The vertical stub sits at x + 80, the midpoint of the 160-pixel horizontal bar above.
        g.FillRectangle(b, New Rectangle(x + 80, y, 2, 27))        '縦

        ' The frame starts 42 pixels below rect's top and gives up those 42 pixels of height,
        ' which keeps it clear of the bar and stub drawn above.
        y += 42
        rh -= 42

        ' 座標をずらして内枠を作成.
        Dim x2 As Integer = x + 1
        Dim y2 As Integer = y + 1
        Dim rw2 As Integer = rw - 2
        Dim rh2 As Integer = rh - 2

        ' (r - 1) / 2 is floating-point division, so the sum is rounded back to Integer; with rect
        ' (10, 0, 200, 100) and r = 3, the inner stroke is drawn at (11, 43, 198, 56) and the fill
        ' lands at (12, 44, 196, 54).
        Dim x2b As Integer = x + 1 + ((r - 1) / 2)          ' b-rのため対策.
        Dim y2b As Integer = y + 1 + ((r - 1) / 2)
        Dim rw2b As Integer = rw - 2 - r + 1
        Dim rh2b As Integer = rh - 2 - r + 1

        ' 外枠の作成.
        p.LineJoin = Drawing2D.LineJoin.Round
        g.DrawRectangle(p, New Rectangle(x, y, rw, rh))

        ' 内枠の作成.
        p2.LineJoin = Drawing2D.LineJoin.Round
        g.DrawRectangle(p2, New Rectangle(x2, y2, rw2, rh2))
        g.FillRectangle(b2, New Rectangle(x2b, y2b, rw2b, rh2b))

        ' リソースの開放.
        p.Dispose()
        p2.Dispose()
        b.Dispose()
        b2.Dispose()
        ' The bitmap itself is left undisposed because it becomes the PictureBox image just below.
        g.Dispose()

        ' PictureBoxへ設定.
        o.Image = rtn

    End Sub

    '消毒槽の一覧
    Private Sub pb_c1_MouseEnter(sender As Object, e As EventArgs) Handles pb_c1.MouseEnter
        ' The hover image is the highlighted form of the box's current state; the matching
        ' MouseLeave calls cb_bgrep to put the plain images back.
        If CBoxCheck(1) = 1 Then
            pb_c1.BackgroundImage = My.Resources.cbox_sel_check
        Else
            pb_c1.BackgroundImage = My.Resources.cbox_sel
        End If
    End Sub

    Private Sub pb_c1_MouseLeave(sender As Object, e As EventArgs) Handles pb_c1.MouseLeave
        cb_bgrep()
    End Sub

    Private Sub pb_c1_MouseUp(sender As Object, e As MouseEventArgs) Handles pb_c1.MouseUp
        ' Any value other than 1 counts as unchecked, so a click on such a box sets it to 1.
        ' cb_bgrep then shows the plain image even though the pointer is still over the box.
        If CBoxCheck(1) = 1 Then
            CBoxCheck(1) = 0
        Else
            CBoxCheck(1) = 1
        End If
        cb_bgrep()
    End Sub

    ''' <summary>
    ''' The handlers for boxes 2 to 6 repeat the box 1 logic, each using its own CBoxCheck index.
    ''' </summary>
    Private Sub pb_c2_MouseEnter(sender As Object, e As EventArgs) Handles pb_c2.MouseEnter
        If CBoxCheck(2) = 1 Then
            pb_c2.BackgroundImage = My.Resources.cbox_sel_check
        Else
            pb_c2.BackgroundImage = My.Resources.cbox_sel
        End If
    End Sub

    Private Sub pb_c2_MouseLeave(sender As Object, e As EventArgs) Handles pb_c2.MouseLeave
        cb_bgrep()
    End Sub

    Private Sub pb_c2_MouseUp(sender As Object, e As MouseEventArgs) Handles pb_c2.MouseUp
        If CBoxCheck(2) = 1 Then
            CBoxCheck(2) = 0
        Else
            CBoxCheck(2) = 1
        End If
        cb_bgrep()
    End Sub

    Private Sub pb_c3_MouseEnter(sender As Object, e As EventArgs) Handles pb_c3.MouseEnter
        If CBoxCheck(3) = 1 Then
            pb_c3.BackgroundImage = My.Resources.cbox_sel_check
        Else
            pb_c3.BackgroundImage = My.Resources.cbox_sel
        End If
    End Sub

    Private Sub pb_c3_MouseLeave(sender As Object, e As EventArgs) Handles pb_c3.MouseLeave
        cb_bgrep()
    End Sub

    Private Sub pb_c3_MouseUp(sender As Object, e As MouseEventArgs) Handles pb_c3.MouseUp
        If CBoxCheck(3) = 1 Then
            CBoxCheck(3) = 0
        Else
            CBoxCheck(3) = 1
        End If
        cb_bgrep()
    End Sub

    Private Sub pb_c4_MouseEnter(sender As Object, e As EventArgs) Handles pb_c4.MouseEnter
        If CBoxCheck(4) = 1 Then
            pb_c4.BackgroundImage = My.Resources.cbox_sel_check
        Else
            pb_c4.BackgroundImage = My.Resources.cbox_sel
        End If
    End Sub

    Private Sub pb_c4_MouseLeave(sender As Object, e As EventArgs) Handles pb_c4.MouseLeave
        cb_bgrep()
    End Sub

    Private Sub pb_c4_MouseUp(sender As Object, e As MouseEventArgs) Handles pb_c4.MouseUp
        If CBoxCheck(4) = 1 Then
            CBoxCheck(4) = 0
        Else
            CBoxCheck(4) = 1
        End If
        cb_bgrep()
    End Sub

    Private Sub pb_c5_MouseEnter(sender As Object, e As EventArgs) Handles pb_c5.MouseEnter
        If CBoxCheck(5) = 1 Then
            pb_c5.BackgroundImage = My.Resources.cbox_sel_check
        Else
            pb_c5.BackgroundImage = My.Resources.cbox_sel
        End If
    End Sub

    Private Sub pb_c5_MouseLeave(sender As Object, e As EventArgs) Handles pb_c5.MouseLeave
        cb_bgrep()
    End Sub

    Private Sub pb_c5_MouseUp(sender As Object, e As MouseEventArgs) Handles pb_c5.MouseUp
        If CBoxCheck(5) = 1 Then
            CBoxCheck(5) = 0
        Else
            CBoxCheck(5) = 1
        End If
        cb_bgrep()
    End Sub

    Private Sub pb_c6_MouseEnter(sender As Object, e As EventArgs) Handles pb_c6.MouseEnter
        If CBoxCheck(6) = 1 Then
            pb_c6.BackgroundImage = My.Resources.cbox_sel_check
        Else
            pb_c6.BackgroundImage = My.Resources.cbox_sel
        End If
    End Sub

    Private Sub pb_c6_MouseLeave(sender As Object, e As EventArgs) Handles pb_c6.MouseLeave
        cb_bgrep()
    End Sub

    Private Sub pb_c6_MouseUp(sender As Object, e As MouseEventArgs) Handles pb_c6.MouseUp
        If CBoxCheck(6) = 1 Then
            CBoxCheck(6) = 0
        Else
            CBoxCheck(6) = 1
        End If
        cb_bgrep()
    End Sub
    ''' <summary>
    ''' Finds each box by the name "pb_c" plus its number among pn_Receive's child controls.
    ''' Renaming a box or moving it out of that panel makes the lookup return Nothing, and the
    ''' assignment then fails.
    ''' </summary>
    Sub cb_bgrep()
        For Cnt As Integer = 1 To 6
            If CBoxCheck(Cnt) = 1 Then
                Me.pn_Receive.Controls("pb_c" & Cnt).BackgroundImage = My.Resources.cbox_check
            Else
                Me.pn_Receive.Controls("pb_c" & Cnt).BackgroundImage = My.Resources.cbox
            End If

        Next
    End Sub
End Class
