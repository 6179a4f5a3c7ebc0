' Drives a serial-connected device from the form. Each query writes a text command on SerialPort1
' and reads reply lines, stripping CR/LF and retrying up to three times. CallRx then checks
' whether a reply is numeric, of a fixed length or a date. Higher-level routines take the port of
' the device whose id is in OpenDevMFG from Dev_Info and open SerialPort1 before running their
' commands. Numbered GETP parameters are copied into Dev_Cfg, and SendParam writes back only those
' that differ from Dev_Cfg_org. GetMemoryData calls GetMemInit before reading logs, so mode names
' and decimal places are known, then merges new log rows for five tanks into DataTable0 and
' DataTable1.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "コマンド実行"

    ''' <summary>
    ''' Reports through the GetDevParm_set_parm field rather than a return value. ThreadEnable is
    ''' cleared in Finally, so it drops back to False on every path, exceptions included.
    ''' </summary>
    Public Sub GetDevParm_set(MFG_No As String)
        ''接続情報の取得:開かれていない:接続１台のみ:接続１台以上
        Try
            Dim jResult As String
            Dim jIndex = Array.IndexOf(Dev_Info, OpenDevMFG)
            SerialPort1.PortName = Dev_Info(jIndex).dv_port
            SerialPort1.Open()
            ' GMFG answers with the id or an error token. The port is closed again before
            ' branching, so it is released before GetDevParm runs.
            jResult = GetMFG()
            SerialPort1.Close()
            ' Matches the text of a timeout exception message as GetMFG returns it. The port entry
            ' is blanked, so GetMemoryData later sees this device as unconnected, and the list
            ' rebuild is marshalled to the form's thread through Invoke.
            If jResult = "操作がタイムアウトしました。" Then
                Dev_Info(jIndex).dv_port = ""
                Invoke(
                Sub()
                    ResetDeviceList()
                End Sub)
                GetDevParm_set_parm = jResult
            ElseIf jResult = "BUSY" Or jResult = "NG" Or jResult = "INVALID" Then
                GetDevParm_set_parm = jResult
            Else
                ' Only a reply that is not a known error token reaches the parameter read. Its
                ' "OK" is stored as "OK", and anything else is passed through.
                jResult = GetDevParm(MFG_No)
                If jResult = "OK" Then
                    GetDevParm_set_parm = "OK"
                Else
                    GetDevParm_set_parm = jResult
                End If
            End If
        Catch ex As Exception
            ' Exceptions are classified by their message text. A denied port gives 拒否, a resource
            ' held by another process gives FileLock, and any other message is stored verbatim.
            If InStr(ex.Message, "アクセスが拒否されました") <> 0 Then
                GetDevParm_set_parm = "拒否"
            ElseIf InStr(ex.Message, "別のプロセス") <> 0 Then
                GetDevParm_set_parm = "FileLock"
            Else
                GetDevParm_set_parm = ex.Message
            End If
        Finally
            ThreadEnable = False
        End Try

    End Sub

    ''' <summary>
    ''' Reads three parameters for one tank, numbered 1, 6 and 11 plus TankNumber. These match the
    ''' numbers SendParam writes for tank i (i+1, i+6, i+11), so TankNumber 2 reads parameters 3, 8
    ''' and 13. Returns 0, or -1 if any step throws.
    ''' </summary>
    Public Function GetCopyParam(TankNumber As Integer) As Integer
        Dim jParamNo As Integer
        Dim jResult As String
        Try
            jParamNo = 1 + TankNumber
            jResult = CallRx(GetParam(jParamNo), 0, 1)
            Dev_Cfg.TankCfg(TankNumber).mMode = jResult
            jParamNo = 6 + TankNumber
            jResult = CallRx(GetParam(jParamNo), 0, 1)
            Dev_Cfg.TankCfg(TankNumber).cMode = jResult
            jParamNo = 11 + TankNumber
            jResult = CallRx(GetParam(jParamNo), 0, 1)
            ' CallRx returns error text instead of throwing. Only this CDec turns a bad reply into
            ' -1, and by then mMode and cMode may already hold such text. The alarm arrives in
            ' hundredths, as SendParam writes it.
            Dev_Cfg.TankCfg(TankNumber).LowAlerm = CDec(jResult) / 100
            GetCopyParam = 0
        Catch ex As Exception
            GetCopyParam = -1
        End Try
    End Function

    ''' <summary>
    ''' Downloads log records from the open device and merges them into the cached table. Without
    ''' ReadAll, only the records the device counts as new are read; ReadAll, or a missing cache
    ''' file, reads every stored record. Returns OK on success, or a status such as 未接続, Err, モニタ選択,
    ''' BUSY, FileReadErr, 拒否, MReadError or a device reply.
    ''' </summary>
    Public Function GetMemoryData(Optional ReadAll As Boolean = False) As String
        Dim jResult As String = "Err"
        Try
            '接続台数チェック
            Dim jPort As String = ""
            Dim iMFG As String = ""
            Dim jRdr As DataRow
            Dim iRead As String
            Dim jOpenIndex As Integer
            ' If the open device has no entry, jPort stays empty and the method returns 未接続 before
            ' touching the port.
            Dim jIndex = Array.IndexOf(Dev_Info, OpenDevMFG)
            If Not jIndex = -1 Then
                With Dev_Info(jIndex)
                    jPort = .dv_port
                    iMFG = .dv_id
                    jOpenIndex = jIndex
                End With
            End If
            If jPort = "" Then
                Return "未接続"
            End If
            Dim i As Integer
            i = UBound(Dev_Info)
            jIndex = 0
            Dim k As Integer = 0
            ' Fills ConnMonitor with one slot per Dev_Info entry that has a port. Each ReDim
            ' Preserve sizes it to k+1, so with at least one connected device it ends with exactly
            ' k entries, k being the connected count.
            Do While jIndex <= i
                If Not Dev_Info(jIndex).dv_port Is "" Then
                    ReDim Preserve ConnMonitor(k)
                    '商品番号の登録
                    iRead = Dev_Info(jIndex).dv_id
                    With ConnMonitor(k)
                        .MFGNo = iRead
                    End With
                    '接続ポートの登録
                    iRead = Dev_Info(jIndex).dv_port
                    With ConnMonitor(k)
                        .PortName = iRead
                    End With
                    k = k + 1
                End If
                jIndex = jIndex + 1
            Loop
            ' No connected device returns Err. Several devices with no selection return モニタ選択, so
            ' the caller can ask the user to choose.
            If k = 0 Then
                Return jResult
            ElseIf k = 1 Then
                '１台のみの場合　ゴミ取り
                If Not jPort Is "" Then
                    '接続されている場合
                Else
                    AttFormOpen(300, 200, "通信に失敗しました。" & vbCrLf & "接続を見直してください。", True)
                    jResult = "Err"
                    Return jResult
                End If
            ElseIf k > 1 Then
                If OpenDevMFG = "" Or IsNothing(OpenDevMFG) Then
                    '１台以上の場合で、タブが選択されていない場合
                    jResult = "モニタ選択"
                    Return jResult
                End If
            End If
            ' Continues only when the id of the located entry equals OpenDevMFG, and a mismatch
            ' returns Err. When OpenDevMFG is Nothing it is set from that id.
            If Not IsNothing(OpenDevMFG) Then
                If ConnMonitor.Length > 1 Then
                    If iMFG = OpenDevMFG Then
                        '接続数が複数で選択機器の場合
                        '特に設定が無いか？
                    Else
                        Return jResult
                    End If
                Else
                    If iMFG = OpenDevMFG Then
                        '接続数が単独で選択機器の場合
                        '特に設定が無いか？
                    Else
                        Return jResult
                    End If
                End If
            Else
                OpenDevMFG = iMFG
            End If
            ReadConfig(iMFG)
            ' The cache lives at SystemDirectory\<id>.memory. When it exists, DataTable1 as filled
            ' by ReadMemoryData becomes the base. Otherwise an empty clone of the DataTableColumn
            ' schema is used and ReadAll is forced, since reading only new records would leave out
            ' the older ones.
            Dim jSkey As String = SystemDirectory & "\" & iMFG & ".memory"

            If System.IO.File.Exists(jSkey) Then
                If ReadMemoryData(iMFG) = -1 Then
                    Throw New Exception("FileReadErr")
                End If
                DataTable0 = DataTable1.Copy
            Else
                ReadAll = True
                DataTable0 = DataTableColumn.Clone
            End If

            '前回終了時からの差分レコードを取得する
            If Not SerialPort1.IsOpen Then
                SerialPort1.PortName = Dev_Info(jOpenIndex).dv_port
                DefaultParam()
                SerialPort1.Open()
            End If
            ' GetMemInit must run before any record is parsed. It loads Language and each mode's
            ' ModeDP, which the parser uses for mode names and rounding.
            If GetMemInit() = -1 Then
                jResult = "BUSY"
                Return jResult
            End If
            ' Gathers two counts for each of tanks 0 to 4: LOGG gives the number of new records
            ' and LOGN the total stored. A non-numeric LOGG reply ends the download with that
            ' reply. A negative count, including GetLogLength's -1, leaves the previous
            ' MemDataInfo value in place.
            jIndex = 0
            Do
                jResult = CallRx(GetNewLog(jIndex), 0, 1)
                If IsNumeric(jResult) Then
                    '自由な数値が返ってくる
                    If CInt(jResult) >= 0 Then
                        MemDataInfo(jIndex).NewLog = jResult
                    End If
                Else
                    '数値でない場合BUSYが返ってきているか？
                    Return jResult
                End If
                '個数を取得する場合
                jResult = CallRx(GetLogLength(jIndex), 0, 1)
                If IsNumeric(jResult) Then
                    '自由な数値が返ってくる
                    If CInt(jResult) >= 0 Then
                        MemDataInfo(jIndex).AllLog = jResult
                    End If
                End If
                jIndex = jIndex + 1
            Loop Until jIndex > 4
            Dim jTable As DataTable
            jTable = DataTableColumn.Clone()
            Dim jReadCount As Integer
            Dim iFromCount As Integer
            Dim iReadFlg As Boolean
            Dim iCommand As String
            Dim strDP As Integer
            Dim iArray() As String
            Dim iDateTime As String = ""
            Dim vDateTime As String = ""
            Dim iDateTime_0 As String
            jIndex = 0
            Do
                ' Chooses the start index and count of the LOGR request for each tank. A zero
                ' count leaves iReadFlg False, and nothing is sent for that tank.
                iReadFlg = False
                If ReadAll Then
                    If Not MemDataInfo(jIndex).AllLog = 0 Then
                        iFromCount = 1
                        ' ReadAll starts at record 1 and reads all AllLog records.
                        jReadCount = MemDataInfo(jIndex).AllLog
                        iReadFlg = True
                    Else
                        iReadFlg = False
                    End If
                Else
                    If Not MemDataInfo(jIndex).NewLog = 0 Then
                        ' Incremental example for tank 2: AllLog 120 and NewLog 5 give start
                        ' 120-5+1 = 116 and count 5. The request is LOGR 2 116 5, covering records
                        ' 116 to 120.
                        iFromCount = MemDataInfo(jIndex).AllLog - MemDataInfo(jIndex).NewLog + 1
                        jReadCount = MemDataInfo(jIndex).NewLog
                        iReadFlg = True
                    End If
                End If
                iCommand = "LOGR " & jIndex & " " & iFromCount & " " & jReadCount
                If iReadFlg = True Then
                    SerialPort1.Write(iCommand & vbCrLf)
                    iRead = ""
                    ' ReadLine blocks until a line arrives or the port's read timeout throws, and
                    ' the Catch below turns that into a status. Empty lines are skipped.
                    Do While iRead = ""
                        iRead = SerialPort1.ReadLine()
                    Loop
                    iRead = iRead.Replace(vbCr, "") _
                            .Replace(vbLf, "")
                    ' Any first reply other than OK ends the whole download with that reply, and rows
                    ' already read for earlier tanks are not merged.
                    If iRead = "OK" Then
                        '成功
                        iDateTime_0 = ""
                        ' After OK, exactly jReadCount comma-separated data lines follow, and each
                        ' becomes at most one row of jTable.
                        For i2 As Integer = 1 To jReadCount
                            iRead = ""
                            Do While iRead = ""
                                iRead = SerialPort1.ReadLine()
                            Loop
                            '対象レコードのセット
                            jRdr = jTable.NewRow
                            iArray = Split(iRead, ",")
                            For j As Integer = 0 To UBound(iArray)
                                Select Case j
                                    ' Fields are handled in index order, so field 3 sets strDP
                                    ' before fields 4 and 6 use it. Field 7 writes nothing, column
                                    ' 7 takes the second timestamp from fields 8 and 9, and fields
                                    ' past 9 go to the column with the same index.
                                    Case 7
                                        '分解能の設定され方が不明の為後処理で対応
                                    Case 0
                                        ' Fields 0 and 1 form the measurement timestamp in column
                                        ' 0 as yyyy/MM/dd HH:mm:ss. iDateTime is kept for the
                                        ' duplicate check below.
                                        iDateTime = CDate(iArray(0)).ToString("yyyy/MM/dd")
                                    Case 1
                                        iDateTime = iDateTime & " " & CDate(iArray(1)).ToString("HH:mm:ss")
                                        jRdr(0) = iDateTime
                                    Case 2
                                        ' The field 2 value is stored plus one, so 0 becomes 1.
                                        jRdr(1) = CInt(iArray(2)) + 1
                                    Case 3
                                        If Language = LANG_JP Then
                                            ' Field 3 indexes ModeCfg. The name follows the
                                            ' Language loaded by GetMemInit, and the mode's ModeDP
                                            ' sets the decimal places used for fields 4 and 6.
                                            jRdr(2) = Dev_Cfg.ModeCfg(iArray(3)).ModeNameJP
                                        Else
                                            jRdr(2) = Dev_Cfg.ModeCfg(iArray(3)).ModeNameEN
                                        End If
                                        strDP = Dev_Cfg.ModeCfg(iArray(3)).ModeDP
                                    Case 4
                                        ' The sentinels 99999999 and -99999999 are copied as text,
                                        ' not scaled. Other values arrive in ten-thousandths, so
                                        ' 123456 becomes 12.3456 before DPParam applies the mode's
                                        ' places.
                                        If iArray(4) = "99999999" Then
                                            jRdr(3) = "99999999"
                                        ElseIf iArray(4) = "-99999999" Then
                                            jRdr(3) = "-99999999"
                                        Else
                                            Dim scaledValue As Decimal = CDbl(iArray(4)) / 10000
                                            jRdr(3) = DPParam(scaledValue, strDP)
                                        End If
                                    Case 5
                                        ' Field 5 arrives in hundredths and always gets two
                                        ' places, so 1573 becomes 15.73.
                                        Dim scaledValue As Decimal = CDbl(iArray(5)) / 100
                                        jRdr(4) = DPParam(scaledValue, 2)
                                    Case 6
                                        ' Field 6 arrives in hundredths, and its places are the
                                        ' mode's but capped at two. Column 6 is 1 only when field
                                        ' 6 is nonzero and the field 4 value is below it. For
                                        ' example, 123456 (12.3456) against 1500 (15.00) gives 1,
                                        ' while a field 6 of 0 gives 0.
                                        Dim scaledValue As Decimal = CDbl(iArray(6)) / 100
                                        If strDP > 2 Then
                                            jRdr(5) = DPParam(scaledValue, 2)
                                        Else
                                            jRdr(5) = DPParam(scaledValue, strDP)
                                        End If
                                        If scaledValue = 0 Then
                                            jRdr(6) = 0
                                        ElseIf (CDec(CDbl(iArray(4)) / 10000) < CDec(CDbl(iArray(6)) / 100)) Then
                                            jRdr(6) = 1
                                        Else
                                            jRdr(6) = 0
                                        End If
                                    Case 8
                                        ' Fields 8 and 9 form a second timestamp in column 7.
                                        ' Field 9 can carry a trailing CR or LF, so these are
                                        ' stripped before CDate parses it.
                                        vDateTime = CDate(iArray(8)).ToString("yyyy/MM/dd")
                                    Case 9
                                        'こんな値が返る「2,57344800,22,1,440,1573,0,0,2024/07/16 17:08:32,11
                                        iArray(9) = iArray(9).Replace(vbCr, "") _
                                            .Replace(vbLf, "")
                                        vDateTime = vDateTime & " " & CDate(iArray(9)).ToString("HH:mm:ss")
                                        jRdr(7) = vDateTime
                                    Case Else
                                        jRdr(j) = iArray(j)
                                End Select
                            Next
                            ' The first record of each tank is always added. Later records are
                            ' dropped when their timestamp equals the immediately preceding
                            ' record's, so only consecutive repeats are removed, and iDateTime_0
                            ' restarts for each tank.
                            If i2 > 1 Then
                                If iDateTime = iDateTime_0 Then
                                    'なにもしない　重複
                                Else
                                    jTable.Rows.Add(jRdr)
                                End If
                            Else
                                jTable.Rows.Add(jRdr)
                            End If
                            iReadFlg = False
                            iDateTime_0 = iDateTime
                        Next
                    Else
                        Return iRead
                    End If
                End If
                jIndex = jIndex + 1
            Loop Until (jIndex > 4)
            SerialPort1.Close()
            ' New rows are merged into the cached rows and sorted newest first by MesDT. ToTable
            ' fixes that order into a new table, and DataTable1 receives a copy of it.
            DataTable0.Merge(jTable)
            'ソート処理
            DataTable0.DefaultView.Sort = "MesDT DESC"
            DataTable0 = DataTable0.DefaultView.ToTable()
            DataTable1 = DataTable0.Copy
            jResult = "OK"
        Catch ex As Exception
            ' FileReadErr means the cache could not be read, and 拒否 means port access was denied.
            ' Every other exception returns MReadError, since InStr yields zero or more.
            SerialPort1.Close()
            If ex.Message = "FileReadErr" Then
                jResult = ex.Message
                Return jResult
            End If
            If InStr(ex.Message, "アクセスが拒否されました") > 0 Then
                jResult = "拒否"
                Return jResult
            End If
            If InStr(ex.Message, "スレッドの終了") >= 0 Then
                jResult = "MReadError"
                Return jResult
            Else
                Return jResult
            End If
        Finally
            ' Every return, the early ones for BUSY or a bad reply included, releases the port.
            SerialPort1.Close()
        End Try
        Return jResult
    End Function

    ''' <summary>
    ''' Parameter 30 gives the language. Parameters 131, 231 up to 1031 give the decimal places of
    ''' modes 0 to 9, so i = 3 reads GETP 331 into ModeCfg(2). A BUSY reply to parameter 30 returns
    ''' -1 at once. Any other reply that fails CallRx's numeric check comes back as error text,
    ''' whose Integer conversion throws and also gives -1.
    ''' </summary>
    Public Function GetMemInit() As Integer
        Try
            Dim outStr As String
            Dim iResult As Integer
            outStr = GetParam(30)
            If InStr(outStr, "BUSY") Then
                Return -1
            End If
            'Dev_CfgのMode全てのDP取得
            Dim i As Integer
            '言語の取得
            '言語0:日本語 1:英語
            outStr = CallRx(outStr, 0, 1)
            iResult = outStr
            Dev_Cfg.Language = iResult
            Language = Dev_Cfg.Language
            For i = 1 To 10
                outStr = CallRx(GetParam(i * 100 + 31), 0, 1)
                iResult = outStr
                Dev_Cfg.ModeCfg(i - 1).ModeDP = iResult
            Next
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function CopyCommand() As Integer
        Return -1
    End Function

    ''' <summary>
    ''' Clears stored records for the tanks flagged in TankSF_Rslt. Flag 5 means all tanks and sends
    ''' CmdMemClear(6) once; otherwise flagged tanks 0–4 are sent as 1–5. Only the last command's
    ''' result is returned, so with tanks 1 and 3 flagged, CmdMemClear(4) decides it. With no flags
    ''' set the result stays -1.
    ''' </summary>
    Public Function RunMemClear() As Integer
        Try
            Dim iResult As Integer = -1
            Dim jIndex = Array.IndexOf(Dev_Info, OpenDevMFG)
            If SerialPort1.IsOpen = False Then
                SerialPort1.PortName = Dev_Info(jIndex).dv_port
                SerialPort1.Open()
            End If
            '全データの場合は個別にできない
            If TankSF_Rslt(5) Then
                iResult = CmdMemClear(6)
            Else
                For i As Integer = 0 To 4
                    If TankSF_Rslt(i) Then
                        iResult = CmdMemClear(i + 1)
                    End If
                Next
            End If
            Return iResult
        Catch ex As Exception
            Return -1
        Finally
            SerialPort1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Applies the same selection rule as RunMemClear but sends CmdCalInit. Flag 5 sends 6 once,
    ''' flagged tanks 0–4 map to 1–5, and the last command's result is returned.
    ''' </summary>
    Public Function RunCalInit() As Integer
        Try
            Dim iResult As Integer = -1
            Dim jIndex = Array.IndexOf(Dev_Info, OpenDevMFG)
            If SerialPort1.IsOpen = False Then
                SerialPort1.PortName = Dev_Info(jIndex).dv_port
                SerialPort1.Open()
            End If
            '全データの場合は個別にできない
            If TankSF_Rslt(5) Then
                iResult = CmdCalInit(6)
            Else
                For i As Integer = 0 To 4
                    If TankSF_Rslt(i) Then
                        iResult = CmdCalInit(i + 1)
                    End If
                Next
            End If
            Return iResult
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Writes back only settings that differ from Dev_Cfg_org. Tank i uses parameters i+1 (mMode),
    ''' i+6 (cMode) and i+11 (LowAlerm in hundredths, so 2.5 is sent as 250). Parameters 16, 18, 19
    ''' and 20 then carry cTank, Buzzer, AutoPowerOff and BLTime. The first SetParam returning -1
    ''' stops the sequence, keeps earlier writes and leaves the result at -1. Dev_Cfg_org is not
    ''' updated here.
    ''' </summary>
    Public Function SendParam() As Integer
        Dim iResult As Integer = -1
        Dim iClr As Integer
        Try
            Dim i As Integer
            Dim jIndex = Array.IndexOf(Dev_Info, OpenDevMFG)
            If SerialPort1.IsOpen = False Then
                SerialPort1.PortName = Dev_Info(jIndex).dv_port
                DefaultParam()
                SerialPort1.Open()
            End If
            For i = 0 To 4
                ' iClr runs from 1 to 5 alongside i, so it always equals i+1.
                iClr += 1
                If Dev_Cfg.TankCfg(i).mMode <> Dev_Cfg_org.TankCfg(i).mMode Then
                    If SetParam(iClr, Dev_Cfg.TankCfg(i).mMode) = -1 Then
                        Exit Try
                    End If
                End If
                If Dev_Cfg.TankCfg(i).cMode <> Dev_Cfg_org.TankCfg(i).cMode Then
                    If SetParam(iClr + 5, Dev_Cfg.TankCfg(i).cMode) = -1 Then
                        Exit Try
                    End If
                End If
                If Dev_Cfg.TankCfg(i).LowAlerm <> Dev_Cfg_org.TankCfg(i).LowAlerm Then
                    If SetParam(iClr + 10, Dev_Cfg.TankCfg(i).LowAlerm * 100) = -1 Then
                        Exit Try
                    End If
                End If
            Next
            If Dev_Cfg.cTank <> Dev_Cfg_org.cTank Then
                If SetParam(16, Dev_Cfg.cTank) = -1 Then
                    Exit Try
                End If
            End If
            If Dev_Cfg.Buzzer <> Dev_Cfg_org.Buzzer Then
                If SetParam(18, Dev_Cfg.Buzzer) = -1 Then
                    Exit Try
                End If
            End If
            If Dev_Cfg.AutoPowerOff <> Dev_Cfg_org.AutoPowerOff Then
                If SetParam(19, Dev_Cfg.AutoPowerOff) = -1 Then
                    Exit Try
                End If
            End If
            If Dev_Cfg.BLTime <> Dev_Cfg_org.BLTime Then
                If SetParam(20, Dev_Cfg.BLTime) = -1 Then
                    Exit Try
                End If
            End If
            iResult = 0
        Catch ex As Exception
        End Try
        ' Placed after the Try, so success, Exit Try and exceptions all release the port.
        SerialPort1.Close()
        Return iResult
    End Function

    ''' <summary>
    ''' Sends GMFG and, on a reply such as "OK 42", returns the second token. A reply starting with
    ''' any other token keeps that token and retries, so after three failures the last token is
    ''' returned. An exception, such as a read timeout or an OK with no second token, returns its
    ''' message, which GetDevParm_set compares with the timeout text.
    ''' </summary>
    Public Function GetMFG() As String
        GetMFG = "Err"
        Dim jResult() As String
        Try
            Dim outStr As String = Nothing
            Dim tryNo As Integer
            With SerialPort1
                For tryNo = 1 To 3
                    .WriteLine("GMFG" + vbCrLf)
                    Do
                        outStr = .ReadLine()
                    Loop Until outStr IsNot Nothing
                    jResult = Split(outStr, " ")
                    If jResult(0) = "OK" Then
                        jResult(1) = jResult(1).Replace(vbCr, "") _
                            .Replace(vbLf, "")
                        GetMFG = jResult(1)
                        Return GetMFG
                    Else
                        GetMFG = jResult(0).Replace(vbCr, "") _
                            .Replace(vbLf, "")
                    End If
                    outStr = Nothing
                Next
            End With
        Catch ex As Exception
            GetMFG = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Accepts the BUILD reply only if it parses as a date. Otherwise it retries, and after three
    ''' attempts the last non-date reply is returned.
    ''' </summary>
    Public Function GetBUILD() As String
        GetBUILD = "Err"
        Dim jResult As String
        Try
            Dim outStr As String = Nothing
            Dim tryNo As Integer
            With SerialPort1
                For tryNo = 1 To 3
                    .WriteLine("BUILD" + vbCrLf)
                    Do
                        outStr = .ReadLine()
                    Loop Until outStr IsNot Nothing
                    jResult = outStr.Replace(vbCr, "") _
                        .Replace(vbLf, "")
                    If IsDate(jResult) Then
                        GetBUILD = jResult
                        Return GetBUILD
                    Else
                        GetBUILD = jResult
                    End If
                    outStr = Nothing
                Next
            End With
        Catch ex As Exception
            GetBUILD = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns the VERS reply as soon as it is anything but NG, INVALID or BUSY. Those three are
    ''' retried, and the last one is returned after three attempts.
    ''' </summary>
    Public Function GetFWV() As String
        GetFWV = "Err"
        Dim jResult As String
        Try
            Dim outStr As String = Nothing
            Dim tryNo As Integer
            With SerialPort1
                For tryNo = 1 To 3
                    .WriteLine("VERS" + vbCrLf)
                    Do
                        outStr = .ReadLine()
                    Loop Until outStr IsNot Nothing
                    jResult = outStr.Replace(vbCr, "") _
                        .Replace(vbLf, "")
                    GetFWV = jResult
                    If jResult = "NG" Or jResult = "INVALID" Or jResult = "BUSY" Then
                        '再実行
                    Else
                        Exit For
                    End If
                    outStr = Nothing
                Next
            End With
        Catch ex As Exception
            GetFWV = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' GNAME takes a language and a number and uses GetMFG's OK-value protocol with three attempts.
    ''' </summary>
    Public Function GetCName(Lng As Integer, Num As Integer) As String
        GetCName = "Err"
        Dim jResult() As String
        Try
            Dim outStr As String = Nothing
            Dim tryNo As Integer
            With SerialPort1
                For tryNo = 1 To 3
                    .WriteLine("GNAME " & Lng & " " & Num & vbCrLf)
                    Do
                        outStr = .ReadLine()
                    Loop Until outStr IsNot Nothing
                    jResult = Split(outStr, " ")
                    If jResult(0) = "OK" Then
                        jResult(1) = jResult(1).Replace(vbCr, "") _
                            .Replace(vbLf, "")
                        GetCName = jResult(1)
                        Return GetCName
                    Else
                        GetCName = jResult(0)
                    End If
                    outStr = Nothing
                Next
            End With
        Catch ex As Exception
            GetCName = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Handles a general parameter read, where "GETP 30" answered by "OK 1" yields "1". A non-OK
    ''' first token is retried and then returned as is, so callers pass the result through CallRx to
    ''' tell a value from an error token.
    ''' </summary>
    Public Function GetParam(PNo As String) As String
        GetParam = "Err"
        Dim jResult() As String
        Try
            Dim outStr As String = Nothing
            Dim tryNo As Integer
            With SerialPort1
                For tryNo = 1 To 3
                    .WriteLine("GETP " & PNo & vbCrLf)
                    Do
                        outStr = .ReadLine()
                    Loop Until outStr IsNot Nothing
                    jResult = Split(outStr, " ")
                    If jResult(0) = "OK" Then
                        jResult(1) = jResult(1).Replace(vbCr, "") _
                            .Replace(vbLf, "")
                        GetParam = jResult(1)
                        Return GetParam
                    Else
                        GetParam = jResult(0)
                    End If
                    outStr = Nothing
                Next
            End With
        Catch ex As Exception
            GetParam = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' LOGG asks for the number of new records of a tank and uses GetParam's protocol.
    ''' </summary>
    Public Function GetNewLog(TankNo As Integer) As String
        GetNewLog = "Err"
        Dim jResult() As String
        Try
            Dim outStr As String = Nothing
            Dim tryNo As Integer
            With SerialPort1
                For tryNo = 1 To 3
                    .WriteLine("LOGG " & TankNo & vbCrLf)
                    Do
                        outStr = .ReadLine()
                    Loop Until outStr IsNot Nothing
                    jResult = Split(outStr, " ")
                    If jResult(0) = "OK" Then
                        jResult(1) = jResult(1).Replace(vbCr, "") _
                            .Replace(vbLf, "")
                        GetNewLog = jResult(1)
                        Return GetNewLog
                    Else
                        GetNewLog = jResult(0)
                    End If
                    outStr = Nothing
                Next
            End With
        Catch ex As Exception
            GetNewLog = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' LOGN asks for the total record count of a tank as an Integer. Any failure, after three
    ''' attempts or through an exception, gives -1, which GetMemoryData skips because it is
    ''' negative.
    ''' </summary>
    Public Function GetLogLength(TankNo As Integer) As Integer
        GetLogLength = -1
        Dim jResult() As String
        Try
            GetLogLength = -1
            Dim outStr As String = Nothing
            Dim tryNo As Integer
            With SerialPort1
                For tryNo = 1 To 3
                    .WriteLine("LOGN " & TankNo & vbCrLf)
                    Do
                        outStr = .ReadLine()
                    Loop Until outStr IsNot Nothing
                    jResult = Split(outStr, " ")
                    If jResult(0) = "OK" Then
                        jResult(1) = jResult(1).Replace(vbCr, "") _
                            .Replace(vbLf, "")
                        GetLogLength = jResult(1)
                        Return GetLogLength
                    Else
                        GetLogLength = -1
                    End If
                    outStr = Nothing
                Next
            End With
        Catch ex As Exception
            GetLogLength = -1
        End Try
    End Function


    ''' <summary>
    ''' Checks a reply without throwing. BUSY and INVALID, ignoring CR, both become BUSY. jNum -1
    ''' passes the text through, 0 needs a number, 1 needs length oNum, 2 needs a date, and any
    ''' other value gives 不明なエラー. A failed check returns error text, so "12" with jNum 0 gives "12"
    ''' but "NG" gives 数値チェックエラー. The original a_Rslt is what is returned, and every caller here
    ''' passes jNum 0, so oNum goes unused.
    ''' </summary>
    Public Function CallRx(a_Rslt As String, jNum As Integer, Optional oNum As Integer = 1) As String
        Dim Result As String
        Dim S_Param As String
        S_Param = a_Rslt.Replace(vbCr, "")
        If S_Param = "BUSY" Or S_Param = "INVALID" Then
            Result = "BUSY"
            Return Result
        End If
        Select Case jNum
            Case -1
                'そのまま返す
                Result = a_Rslt
            Case 0
                '数値型チェック
                If IsNumeric(a_Rslt) Then
                    Result = a_Rslt
                Else
                    Result = "数値チェックエラー"
                End If
            Case 1
                '文字長チェック
                If (a_Rslt.Length = oNum) Then
                    Result = a_Rslt
                Else
                    Result = "文字長チェックエラー"
                End If
            Case 2
                '日時型チェック
                If IsDate(a_Rslt) Then
                    Result = a_Rslt
                Else
                    Result = "日時型チェックエラー"
                End If
            Case Else
                Result = "不明なエラー"
        End Select
        Return Result
    End Function


#End Region

End Class
