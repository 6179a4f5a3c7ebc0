' Applies choices from the settings-page combo boxes to the device configuration. Each combo
' handler acts only when its entry in CntFlag or OptFlag is True. It copies column 0 of the
' selected data row into the shared ComboValue, calls TankComboChange with a code, and clears the
' flag in Finally, so one setting of the flag allows one pass. TankComboChange reads ComboValue
' and, by code, updates either one tank's mode or level (with its on-screen controls) or a device
' option held in both Dev_Cfg and Dev_Info. AlmOutLimit decides whether a tank's low alarm must
' fall back to the mode minimum, and the Validating handlers check typed low-alarm values before
' handing them on.
Imports System.ComponentModel

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Operating-mode combo for tank 5: code 5 sends TankComboChange into its mode branch for
    ''' TankCfg(4). It acts only while CntFlag(4).mode_k is True, and Finally resets the flag even
    ''' when the update throws, so later Validated events do nothing until the flag is set True
    ''' again.
    ''' </summary>
    Private Sub Pm2_cmb_T5mode_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T5mode.Validated
        If CntFlag(4).mode_k = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                ' ComboValue is form-level state that TankComboChange reads instead of a
                ' parameter, so it must be assigned before this call.
                TankComboChange(5)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(4).mode_k = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Level combo for tank 1: code 11 is tank number plus 10, which TankComboChange maps back to
    ''' TankCfg(0). The flag stays True until Finally. If TankComboChange sets this combo to a
    ''' different item, the event fires again and this handler re-enters with that item's value.
    ''' </summary>
    Private Sub Pm2_cmb_T1cal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T1cal.SelectedIndexChanged
        If CntFlag(0).cal = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(11)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(0).cal = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for the same combo, gated by the separate cal_k flag so the change is applied
    ''' when focus leaves; both paths run the same update with code 11.
    ''' </summary>
    Private Sub Pm2_cmb_T1cal_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T1cal.Validated
        If CntFlag(0).cal_k = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(11)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(0).cal_k = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for tank 2, using CntFlag(1) and code 12.
    ''' </summary>
    Private Sub Pm2_cmb_T2cal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T2cal.SelectedIndexChanged
        If CntFlag(1).cal = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(12)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(1).cal = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for tank 2, gated by CntFlag(1).cal_k.
    ''' </summary>
    Private Sub Pm2_cmb_T2cal_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T2cal.Validated
        If CntFlag(1).cal_k = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(12)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(1).cal_k = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for tank 3, using CntFlag(2) and code 13.
    ''' </summary>
    Private Sub Pm2_cmb_T3cal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T3cal.SelectedIndexChanged
        If CntFlag(2).cal = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(13)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(2).cal = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for tank 3, gated by CntFlag(2).cal_k.
    ''' </summary>
    Private Sub Pm2_cmb_T3cal_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T3cal.Validated
        If CntFlag(2).cal_k = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(13)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(2).cal_k = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for tank 4, using CntFlag(3) and code 14.
    ''' </summary>
    Private Sub Pm2_cmb_T4cal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T4cal.SelectedIndexChanged
        If CntFlag(3).cal = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(14)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(3).cal = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for tank 4, gated by CntFlag(3).cal_k.
    ''' </summary>
    Private Sub Pm2_cmb_T4cal_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T4cal.Validated
        If CntFlag(3).cal_k = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(14)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(3).cal_k = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for tank 5, using CntFlag(4) and code 15.
    ''' </summary>
    Private Sub Pm2_cmb_T5cal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_T5cal.SelectedIndexChanged
        If CntFlag(4).cal = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(15)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(4).cal = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for tank 5, gated by CntFlag(4).cal_k.
    ''' </summary>
    Private Sub Pm2_cmb_T5cal_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_T5cal.Validated
        If CntFlag(4).cal_k = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(15)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                CntFlag(4).cal_k = False
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Buzzer option combo, code 21. Option combos use OptFlag, where cmb gates the
    ''' selection-change path and tb gates the Validated path.
    ''' </summary>
    Private Sub Pm2_cmb_Obz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_Obz.SelectedIndexChanged
        If OptFlag(0).cmb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(21)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(0).cmb = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for the buzzer combo, gated by OptFlag(0).tb.
    ''' </summary>
    Private Sub Pm2_cmb_Obz_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_Obz.Validated
        If OptFlag(0).tb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(21)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(0).tb = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Backlight-time combo, code 22, gated by OptFlag(1).cmb.
    ''' </summary>
    Private Sub Pm2_cmb_Obl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_Obl.SelectedIndexChanged
        If OptFlag(1).cmb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(22)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(1).cmb = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for the backlight-time combo, gated by OptFlag(1).tb.
    ''' </summary>
    Private Sub Pm2_cmb_Obl_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_Obl.Validated
        If OptFlag(1).tb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(22)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(1).tb = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Auto-off combo, code 23, gated by OptFlag(2).cmb.
    ''' </summary>
    Private Sub Pm2_cmb_Oapoff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_Oapoff.SelectedIndexChanged
        If OptFlag(2).cmb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(23)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(2).cmb = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for the auto-off combo, gated by OptFlag(2).tb.
    ''' </summary>
    Private Sub Pm2_cmb_Oapoff_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_Oapoff.Validated
        If OptFlag(2).tb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(23)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(2).tb = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Tank-count combo, code 24; besides storing the count, this code also resizes the tank
    ''' screen.
    ''' </summary>
    Private Sub Pm2_cmb_Otank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Pm2_cmb_Otank.SelectedIndexChanged
        If OptFlag(3).cmb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(24)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(3).cmb = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validated path for the tank-count combo, gated by OptFlag(3).tb.
    ''' </summary>
    Private Sub Pm2_cmb_Otank_Validated(sender As Object, e As EventArgs) Handles Pm2_cmb_Otank.Validated
        If OptFlag(3).tb = True Then
            Try
                ' コンボデータ更新
                ComboValue = CType(CType(sender, ComboBox).SelectedItem.Row, DataRow).ItemArray(0)
                TankComboChange(24)
            Catch ex As Exception
                MsgBox(ex.Source & ex.Message)
            Finally
                OptFlag(3).tb = False
            End Try
        End If
    End Sub

    Private Sub TankComboChange(TankNo As Integer)
        'メインタブ以外で有効、無視を行う
        If (PanelManager1.SelectedIndex <> 0) Then
            ' While the first page is selected, nothing below runs and ComboValue is left unused.
            Try
                Dim c As Object
                Dim ComboIndex As Integer
                Dim deg As Integer
                Dim cb As Integer
                Dim Temp As String
                ' Array.IndexOf compares with Equals. If OpenDevMFG is not found, index is -1, and
                ' codes 21 to 24 throw on the Dev_Info write after Dev_Cfg has already been
                ' changed.
                Dim index As Integer = Array.IndexOf(Dev_Info, OpenDevMFG)

                ' Cases are tested in order, so codes below 10 take the mode branch and 10 to 19
                ' the level branch; 20 and anything above 24 match nothing and change nothing.
                Select Case TankNo
                    Case Is < 10 '運転モードの設定

                        cb = CType(ComboValue, Integer)                                                              '運転モードコンボ値格納
                        ' The mode is stored first, so AlmOutLimit and the ModeCfg lookups below
                        ' use the new mode's limits and decimal places.
                        Dev_Cfg.TankCfg(TankNo - 1).mMode = cb                                                       '運転モード変数更新()
                        Temp = "pm2_pn_Tank" & TankNo                                                                'パネル格納文字列
                        With CType(Pm2_pn_RLItem.Controls.Item(Temp), Panel)
                            ' Mode value 4 selects level item 1 and every other mode selects item
                            ' 0; the same index is stored as cMode.
                            If cb = 4 Then ComboIndex = 1 Else ComboIndex = 0                                        ' レベルコンボインデックス設定
                            Dev_Cfg.TankCfg(TankNo - 1).cMode = ComboIndex                                           '運転レベルモード更新
                            ' ControlCollection key lookup ignores case, so "Pm2_cmb_T1Cal" finds
                            ' Pm2_cmb_T1cal. The search covers only this tank's panel.
                            c = .Controls.Item("Pm2_cmb_T" & TankNo & "Cal")                                         '運転レベルコンボボックスオブジェクト取得
                            ' Setting SelectedIndex can raise the level combo's
                            ' SelectedIndexChanged, which does nothing unless that tank's cal flag
                            ' is True.
                            CType(c, ComboBox).SelectedIndex = ComboIndex                                            '運転レベルコンボインデックス設定
                            c = .Controls.Item("Pm2_tb_T" & TankNo & "Und")                                          '運転レベルテキストオブジェクト取得
                            ' If the stored low alarm does not fit the new mode's range, the mode
                            ' minimum replaces it; otherwise the text currently shown is kept.
                            If AlmOutLimit(TankNo) = True Then                                                       '運転レベル下位制限判定
                                Temp = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(TankNo - 1).mMode).ModeMin                    'テキストボックス制限値取得（最小値）
                            Else
                                Temp = CType(c, TextBox).Text                                                        'テキストコントロールテキスト値取得
                                If Temp = "OFF" Then                                                                 'テキストが"OFF"か判定
                                    Temp = "0"                                                                       'テキストデータ"0"設定（"OFF"=0）
                                ElseIf IsNumeric(Temp) = False Then                                                  'テキスト値が数値に変換できるか判定
                                    ' Non-numeric text falls back to the last stored low alarm, so
                                    ' the typed text is discarded.
                                    Temp = CType(Dev_Cfg.TankCfg(TankNo - 1).LowAlerm, String)                       '値が数値に変換できない場合、数値データ更新
                                End If
                            End If
                            deg = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(TankNo - 1).mMode).ModeDP                          'モード設定毎小数点数を取得
                            ' A ModeDP of 3 or more is capped at 2 places before DPParam is
                            ' applied.
                            If deg > 2 Then
                                Temp = DPParam(CType(Temp, Decimal), 2)                                              '表示小数点数により切り捨て値取得（小数点3桁以上）
                            Else
                                Temp = DPParam(CType(Temp, Decimal), deg)                                            '表示小数点数により切り捨て値取得（小数点2桁以下）
                            End If
                            ' The stored value is the cut-down one, so the configuration matches
                            ' what the box shows.
                            Dev_Cfg.TankCfg(TankNo - 1).LowAlerm = CType(Temp, Decimal)                              '運転レベル下限（見直）更新
                            ' Zero is shown as "OFF", the reverse of the mapping above, so an
                            ' "OFF" box stays zero through a mode change.
                            If CType(Temp, Decimal) = 0 Then
                                CType(c, TextBox).Text = "OFF"
                            Else
                                CType(c, TextBox).Text = Temp                                                        '運転レベル下限（見直）表示場所更新
                            End If
                            ' The copy state and copy/paste icons are refreshed because a mode
                            ' change alters the tank's settings.
                            SpanCopyInit(ConnectedEnable)                                                            '複写初期化
                            CopyIconSet()                                                                            'アイコン設定（複写・貼り付け：有効／無効）

                        End With

                    Case Is < 20 '運転レベルの設定

                        ' In this branch ComboValue is the level choice, and TankNo - 11 is the
                        ' zero-based tank index (code 11 gives 0).
                        cb = CType(ComboValue, Integer)                                                              '運転レベルコンボ値格納
                        ' & binds more loosely than -, so TankNo - 10 is computed first: code 13
                        ' gives "pm2_pn_Tank3".
                        Temp = "pm2_pn_Tank" & TankNo - 10                                                           'パネル格納文字列
                        With CType(Pm2_pn_RLItem.Controls.Item(Temp), Panel)

                            ' In mode 4 the combo is forced to item 1 whatever was chosen, while
                            ' cMode still receives the chosen value cb.
                            If Dev_Cfg.TankCfg(TankNo - 11).mMode = 4 Then '現物選択
                                ComboIndex = 1
                            Else
                                ComboIndex = cb
                            End If
                            Dev_Cfg.TankCfg(TankNo - 11).cMode = cb                                                  '運転モード変数更新()
                            c = .Controls.Item("Pm2_cmb_T" & CType(TankNo - 10, String) & "Cal")                     '運転モードコンボボックスオブジェクト取得
                            ' A forced index that differs from the current one re-raises
                            ' SelectedIndexChanged. Called from the tank's cal handler, the flag
                            ' is still True, so a nested pass stores item 1's value as cMode. For
                            ' example, in mode 4 the user picks item 0, the index is set to 1, and
                            ' the nested pass stores item 1's value. It raises no further event
                            ' because the index is already 1.
                            CType(c, ComboBox).SelectedIndex = ComboIndex                                            '運転モードコンボインデックス設定
                            CopyIconSet()                                                                            'アイコン設定（複写・貼り付け：有効／無効）
                        End With

                    ' Each option code writes the value both to Dev_Cfg and to the opened device's
                    ' Dev_Info entry.
                    Case 21 'ブザー制御
                        cb = CType(ComboValue, Integer)                                                              'ブザー制御コンボ値格納
                        Dev_Cfg.Buzzer = cb                                                                          '変数情報更新
                        Dev_Info(index).dv_bz = cb                                                                   '機器情報更新
                    Case 22 'バックライト動作時間
                        cb = CType(ComboValue, Integer)                                                              'バックライト動作時間コンボ値格納
                        Dev_Cfg.BLTime = cb                                                                          '変数情報更新
                        Dev_Info(index).dv_bltime = cb                                                               '機器情報更新
                    Case 23 '自動オフ
                        cb = CType(ComboValue, Integer)                                                              '自動オフコンボ値格納
                        Dev_Cfg.AutoPowerOff = cb                                                                    '変数情報更新
                        Dev_Info(index).dv_apoff = cb                                                                '機器情報更新
                    Case 24 '運転タンク数
                        cb = CType(ComboValue, Integer)                                                              '運転タンク数コンボ値格納
                        Dev_Cfg.cTank = cb                                                                           '変数情報更新
                        Dev_Info(index).dv_tankc = cb                                                                '機器情報更新
                        ' TankVCount is updated before ResizeMP2, which sets the tank screen size.
                        TankVCount = cb
                        'Tank画面サイズ設定
                        ResizeMP2()
                End Select
            Catch ex As Exception
                ' Changes made before the exception stay in place; only the rest of the branch is
                ' skipped.
                MsgBox(ex.Source & ex.Message)
            End Try
        End If
    End Sub

    'データ下限制限チェック
    Private Function AlmOutLimit(TankNo As Integer) As Boolean
        Dim AlmiGet As Integer
        Dim miniGet As Integer
        Dim maxiGet As Integer

        With Dev_Cfg

            ' Values are multiplied by 100 and held as Integer so the comparison works at two
            ' decimal places. The implicit conversion rounds half to even, so 12.345 gives 1234,
            ' and values outside the Integer range throw.
            AlmiGet = .TankCfg(TankNo - 1).LowAlerm * 100
            miniGet = .ModeCfg(.TankCfg(TankNo - 1).mMode).ModeMin * 100
            maxiGet = .ModeCfg(.TankCfg(TankNo - 1).mMode).modeMax * 100

            ' The Xor with the zero test flips the answer for a zero alarm. With min 10 and max
            ' 100, an alarm of 5 gives True, 50 gives False, and 0 gives False, so an OFF alarm is
            ' kept. If the range includes 0, a zero alarm gives True and is replaced by the
            ' minimum.
            If ((AlmiGet < miniGet) Or (AlmiGet > maxiGet)) Xor (AlmiGet = 0) Then
                Return True
            Else
                Return False
            End If

        End With
    End Function


    Private Sub Pm2_tb_T1Und_Validating(sender As Object, e As CancelEventArgs) Handles Pm2_tb_T1Und.Validating

        ' Validation runs only while alarm is set for tank 1.
        If CntFlag(0).alarm = True Then
            Try
                Dim n As String
                ' AlmInputCheck returns "Err" for a rejected entry; anything else is the value
                ' string handed to UnderAlmChange.
                n = AlmInputCheck(sender)           '入力判定
                If n = "Err" Then                   '入力値範囲外入力
                    ' Undo reverts the last edit operation, so the box returns to its text before
                    ' that edit.
                    CType(sender, TextBox).Undo()
                    e.Cancel = True
                    ' Exit Sub skips the reset below, so alarm stays True and the next Validating
                    ' checks the text again. Undo restores the previous text, and Cancel keeps
                    ' focus in the box.
                    Exit Sub
                Else
                    ' The flag is cleared before UnderAlmChange, so a Validating raised while it
                    ' runs skips the check.
                    CntFlag(0).alarm = False
                    UnderAlmChange(sender, n)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' Also reached after an exception, so a failed check clears the flag and the same text
            ' is not checked again.
            CntFlag(0).alarm = False
        End If

    End Sub

    ''' <summary>
    ''' Same check for tank 2's low-alarm box, gated by CntFlag(1).alarm.
    ''' </summary>
    Private Sub Pm2_tb_T2Und_Validating(sender As Object, e As CancelEventArgs) Handles Pm2_tb_T2Und.Validating

        If CntFlag(1).alarm = True Then
            Try
                Dim n As String
                n = AlmInputCheck(sender)           '入力判定
                If n = "Err" Then                   '入力値範囲外入力
                    ' Undo and Cancel work as for tank 1: the last edit is reverted and focus
                    ' stays in the box.
                    CType(sender, TextBox).Undo()
                    e.Cancel = True
                    ' Exit Sub skips the reset below, so alarm stays True and the next Validating
                    ' checks the text again.
                    Exit Sub
                Else
                    ' Cleared before UnderAlmChange for the same reason as tank 1.
                    CntFlag(1).alarm = False
                    UnderAlmChange(sender, n)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' Reached on success and after an exception, leaving the flag False in both cases.
            CntFlag(1).alarm = False
        End If

    End Sub

End Class
