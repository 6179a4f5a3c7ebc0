' Fits the second managed panel's settings view to the panel's current size. ResizeMP2 places the
' white frame, the separator, the device-name box and the list panels, then picks one of three row
' layouts from the list width (480 and up, 340 to 479, under 340, with a smaller variant under
' 230). It then walks the five tank rows, shows only the first TankVCount, places each row's
' controls, fills them from Dev_Cfg.TankCfg and Dev_Cfg.ModeCfg, and picks a copy-button image
' from SpanCopy. Last, it sizes the row container to hold the visible rows.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "ManagedPanel2"
    ''' <summary>
    ''' ManagedPanel2)-[ResizeMP2]----------------------------------------------->
    ''' </summary>
    ''' 
    Public Sub ResizeMP2()
        If Not IsNothing(Dev_Cfg.MFGNo) Then '起動時
            ' Beyond the startup check, a StandByOk of -1 or a hidden panel leaves the layout
            ' untouched.
            If StandByOk = -1 Then Exit Sub
            If ManagedPanel2.Visible = False Then Exit Sub
            Try
                Dim pm2 As Controls.ManagedPanel = ManagedPanel2
                Dim pm2cs(10) As Object, PList As Panel
                'ManagedPanel2
                Pm2_pb_Right.Location = New Point(20, 20)
                ' The frame is inset 20 px on the left and right and leaves 80 px under it; for an
                ' 800x600 panel it is 760x500 at (20,20).
                Pm2_pb_Right.Size = New Size(pm2.Width - 40, pm2.Height - 100)
                ' The rectangle starts at the frame's own offset (20,20) and is 40 px smaller in
                ' each direction; it is passed to RoundRect with white and 15.
                Dim rcs As Rectangle = New Rectangle(Pm2_pb_Right.Left, Pm2_pb_Right.Top, Pm2_pb_Right.Width - 40, Pm2_pb_Right.Height - 40)
                RoundRect(Pm2_pb_Right, Color.White, rcs, 15)
                Pm2_pb_Sep.Location = New Point(0, 20)
                Pm2_pb_Sep.Size = New Size(2, pm2.Height - 100)
                ' Pinned 133 px from the right edge and 40 px from the bottom, so it follows the
                ' panel's lower right corner.
                Pm2_lb_CLSens.Location = New Point(pm2.Width - 133, pm2.Height - 40)
                Pm2_lb_DevName.Location = New Point(176, 59)
                Pm2_tb_DvName.Multiline = False
                Pm2_tb_DvName.WordWrap = True
                Pm2_tb_DvName.TextVarticalAlign = VisualStyles.VerticalAlignment.Center
                Pm2_tb_DvName.Location = New Point(160, 57)
                Pm2_tb_DvName.Width = pm2.Width - 200
                Pm2_pb_Right.Width = pm2.Width - 40

                'GroupLsit
                Pm2_pn_RList.Width = Pm2_pb_Right.Width - 188
                ' The list panel and the option panel share one height, 87 px less than the frame.
                Pm2_pn_RList.Height = Pm2_pb_Right.Height - 87
                Pm2_pn_Opt.Height = Pm2_pb_Right.Height - 87
                ' Every layout branch below resets grpc to 78, the width of the row's left column.
                Dim grpc As Single = Pm2_pb_Right.Width * 0.677 - 20, grp_B As Single
                ' Same result as the earlier width, since the frame is the panel width minus 40:
                ' an 800 px panel gives 572 either way.
                Pm2_pn_RList.Width = pm2.Width - 228
                ' Each nesting level narrows the width: list 572 gives item panel 554 and tank
                ' rows 548.
                Pm2_pn_RLItem.Width = Pm2_pn_RList.Width - 18
                Pm2_pn_Opt.Left = pm2.Width - 174
                pm2 = Nothing

                Pm2_pn_Tank1.Width = Pm2_pn_RLItem.Width - 6
                ' Moving each number label into its image box lets the loop find it through the
                ' image's Controls and makes PointB relative to the image.
                Pm2_lb_T1No.Parent = Pm2_pb_T1img
                Pm2_pn_Tank2.Width = Pm2_pn_RLItem.Width - 6
                Pm2_lb_T2No.Parent = Pm2_pb_T2img
                Pm2_pn_Tank3.Width = Pm2_pn_RLItem.Width - 6
                Pm2_lb_T3No.Parent = Pm2_pb_T3img
                Pm2_pn_Tank4.Width = Pm2_pn_RLItem.Width - 6
                Pm2_lb_T4No.Parent = Pm2_pb_T4img
                Pm2_pn_Tank5.Width = Pm2_pn_RLItem.Width - 6
                Pm2_lb_T5No.Parent = Pm2_pb_T5img

                Dim btcp As Image = My.Resources.btn_CP, itemFont As Font
                Dim PointA As Point, SizeA As Size, PointB As Point, PointC As Point, PointD As Point, PointE As Point, PointF As Point, PointG As Size, SizeG As Size
                Dim PointH As Point, PointK As Point, PointL As Size, PointJ As Point, PointI As Point, PointM As Size
                ' The list width picks the layout. Example: a 572 px list takes this branch.
                If Pm2_pn_RList.Width >= 480 Then 'Max - Only
                    itemFont = New Font("Yu Gothic UI", 9, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
                    grpc = 78
                    ' grp_B is the row width right of the left column. For a 548 px row it is 470,
                    ' so PointE.X is 470*0.398+78, about 265; PointH.X is 440, PointJ.X 502 and
                    ' PointI.X about 351.
                    grp_B = Pm2_pn_Tank1.Width - grpc '(Width - 78)
                    PointA = New Point(5, 20)
                    SizeA = New Size(60, 40)
                    PointB = New Point(35, 10)
                    PointC = New Point(78, 20)
                    PointD = New Point(78, 37 + 0)
                    SizeG = New Size(150, 23)
                    PointE = New Point(grp_B * 0.398 + grpc, 20)
                    PointF = New Point(grp_B * 0.398 + grpc, 37 + 0)
                    PointG = New Size(63, 23)
                    PointH = New Point(grp_B + grpc - 108, 20)
                    PointK = New Point(grp_B + grpc - 108, 37 + 0)
                    PointL = New Size(60, 23)
                    PointJ = New Point(grp_B + grpc - 46, 40)
                    PointI = New Point(grp_B * 0.58 + grpc, 28)
                    PointM = New Size(48, 29)
                ElseIf Pm2_pn_RList.Width < 480 And Pm2_pn_RList.Width >= 340 Then  'Max - 4c
                    itemFont = New Font("Yu Gothic UI", 8, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
                    grpc = 78
                    grp_B = Pm2_pn_Tank1.Width - grpc '(Width - 78)

                    PointA = New Point(5, 20)
                    SizeA = New Size(60, 40)
                    PointB = New Point(30, 10)
                    PointC = New Point(68, 20)
                    PointD = New Point(68, 37 + 0)
                    SizeG = New Size(128, 19)
                    PointE = New Point(grp_B * 0.5 + grpc, 2)
                    PointF = New Point(grp_B * 0.5 + grpc, 20)
                    PointG = New Size(60, 19)
                    PointH = New Point(grp_B * 0.5 + grpc, 39)
                    PointK = New Point(grp_B * 0.5 + grpc, 56)
                    PointL = New Size(50, 19)
                    PointJ = New Point(grp_B * 0.5 + grpc + 50, 56)
                    PointI = New Point(grp_B + grpc - 56, 8)
                    PointM = New Size(48, 29)

                ElseIf Pm2_pn_RList.Width < 340 Then 'Mix
                    itemFont = New Font("Yu Gothic UI", 8, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
                    grpc = 78

                    ' In the narrow layouts grp_B is the whole row width. Second-line items start
                    ' at x 5, and the alarm field sits 80 px from the row's end.
                    grp_B = Pm2_pn_Tank1.Width

                    PointA = New Point(5, 2)
                    SizeA = New Size(54, 36)
                    PointB = New Point(26, 8)
                    PointC = New Point(68, 2)
                    PointD = New Point(68, 18 + 0)
                    PointE = New Point(5, 20 + 19)
                    PointF = New Point(5, 20 + 36)
                    PointG = New Size(60, 19)
                    PointH = New Point(grp_B - 80, 20 + 20)
                    PointK = New Point(grp_B - 80, 20 + 37)
                    PointL = New Size(50, 19)
                    PointJ = New Point(grp_B - 30, 57)

                    If Pm2_pn_RList.Width < 230 Then 'Mix
                        itemFont = New Font("Yu Gothic UI", 7.5, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
                        SizeG = New Size(98, 17)
                        PointI = New Point(65, 57)
                        PointM = New Size(19, 19)
                    Else

                        ' The mode field stretches from the first row's mode combo Left to 3 px
                        ' short of the row end, and every row uses this size.
                        SizeG = New Size(Pm2_pn_Tank1.Width - Pm2_cmb_T1mode.Left - 3, 17)
                        ' Example: a 330 px list gives 306 px rows, so grp_B is 306 and X is
                        ' 306*0.3+78-70, about 100.
                        PointI = New Point(grp_B * 0.3 + grpc - 70, 20 + 26)
                        PointM = New Size(48, 29)

                    End If

                Else
                    itemFont = New Font("Yu Gothic UI", 12, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
                End If

                ' Rows are found by name with the index. Rows above TankVCount are hidden but
                ' still laid out and filled.
                For i = 1 To 5
                    PList = Pm2_pn_RLItem.Controls("pm2_pn_Tank" & i)
                    If i > TankVCount Then
                        PList.Visible = False
                    Else
                        PList.Visible = True
                    End If
                    ' Slots 0 to 9 of pm2cs hold each row's image, number, mode and count fields,
                    ' their labels, the alarm label, the alarm field, its unit label and the copy
                    ' button.
                    pm2cs(0) = PList.Controls("pm2_pb_T" & i & "img")
                    pm2cs(1) = PList.Controls("pm2_pb_T" & i & "img").Controls("pm2_lb_T" & i & "No")
                    pm2cs(2) = PList.Controls("pm2_cmb_T" & i & "mode")
                    pm2cs(3) = PList.Controls("pm2_cmb_T" & i & "cal")
                    pm2cs(4) = PList.Controls("pm2_lb_T" & i & "mode")
                    pm2cs(5) = PList.Controls("pm2_lb_T" & i & "cal")
                    pm2cs(6) = PList.Controls("pm2_lb_T" & i & "la")
                    pm2cs(7) = PList.Controls("pm2_tb_T" & i & "Und")
                    pm2cs(8) = PList.Controls("pm2_lb_T" & i & "mg")
                    pm2cs(9) = PList.Controls("pm2_btn_T" & i & "copy")

                    CType(pm2cs(0), PictureBox).Location = PointA
                    CType(pm2cs(0), PictureBox).Size = SizeA
                    CType(pm2cs(0), PictureBox).SizeMode = PictureBoxSizeMode.StretchImage
                    CType(pm2cs(1), Label).Location = PointB
                    ' If the row has no control named as a mode combo, slot 2 falls back to the
                    ' mode label, which is the same control as slot 4.
                    Do Until Not IsNothing(pm2cs(2))
                        pm2cs(2) = PList.Controls("pm2_lb_T" & i & "mode")
                    Loop
                    ' A row holds either combo boxes or text boxes for mode and count. Combos take
                    ' the configured indices as SelectedValue, while text boxes show readable
                    ' text.
                    If TypeOf pm2cs(2) Is aldatiaComboBox Then
                        CType(pm2cs(2), aldatiaComboBox).Focus()
                        CType(pm2cs(2), aldatiaComboBox).Font = itemFont
                        CType(pm2cs(2), aldatiaComboBox).Location = PointD
                        CType(pm2cs(2), aldatiaComboBox).Size = SizeG
                        ' TankCfg is zero-based, so row i reads entry i-1.
                        CType(pm2cs(2), aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).mMode
                        CType(pm2cs(3), aldatiaComboBox).Focus()
                        CType(pm2cs(3), aldatiaComboBox).Font = itemFont
                        CType(pm2cs(3), aldatiaComboBox).Location = PointF
                        CType(pm2cs(3), aldatiaComboBox).Size = PointG
                        CType(pm2cs(3), aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).cMode

                    ElseIf TypeOf pm2cs(2) Is aldatiaTextBox Then
                        Dim MoNo As Integer
                        CType(pm2cs(2), aldatiaTextBox).Focus()
                        CType(pm2cs(2), aldatiaTextBox).Font = itemFont
                        CType(pm2cs(2), aldatiaTextBox).Location = PointD
                        CType(pm2cs(2), aldatiaTextBox).Size = SizeG
                        CType(pm2cs(2), aldatiaTextBox).TextVarticalAlign = VisualStyles.VerticalAlignment.Center
                        ' mMode indexes ModeCfg, and the Language setting picks the Japanese or
                        ' English mode name.
                        MoNo = Dev_Cfg.TankCfg(i - 1).mMode
                        If Language = LANG_JP Then
                            CType(pm2cs(2), aldatiaTextBox).Text = Dev_Cfg.ModeCfg(MoNo).ModeNameJP
                        Else
                            CType(pm2cs(2), aldatiaTextBox).Text = Dev_Cfg.ModeCfg(MoNo).ModeNameEN
                        End If
                        CType(pm2cs(3), aldatiaTextBox).Focus()
                        CType(pm2cs(3), aldatiaTextBox).Font = itemFont
                        CType(pm2cs(3), aldatiaTextBox).Location = PointF
                        CType(pm2cs(3), aldatiaTextBox).Size = PointG
                        CType(pm2cs(3), aldatiaTextBox).TextVarticalAlign = VisualStyles.VerticalAlignment.Center
                        ' cMode is zero-based but shown one-based with the 点 suffix: a cMode of 1
                        ' shows "2点".
                        CType(pm2cs(3), aldatiaTextBox).Text = Dev_Cfg.TankCfg(i - 1).cMode + 1 & "点"
                    End If

                    CType(pm2cs(4), TextBox).Font = itemFont
                    CType(pm2cs(4), TextBox).Location = PointC
                    CType(pm2cs(5), TextBox).Font = itemFont
                    CType(pm2cs(5), TextBox).Location = PointE
                    CType(pm2cs(6), TextBox).Font = itemFont
                    CType(pm2cs(6), TextBox).Location = PointH
                    CType(pm2cs(7), aldatiaTextBox).Focus()
                    CType(pm2cs(7), aldatiaTextBox).Font = itemFont
                    CType(pm2cs(7), aldatiaTextBox).Location = PointK
                    CType(pm2cs(7), aldatiaTextBox).Size = PointL
                    CType(pm2cs(7), aldatiaTextBox).TextVarticalAlign = VisualStyles.VerticalAlignment.Center
                    ' The low alarm is formatted by DPParam to the mode's decimal places, capped
                    ' at 2. A ModeDP of 3 uses 2 places, and a value equal to zero shows as OFF.
                    Dim LaParm As String = Dev_Cfg.TankCfg(i - 1).LowAlerm
                    Dim MDPc As Integer = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(i - 1).mMode).ModeDP
                    If MDPc > 2 Then
                        LaParm = DPParam(LaParm, 2)
                    Else
                        LaParm = DPParam(LaParm, MDPc)
                    End If
                    If CDec(LaParm) = 0 Then LaParm = "OFF"
                    CType(pm2cs(7), aldatiaTextBox).Text = LaParm
                    CType(pm2cs(8), TextBox).Font = itemFont
                    CType(pm2cs(8), TextBox).Location = PointJ
                    CType(pm2cs(9), Button).Location = PointI
                    CType(pm2cs(9), Button).Size = PointM
                    ' The button width picks the image set: 48 px buttons take full images,
                    ' narrower ones take the _i variants. CopyEn 0, 1 and 2 map to CP, CPE and
                    ' CPP, and any other value maps to CPD. SpanCopy is indexed by i, not i-1.
                    If PointM.Width >= 48 Then
                        If SpanCopy(i).CopyEn = 0 Then
                            btcp = My.Resources.btn_CP
                        ElseIf SpanCopy(i).CopyEn = 1 Then
                            btcp = My.Resources.btn_CPE
                        ElseIf SpanCopy(i).CopyEn = 2 Then
                            btcp = My.Resources.btn_CPP
                        Else
                            btcp = My.Resources.btn_CPD
                        End If
                    Else
                        If SpanCopy(i).CopyEn = 0 Then
                            btcp = My.Resources.btn_CP_i
                        ElseIf SpanCopy(i).CopyEn = 1 Then
                            btcp = My.Resources.btn_CPE_i
                        ElseIf SpanCopy(i).CopyEn = 2 Then
                            btcp = My.Resources.btn_CPP_i
                        Else
                            btcp = My.Resources.btn_CPD_i
                        End If
                    End If
                    ' This finds the same button held in slot 9 by name again.
                    CType(PList.Controls("pm2_btn_T" & i & "copy"), Button).BackgroundImage = btcp
                Next i
                ' Each visible row takes 80 px plus a 3 px gap, and 3 px more are added at the
                ' end: three rows give 240+9+3 = 252.
                Pm2_pn_RLItem.Height = TankVCount * 80 + TankVCount * 3 + 3
            Catch ex As Exception
                ' An exception stops the layout and its message goes to ErrorWindow; controls
                ' already moved keep their new places.
                ErrorWindow(ex.Message)
            End Try
        End If
    End Sub
#End Region

End Class
