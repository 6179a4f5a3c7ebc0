' Polls USB serial adapters on a worker thread, reconciles them with the registered monitor list
' and, for a monitor with no config file yet, reads its settings over the serial port and saves
' them. thread_GetWMI snapshots ConnectMFG into ConnectMFG_org and lets USBProduct.USB_Name run.
' It then either handles removals and stops, or enumerates matching Win32_PnPEntity ports through
' WMI, opens each known one on the shared SerialPort1 and asks it for an 11-digit MFG number.
' Results are built in a working copy of Dev_Info and committed at the end, with UI refreshes
' marshalled through Me.Invoke. GetDevParm is called from that scan for unregistered monitors and
' reports its outcome as a short status string, while the WMI_Threading and StandByOk flags keep
' passes from overlapping and are restored in the Finally block.
Imports System.IO
Imports System.Management

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one detection pass. Both guards sit outside the Try, so an early exit here leaves the
    ''' flags untouched; once WMI_Threading is set below, every exit goes through the Finally that
    ''' clears it and sets StandByOk back to 1.
    ''' </summary>
    Private Sub thread_GetWMI()
        If zenneria.StandByOk = -1 Then Exit Sub
        If zenneria.WMI_Threading Then Exit Sub

        ' Ends as the MFG number of the last port processed, or "Err"; after the scan it is reused
        ' to name the config that ReadConfig loads.
        Dim MFG_No As String = ""
        Dim ComFind As Boolean
        ' Counts successful MFG reads, plus one more for each newly added device; at the end only
        ' whether it is zero matters.
        Dim comNew As Integer = 0
        ' Carries the last port's open result ("PortOpen", "拒否" or empty) and is also reused for
        ' the new-monitor prompt text; its final value decides the error shown after the scan.
        Dim strErr As String


        zenneria.WMI_Threading = True
        ' Set once any port's MFG read succeeds; it forces the working list to be committed even
        ' when connected and Dev_Info end up as the same array.
        Dim connectedChanged As Boolean
        Try

            ' With no list yet, a single blank entry is made so the snapshot and its UBound below
            ' have something to copy.
            If IsNothing(zenneriaSerial.ConnectMFG) Then
                ReDim zenneriaSerial.ConnectMFG(0)

                zenneriaSerial.ConnectMFG(0).SerialNo = ""
                zenneriaSerial.ConnectMFG(0).Product = ""
                zenneriaSerial.ConnectMFG(0).Port = ""
                zenneriaSerial.ConnectMFG(0).PR_MFG = ""

            End If
            ' ConnectMFG_org is the before-picture, taken before USB_Name runs so its length can
            ' be compared with ConnectMFG afterwards to detect removals.
            ReDim zenneriaSerial.ConnectMFG_org(UBound(zenneriaSerial.ConnectMFG))
            zenneriaSerial.ConnectMFG_org = zenneriaSerial.ConnectMFG.Clone
            ' The one-second pause blocks only this worker thread, not the UI.
            Threading.Thread.Sleep(1000)
            Call USBProduct.USB_Name()

            Dim searcher As ManagementObjectSearcher

            Dim i As Integer

            Dim MS As ManagementObjectCollection
            Dim SerialNo As String

            Dim comSplit() As String
            Dim connected As DEVICE_INFO()
            Dim SerialPos As Integer
            Dim devPos As Integer
            Dim MaxNo As Integer

            ' ConnectMFG is tested again after USB_Name; Nothing here is handled as no adapters:
            ' every registered device's port is closed and cleared, the list is redrawn, and the
            ' pass ends.
            If IsNothing(zenneriaSerial.ConnectMFG) Then 'MFG取得未完期
                If IsNothing(zenneria.Dev_Info) = True Then 'デバイス登録なし
                    Exit Sub
                Else
                    For i = 0 To UBound(zenneria.Dev_Info)
                        If zenneria.Dev_Info(i).dv_port IsNot "" Then
                            DisconnectSerial(zenneria.Dev_Info(i).dv_port)
                            zenneria.Dev_Info(i).dv_port = ""
                        End If
                    Next
                    ' When ManagedPanel2 is showing, edits in Dev_Cfg are discarded by restoring a
                    ' deep copy of Dev_Cfg_org, and the panel's controls are reset on the UI
                    ' thread.
                    If PanelManager1.SelectedPanel.Name = "ManagedPanel2" Then
                        i = Array.IndexOf(zenneria.Dev_Info, zenneria.OpenDevMFG)

                        zenneria.Dev_Cfg = zenneria.DeepClone(zenneria.Dev_Cfg_org)


                        Me.Invoke(Sub()
                                      DeviceEnableSet()
                                  End Sub)
                    End If
                    ConnectionView()
                    Me.Invoke(Sub() 'Invokeを使わないとクロススレッド違反が発生する
                                  ResetDeviceList()
                              End Sub)

                    Exit Sub
                End If
            End If
            'シリアルポート一斉開放
            If zenneriaSerial.ConnectMFG_org.Length > zenneriaSerial.ConnectMFG.Length Then
                '切断ありの場合
                Dim removedSerials() As String
                ' A shorter ConnectMFG means at least one adapter went away; this branch clears
                ' the removed devices' ports and ends the pass without a WMI scan, so a newly
                ' plugged adapter is only picked up on a later pass.
                Dim a As Boolean
                ' Counts removed entries and is the next free slot in removedSerials; it starts at
                ' 0.
                Dim p As Integer

                ' removedSerials gets a slot for every old entry, since a monitor plugged in during the same
                ' interval can leave more entries removed than the difference in length, and is
                ' cut to the removed ones after the loop.
                ReDim removedSerials(UBound(zenneriaSerial.ConnectMFG_org))
                For i = 0 To UBound(zenneriaSerial.ConnectMFG_org)
                    ' An old entry counts as removed when IndexOf does not find its SerialNo in
                    ' the current ConnectMFG; every Dev_Info entry with that serial then has
                    ' dv_port cleared.
                    If Array.IndexOf(zenneriaSerial.ConnectMFG, zenneriaSerial.ConnectMFG_org(i).SerialNo) >= 0 Then
                        a = True
                    Else
                        a = False
                    End If

                    If a = False Then
                        removedSerials(p) = zenneriaSerial.ConnectMFG_org(i).SerialNo
                        For ii = 0 To UBound(zenneria.Dev_Info)
                            If removedSerials(p) = zenneria.Dev_Info(ii).dv_serial Then
                                zenneria.Dev_Info(ii).dv_port = ""
                            End If
                        Next
                        p += 1
                    Else
                        a = False
                    End If
                Next
                ' With p = 0 this gives an empty array, so the panel loop below does not run.
                ReDim Preserve removedSerials(p - 1)
                ' If the device open in ManagedPanel2 is among the removed ones, its unsaved
                ' settings are reverted as in the no-adapter branch.
                If PanelManager1.SelectedPanel.Name = "ManagedPanel2" Then
                    i = Array.IndexOf(zenneria.Dev_Info, zenneria.OpenDevMFG)

                    For p = 0 To UBound(removedSerials)
                        If removedSerials(p) = zenneria.Dev_Info(i).dv_serial Then
                            zenneria.Dev_Cfg = zenneria.DeepClone(zenneria.Dev_Cfg_org)

                            Me.Invoke(Sub()
                                          DeviceEnableSet()
                                      End Sub)
                        End If
                    Next
                End If

                ' The snapshot now shares the current array, so the next pass compares against
                ' this state.
                zenneriaSerial.ConnectMFG_org = zenneriaSerial.ConnectMFG
                Me.Invoke(Sub() 'Invokeを使わないとクロススレッド違反が発生する
                              ResetDeviceList()
                          End Sub)

                Exit Sub
            Else
                ' No removal: the snapshot is resized to the current length, keeping its existing
                ' entries.
                ReDim Preserve zenneriaSerial.ConnectMFG_org(UBound(zenneriaSerial.ConnectMFG))
            End If

            searcher = New ManagementObjectSearcher

            ' Only USB serial ports that Windows reports as working (ConfigManagerErrorCode = 0)
            ' are enumerated.
            searcher.Query.QueryString = "Select * FROM Win32_PnPEntity WHERE Name Like 'USB Serial Port%' AND ConfigManagerErrorCode = 0"

            If IsNothing(searcher.Get) Then
                'シリアルポートなし
                Exit Sub
            End If

            ' Each call to Get runs the query again, so MS is a fresh result set, separate from
            ' the one tested above.
            MS = searcher.Get
            strErr = ""

            If IsNothing(zenneria.Dev_Info) = False Then
                ' connected is a working copy of the registered list; Dev_Info is replaced from it
                ' only at fixed points below.
                connected = zenneria.DeepClone(zenneria.Dev_Info)
            End If

            SerialNo = ""
            SerialPos = 0

            Try

                ' While this is -1, any other pass exits at its first check.
                zenneria.StandByOk = -1
                ' All ports are cleared first so that after the loop only devices seen in this
                ' scan have a port.
                If IsNothing(connected) = False Then
                    For i = 0 To connected.Length - 1
                        connected(i).dv_port = ""
                    Next
                End If
                zenneria.MonitorStatus = "接続中・・・"
                ConnectView(True)
                For Each MO As ManagementObject In MS

                    ' ComNo is built from the value zenneriaSerial.ComNo takes from the device's
                    ' display name.
                    Dim ComNo As String = "COM" & zenneriaSerial.ComNo(MO("Name"))
                    ' --------デバイスIDからMFG番号取得-----------
                    If IsNothing(MO("DeviceID")) = False Then
                        ' Only devices whose DeviceID contains this VID/PID pair are examined;
                        ' other serial ports are skipped.
                        If InStr(MO("DeviceID"), "VID_0403+PID_6015") > 0 Then
                            comSplit = Split(MO("DeviceID"), "\")
                            ' The second backslash segment holds the serial. With '+' separators
                            ' the third piece is it, cut to 8 characters when it starts with D,
                            ' e.g. 'DAB12CD3X' gives 'DAB12CD3'; a D piece shorter than 8 makes
                            ' Substring throw into the Catch below, ending the loop. With '&'
                            ' separators the second piece is taken but the device is skipped.
                            If InStr(comSplit(1), "+") > 0 Then
                                comSplit = Split(comSplit(1), "+")
                                If comSplit(2).Substring(0, 1).ToUpper = "D" Then
                                    SerialNo = comSplit(2).Substring(0, 8)
                                Else
                                    SerialNo = comSplit(2)
                                End If
                            Else
                                comSplit = Split(comSplit(1), "&")
                                SerialNo = comSplit(1).ToUpper
                                GoTo NextMO
                            End If
                            ' Only adapters listed in ConnectMFG continue; SerialPos is their
                            ' index there and is where PR_MFG and Port are recorded.
                            SerialPos = Array.IndexOf(zenneriaSerial.ConnectMFG, SerialNo)
                            'Serialアドレス適合
                            If SerialPos >= 0 Then
                                'シリアルポートオープンテスト
                                SerialPort1.PortName = ComNo
                                ' Up to 20 open attempts. "Already open" stops at once. "Denied"
                                ' waits 500 ms and tries again, so this can block for about 10
                                ' seconds. Both checks match Japanese exception text, so they only
                                ' work when .NET reports errors in Japanese. strErr starts empty for
                                ' each port and is emptied again once the port opens.
                                strErr = ""
                                For trash = 1 To 20
                                    Try
                                        SerialPort1.Open()
                                        strErr = ""
                                        Exit For
                                    Catch ex As Exception
                                        If InStr(ex.Message, "ポートは既に") > 0 Then
                                            strErr = "PortOpen"
                                            Exit For
                                        ElseIf InStr(ex.Message, "拒否されました") > 0 Then
                                            System.Threading.Thread.Sleep(500)
                                            strErr = "拒否"
                                        End If
                                    End Try
                                Next
                                If strErr Is "PortOpen" Then
                                    SerialPort1.Close()
                                    Call ErrorWindow("PortOpen")
                                ElseIf strErr Is "拒否" Then
                                    SerialPort1.Close()
                                    Call ErrorWindow(strErr)
                                Else
                                    ' Open is retried here only when all attempts failed with
                                    ' other messages; if it throws, the Catch below ends the whole
                                    ' loop.
                                    If SerialPort1.IsOpen = False Then
                                        SerialPort1.PortName = ComNo
                                        SerialPort1.Open()
                                    End If
                                    ' --------ポートオープンOK,MFG取得-----------
                                    MFG_No = GetMFG()
                                    ' --------MFG正規時----------
                                    If IsNumeric(MFG_No) = False Or MFG_No.Length <> 11 Then
                                        ' Reached when the reply is not a numeric 11-character
                                        ' string such as '12345678901'; the reply is classified as
                                        ' timeout, busy/invalid or not a monitor, and the entry's
                                        ' PR_MFG is cleared.
                                        If MFG_No = "操作がタイムアウトしました。" Then
                                            Call ErrorWindow("MFG取得エラー")
                                        ElseIf MFG_No = "BUSY" Or MFG_No = "INVALID" Then
                                            Call ErrorWindow("MFG_BUSY")
                                        Else
                                            MsgPortNo = zenneriaSerial.ComNo(SerialPort1.PortName)

                                            Call ErrorWindow("NotMFG")
                                        End If
                                        zenneriaSerial.ConnectMFG(SerialPos).PR_MFG = ""
                                        MFG_No = "Err"
                                        SerialPort1.Close()
                                    Else

                                        ' --------MFG取得成功時----------
                                        zenneriaSerial.ConnectMFG(SerialPos).PR_MFG = MFG_No
                                        zenneriaSerial.ConnectMFG(SerialPos).Port = ComNo
                                        comNew += 1

                                        ' The port is closed before the Dev_Info update so
                                        ' GetDevParm can open it again on the same SerialPort1.
                                        SerialPort1.Close()
                                        'Dev_Info更新

                                        If IsNothing(connected) Then
                                            ' With no registered devices the new entry goes at
                                            ' index 0; otherwise devPos is where IndexOf finds
                                            ' MFG_No in connected, and -1 means append at MaxNo,
                                            ' the current length.
                                            MaxNo = 0
                                            devPos = -1
                                        Else
                                            MaxNo = connected.Length
                                            devPos = Array.IndexOf(connected, MFG_No)
                                        End If
                                        If devPos < 0 Then
                                            ' Grows connected by one; e.g. with 3 entries MaxNo is
                                            ' 3 and the new device lands at index 3, named after
                                            ' its product.
                                            ReDim Preserve connected(MaxNo)
                                            connected(MaxNo).dv_id = MFG_No
                                            connected(MaxNo).dv_product = zenneriaSerial.ConnectMFG(SerialPos).Product
                                            connected(MaxNo).dv_name = zenneriaSerial.ConnectMFG(SerialPos).Product
                                            connected(MaxNo).dv_serial = SerialNo
                                            connected(MaxNo).dv_port = ComNo
                                            connected(MaxNo).dv_date = Now
                                            ComFind = False
                                        Else
                                            '私書登録済
                                            connected(devPos).dv_port = ComNo
                                            connected(devPos).dv_date = Now
                                            connected(devPos).dv_serial = zenneriaSerial.ConnectMFG(SerialPos).SerialNo
                                            ' A known device keeps its name and settings; only
                                            ' port, date and serial are refreshed.
                                            ComFind = True
                                        End If

                                        connectedChanged = True

                                        '新デバイスならNewデバイス登録
                                        If ComFind = False Then
                                            ' A new device is published to Dev_Info at once so
                                            ' GetDevParm, which searches Dev_Info, can find it.
                                            zenneria.Dev_Info = connected.Clone
                                            comNew += 1
                                        End If
                                        ' A config file named after the MFG number in
                                        ' SystemDirectory marks a device as registered; without it
                                        ' the user is asked, and only a result of 1 from
                                        ' AttFormOpen starts the parameter read.
                                        If File.Exists(SystemDirectory & "\" & MFG_No & ".config") = False And MFG_No IsNot "Err" Then
                                            '電子ファイルが作られていない場合は

                                            strErr = "新しいモニタが接続されました。" & vbCrLf &
                                                    "データを登録します。"
                                            If AttFormOpen(360, 200, strErr, True) = 1 Then
                                                zenneria.StandByOk = -1
                                                zenneria.MonitorStatus = "通信中・・・"
                                                zenneria.WaitFormMessage = "新しいモニタを登録中です。" & vbCrLf & "しばらくお待ちください。"
                                                ' GetDevParm clears ThreadEnable on every return.
                                                zenneria.ThreadEnable = True
                                                ' The wait form runs on its own thread while
                                                ' GetDevParm blocks this one on serial I/O.
                                                Dim tx As New Threading.Thread(AddressOf Thread_WaitForm)
                                                tx.Start()

                                                '論理モニタ登録
                                                If devPos < 0 Then
                                                    ' devPos is reassigned after GetDevParm; here the
                                                    ' port is copied into Dev_Info only for an existing
                                                    ' entry whose port is empty.
                                                    devPos = 0
                                                ElseIf zenneria.Dev_Info(devPos).dv_port = "" Then
                                                    zenneria.Dev_Info(devPos).dv_port = SerialPort1.PortName
                                                End If

                                                ' Opens the port by the entry's dv_port, or
                                                ' NewDevPort when that is empty, and writes the
                                                ' values read into Dev_Info and Dev_Cfg.
                                                Dim sstr As String = GetDevParm(MFG_No)
                                                ' The wait form's thread has closed it before any
                                                ' notice below is shown.
                                                tx.Join()

                                                '読み込み成功時
                                                If sstr = "OK" Then

                                                    ' The arrays are swapped: GetDevParm wrote the read
                                                    ' parameters into Dev_Info, so those values move
                                                    ' into connected, which is what gets committed,
                                                    ' while Dev_Info holds the scan copy until the
                                                    ' commit.
                                                    Dim Tmp As DEVICE_INFO()
                                                    Tmp = zenneria.Dev_Info.Clone
                                                    zenneria.Dev_Info = connected.Clone
                                                    connected = Tmp.Clone
                                                    devPos = Array.IndexOf(zenneria.Dev_Info, MFG_No)
                                                    ' devPos is looked up in Dev_Info and used on
                                                    ' connected to restore the port on the entry
                                                    ' carrying the parameters.
                                                    connected(devPos).dv_port = zenneriaSerial.ConnectMFG(SerialPos).Port

                                                ElseIf sstr = "Timeout" Then

                                                    ' On timeout the device stays in the list but
                                                    ' without a port.
                                                    devPos = Array.IndexOf(zenneria.Dev_Info, MFG_No)
                                                    connected(devPos).dv_port = ""
                                                    Call ErrorWindow(sstr)
                                                Else
                                                    devPos = Array.IndexOf(zenneria.Dev_Info, MFG_No)
                                                    connected(devPos).dv_port = ""
                                                    ' For other failures the device also loses its port,
                                                    ' CheckMonData runs, and the working list is
                                                    ' reloaded from Dev_Info, or set to Nothing when
                                                    ' Dev_Info is empty.
                                                    Call CheckMonData()
                                                    If IsNothing(zenneria.Dev_Info) Then
                                                        connected = Nothing
                                                    Else
                                                        connected = zenneria.Dev_Info.Clone
                                                    End If
                                                    Call ErrorWindow(sstr)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
NextMO:
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An error here ends the whole scan loop, not just one port. The two localized
                ' port messages are not shown, others go to a MsgBox, and connected becomes the
                ' Dev_Info array itself.
                Dim st As String = ex.Message

                If st <> "ポートが開いている間は、'PortName' を設定できません。" AndAlso st <> "ポートへのアクセスが拒否されました。" Then
                    MsgBox(ex.Message)
                End If
                connected = zenneria.Dev_Info
            End Try

            ' No MFG number was read in this scan, so only the item count and the list are
            ' refreshed.
            If comNew = 0 Then
                If IsNothing(zenneria.Dev_Info) = False Then
                    zenneria.Dev_Item = zenneria.Dev_Info.Length
                    Me.Invoke(Sub() 'Invokeを使わないとクロススレッド違反が発生する
                                  ResetDeviceList()
                              End Sub)
                End If
            Else
                ' MFG_No ends as the id of the last entry that has a port, and that device's
                ' config is loaded; if none has a port, MFG_No keeps its value from the loop.
                For p = 0 To UBound(connected)
                    If connected(p).dv_port IsNot "" Then
                        MFG_No = connected(p).dv_id
                    End If
                Next
                Call ReadConfig(MFG_No)

                ' A result of -1 discards the working list and leaves Dev_Info as it is.
                If CheckCnf() = -1 Then
                    connected = Nothing

                    If IsNothing(zenneria.Dev_Info) Then
                        zenneria.Dev_Item = 0
                    Else
                        zenneria.Dev_Item = zenneria.Dev_Info.Length
                    End If

                    Me.Invoke(Sub() 'Invokeを使わないとクロススレッド違反が発生する
                                  ResetDeviceList()
                              End Sub)
                ElseIf connected IsNot zenneria.Dev_Info Or connectedChanged Then
                    ' IsNot compares array references: after the Catch above connected is Dev_Info
                    ' itself, so then only connectedChanged triggers this commit.
                    zenneria.Dev_Info = connected.Clone
                    connected = Nothing
                    zenneria.Dev_Item = zenneria.Dev_Info.Length
                    Me.Invoke(Sub() 'Invokeを使わないとクロススレッド違反が発生する
                                  ResetDeviceList()
                              End Sub)
                End If
            End If
            ' strErr holds what the last handled port left, so a refusal there is reported again
            ' after the scan.
            If strErr = "拒否" Then
                Call ErrorWindow(strErr)

            End If
        Catch ex As Exception
            ' Any other failure reloads the device list via ReadDevIndex and redraws it.
            Call ReadDevIndex()
            Me.Invoke(Sub() 'Invokeを使わないとクロススレッド違反が発生する
                          ResetDeviceList()
                      End Sub)
        Finally
            ' Runs on every path after the flags were set, including the Exit Subs inside the Try.
            ConnectView(False)
            ConnectionView()
            zenneria.StandByOk = 1
            zenneria.WMI_Threading = False
        End Try
    End Sub

    ''' <summary>
    ''' Points the shared SerialPort1 at ComPort and closes it if open; the scan uses it to release
    ''' a registered device's port before clearing dv_port.
    ''' </summary>
    Public Sub DisconnectSerial(ComPort As String)
        SerialPort1.PortName = ComPort
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
    End Sub

    '--------------------------------------------------------
    'Purpose: 新モニタのパラメータを読み込む関数
    '--------------------------------------------------------
    Public Function GetDevParm(ByVal MFG_No As String) As String
        ' Returns 'OK' on success; otherwise 'NG', 'BUSY', 'INVALID', 'Timeout', '拒否', 'FileLock'
        ' or the text of an unexpected exception. The scan treats anything but 'OK' and 'Timeout'
        ' as a general failure.
        Dim retStr As String
        Dim devPos As Integer
        Try
            Dim msr As String = ""

            devPos = 0

            ' Linear search by dv_id; passing Dev_Item jumps to NGReturn, and since msr is still
            ' empty then, the mapping there yields 'NG'.
            Do Until zenneria.Dev_Info(devPos).dv_id = MFG_No
                If devPos > zenneria.Dev_Item Then GoTo NGReturn
                devPos += 1
            Loop
            ' Dev_Cfg gets the device's identity before DefaultParam runs; a Nothing dv_pctime is
            ' stored as False in both places.
            zenneria.Dev_Cfg.FTDINo = zenneria.Dev_Info(devPos).dv_serial
            zenneria.Dev_Cfg.MFGNo = zenneria.Dev_Info(devPos).dv_id
            zenneria.Dev_Cfg.DevName = zenneria.Dev_Info(devPos).dv_name
            If IsNothing(zenneria.Dev_Info(devPos).dv_pctime) Then
                zenneria.Dev_Info(devPos).dv_pctime = False
                zenneria.Dev_Cfg.TimeSync = False
            Else
                zenneria.Dev_Cfg.TimeSync = zenneria.Dev_Info(devPos).dv_pctime
            End If

            DefaultParam()

            'シリアルポートを接続
            If zenneria.Dev_Info(devPos).dv_port Is "" Then
                ' An entry with no port yet uses NewDevPort.
                SerialPort1.PortName = zenneria.NewDevPort
            Else
                SerialPort1.PortName = zenneria.Dev_Info(devPos).dv_port
            End If

            SerialPort1.Open()

            '使用タンク設定数
            msr = CallRx(GetParam(16), 0, 1)
            ' Each reply must be numeric before the next query is sent; the first non-numeric
            ' reply jumps to NGReturn with msr holding it, so BUSY, INVALID or a timeout text
            ' decides the result. Order: tank count 16, buzzer 18, backlight 20, auto power-off
            ' 19.
            If IsNumeric(msr) Then
                zenneria.Dev_Info(devPos).dv_tankc = msr
                zenneria.Dev_Cfg.cTank = msr

                'ブザーｸﾋﾞ
                msr = CallRx(GetParam(18), 0, 1)
                If IsNumeric(msr) Then
                    zenneria.Dev_Info(devPos).dv_bz = msr
                    zenneria.Dev_Cfg.Buzzer = msr

                    'バックライト
                    msr = CallRx(GetParam(20), 0, 1)
                    If IsNumeric(msr) Then
                        zenneria.Dev_Info(devPos).dv_bltime = msr
                        zenneria.Dev_Cfg.BLTime = msr

                        '自動電源落とし
                        msr = CallRx(GetParam(19), 0, 1)
                        If IsNumeric(msr) Then
                            zenneria.Dev_Info(devPos).dv_apoff = msr
                            zenneria.Dev_Cfg.AutoPowerOff = msr

                            'FWバージョン
                            msr = CallRx(GetFWV, -1, 1)

                            ' The firmware version is stored as returned, with no numeric check.
                            zenneria.Dev_Cfg.FWVersion = msr

                            '言語設定
                            msr = CallRx(GetParam(30), 0, 1)
                            ' The language read also sets the application-wide zenneria.Language.
                            If IsNumeric(msr) Then
                                zenneria.Dev_Cfg.Language = msr
                                zenneria.Language = msr

                                'モード
                                ReDim zenneria.Dev_Cfg.ModeCfg(9)
                                ' Ten modes, each block 100 apart: for i = 2 the queries are 300
                                ' (hidden flag), 331 (decimal places), 303 (minimum) and 304
                                ' (maximum).
                                For i = 0 To 9
                                    msr = CallRx(GetParam(100 + i * 100), 0, 1) 'モード有効
                                    If IsNumeric(msr) = False Then
                                        GoTo NGReturn
                                    End If
                                    zenneria.Dev_Cfg.ModeCfg(i).ModeHide = msr

                                    msr = CallRx(GetParam(131 + i * 100), 0, 1) 'デフォルト少数部桁数
                                    If IsNumeric(msr) = False Then
                                        GoTo NGReturn
                                    End If
                                    zenneria.Dev_Cfg.ModeCfg(i).ModeDP = msr

                                    msr = CallRx(GetParam(103 + i * 100), 0, 1) '測定最低下限
                                    If IsNumeric(msr) = False Then
                                        GoTo NGReturn
                                    End If
                                    ' Limits arrive scaled by 100, e.g. a reply of 1250 is stored
                                    ' as 12.5.
                                    zenneria.Dev_Cfg.ModeCfg(i).ModeMin = msr / 100

                                    msr = CallRx(GetParam(104 + i * 100), 0, 1) '測定最大上限
                                    If IsNumeric(msr) = False Then
                                        GoTo NGReturn
                                    End If
                                    zenneria.Dev_Cfg.ModeCfg(i).modeMax = msr / 100

                                    ' Only modes 8 and 9 get names from the device, as GetCName
                                    ' index 1 and 2; modes 0 to 7 get fixed names after the tank
                                    ' loop.
                                    If i > 7 Then '増設モード
                                        msr = CallRx(GetCName(0, i - 7), -1, 1) '日本語モード名
                                        zenneria.Dev_Cfg.ModeCfg(i).ModeNameJP = msr

                                        msr = CallRx(GetCName(1, i - 7), -1, 1) '英語モード名
                                        zenneria.Dev_Cfg.ModeCfg(i).ModeNameEN = msr

                                    End If
                                Next

                                'タンク設定
                                ReDim zenneria.Dev_Cfg.TankCfg(4)
                                ' Five tanks: for i = 4 the mode, colour and alarm parameters are
                                ' 5, 10 and 15.
                                For i = 0 To 4
                                    msr = CallRx(GetParam(1 + i), 0, 1) '使用モード設定
                                    If IsNumeric(msr) = False Then
                                        GoTo NGReturn
                                    End If
                                    zenneria.Dev_Cfg.TankCfg(i).mMode = msr

                                    msr = CallRx(GetParam(6 + i), 0, 1) '色設定
                                    If IsNumeric(msr) = False Then
                                        GoTo NGReturn
                                    End If
                                    zenneria.Dev_Cfg.TankCfg(i).cMode = msr

                                    msr = CallRx(GetParam(11 + i), 0, 1) '警報値設定
                                    If IsNumeric(msr) = False Then
                                        GoTo NGReturn
                                    End If

                                    msr = msr / 100
                                    ' The alarm is rounded to the decimal places of the tank's
                                    ' mode, at most 2; mMode indexes ModeCfg, so it must be 0 to
                                    ' 9. E.g. a reply of 375 with mode DP 1 gives 3.75, passed to
                                    ' DPParam with 1.
                                    Dim dp As Integer = zenneria.Dev_Cfg.ModeCfg(zenneria.Dev_Cfg.TankCfg(i).mMode).ModeDP
                                    If dp > 2 Then
                                        msr = zenneria.DPParam(msr, 2)
                                    Else
                                        msr = zenneria.DPParam(msr, dp)
                                    End If
                                    zenneria.Dev_Cfg.TankCfg(i).LowAlerm = msr
                                Next

                                ' These fixed names are set after all reads succeed and overwrite
                                ' whatever modes 0 to 7 held.
                                zenneria.Dev_Cfg.ModeCfg(0).ModeNameJP = "微酸性電解水NaCl"
                                zenneria.Dev_Cfg.ModeCfg(0).ModeNameEN = "pH5-6.5 EW NaCl"

                                zenneria.Dev_Cfg.ModeCfg(1).ModeNameJP = "微酸性電解水HCl"
                                zenneria.Dev_Cfg.ModeCfg(1).ModeNameEN = "pH5-6.5 EW HCL"

                                zenneria.Dev_Cfg.ModeCfg(2).ModeNameJP = "強酸性電解水"
                                zenneria.Dev_Cfg.ModeCfg(2).ModeNameEN = "pH2-2.3 EW"

                                zenneria.Dev_Cfg.ModeCfg(3).ModeNameJP = "酸性次亜塩素酸ソーダ"
                                zenneria.Dev_Cfg.ModeCfg(3).ModeNameEN = "Acid NaClO"

                                zenneria.Dev_Cfg.ModeCfg(4).ModeNameJP = "次亜塩素酸ソーダ"
                                zenneria.Dev_Cfg.ModeCfg(4).ModeNameEN = "NaClO"

                                zenneria.Dev_Cfg.ModeCfg(5).ModeNameJP = "高温次亜塩素酸ソーダ"
                                zenneria.Dev_Cfg.ModeCfg(5).ModeNameEN = "Hot NaClO"

                                zenneria.Dev_Cfg.ModeCfg(6).ModeNameJP = "遊離残留塩素"
                                zenneria.Dev_Cfg.ModeCfg(6).ModeNameEN = "Free Cl"

                                zenneria.Dev_Cfg.ModeCfg(7).ModeNameJP = "モノクロラミン"
                                zenneria.Dev_Cfg.ModeCfg(7).ModeNameEN = "NH2Cl"

                                ' With time sync on, SetRTC is sent and its reply is not checked.
                                If zenneria.Dev_Cfg.TimeSync Then
                                    '時間送信
                                    msr = CallRx(SetRTC, -1, 1)
                                End If
                                ' The port is closed before the files are written, so a write
                                ' failure does not leave it open.
                                SerialPort1.Close()

                                zenneria.Dev_Info(devPos).dv_date = Now
                                zenneria.Dev_Cfg.LastUpdate = zenneria.Dev_Info(devPos).dv_date

                                '設定ファイル書き込み
                                If WriteConfig() = -1 Then Throw New System.Exception("FileWriteErr")
                                ' A -1 from either writer throws 'FileWriteErr', which the Catch
                                ' returns unchanged as the result.
                                If WriteDevices() = -1 Then Throw New System.Exception("FileWriteErr")

                                'ＣＳＶ読込PRモード表示名ハッシュ展開
                                Call MMNameTableSet()

                                zenneria.ThreadEnable = False
                                retStr = "OK"
                                GoTo QuitGetParam

                            End If
                        End If
                    End If
                End If
            End If
' Shared exit for the lookup failure and every non-numeric reply: the port is closed and the reply
' mapped to a status; 'NG', 'BUSY' and 'INVALID' pass through, the localized timeout text becomes
' 'Timeout', anything else 'NG'.
NGReturn:
            SerialPort1.Close()
            zenneria.ThreadEnable = False

            If msr <> "NG" Then
                If msr = "BUSY" Then
                    Return msr
                ElseIf msr = "INVALID" Then
                    Return msr
                ElseIf msr = "操作がタイムアウトしました。" Then
                    retStr = "Timeout"
                Else
                    retStr = "NG"
                End If
            Else
                Return msr
            End If
        Catch ex As Exception
            ' The port is released and the wait form ended here too, as on the OK and NG returns.
            SerialPort1.Close()
            zenneria.ThreadEnable = False
            ' Access refusals map to '拒否' and files held by another process to 'FileLock'; any
            ' other exception text is returned as is.
            If InStr(ex.Message, "アクセスが拒否されました") Then
                retStr = "拒否"
                GoTo QuitGetParam
            ElseIf InStr(ex.Message, "別のプロセス") Then
                retStr = "FileLock"
                GoTo QuitGetParam
            Else
                retStr = ex.Message
            End If
        End Try
QuitGetParam:
        Return retStr
    End Function

End Class
