' Partial form code that exports the measurement rows selected in DataGridView2 to a CSV or XLSX
' file, sends edited device parameters to the instrument, toggles the alert and error row filters,
' and runs the memory-clear and calibration-reset commands after a confirmation popup. Export runs
' in a fixed order: the button's MouseUp takes the selection, ExportFile asks for a path and fills
' the shared ExpProp, and ExpCSVFile or ExpXlsxFile reads ExpProp and DataGridView2.SelectedRows
' to write the file. Sending is gated by ParamModifiCheck, and after a successful send the current
' config becomes the new baseline and is saved. Failures are mostly reported by passing short keys
' such as "NoData", "FileLock" or "SendErr" to ErrorWindow.
Imports ClosedXML.Excel
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "           Main Button Functions"
    Private Sub Pb_CSV_btn_MouseEnter(sender As Object, e As EventArgs) Handles Pm1_pb_CSV_btn.MouseEnter
        ' The hover, press and release images follow AldatiaFSSystem.ExportType, so the button
        ' shows the format that the save dialog will preselect.
        If AldatiaFSSystem.ExportType = EXP_XLSX Then
            Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx_sel
        Else
            Pm1_pb_CSV_btn.Image = My.Resources.btn_csv_sel
        End If
    End Sub

    Private Sub Pb_CSV_btn_MouseLeave(sender As Object, e As EventArgs) Handles Pm1_pb_CSV_btn.MouseLeave
        If AldatiaFSSystem.ExportType = EXP_XLSX Then
            Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx
        Else
            Pm1_pb_CSV_btn.Image = My.Resources.btn_csv
        End If
    End Sub

    Private Sub Pb_CSV_btn_MouseDown(sender As Object, e As MouseEventArgs) Handles Pm1_pb_CSV_btn.MouseDown
        If AldatiaFSSystem.ExportType = EXP_XLSX Then
            Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx_push
        Else
            Pm1_pb_CSV_btn.Image = My.Resources.btn_csv_push
        End If
    End Sub

    Private Sub Pb_CSV_btn_MouseUp(sender As Object, e As MouseEventArgs) Handles Pm1_pb_CSV_btn.MouseUp
        Dim strt As Long
        Dim last As Long

        ' Releasing the button restores the hover image before the export starts, because a save
        ' dialog may open next.
        If AldatiaFSSystem.ExportType = EXP_XLSX Then
            Pm1_pb_CSV_btn.Image = My.Resources.btn_xlsx_sel
        Else
            Pm1_pb_CSV_btn.Image = My.Resources.btn_csv_sel
        End If

        ' Export only runs while the measurement grid is shown, the table has rows and at least
        ' one row is selected.
        If DataGridView2.Visible = True Then
            If IsNothing(DataTable1) Then Exit Sub
            If DataTable1.Rows.Count = 0 Then
                Exit Sub
            End If

            If DataGridView2.SelectedRows.Count <= 0 Then
                ErrorWindow("NoData")
                Exit Sub
            End If
            Try
                ' With three rows selected and the first selected row at index 5, strt is 5 and
                ' last is 8.
                strt = DataGridView2.SelectedRows(0).Index
                last = strt + DataGridView2.SelectedRows.Count
                If ExportFile(CInt(strt), CInt(last)) = 0 Then
                    Dim fmt As String
                    ' The message names the format chosen from the saved file's extension
                    ' (ExpProp.ExpType), which can differ from the format preselected in the
                    ' dialog.
                    If ExpProp.ExpType = EXP_XLSX Then
                        fmt = "XLSX"
                    Else
                        fmt = "CSV"
                    End If
                    AttFormOpen(300, 200, fmt & "ファイルをエクスポートしました。", True)
                End If
                DataGridView2.ClearSelection()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
#End Region

