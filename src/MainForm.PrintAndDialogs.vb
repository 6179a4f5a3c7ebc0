' Prints rows of PrtDataTable as a ruled table, one page per PrintPage call, and opens the
' application's helper windows over the main form. The print handler keeps its position in the
' shared fields PrtRowCount and PrtPageCount between calls. Most dialog helpers call ShadeInit to
' size a shade form over the main form, show it, then show their form, close the shade and
' reactivate the main form; their integer results follow DialogResult numbering (6 Yes, 2 Cancel,
' 7 No), and some always return 1. ErrorWindow turns error codes into messages and opens the
' attention form at a width fitted to the text. The wait form is either opened and closed
' synchronously or driven by Thread_WaitForm, which loops until zenneria.ThreadEnable becomes
' False.
Imports System.Drawing

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '=========================================================================================
    ' プレビュー～印刷
    '=========================================================================================

    Private Sub PrintDocument1_PrintPage(
                sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) _
                Handles PrintDocument1.PrintPage
        ' PrtRowCount is advanced before each row is read, so on entry it must point at the row
        ' before the next one to print. A page holds PrtRowMax rows: RowCount becomes 1 for the
        ' first row, and the page is closed on the pass where RowCount exceeds PrtRowMax-1, so
        ' with PrtRowMax 30 that happens after the 30th row. HeaderPrint is called only when a
        ' page is closed, after its rows are drawn.
        Try
            Dim G As System.Drawing.Graphics = e.Graphics

            Dim LinePen As New Pen(Color.Black, 0.1)
            Dim sf As New StringFormat()

            Dim LemonBrush As New SolidBrush(System.Drawing.Color.LemonChiffon)
            Dim RoseBrush As New SolidBrush(System.Drawing.Color.MistyRose)

            Dim YPos As Integer

            ' Font情報
            Dim PrtFont As Font = PrtCurFont
            ' YPos starts 0.8 font heights below PrtHeader and each row adds 1.5 heights before
            ' drawing. With a font height of 20 the first row's top is PrtHeader+16+30 and later
            ' rows follow every 30 units, the same as the row rectangle height, so borders meet.
            YPos = PrtHeader + CInt(PrtFont.Height * 0.8)

            ' A quarter of the width of "A" in the print font is the padding between text and the
            ' cell border.
            Dim textInset As Single = G.MeasureString("A", PrtFont).Width / 4

            Dim RowCount As Integer = 0
            ' Set when a row is painted rose so that the lemon fill is skipped; it is cleared at
            ' the end of each row.
            Dim PrtentBkFlg As Boolean = False

            Do

                ' 行数が印刷対象より多くなった
                If RowCount > PrtRowMax - 1 Then
                    ' The page is full: its header is drawn, then the next row is looked up to
                    ' decide whether another page follows.
                    HeaderPrint(e)

                    '印刷対象Nothing
                    If IsNothing(PrtDataTable.AsEnumerable().ElementAtOrDefault(PrtRowCount + 1)) Then
                        ' Resetting the page counter and leaving HasMorePages False ends the print
                        ' job, so the next job starts again at page zero.
                        PrtPageCount = 0
                        RowCount = 1
                        e.HasMorePages = False
                        YPos = PrtHeader + CInt(PrtFont.Height * 0.8)
                        Exit Sub
                    End If

                    ' ページもカウント
                    PrtPageCount = PrtPageCount + 1
                    RowCount = 1
                    YPos = PrtHeader + CInt(PrtFont.Height * 0.8)
                    Exit Do

                End If

                ' 行数カウント
                PrtRowCount = PrtRowCount + 1
                RowCount = RowCount + 1

                ' 印刷対象Nothing
                If IsNothing(PrtDataTable.AsEnumerable().ElementAtOrDefault(PrtRowCount)) Then
                    HeaderPrint(e)
                    PrtPageCount = 0
                    RowCount = 1
                    e.HasMorePages = False
                    YPos = PrtHeader + CInt(PrtFont.Height * 0.8)
                    Exit Sub
                End If

                YPos = YPos + CInt(PrtFont.Height * 1.5)
                Dim StrYPos As Single = YPos + PrtFont.Height * 0.2
                Dim rect As Rectangle
                Dim CellWidth As Integer
                Dim Col As Integer

                ' Column 3 holds the current value; 99999999 and -99999999 are printed later as
                ' OverRangeText and UnderRangeText, and such rows get a rose background across the
                ' full width.
                If (PrtDataTable.Rows(PrtRowCount)(3) = 99999999) Or (PrtDataTable.Rows(PrtRowCount)(3) = -99999999) Then
                    rect = New Rectangle(New Point(PrtRect.Left, YPos), _
                                                 New Size(PrtRect.Width, PrtFont.Height * 1.5))
                    G.FillRectangle(RoseBrush, rect)
                    PrtentBkFlg = True
                End If

                ' Rows whose column 6 equals 1 get a lemon background, unless the row is already
                ' rose.
                If (PrtDataTable.Rows(PrtRowCount)(6) = 1) And Not PrtentBkFlg Then
                    rect = New Rectangle(New Point(PrtRect.Left, YPos), _
                                                 New Size(PrtRect.Width, PrtFont.Height * 1.5))
                    G.FillRectangle(LemonBrush, rect)
                End If
                ' sf is shared by every cell and is left as Center by the last column of the
                ' previous row, so it is set back to Far for the right-aligned number.
                sf.Alignment = StringAlignment.Far

                ' No.
                Col = PrtRect.Left
                CellWidth = PrtArea.Width * PrtColWidth(0)
                rect = New Rectangle(New Point(Col, YPos), _
                                             New Size(CellWidth, PrtFont.Height * 1.5))
                G.DrawRectangle(LinePen, rect)
                ' The printed number is PrtRowCount+1, so table row 0 prints as 1; from 10000
                ' upward the number is drawn flush against the right border without the inset.
                If PrtRowCount + 1 < 10000 Then
                    G.DrawString(PrtRowCount + 1, PrtFont, Brushes.Black, Col + CellWidth - textInset, StrYPos, sf)
                Else
                    G.DrawString(PrtRowCount + 1, PrtFont, Brushes.Black, Col + CellWidth, StrYPos, sf)
                End If
                sf.Alignment = StringAlignment.Center

                Col = Col + CellWidth
                ' Each width is its PrtColWidth fraction of PrtArea.Width and each left edge is
                ' the running total Col; with an area 1000 wide and fractions 0.05 and 0.1, this
                ' cell spans 50 to 150 from PrtRect.Left.
                CellWidth = PrtArea.Width * PrtColWidth(1)
                rect = New Rectangle(New Point(Col, YPos), New Size(CellWidth, PrtFont.Height * 1.5))
                If (PrtDataTable.Rows(PrtRowCount)(6) = 1) And Not PrtentBkFlg Then
                    G.FillRectangle(LemonBrush, rect)
                End If
                G.DrawRectangle(LinePen, rect)
                ' With Center alignment the string is centered on the given x, so the middle of
                ' the cell is passed.
                G.DrawString(PrtDataTable.Rows(PrtRowCount)(0), PrtFont, Brushes.Black, Col + CellWidth / 2, StrYPos, sf)

                ' ポート
                Col = Col + CellWidth
                CellWidth = PrtArea.Width * PrtColWidth(2)
                rect = New Rectangle(New Point(Col, YPos), New Size(CellWidth, PrtFont.Height * 1.5))
                G.DrawRectangle(LinePen, rect)
                G.DrawString(PrtDataTable.Rows(PrtRowCount)(1), PrtFont, Brushes.Black, Col + CellWidth / 2, StrYPos, sf)

                ' 設定
                Col = Col + CellWidth
                CellWidth = PrtArea.Width * PrtColWidth(3)
                rect = New Rectangle(New Point(Col, YPos), New Size(CellWidth, PrtFont.Height * 1.5))
                G.DrawRectangle(LinePen, rect)
                ' Drawn without sf, so the text is left-aligned at the inset from the cell's left
                ' edge.
                G.DrawString(PrtDataTable.Rows(PrtRowCount)(2), PrtFont, Brushes.Black, Col + textInset, StrYPos)
                sf.Alignment = StringAlignment.Far

                ' 現在値
                Col = Col + CellWidth
                CellWidth = PrtArea.Width * PrtColWidth(4)
                rect = New Rectangle(New Point(Col, YPos), New Size(CellWidth, PrtFont.Height * 1.5))
                Dim strval As String
                G.DrawRectangle(LinePen, rect)
                ' The two sentinel values become the over and under range texts; any other value
                ' is printed as it is, right-aligned.
                If PrtDataTable.Rows(PrtRowCount)(3) = 99999999 Then
                    strval = OverRangeText
                ElseIf PrtDataTable.Rows(PrtRowCount)(3) = -99999999 Then
                    strval = UnderRangeText
                Else
                    strval = PrtDataTable.Rows(PrtRowCount)(3)
                End If
                G.DrawString(strval, PrtFont, Brushes.Black, Col + CellWidth - textInset, StrYPos, sf)

                ' 単位
                Col = Col + CellWidth
                CellWidth = PrtArea.Width * PrtColWidth(5)
                rect = New Rectangle(New Point(Col, YPos), New Size(CellWidth, PrtFont.Height * 1.5))
                G.DrawRectangle(LinePen, rect)
                G.DrawString(PrtDataTable.Rows(PrtRowCount)(4), PrtFont, Brushes.Black, Col + CellWidth - textInset, StrYPos, sf)

                Col = Col + CellWidth
                CellWidth = PrtArea.Width * PrtColWidth(6)
                rect = New Rectangle(New Point(Col, YPos), New Size(CellWidth, PrtFont.Height * 1.5))
                G.DrawRectangle(LinePen, rect)
                Dim valtemp As String
                ' A value of 0 in column 5 prints as OFF; any other value prints unchanged.
                If PrtDataTable.Rows(PrtRowCount)(5) = 0 Then
                    valtemp = "OFF"
                Else
                    valtemp = PrtDataTable.Rows(PrtRowCount)(5)
                End If
                G.DrawString(valtemp, PrtFont, Brushes.Black, Col + CellWidth - textInset, StrYPos, sf)
                ' Center is used for the timestamp column; the next row's first cell sets Far
                ' again.
                sf.Alignment = StringAlignment.Center

                Col = Col + CellWidth
                CellWidth = PrtArea.Width * PrtColWidth(7)
                rect = New Rectangle(New Point(Col, YPos), New Size(CellWidth, PrtFont.Height * 1.5))
                G.DrawRectangle(LinePen, rect)
                ' Column 7 must convert to a date; the H pattern gives a 24-hour hour without a
                ' leading zero, so nine in the morning prints as 9:05:00 and two in the afternoon
                ' as 14:05:00.
                Dim printTime As String = CDate(PrtDataTable.Rows(PrtRowCount)(7)).ToString("yyyy/MM/dd H:mm:ss")
                G.DrawString(printTime, PrtFont, Brushes.Black, Col + CellWidth / 2, StrYPos, sf)
                PrtentBkFlg = False
            Loop

            ' Reached only through Exit Do, after a full page when another row exists. An
            ' exception anywhere leaves HasMorePages False, so printing stops after the current
            ' page.
            e.HasMorePages = True

        Catch ex As Exception
            ' 印刷なし

        End Try


    End Sub

    Private Sub PrintDocument1_EndPrint(
                sender As Object, e As System.Drawing.Printing.PrintEventArgs) _
                Handles PrintDocument1.EndPrint

    End Sub


    '=========================================================================================
    ' スプラッシュ
    ' よく使う基本的な画面のサブルーチン
    ' 設定メインウインドウ：MainForm/ ウインドウモード:WindowMode=2
    '=========================================================================================
    Public Sub LogoSplash()
        ' The main form becomes owned by the splash form, so it is minimized and closed along with
        ' the splash and is never shown behind it.
        SplashForm.AddOwnedForm(Me)
        SplashForm.ShowInTaskbar = False
        ' Show is non-modal, so LogoSplash returns at once while the splash stays open.
        SplashForm.Show()
    End Sub

    ''' <summary>
    ''' Shows the attention form modally over a shade covering the main form. The shade is closed
    ''' afterwards only when BGClose is True; with False it stays open and the caller must close it.
    ''' Errors are shown in a message box, and the result is 1 in every case.
    ''' </summary>
    Public Function AttFormOpen(ByVal Width As Integer, _
                                ByVal Height As Integer, _
                                ByVal Message As String, _
                                Optional ByVal BGClose As Boolean = True) As Integer
        Try
            ' 画面表示
            ShadeInit()
            ' シェード画面と一緒に表示する
            MainFormShade.Show()

            '　表示座標・画面サイズの設定
            AttFormInit(Width, Height)

            ' メッセージを設定
            AttentionForm.Message = Message
            ' Blocks until the attention form is closed.
            AttentionForm.ShowDialog()

            '　処理後、閉じる
            If BGClose = True Then
                MainFormShade.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return 1
    End Function
    '=========================================================================================
    ' 注意表示（オーナーフォーム：Formメインフォーム）
    '=========================================================================================
    '	注意フォーム初期化
    '=========================================================================================
    Private Sub AttFormInit(ByVal Width As Integer, _
                            ByVal Height As Integer)
        ' Centers the attention form on the main form: with Left 100, Width 800 and a requested
        ' width of 300 the form goes to 350. The division yields a Double that is rounded on
        ' assignment, so a difference of 501 gives 250.5, which rounds to the even value 250.
        ' StartPosition Manual makes the form keep these coordinates when shown.
        With AttentionForm
            Dim PosTop As Integer
            Dim PosLeft As Integer

            ' 画面表示座標の算出（オーナーの中央へ）
            PosLeft = Me.Left + (Me.Width - Width) / 2
            PosTop = Me.Top + (Me.Height - Height) / 2
            .Left = PosLeft
            .Top = PosTop
            .Width = Width
            .Height = Height
            .Round = 16
            .StartPosition = FormStartPosition.Manual
        End With
    End Sub


    '=========================================================================================
    ' タンク設定表示
    '=========================================================================================
    Public Function TankSetOpen(Rect As Rectangle,
                               ByVal Message As String) As Integer

        ' Returns 6 only when zenneria.StandByOk is 1 and the tank settings form closes with Yes,
        ' and 2 otherwise, including when the form is never shown. The message reaches the form
        ' through zenneria.SendFormText, and Rect supplies both location and size.
        Dim RetVal As Integer

        RetVal = 2

        If zenneria.StandByOk = 1 Then

            ' シェード画面の表示
            ShadeInit()
            MainFormShade.Show()

            ' タンク設定フォーム表示座標の算出（オーナーの左上へ）
            TankSetForm.Location = Rect.Location
            TankSetForm.Size = Rect.Size

            zenneria.SendFormText = Message
            TankSetForm.StartPosition = FormStartPosition.Manual

            ' 表示
            If TankSetForm.ShowDialog() = Windows.Forms.DialogResult.Yes Then

                RetVal = 6

            Else

                RetVal = 2

            End If

            ' シェードを閉じる
            MainFormShade.Close()

            ' Gives focus back to the main form once the shade has closed.
            Activate()
        End If

        Return RetVal

    End Function

    '=========================================================================================
    ' データコピー表示
    '=========================================================================================
    Public Function CopyFormOpen(ByVal Location As Point,
                               ByVal Message As String) As Integer
        ' Returns 6 for Yes and 2 otherwise, and shows nothing unless StandByOk is 1. Only the
        ' location of the copy form is set; its size is left as it is.
        Dim RetVal As Integer

        RetVal = 2
        If zenneria.StandByOk = 1 Then
            ' シェード画面の表示
            ShadeInit()
            MainFormShade.Show()

            ' メイン画面の座標、窓領域でコピーフォームの表示座標、サイズを決定する
            CopyForm.Location = Location
            CopyForm.StartPosition = FormStartPosition.Manual

            ' 表示
            If CopyForm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                RetVal = 6
            Else
                RetVal = 2
            End If

            ' シェードを閉じる
            MainFormShade.Close()

            Activate()
        End If
        Return RetVal
    End Function

    '=========================================================================================
    ' OK/NO確認表示
    '=========================================================================================
    Public Function OkNoFormOpen(ByVal Location As Point,
                               ByVal Message As String) As Integer
        Dim RetVal As Integer

        RetVal = 7
        ' Unlike the tank and copy dialogs, this one opens in every StandByOk state except -1. The
        ' result is 7 by default and for any answer other than Yes, and the form always gets a
        ' fixed size of 280 by 180.
        If zenneria.StandByOk <> -1 Then

            ' シェードの表示
            ShadeInit()
            MainFormShade.Show()

            ' 初期化
            RoundForm.Location = Location
            RoundForm.Size = New System.Drawing.Size(280, 180)
            RoundForm.Message = Message
            RoundForm.StartPosition = FormStartPosition.Manual

            ' 表示
            If RoundForm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                RetVal = 6
            Else
                RetVal = 7
            End If

            ' シェードを閉じる
            MainFormShade.Close()

            Activate()
        End If
        Return RetVal
    End Function

    '=========================================================================================
    ' VersionForm表示
    '=========================================================================================
    Public Function VerFormOpen() As Integer

        ' シェード画面の表示
        ShadeInit()
        ' Opens whatever the StandByOk state is, centered by CenterParent rather than by computed
        ' coordinates, and returns 1.
        MainFormShade.Show()

        ' メイン画面の座標、窓領域でコピーフォームの表示座標、サイズを決定する
        VersionForm.StartPosition = FormStartPosition.CenterParent

        ' 表示
        VersionForm.ShowDialog()


        ' シェードを閉じる
        MainFormShade.Close()

        ' フォーカス
        Activate()

        Return 1

    End Function

    '=========================================================================================
    ' Wait表示
    '=========================================================================================
    ' デバッグ用に同期処理の関数を残しておく
    ' 非同期処理にしてもWaitForm画面が開かれるか検証する
    Public Sub WaitFormOpen(ByVal Message As String)
        ' Shows the shade and the wait form centered on the main form and returns without waiting.
        ' WaitFormClose must be called to remove both.
        Try
            Dim PosTop As Integer
            Dim PosLeft As Integer

            ' シェードの表示
            ShadeInit()
            MainFormShade.Show()

            ' 待機フォーム表示座標の算出（オーナーの左上へ）
            ' タイムアウトが長かった時に、モニタ選択などができなかったため
            PosLeft = Me.Left + (Me.Width - WaitForm.Width) / 2
            PosTop = Me.Top + (Me.Height - WaitForm.Height) / 2

            ' 待機画面の表示
            With WaitForm
                .Message = Message
                .Location = New Point(PosLeft, PosTop)
                .StartPosition = FormStartPosition.Manual
                .Show()
                ' Refresh paints the form at once instead of waiting for the message loop, so the
                ' message is visible even while the caller keeps this thread busy.
                .Refresh()
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '=========================================================================================
    ' Wait表示
    '=========================================================================================
    Public Sub Thread_WaitForm()

        ' Sizes the shade itself instead of calling ShadeInit, shows the wait form with the text
        ' in zenneria.WaitFormMessage, which must be set first, and then blocks this thread until
        ' zenneria.ThreadEnable becomes False.
        Try

            With MainFormShade

                ' シェードサイズ
                If zenneria.WindowMode = WINDOW_NORMAL Then
                    ' 枠あり
                    .Left = Me.Left + 7
                    ' Same geometry as ShadeInit; if WindowMode matches neither constant, the
                    ' shade keeps its previous left edge and size, and only Top is set.
                    .Width = Me.Width - 14
                    .Height = Me.Height - 7
                ElseIf zenneria.WindowMode = WINDOW_MAXIMUM Then
                    ' フルスクリーン
                    .Left = Me.Left
                    .Width = Me.Width
                    .Height = Me.Height
                End If

                ' シェードの座標
                .Top = Me.Top
                .StartPosition = FormStartPosition.Manual
                .ShowInTaskbar = False

                ' シェードの表示
                .Show()

            End With


            With WaitForm

                ' 待機画面の表示
                .AddOwnedForm(MainFormShade)
                .Message = zenneria.WaitFormMessage
                ' 待機フォーム表示座標の算出（オーナーの左上へ）
                ' タイムアウトが長かった時に、モニタ選択などができなかったため
                .Location = New Point(Me.Left + (Me.Width - WaitForm.Width) / 2,
                                      Me.Top + (Me.Height - WaitForm.Height) / 2)
                .StartPosition = FormStartPosition.Manual
                .Show()

                ' This loop runs until ThreadEnable is false and repaints the wait form every 50 ms.
                ' Without the pause the paints follow each other so closely that the UI thread,
                ' handling an expose of this form, meets one mid-way, which stops it under Mono.
                Do While zenneria.ThreadEnable = True
                    WaitForm.Refresh()
                    Threading.Thread.Sleep(50)
                Loop
            End With
            ' Called only after the refresh loop has ended.
            InvokeGetParam()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on GetParam_End and closes the wait form and the shade only while the wait form is
    ''' visible, so a later event with the form already closed does nothing. TopMost is cleared
    ''' before closing.
    ''' </summary>
    Public Sub Thread_WaitForm_End() Handles Me.GetParam_End

        If WaitForm.Visible Then
            WaitForm.TopMost = False
            WaitForm.Close()
            MainFormShade.Close()
        End If


    End Sub
    ''' <summary>
    ''' Closes the shade and the wait form opened by WaitFormOpen and gives focus back to the main
    ''' form.
    ''' </summary>
    Public Sub WaitFormClose()
        ' シェードを閉じる
        MainFormShade.Close()
        ' 待機フォームを閉じる
        WaitForm.Close()
        ' フォーカス
        Activate()
    End Sub

    '=========================================================================================
    ' Shade初期化
    '=========================================================================================
    Public Sub ShadeInit()

        ' Only positions and sizes the shade to cover the main form; each caller shows it. Any
        ' error is ignored and leaves the shade as it was.
        Try
            With MainFormShade

                ' シェードサイズ
                If zenneria.WindowMode = WINDOW_NORMAL Then
                    ' 枠あり
                    .Top = Me.Top
                    ' In a framed window the shade is inset 7 on each side and ends 7 short of the
                    ' bottom: a window at Left 100, 1000 wide and 700 high gives a shade at 107,
                    ' 986 wide and 693 high.
                    .Left = Me.Location.X + 7
                    .Width = Me.Width - 14
                    .Height = Me.Height - 7
                ElseIf zenneria.WindowMode = WINDOW_MAXIMUM Then
                    ' フルスクリーン
                    .Top = Me.Top
                    .Left = Me.Left
                    .Width = Me.Width
                    .Height = Me.Height
                End If
                .StartPosition = FormStartPosition.Manual
                .ShowInTaskbar = False
            End With
        Catch ex As Exception

        End Try

    End Sub

    '=========================================================================================
    ' エラーの表示制御
    '=========================================================================================
    Public Sub ErrorWindow(ByVal ErrMsg As String)
        ' Matches the code as an exact string; several codes share the same text. An empty code
        ' and any unmatched code give the generic restart message, except unmatched text
        ' containing インデックス, which gives the shorter restart prompt.
        Dim Msg As String = ""
        Dim MsgLength As Integer
        Select Case ErrMsg
            Case "NG"
                Msg = "通信に失敗しました。" & vbCrLf & "接続を見直して下さい。"
            Case "BUSY"
                Msg = "通信可能なモードにして、" & vbCrLf & "モニタを接続しなおして下さい。"
            Case "INVALID"
                Msg = "通信に失敗しました。" & vbCrLf & "接続を見直して下さい。"
            Case "拒否"
                Msg = "接続が拒否されました。" & vbCrLf & "接続環境を見直してください。"
            Case "PortOpen"
                Msg = "接続ポートが開いています。" & vbCrLf & "接続環境を見直してください。"
            Case "MReadError"
                Msg = "読み込みに失敗しました。" & vbCrLf & "接続を見直して下さい。"
            Case "Timeout"
                Msg = "操作がタイムアウトしました。" & vbCrLf & "接続を見直して下さい。"
            Case "操作がタイムアウトしました。"
                Msg = "操作がタイムアウトしました。" & vbCrLf & "接続を見直して下さい。"
            Case "MFG取得エラー"
                Msg = "操作がタイムアウトしました。" & vbCrLf & "モニタの電源を入れて下さい。"
            Case "MFG_BUSY"
                Msg = "通信可能なモードにして、" & vbCrLf & "モニタを接続しなおして下さい。"
            Case "NotMFG"
                ' The port number comes from zenneriaSerial.MsgPortNo, so it must be set before
                ' this code is reported.
                Msg = "COM" & zenneriaSerial.MsgPortNo & " のMFG番号が取得できません。" & vbCrLf & "接続環境を見直してください。"
            Case "SendErr"
                Msg = "通信に失敗しました。" & vbCrLf & "接続を見直して下さい。"
            Case "NotSelect"
                Msg = "受信するモニタを選択してください。"
            Case "NotConnMon"
                Msg = "接続中のモニタを選択してください。"
            Case "NotMemory"
                Msg = "データメモリが有りません。"
            Case "NoData"
                Msg = "データを選択してください。"
            Case "CopyErr"
                Msg = "校正結果のコピーに失敗しました。" & vbCrLf & "接続を見直して、やり直してください。"
            Case "PrinterNotSet"
                Msg = "プリンターが見つかりませんでした。" & vbCrLf & "デフォルトのプリンターを使用します。"
            Case "InputErr"
                Msg = "入力できるのは数値のみです。"
            Case "FileReadErr"
                Msg = "ファイルの読込みに失敗しました。"
            Case "FileWriteErr"
                Msg = "ファイルの書込みに失敗しました。"
            Case "NotSystem"
                Msg = "システムファイルが読込めませんでした。"
            Case "HelpNotFound"
                Msg = "ヘルプファイルが見つかりませんでした。"
            Case "FileLock"
                Msg = "ファイルが別のプロセスで開かれています。" & vbCrLf & "環境を見直して下さい。"
            Case ""
                Msg = "システムエラーです。アプリを再起動してください。"
            Case Else
                If InStr(ErrMsg, "インデックス") > 0 Then
                    Msg = "アプリを再起動してください。"
                Else
                    Msg = "システムエラーです。アプリを再起動してください。"
                End If


        End Select

        ' The attention form is fitted to the text: the measured width is raised to at least 260,
        ' then 40 is added, with a fixed height of 200. A width of 180 gives 300, 350 gives 390,
        ' and a failed measurement (-1) gives 300.
        MsgLength = StrWidth(Msg)
        If MsgLength < 260 Then MsgLength = 260

        AttFormOpen(MsgLength + 40, 200, Msg)

    End Sub
    ''' <summary>
    ''' Measures on the Graphics of a small bitmap, since MeasureString needs a Graphics, using a 14
    ''' point font. For text containing vbCrLf the width is that of the widest line. The Single
    ''' width is rounded to an Integer, and -1 is returned when measuring fails.
    ''' </summary>
    Private Function StrWidth(ByVal Msg As String) As Integer
        Dim MessageSpace As Integer
        Try
            Dim bmp As New Bitmap(16, 16)
            Dim gr As Graphics = Graphics.FromImage(bmp)
            Dim MsgFont As Font = New Font("游ゴシック", 14)

            MessageSpace = gr.MeasureString(Msg, MsgFont).Width
            MsgFont.Dispose()
            gr.Dispose()
            bmp.Dispose()
        Catch ex As Exception
            MessageSpace = -1
        End Try

        Return MessageSpace
    End Function

    ''' <summary>
    ''' ResetDeviceList runs on the form's UI thread through Invoke, which waits for it to finish;
    ''' ConnectionView and ConnectView(False) then run on the calling thread.
    ''' </summary>
    Public Sub ChangeBusy()
        Me.Invoke(
            Sub()
                ResetDeviceList()
            End Sub)
        ConnectionView()
        ConnectView(False)
    End Sub

End Class
