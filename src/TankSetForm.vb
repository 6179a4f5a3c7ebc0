''' <summary>
''' Lets the user pick any of five tanks, or all of them at once, and stores the choice in the
''' shared TankSF_Rslt array before closing. Load clears every check box, gives it the plain image
''' and disables Run. Each check box click goes through RefreshCheckBox, which swaps images, keeps
''' the All box in step with the five tank boxes and enables Run only when something is picked. Run
''' copies the choices out, while Cancel writes False everywhere. The pr field sets the corner
''' radius for the form region.
''' </summary>
Public Class TankSetForm
    'フォームレベルでメソッドを使う
    Protected Overrides Sub OnResize(eventargs As EventArgs)
        ' The region is rebuilt on every resize so the rounded outline follows the current size,
        ' using whatever pr holds at that moment.
        Me.Region = New Region(zenneria.ModifierControl(pr, Me.Size))

        MyBase.OnResize(eventargs)
    End Sub

    'ちらつき対策
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            'WS_EX_COMPOSITED を追加する（WS_EX_COMPOSITEDは子コントロールへの再描画を抑制する）
            cp.ExStyle = cp.ExStyle Or &H2000000
            cp.ClassStyle = cp.ClassStyle Or &H20000 ''CS_DROPSHADOW = &H20000  CS_NOCLOSE = &H200
            Return cp
        End Get
    End Property

    '角丸の値をプロパティに設定する
    Public Property Round As Single
        Get
            ' Setting Round stores into the Integer field pr, so a Single such as 12.5 is rounded
            ' to 12 by Visual Basic conversion. BasePanel only picks up the value during Load.
            Return pr
        End Get
        Set(value As Single)
            pr = value
        End Set
    End Property

    'フォームの変数や関数などを持つ
    Private pr As Integer = 40

    Private Sub TankSetForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '丸い角をつくるサイズ
        BasePanel.Round = pr - 2

        ' The panel is inset 2 pixels on every side, which is why its size is 4 smaller and its
        ' radius 2 smaller. With pr at 40 its corners curve at 38.
        BasePanel.Location = New Point(2, 2)
        BasePanel.Size = New Size(Me.Width - 4, Me.Height - 4)

        ' Cancel is moved into BasePanel so it sits on the panel that now covers the form.
        btn_Cancel.Parent = BasePanel

        tb_CopyMess.Text = SendFormText
        tb_CopyMess.TextAlign = HorizontalAlignment.Center

        CType(Panel_All.Controls("cb_All"), CheckBox).Checked = False
        CType(Panel_All.Controls("cb_All"), CheckBox).Image = My.Resources.cbox

        ' Tank boxes are found by the names cb_Tank1 to cb_Tank5 inside RoundPanel1, so renaming
        ' or moving one breaks this lookup.
        For i As Integer = 1 To 5
            CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Checked = False
            CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Image = My.Resources.cbox
            CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Enabled = True
        Next

        ' Run stays disabled until RefreshCheckBox sees at least one checked box.
        btn_Run.Enabled = False
        Me.ActiveControl = cb_All

    End Sub

    Private Sub btn_Run_Click(sender As Object, e As EventArgs) Handles btn_Run.Click
        ' Indices 0 to 4 hold the tanks in order and index 5 holds the All box.
        TankSF_Rslt(0) = cb_Tank1.Checked
        TankSF_Rslt(1) = cb_Tank2.Checked
        TankSF_Rslt(2) = cb_Tank3.Checked
        TankSF_Rslt(3) = cb_Tank4.Checked
        TankSF_Rslt(4) = cb_Tank5.Checked
        TankSF_Rslt(5) = cb_All.Checked
        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click

        For i As Integer = 0 To 5  'ｷｬﾝｾﾙ時に全てFalse
            TankSF_Rslt(i) = False
        Next
        Me.Close()
    End Sub

    Private Sub cb_All_Click(sender As Object, e As EventArgs) Handles cb_All.Click
        RefreshCheckBox(sender)
    End Sub

    Private Sub cb_Tank1_Click(sender As Object, e As EventArgs) Handles cb_Tank1.Click
        RefreshCheckBox(sender)
    End Sub

    Private Sub cb_Tank2_Click(sender As Object, e As EventArgs) Handles cb_Tank2.Click
        RefreshCheckBox(sender)
    End Sub

    Private Sub cb_Tank3_Click(sender As Object, e As EventArgs) Handles cb_Tank3.Click
        RefreshCheckBox(sender)
    End Sub

    Private Sub cb_Tank4_Click(sender As Object, e As EventArgs) Handles cb_Tank4.Click
        RefreshCheckBox(sender)
    End Sub

    Private Sub cb_Tank5_Click(sender As Object, e As EventArgs) Handles cb_Tank5.Click
        RefreshCheckBox(sender)
    End Sub

    ''' <summary>
    ''' Reads each box's Checked value as it stands when the Click handler runs.
    ''' </summary>
    Private Sub RefreshCheckBox(ByVal sender As Object)
        Dim OnCheck As Bitmap = My.Resources.cbox_check
        Dim OffCheck As Bitmap = My.Resources.cbox
        Dim flg_runable As Boolean

        ' Name is read through late binding on the Object sender.
        If sender.Name = "cb_All" Then
            If Not CType(sender, System.Windows.Forms.CheckBox).Checked Then
                CType(sender, System.Windows.Forms.CheckBox).Image = OffCheck
                ' Clearing All clears and re-enables every tank box.
                For i As Integer = 1 To 5
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Image = OffCheck
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Checked = False
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Enabled = True
                Next
                flg_runable = False
            Else
                CType(sender, System.Windows.Forms.CheckBox).Image = OnCheck
                ' Ticking All checks and locks every tank box, so it can only be undone through
                ' All.
                For i As Integer = 1 To 5
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Image = OnCheck
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Checked = True
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Enabled = False
                Next
                flg_runable = True
            End If
        Else
            If Not CType(sender, System.Windows.Forms.CheckBox).Checked Then
                CType(sender, System.Windows.Forms.CheckBox).Image = OffCheck
            Else
                CType(sender, System.Windows.Forms.CheckBox).Image = OnCheck
            End If

            Dim chkCnt As Integer
            For i As Integer = 1 To 5
                If CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Checked Then
                    chkCnt += 1
                End If
            Next

            ' When all five are ticked one by one, the fifth click makes chkCnt 5, so All is
            ' ticked and the tanks lock, the same as ticking All directly.
            If chkCnt = 5 Then
                CType(Panel_All.Controls("cb_All"), CheckBox).Image = OnCheck
                CType(Panel_All.Controls("cb_All"), CheckBox).Checked = True
                For i As Integer = 1 To 5
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Image = OnCheck
                    CType(RoundPanel1.Controls("cb_Tank" & i), CheckBox).Enabled = False
                Next
                flg_runable = True
            ElseIf chkCnt > 0 Then
                flg_runable = True
            Else
                flg_runable = False
            End If
        End If

        btn_Run.Enabled = flg_runable
    End Sub


End Class