#Region "Export CSV File"
    ''' <summary>
    ''' Returns 0 when a file was written, RESULT_CANCEL when the dialog is dismissed, and -1 when
    ''' writing fails or any exception is raised here.
    ''' </summary>
    Function ExportFile(StartRow As Integer, EndRow As Integer) As Integer
        Dim rtnNo As Integer = -1
        Try
            Dim tmpdir As String = AldatiaFSSystem.ExportDir
            Dim frfile As String
            Dim extFile As String
            Dim Rtn As Integer = -1

            If AldatiaFSSystem.ExportType = EXP_XLSX Then
                ' The default file name is a twelve-digit timestamp down to the second, so
                ' repeated exports in the same folder get different names unless they fall within
                ' the same second.
                frfile = Now.ToString("yyMMddHHmmss") & ".xlsx"
            Else
                frfile = Now.ToString("yyMMddHHmmss") & ".csv"

            End If
            With SaveFileDialog1
                .Title = "ファイルの保存先を選択してください"
                .InitialDirectory = tmpdir
                .FileName = frfile
                .Filter = "EXCELファイル(*.xlsx)|*.xlsx|CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*" '名前2,3ファイル名^0種類
                ' FilterIndex is 1-based, so a value of 1 preselects the Excel entry and 2 the CSV
                ' entry in the filter string above.
                .FilterIndex = AldatiaFSSystem.ExportType
            End With

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                frfile = SaveFileDialog1.FileName
                ' Folder and name are split by the platform's separator: "C:\data\a.csv" gives
                ' "C:\data" and "a.csv".
                AldatiaFSSystem.ExportDir = IO.Path.GetDirectoryName(frfile)
                ' Saving the folder back to ExportDir makes the next save dialog open where this
                ' file was saved.
                frfile = IO.Path.GetFileName(frfile)
                ' InStrRev gives the 1-based position of the last dot, which is the 0-based index
                ' of the first character after it: for "a.xlsx" it returns 2, and Substring(2, 4)
                ' gives "xlsx". A name without a dot yields the whole name, which falls through to
                ' the Case Else and is written as CSV.
                extFile = frfile.Substring(InStrRev(frfile, "."), frfile.Length - InStrRev(frfile, "."))
                ' ExpProp is shared state: the two writer functions read the folder and file name
                ' from it rather than taking parameters.
                With ExpProp
                    .Directory = AldatiaFSSystem.ExportDir
                    .FileName = frfile
                    Select Case extFile
                        Case "csv"
                            .ExpType = EXP_CSV
                        Case "xlsx"
                            .ExpType = EXP_XLSX
                        Case Else
                            .ExpType = EXP_CSV
                    End Select
                    .StartRow = StartRow
                    .EndRow = EndRow
                End With

                If ExpProp.ExpType = EXP_CSV Then
                    Rtn = ExpCSVFile()
                ElseIf ExpProp.ExpType = EXP_XLSX Then
                    Rtn = ExpXlsxFile()
                Else
                    Rtn = -1
                End If
            Else
                ' A cancelled dialog returns RESULT_CANCEL, which the caller treats as "no message".
                Rtn = RESULT_CANCEL
            End If
            rtnNo = Rtn
        Catch ex As Exception
            rtnNo = -1
        End Try
        Return rtnNo
    End Function

    Function ExpCSVFile() As Integer
        Try
            Dim Fname As String
            Dim strBff As String

            Fname = ExpProp.Directory & "\" & ExpProp.FileName
            ' The file is overwritten rather than appended (second argument False) and written in
            ' DefEncode; Using closes the file even when a row fails to convert.
            Using sw As New IO.StreamWriter(Fname, False, DefEncode)
                sw.WriteLine("測定日時,spot,測定モード,残留塩素濃度,水温,下限警報,校正日時")
                ' adRow starts at the last index of SelectedRows and decreases once per pass, so
                ' rows are written in the reverse of the collection's order; the loop variable row
                ' is only a counter.
                Dim adRow As Integer = DataGridView2.SelectedRows.Count - 1
                For Each row As System.Windows.Forms.DataGridViewRow In DataGridView2.SelectedRows
                    With DataGridView2.SelectedRows(adRow)
                        strBff &= CDate(.Cells(0).Value).ToString("yyyy/MM/dd HH:mm:ss") & ","
                        strBff &= CInt(.Cells(1).Value) & ","
                        strBff &= CStr(.Cells(2).Value) & ","
                        Dim Dst As String = CStr(.Cells(3).Value)
                        ' The sentinel values 99999999 and -99999999 in the concentration column
                        ' are written as the words OVER and UNDER.
                        If Dst = "99999999" Or Dst = "-99999999" Then
                            If Dst = "99999999" Then Dst = "OVER"
                            If Dst = "-99999999" Then Dst = "UNDER"
                        End If
                        strBff &= Dst & ","
                        strBff &= CDec(.Cells(4).Value).ToString("N1") & ","
                        Dst = CStr(.Cells(5).Value)
                        ' A lower-limit alarm value of zero is written as OFF; any other value is
                        ' written as its original text.
                        If CDec(Dst) = 0 Then Dst = "OFF"
                        strBff &= Dst & ","
                        ' Cell 6 is skipped, so the CSV has the seven columns named in the header
                        ' line.
                        strBff &= CDate(.Cells(7).Value).ToString("yyyy/MM/dd HH:mm:ss")
                    End With
                    sw.WriteLine(strBff)
                    strBff = ""
                    adRow -= 1
                Next
            End Using
            Return 0
        Catch ex As Exception
            ' The phrase matched here appears in the localized exception text reported when
            ' another process holds the file open, such as a file still open in a spreadsheet;
            ' that case gets the "FileLock" window instead of the raw message.
            If InStr(ex.Message, "別のプロセス") > 0 Then
                ErrorWindow("FileLock")
            Else
                MsgBox(ex.Message)
            End If
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Builds one worksheet with a styled header row and one row per selected grid row, and returns
    ''' 0 on success or -1 after showing an error, like ExpCSVFile.
    ''' </summary>
    Function ExpXlsxFile() As Integer
        Try
            Dim Fname As String
            ' NumFmt(n) is the Excel format with n decimal places, from "0" for n = 0 up to
            ' "0.0000" for n = 4.
            Dim NumFmt(4) As String
            Dim CellVal As Object
            Dim Sig As Boolean
            Dim Prec As Integer


            Fname = ExpProp.Directory & "\" & ExpProp.FileName
            NumFmt(0) = "0"
            NumFmt(1) = "0.0"
            NumFmt(2) = "0.00"
            NumFmt(3) = "0.000"
            NumFmt(4) = "0.0000"
            Dim Wb As New XLWorkbook()
            Wb.Style.Font.FontName = "MS UI Gothic"
            Wb.RowHeight = 18
            Dim sht As IXLWorksheet = Wb.AddWorksheet("測定結果")
            ' Freeze(1, 0) keeps the header row visible while scrolling.
            sht.SheetView.Freeze(1, 0)    'Freeze Pane(A1)

            'Headerの作成
            sht.Row(1).AdjustToContents()
            Dim hd As Integer = 1
            'hd       = 行番号
            sht.Range(hd, 1, hd, 7).Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
            sht.Range(hd, 1, hd, 7).Style.Alignment.Vertical = XLAlignmentVerticalValues.Center
            sht.Range(hd, 1, hd, 7).Style.Font.FontColor = XLColor.White
            sht.Range(hd, 1, hd, 7).Style.Fill.BackgroundColor = XLColor.Aquamarine1
            sht.Range(hd, 1, hd, 7).Style.Fill.BackgroundColor = XLColor.FromArgb(&H72CA)

            sht.Column(1).Width = 21
            sht.Cell(hd, 1).Value = "測定日時"
            sht.Column(2).Width = 8
            sht.Cell(hd, 2).Value = "spot"
            sht.Column(3).Width = 22
            sht.Cell(hd, 3).Value = "測定モード"
            sht.Column(4).Width = 15
            sht.Cell(hd, 4).Value = "残留塩素濃度"
            sht.Column(5).Width = 8
            sht.Cell(hd, 5).Value = "水温"
            sht.Column(6).Width = 10
            sht.Cell(hd, 6).Value = "下限警報"
            sht.Column(7).Width = 21
            sht.Cell(hd, 7).Value = "校正日時"
            hd += 1
            ' Rows are read in the same reverse order as in ExpCSVFile, so both formats list the
            ' selection identically.
            Dim adRow As Integer = DataGridView2.SelectedRows.Count - 1
            For Each row As System.Windows.Forms.DataGridViewRow In DataGridView2.SelectedRows
                sht.Row(hd).AdjustToContents()
                With DataGridView2.SelectedRows(adRow)
                    ' Dates are stored as real date values with a display format, so Excel can
                    ' sort and calculate on them.
                    sht.Cell(hd, 1).Value = DateTime.Parse(CStr(.Cells(0).Value))
                    sht.Cell(hd, 1).Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                    sht.Cell(hd, 1).Style.NumberFormat.SetFormat("yyyy/MM/dd HH:mm:ss")

                    sht.Cell(hd, 2).Value = CInt(.Cells(1).Value)
                    sht.Cell(hd, 2).Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                    sht.Cell(hd, 3).Value = CStr(.Cells(2).Value)
                    CellVal = CStr(.Cells(3).Value)
                    If CellVal = "99999999" Or CellVal = "-99999999" Then
                        If CellVal = "99999999" Then CellVal = "OVER"
                        If CellVal = "-99999999" Then CellVal = "UNDER"
                        sht.Cell(hd, 4).Value = CStr(CellVal)
                        sht.Cell(hd, 4).Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                        sht.Cell(hd, 4).Style.Fill.SetBackgroundColor(XLColor.Yellow)  '背景色を設定
                        ' Sig records that this row's concentration is OVER or UNDER, so the red
                        ' alarm colour below is not applied to the yellow text cell.
                        Sig = True
                    Else
                        sht.Cell(hd, 4).Value = CDec(.Cells(3).Value)
                        If InStr(CellVal, ".") = 0 Then
                            Prec = 0
                        Else
                            ' The decimal count is taken from the grid text so the cell shows the
                            ' precision shown in the grid: "0.25" has length 4 and its dot at
                            ' position 2, giving Prec 2 and the format "0.00".
                            Prec = (CellVal.ToString).Length - InStrRev(CellVal, ".")
                        End If
                        sht.Cell(hd, 4).Style.NumberFormat.SetFormat(NumFmt(Prec))
                    End If

                    sht.Cell(hd, 5).Value = CDec(.Cells(4).Value)
                    sht.Cell(hd, 5).Style.NumberFormat.SetFormat("0.0")
                    CellVal = CStr(.Cells(5).Value)
                    If CDec(CellVal) = 0 Then
                        CellVal = "OFF"
                        sht.Cell(hd, 6).Value = CStr(CellVal)
                        sht.Cell(hd, 6).Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                    Else
                        sht.Cell(hd, 6).Value = CDec(CellVal)
                        If InStr(CellVal, ".") = 0 Then
                            Prec = 0
                        Else
                            Prec = (CellVal.ToString).Length - InStrRev(CellVal, ".")
                            ' For the lower-limit column the decimal count is capped at two
                            ' places, so "0.125" is shown as "0.13".
                            If Prec > 2 Then Prec = 2
                        End If
                        sht.Cell(hd, 6).Style.NumberFormat.SetFormat(NumFmt(Prec))
                    End If
                    CellVal = .Cells(6).Value
                    ' A value of 1 in grid cell 6 turns the concentration font red, but only for
                    ' numeric readings.
                    If Int(CellVal) = 1 And Sig = False Then sht.Cell(hd, 4).Style.Font.SetFontColor(XLColor.Red)
                    sht.Cell(hd, 7).Value = DateTime.Parse(CStr(.Cells(7).Value))
                    sht.Cell(hd, 7).Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                    sht.Cell(hd, 7).Style.NumberFormat.SetFormat("yyyy/MM/dd HH:mm:ss")
                End With
                ' Sig is reset for each row so that one OVER or UNDER row does not suppress the
                ' red colour on later rows.
                Sig = False
                adRow -= 1
                hd += 1
            Next
            'Range内のSheetのスタイル変更：格子を付ける
            With sht.Range(1, 1, hd - 1, 7).Style
                .Border.InsideBorderColor = XLColor.Black
                .Border.InsideBorder = XLBorderStyleValues.Thin
                .Border.OutsideBorderColor = XLColor.Black
                .Border.OutsideBorder = XLBorderStyleValues.Thin
            End With
            Wb.SaveAs(Fname)
            Wb.Dispose()

            Return 0
        Catch ex As Exception
            If InStr(ex.Message, "別のプロセス") > 0 Then
                ErrorWindow("FileLock")
            Else
                MsgBox(ex.Message)
            End If
            Return -1
        End Try
    End Function
#End Region

#Region "          Device Selected."
    Private Sub Pb_tx_btn_MouseEnter(sender As Object, e As System.EventArgs) Handles Pb_tx_btn.MouseEnter
        Pb_tx_btn.Image = My.Resources.btn_tx_sel
    End Sub

    Private Sub Pb_tx_btn_MouseLeave(sender As Object, e As System.EventArgs) Handles Pb_tx_btn.MouseLeave
        Pb_tx_btn.Image = My.Resources.btn_tx
    End Sub

    ''' <summary>
    ''' Releasing the button only restores the hover image; the send itself runs in MouseDown.
    ''' </summary>
    Private Sub Pb_tx_btn_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Pb_tx_btn.MouseUp
        Pb_tx_btn.Image = My.Resources.btn_tx_sel
    End Sub

    ''' <summary>
    ''' The send runs on press: it checks that the edits may be sent, that the open device has a
    ''' port, sends, and then saves the new baseline.
    ''' </summary>
    Private Sub Pb_tx_btn_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Pb_tx_btn.MouseDown
        Pb_tx_btn.Image = My.Resources.btn_tx_push

        Try
            If Not ParamModifiCheck() Then Exit Try
            ' pos locates the open device's entry in Dev_Info by equality with OpenDevMFG.
            Dim pos As Integer = Array.IndexOf(Dev_Info, OpenDevMFG)

            If Dev_Info(pos).dv_port = "" Then
                ErrorWindow("NotConnMon")
                Exit Try
            End If

            Dim rtn As Integer = 100
            ' A SendParam result of 100 means try again, so the send repeats until it returns
            ' anything else.
            Do While rtn = 100
                rtn = SendParam()
            Loop
            If rtn = 0 Then
                AttFormOpen(300, 200, "データを送信しました。", True)
                With Dev_Info(pos)
                    ' Formatting Now to whole seconds and parsing it back drops the fractional
                    ' seconds from the stored send time.
                    .dv_date = CDate(Now.ToString("yyyy/MM/dd HH:mm:ss"))
                End With
                ' Dev_Cfg_org is the baseline that later edits are compared with, so it is
                ' replaced by a deep copy only after the device accepted the new values.
                Dev_Cfg_org = DeepClone(Of DEVICE_CONFIG)(Dev_Cfg)
                If WriteConfig() = -1 Then Throw New System.Exception("FileWriteErr")
                If WriteDevices() = -1 Then Throw New System.Exception("FileWriteErr")
            Else
                ' Thrown messages are ErrorWindow keys, so the Catch shows the matching error
                ' window.
                Throw New System.Exception("SendErr")
            End If
            Form_Repaint()
        Catch ex As System.Exception
            ErrorWindow(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True only when panel index 1 is showing, a device is open, the MFGNo has not changed from
    ''' the baseline, and CheckConfig returns False; each failed condition sets the result to False
    ''' without stopping the other checks.
    ''' </summary>
    Function ParamModifiCheck() As Boolean
        ParamModifiCheck = True
        If PanelManager1.SelectedIndex <> 1 Then
            ParamModifiCheck = False
        End If
        If IsNothing(OpenDevMFG) Then ParamModifiCheck = False
        If Dev_Cfg.MFGNo <> Dev_Cfg_org.MFGNo Then ParamModifiCheck = False
        If CheckConfig() Then ParamModifiCheck = False
    End Function
#End Region

#Region "           Switch Change,...: DGV_Alert"
    Private Sub Btn_AL_Click(sender As Object, e As EventArgs) Handles Pm1_btn_AL.Click
        ' Each click flips the alert filter flag, then rebuilds the grid view, whose filter comes
        ' from DGVFilter.
        DGV_Alert = Not DGV_Alert
        DGV2_Tgl_Change()
    End Sub

    Public Sub DGV2_AL_Change()
        ' This version filters a copy of DataTable1, so the grid is bound to a view separate from
        ' the table's own DefaultView.
        Dim dtCopy As New DataTable
        Dim dv1 As New DataView
        AddDG()
        dtCopy = DataTable1.Copy
        dv1 = dtCopy.DefaultView
        dv1.RowFilter = DGVFilter
        DataGridView2.DataSource = dv1
        DGV_Width()
        DGSizeSet()

        If DGV_Alert Then
            Pm1_btn_AL.BackgroundImage = My.Resources.btn_Sw3_onY
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        Else
            Pm1_btn_AL.BackgroundImage = My.Resources.btn_Sw3_off
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        End If
    End Sub

    Private Sub Pm1_btn_Err_Click(sender As Object, e As EventArgs) Handles Pm1_btn_Err.Click
        DGV_Error = Not DGV_Error
        DGV2_Tgl_Change()
    End Sub

    Private Sub DGV2_Err_Change()
        Dim dv1 As New DataView
        AddDG()
        dv1 = DataTable1.DefaultView
        dv1.RowFilter = DGVFilter
        DataGridView2.DataSource = dv1
        DGV_Width()
        DGSizeSet()

        If DGV_Error Then
            Pm1_btn_Err.BackgroundImage = My.Resources.btn_Sw3_onR
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        Else
            Pm1_btn_Err.BackgroundImage = My.Resources.btn_Sw3_off
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid to DataTable1's DefaultView with the current filter, then sets both switch
    ''' images from DGV_Alert and DGV_Error and clears the selection so no stale rows stay selected
    ''' for export.
    ''' </summary>
    Public Sub DGV2_Tgl_Change()
        Dim dv1 As New DataView
        AddDG()
        dv1 = DataTable1.DefaultView
        dv1.RowFilter = DGVFilter
        DataGridView2.DataSource = dv1
        DGV_Width()
        DGSizeSet()
        If DGV_Alert Then
            Pm1_btn_AL.BackgroundImage = My.Resources.btn_Sw3_onY
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        Else
            Pm1_btn_AL.BackgroundImage = My.Resources.btn_Sw3_off
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        End If
        If DGV_Error Then
            Pm1_btn_Err.BackgroundImage = My.Resources.btn_Sw3_onR
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        Else
            Pm1_btn_Err.BackgroundImage = My.Resources.btn_Sw3_off
            DataGridView2.Refresh()
            DataGridView2.ClearSelection()
        End If
    End Sub
#End Region

#Region "          Option 1: Clear or Initial All Devices"
    Private Sub Pm2_btn_OAllcls_Click(sender As Object, e As EventArgs) Handles Pm2_btn_OAllcls.Click
        Try
            Dim strBff As String
            Dim rclpos As Point
            Dim rtsp As Rectangle
            Dim Xx, Yy, Rx, Ry As Integer
            Dim NG As Boolean

            'Typeは[clear:0]/Initial:1 xx分の指定
            NG = False
            strBff = "データメモリをクリアします。"
            ' A second click while the confirmation is open closes it, and nothing is cleared.
            If TankSetForm.Visible = False Then
                rclpos = CType(sender, Button).PointToScreen(New Point(0, 0))
                ' The confirmation popup is 240 by 320, placed to the left of the button by
                ' RoundForm's width plus 20 pixels and 240 pixels above the button's top.
                Xx = rclpos.X - RoundForm.Width - 20
                Yy = rclpos.Y - 240
                Rx = 240
                Ry = 320
                rtsp = New Rectangle(Xx, Yy, Rx, Ry)
                If TankSetOpen(rtsp, strBff) = DialogResult.Yes Then
                    If RunMemClear() = -1 Then NG = True
                    ' The serial port is closed after the command whether it succeeded or not.
                    SerialPort1.Close()
                Else
                    Exit Sub
                End If
            Else
                TankSetForm.Close()
                Exit Sub
            End If

            If NG Then
                ErrorWindow("NG")
            Else
                AttFormOpen(300, 200, "本体のデータメモリを消去しました。", True)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Pm2_btn_OAllini_Click(sender As Object, e As EventArgs) Handles Pm2_btn_OAllini.Click
        Try
            Dim strBff As String
            Dim rclpos As Point
            Dim rtsp As Rectangle
            Dim Xx, Yy, Rx, Ry As Integer
            Dim NG As Boolean

            'Typeは[clear:0]/Initial:1 xx分の指定
            NG = False
            strBff = "校正値を初期化します。"
            ' Same confirmation flow as the memory clear, with a second click closing the open
            ' popup without resetting anything.
            If TankSetForm.Visible = False Then
                rclpos = CType(sender, Button).PointToScreen(New Point(0, 0))
                Xx = rclpos.X - RoundForm.Width - 20
                Yy = rclpos.Y - 240
                Rx = 240
                Ry = 320
                rtsp = New Rectangle(Xx, Yy, Rx, Ry)
                If TankSetOpen(rtsp, strBff) = DialogResult.Yes Then
                    If RunCalInit() = -1 Then NG = True
                    SerialPort1.Close()
                Else
                    Exit Sub
                End If
            Else
                TankSetForm.Close()
                Exit Sub
            End If

            If NG Then
                ErrorWindow("NG")
            Else
                AttFormOpen(300, 200, "本体の校正データを消去しました。", True)
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub Pb_Ret_Click(sender As Object, e As EventArgs) Handles Pb_Ret.Click
        ' The active device panel is looked up by the name held in EnableDevice.
        Dim newPanel As DevicePanel = Pn_LLItem.Controls(EnableDevice)
        newPanel.CloseDevSett = EnableDevice
    End Sub


    Private Sub Pb_Left_Click(sender As Object, e As EventArgs) Handles Pb_Left.Click
        DPEnableClear()
    End Sub

    Private Sub Pn_Left_Click(sender As Object, e As EventArgs) Handles Pn_Left.Click
        DPEnableClear()
    End Sub

    Private Sub Pn_LList_Click(sender As Object, e As EventArgs) Handles Pn_LList.Click
        DPEnableClear()
    End Sub

    Private Sub Pn_LLItem_Click(sender As Object, e As EventArgs) Handles Pn_LLItem.Click
        DPEnableClear()
    End Sub

    ''' <summary>
    ''' Returns the name of the first device panel, counting from "dv_01", whose DeviceMode is 1; if
    ''' none is, it returns the last name checked, and "" only when Dev_Item is below 1.
    ''' </summary>
    Public Function DevPnlEnCheck() As String
        Dim dvName As String = ""
        Dim newPanel As DevicePanel
        For cnt = 1 To Dev_Item
            ' Names are built as "dv_0" plus the counter, so counter 3 gives "dv_03".
            dvName = "dv_0" & cnt
            newPanel = Pn_LLItem.Controls(dvName)
            If newPanel.DeviceMode = 1 Then
                Exit For
            End If
        Next
        Return dvName
    End Function

    ''' <summary>
    ''' Clicking empty parts of the left panel deselects the active device, but only while
    ''' ManagedPanel1 is showing.
    ''' </summary>
    Public Sub DPEnableClear()
        Dim newPanel As DevicePanel
        If Not IsNothing(EnableDevice) Then
            If PanelManager1.SelectedPanel.Name <> "ManagedPanel1" Then Exit Sub
            newPanel = Pn_LLItem.Controls(EnableDevice)
            ' Resetting the panel mode, the grid mode and the grid size together returns the view
            ' to its no-device state.
            newPanel.DeviceMode = 0
            DGVMode = 0
            DGSizeSet()
            BtnVChange(False)
        End If
    End Sub

    Private Sub Pm2_btn_Otime_Leave(sender As Object, e As EventArgs) Handles Pm2_btn_Otime.Leave
        ' Leaving the time button moves the focus to the device-name box.
        Me.Pm2_tb_DvName.Focus()
    End Sub
End Class
