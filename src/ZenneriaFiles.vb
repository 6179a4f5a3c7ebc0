' Keeps the application's settings and its per-device data as text files in a SYSTEM folder under
' the current directory, and builds the spreadsheet stylesheet used for XLSX export.
' InitializeApplication must run first. It sets SystemDirectory and the file names, creates or
' reads the settings file, and loads the device index into Dev_Info. The per-device .config and
' .memory files, named by the device's MFG number, are read into the shared globals Dev_Cfg,
' Dev_Info, DataTable0 and DataTable1, and written back in the same fixed line layouts. Most lines
' hold a label and a value in the second comma field, and most functions catch their own errors
' and return 0, -1 or a RESULT_ constant.
Imports System.Drawing.Printing

Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Spreadsheet
Module ZenneriaFiles

    ''' <summary>
    ''' Set by InitializeApplication; every path in this module is built by joining this folder, a
    ''' backslash and a file name, so nothing here works before that call.
    ''' </summary>
    Public SystemDirectory As String
    ''' <summary>
    ''' File names only, relative to SystemDirectory; assigned in InitializeApplication rather than
    ''' at declaration.
    ''' </summary>
    Public FilePRSystem As String
    Public FilePRDevices As String
    Public FileDevMemory As String
    Public FileDevConfig As String

#Region "Initialize System"
    ''' <summary>
    ''' Returns 0 on success and -1 on any exception. It returns RESULT_NOT_FILE, after clearing
    ''' Dev_Info, when the settings file reads correctly but the device index file is absent. A
    ''' freshly created settings file returns 0 without the device index ever being read.
    ''' </summary>
    Public Function InitializeApplication() As Integer

        Try
            SystemDirectory = Environment.CurrentDirectory & "\SYSTEM"
            FilePRSystem = "PR-v.system"
            FilePRDevices = "PR-v.devices"

            ' NewlyPRC is decided here from the folder and the settings file alone. A settings
            ' file that exists but is malformed is handled later by ReadSystem, not by this flag.
            NewlyPRC = False

            If System.IO.Directory.Exists(SystemDirectory) = False Then
                System.IO.Directory.CreateDirectory(SystemDirectory)
                NewlyPRC = True
            Else
                If System.IO.File.Exists(SystemDirectory & "\" & FilePRSystem) = False Then
                    NewlyPRC = True
                Else
                    NewlyPRC = False
                End If
            End If

            ' In the fresh path, CreateSystem writes defaults and fills AldatiaFSSystem directly.
            ' Any exception it throws lands in the Catch below and gives -1.
            If NewlyPRC = True Then
                Call CreateSystem()
            Else
                ' When ReadSystem fails, it has already rewritten the file with defaults, but this
                ' call still reports -1 for this run.
                Dim er As Integer = ReadSystem()
                If er = -1 Then Throw New Exception("読込みエラー")
                ' The device index is read only after the settings succeed. Its RESULT_NOT_FILE is
                ' passed on to the caller, and its -1 becomes this function's -1 through the
                ' thrown exception.
                er = ReadDevIndex()

                If er = -1 Then Throw New Exception("読込みエラー")
                If er = RESULT_NOT_FILE Then
                    Dev_Info = Nothing
                    Return RESULT_NOT_FILE
                End If
            End If
            Return 0
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds AldatiaFSSystem from the settings file, one Case per line index. The Case numbers
    ''' must match the line order that WriteSystem and CreateSystem write. Any parse error rewrites
    ''' the file with defaults and returns -1.
    ''' </summary>
    Public Function ReadSystem() As Integer

        Try
            Dim lines() As String
            lines = IO.File.ReadAllLines(SystemDirectory & "\" & FilePRSystem, DefEncode)

            ' Exactly 13 lines are required, because each line index maps to one setting. A short
            ' or long file is treated as foreign and replaced with defaults.
            If lines.Length <> 13 Then Throw New Exception("NotSystem")

            Dim ss() As String
            Dim tt() As String
            Dim sTmp As String = ""

            ' For each line, ss(1) is the text after the first comma, and the label in ss(0) is
            ' ignored.
            For lp As Integer = 0 To lines.Length - 1
                ss = Split(lines(lp), ",")

                With AldatiaFSSystem
                    Select Case lp
                        ' The stored CurrentDir is never used; the value always comes from the
                        ' running process.
                        Case 0 : .CurrentDir = Environment.CurrentDirectory
                        Case 1 : .SystemDir = ss(1)
                        Case 2
                            If ss(1) = "XLSX" Then
                                .ExportType = EXP_XLSX
                            Else
                                .ExportType = EXP_CSV
                            End If
                        Case 3 : .ExportDir = (ss(1))
                        Case 4 : .PrinterName = ss(1)
                        Case 5 : .PrintSize = ss(1)
                        Case 6 : .PrintLand = ss(1)
                        Case 7 : .FirstDate = ss(1)
                        Case 8 : .LastDate = ss(1)
                        ' LastLocation is stored in Point.ToString form, for example
                        ' "{X=10,Y=20}". Splitting on commas gives "{X=10" and "Y=20}". Splitting
                        ' each on "=" gives "10" and "20}", the final brace is cut, and the loop
                        ' builds sTmp = "10,20", which becomes Point(10, 20).
                        Case 9
                            For n As Integer = 1 To 2
                                tt = Split(ss(0 + n), "=")
                                If n = 2 Then
                                    sTmp &= tt(1).Substring(0, tt(1).Length - 1)
                                Else
                                    sTmp &= tt(1) & ","
                                End If
                            Next n
                            tt = Split(sTmp, ",")

                            .LastLocation = New Point(tt(0), tt(1))
                            sTmp = ""

                        ' Same parsing as the Case above, for the Size.ToString form "{Width=800,
                        ' Height=600}". This gives "800" and "600" and produces Size(800, 600).
                        ' sTmp still holds "" here because the Case above cleared it.
                        Case 10
                            For n As Integer = 1 To 2
                                tt = Split(ss(0 + n), "=")
                                If n = 2 Then
                                    sTmp &= tt(1).Substring(0, tt(1).Length - 1)
                                Else
                                    sTmp &= tt(1) & ","
                                End If
                            Next n
                            tt = Split(sTmp, ",")
                            .LastWindowSize = New Size(tt(0), tt(1))

                        Case 11 : .LastDisplay = ss(1)
                        Case 12
                            .LastWindowMode = ss(1)
                    End Select
                End With
            Next lp

            Return 0
        Catch ex As Exception
            ' A file that is unreadable or misshaped is overwritten at once with defaults, so the
            ' next start finds a valid file.
            Call CreateSystem()
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Loads the device index into Dev_Info and Dev_Item. It reads fixed blocks of 12 lines, in the
    ''' order WriteDevices writes them: index, ID, serial, name, product, port, tanks, date, buzzer,
    ''' time sync, backlight, auto power-off. It returns RESULT_NOT_FILE when the file is absent and
    ''' -1 on any error.
    ''' </summary>
    Public Function ReadDevIndex() As Integer
        Dim n As Integer
        Dim ss() As String

        Try
            If System.IO.File.Exists(SystemDirectory & "\" & FilePRDevices) = False Then
                Return RESULT_NOT_FILE
            End If

            Dim lines() As String

            lines = IO.File.ReadAllLines(SystemDirectory & "\" & FilePRDevices, DefEncode)

            ' The line count must be a whole number of 12-line blocks. Example: 36 lines gives
            ' Dev_Item = 3. An empty file passes this check and gives an empty Dev_Info.
            If lines.Length Mod 12 <> 0 Then Throw New Exception("モニタインデックスファイルではありません。")
            Dev_Item = lines.Length / 12

            n = 0

            ReDim Dev_Info(Dev_Item - 1)
            ' The loop variable is advanced by hand inside the body. Each record consumes 11 extra
            ' lines, and the For's own step adds the 12th, so lp always starts a pass on a
            ' record's first line.
            For lp As Integer = 0 To lines.Length - 1
                ss = Split(lines(lp), ",")
                ' The first line of a block, holding the record number, is read and then skipped;
                ' only the lines after it are stored.
                lp += 1
                ss = Split(lines(lp), ",")
                ' A record with an empty (quote-stripped) ID is dropped, and the array shrinks by
                ' one slot. Because n does not advance, later records move up. Example: 3 blocks
                ' with the second one empty end as Dev_Info(0) and Dev_Info(1), holding the first
                ' and third.
                If ss(1).Trim(Chr(34)) = "" Then
                    Dev_Item -= 1
                    ReDim Preserve Dev_Info(Dev_Item - 1)
                    ' Skips the remaining 10 lines of the dropped block; together with the For
                    ' step, this lands on the next block's first line.
                    lp += 10
                Else
                    Dev_Info(n).dv_id = ss(1).Trim(Chr(34))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_serial = ss(1).Trim(Chr(34))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_name = ss(1).Trim(Chr(34))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_product = ss(1).Trim(Chr(34))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_port = ss(1).Trim(Chr(34))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_tankc = ss(1)
                    lp += 1
                    ss = Split(lines(lp), ",")
                    ' The date is stored in quotes as "yyyy/MM/dd HH:mm:ss". A value that
                    ' DateTime.Parse rejects fails the whole index read with -1.
                    Dev_Info(n).dv_date = DateTime.Parse(ss(1).Trim(Chr(34)))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_bz = ss(1).Trim(Chr(34))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_pctime = ss(1)
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_bltime = ss(1).Trim(Chr(34))
                    lp += 1
                    ss = Split(lines(lp), ",")
                    Dev_Info(n).dv_apoff = ss(1).Trim(Chr(34))
                    n += 1
                End If
            Next lp
            Return 0
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Loads MFG_No's .config file into Dev_Cfg by fixed line positions. It also copies the main
    ''' fields into that device's Dev_Info entry, snapshots Dev_Cfg into Dev_Cfg_org, and sets the
    ''' global Language. It returns RESULT_NOT_FILE if the file is absent and -1 on any error.
    ''' </summary>
    Public Function ReadConfig(MFG_No As String) As Integer

        Dim cFile As String = MFG_No & ".config"

        If System.IO.File.Exists(SystemDirectory & "\" & cFile) = False Then
            Return RESULT_NOT_FILE
        End If

        Try
            Dim lines() As String

            lines = IO.File.ReadAllLines(SystemDirectory & "\" & cFile, DefEncode)

            ' Five tank slots and ten mode slots are allocated before filling, matching the loops
            ' below and the counts that CheckCnf and WriteConfig rely on.
            ReDim Dev_Cfg.TankCfg(4)
            ReDim Dev_Cfg.ModeCfg(9)

            With Dev_Cfg
                .FTDINo = RLTrim(lines(0))
                .MFGNo = RLTrim(lines(1))
                .DevName = RLTrim(lines(2))
                .FWVersion = RLTrim(lines(3))
                .Language = RLTrim(lines(4))
                Language = .Language

                For i As Integer = 0 To 4
                    .TankCfg(i).mMode = RLTrim(lines(5 + 3 * i))
                    .TankCfg(i).cMode = RLTrim(lines(6 + 3 * i))
                    .TankCfg(i).LowAlerm = RLTrim(lines(7 + 3 * i))
                Next i
                .cTank = RLTrim(lines(20))
                .TimeSync = RLTrim(lines(21))
                .Buzzer = RLTrim(lines(22))
                .AutoPowerOff = RLTrim(lines(23))
                .BLTime = RLTrim(lines(24))
                .LastUpdate = RLTrim(lines(25))

                For i As Integer = 0 To 9
                    .ModeCfg(i).ModeNameJP = RLTrim(lines(26 + i * 6))
                    .ModeCfg(i).ModeNameEN = RLTrim(lines(27 + i * 6))
                    .ModeCfg(i).ModeHide = RLTrim(lines(28 + i * 6))
                    .ModeCfg(i).ModeDP = RLTrim(lines(29 + i * 6))
                    .ModeCfg(i).ModeMin = RLTrim(lines(30 + i * 6))
                    .ModeCfg(i).modeMax = RLTrim(lines(31 + i * 6))
                Next i

                ' When IndexOf returns -1, the indexer below throws. The function then returns -1
                ' after Dev_Cfg has already been filled but before Dev_Cfg_org is taken.
                Dim idx As Integer = Array.IndexOf(Dev_Info, MFG_No)
                With Dev_Info(idx)
                    .dv_id = MFG_No
                    .dv_serial = Dev_Cfg.FTDINo
                    .dv_name = Dev_Cfg.DevName
                    .dv_product = "ZENNERIA PR Series"
                    .dv_tankc = Dev_Cfg.cTank
                    .dv_bz = Dev_Cfg.Buzzer
                    .dv_pctime = Dev_Cfg.TimeSync
                    .dv_bltime = Dev_Cfg.BLTime
                    .dv_apoff = Dev_Cfg.AutoPowerOff
                    .dv_date = Dev_Cfg.LastUpdate
                End With

                ' The snapshot is taken only after every field has loaded, so Dev_Cfg_org matches
                ' the file exactly.
                Dev_Cfg_org = DeepClone(Dev_Cfg)
                Call MMNameTableSet()
            End With
            Return 0
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Replaces DataTable0 and DataTable1 with the rows of MFG_No's .memory file, one
    ''' comma-separated line per row with eight fields. Any bad line returns -1 and leaves both
    ''' tables unchanged, because they are assigned only after every line parses.
    ''' </summary>
    Public Function ReadMemoryData(MFG_No As String) As Integer
        Dim f As String = MFG_No & ".memory"
        If System.IO.File.Exists(SystemDirectory & "\" & f) = False Then
            Return RESULT_NOT_FILE
        End If

        Try
            Dim sd As New DataTable
            Dim drw As DataRow
            Dim lines() As String
            lines = IO.File.ReadAllLines(SystemDirectory & "\" & f, DefEncode)

            ReDim LogData(lines.Length - 1)

            ' sd is new and has no columns, so this always takes the schema, without rows, from
            ' DataTableColumn.
            If sd.Columns.Count = 0 Then sd = DataTableColumn.Clone

            Dim ss() As String
            For lp As Integer = 0 To UBound(lines)
                ss = Split(lines(lp), ",")
                drw = sd.NewRow

                ' Field order: date, integer, mode index, three decimals, a decimal in column 6,
                ' and a date. WriteMemoryData writes the same order.
                drw(0) = CDate(ss(0))
                drw(1) = CInt(ss(1))
                ' The mode index picks its display name from DT_MMName. Japanese uses row index
                ' directly and other languages use index + 10, so mode 3 reads row 3 or row 13.
                If Language = LANG_JP Then
                    drw(2) = DT_MMName.Rows(CInt(ss(2)))("Name")
                Else
                    drw(2) = DT_MMName.Rows(CInt(ss(2)) + 10)("Name")
                End If

                With Dev_Cfg.ModeCfg(CInt(ss(2)))
                End With
                drw(3) = CDec(ss(3))
                drw(4) = CDec(ss(4))
                drw(5) = CDec(ss(5))
                drw(6) = CDec(ss(6))
                drw(7) = CDate(ss(7))

                sd.Rows.Add(drw)
            Next lp

            ' Each table receives its own copy of the rows, so editing one does not change the
            ' other.
            DataTable0 = sd.Copy
            DataTable1 = sd.Copy
            Return 0
        Catch ex As Exception
            Return -1
        End Try

    End Function


    ''' <summary>
    ''' Returns the second comma field with surrounding double quotes removed. For example,
    ''' `DeviceName      ,"ABC"` gives ABC. A line with no comma throws, and the caller's Catch
    ''' handles it.
    ''' </summary>
    Public Function RLTrim(TextLine As String) As String
        Dim ss() As String
        ss = Split(TextLine, ",")
        Return ss(1).Trim(Chr(34))
    End Function
#End Region

#Region "WriteFiles"

    ''' <summary>
    ''' Overwrites the settings file in the 13-line order that ReadSystem expects, returning 0 or
    ''' -1.
    ''' </summary>
    Public Function WriteSystem() As Integer
        Dim strFullName As String = SystemDirectory & "\" & FilePRSystem
        ' The writer is opened outside the Try, so a failure to open the file reaches the caller
        ' instead of returning -1.
        Dim sw As New System.IO.StreamWriter(strFullName, False, DefEncode)

        Try
            With AldatiaFSSystem
                sw.WriteLine("CurrentDir        ," & .CurrentDir)
                ' SystemDir is always written as "\SYSTEM" and LastDate as the current time, not
                ' the values held in AldatiaFSSystem.
                sw.WriteLine("SystemDir         ,\SYSTEM")
                If .ExportType = EXP_XLSX Then
                    sw.WriteLine("ExportType        ,XLSX")
                Else
                    sw.WriteLine("ExportType        ,CSV")
                End If
                sw.WriteLine("ExportDir         ," & .ExportDir)
                sw.WriteLine("PrinterName       ," & .PrinterName)
                sw.WriteLine("PrintSize         ," & .PrintSize)
                sw.WriteLine("PrintLandscape    ," & .PrintLand)
                sw.WriteLine("FirstDate         ," & .FirstDate)
                sw.WriteLine("LastDate          ," & Now())
                sw.WriteLine("LastLocation      ," & .LastLocation.ToString)
                sw.WriteLine("LastWindowSize    ," & .LastWindowSize.ToString)
                sw.WriteLine("LastDisplay       ," & .LastDisplay)
                ' The window mode comes from the WindowMode global, not from
                ' AldatiaFSSystem.LastWindowMode.
                sw.WriteLine("LastWindowMode    ," & WindowMode)
            End With

            Return 0
        Catch ex As Exception
            Return -1
        Finally
            sw.Close()
        End Try

    End Function

    ''' <summary>
    ''' Rewrites the device index from Dev_Info in the 12-line blocks that ReadDevIndex reads. It
    ''' runs only when the current device's .config file exists and Dev_Info is not Nothing.
    ''' Otherwise it only deletes the index file when Dev_Info is Nothing, and it returns 0.
    ''' </summary>
    Public Function WriteDevices() As Integer
        Dim strFullName As String = SystemDirectory & "\" & FilePRDevices

        Dim MFGFile As String = SystemDirectory & "\" & Dev_Cfg.MFGNo & ".config"

        ' Both outcomes of CheckMonData are handled the same way. The call matters for its side
        ' effect of possibly removing the current device from Dev_Info, which can leave Dev_Info
        ' Nothing and trigger the delete.
        If System.IO.File.Exists(MFGFile) = False Then   '.config結果なし -> 削除対象
            If CheckMonData() = -1 Then
                If IsNothing(Dev_Info) Then System.IO.File.Delete(strFullName)
                Return 0
            Else
                If IsNothing(Dev_Info) Then System.IO.File.Delete(strFullName)
                Return 0
            End If
        Else
            ' With a config present but no devices listed, the existing index file is left as it
            ' is.
            If IsNothing(Dev_Info) Then Return 0
        End If

        Dim sw As New System.IO.StreamWriter(strFullName, False, DefEncode)
        Try
            With Dev_Info
                For n As Integer = 0 To Dev_Info.Length - 1
                    With Dev_Info(n)

                        ' The record number written is the zero-based position, which ReadDevIndex
                        ' skips on reading.
                        sw.WriteLine("NumberOfDevices ," & n)
                        sw.WriteLine("DeviceID        ," & Chr(34) & .dv_id & Chr(34))
                        sw.WriteLine("SerialNo        ," & Chr(34) & .dv_serial & Chr(34))
                        sw.WriteLine("DeviceName      ," & Chr(34) & .dv_name & Chr(34))
                        sw.WriteLine("DeviceProduct   ," & Chr(34) & .dv_product & Chr(34))
                        ' The port is always written empty, so dv_port does not survive a
                        ' write-and-read cycle.
                        sw.WriteLine("DevicePortNo    ,")

                        sw.WriteLine("NumberOfTanks   ," & .dv_tankc)
                        ' Written with the same fixed format and quotes that ReadDevIndex strips
                        ' and parses.
                        sw.WriteLine("LastUpdate      ," & Chr(34) & .dv_date.ToString("yyyy/MM/dd HH:mm:ss") & Chr(34))
                        sw.WriteLine("BuzzerEnable    ," & .dv_bz)
                        sw.WriteLine("TimeSync        ," & .dv_pctime)
                        sw.WriteLine("BackLightTimer  ," & .dv_bltime)
                        sw.WriteLine("AutoPowerOff    ," & .dv_apoff)
                    End With
                Next n
            End With
            Return 0
        Catch ex As Exception
            Return -1
        Finally
            sw.Close()
        End Try

    End Function


    ''' <summary>
    ''' Removes the current device, Dev_Cfg.MFGNo, from Dev_Info when Dev_Cfg fails CheckCnf and its
    ''' .config file does not exist. It returns -1 when Dev_Info is Nothing or an error occurs, and
    ''' 0 otherwise. The Finally always resyncs Dev_Item with the array length, early returns
    ''' included.
    ''' </summary>
    Public Function CheckMonData() As Integer
        Dim filePath As String = SystemDirectory & "\" & Dev_Cfg.MFGNo & ".config"
        Dim retval As Integer = -1

        Try
            If IsNothing(Dev_Info) Then
                Return retval
            End If

            ' A device not in the list needs no removal and counts as success.
            Dim adr As Integer = Array.IndexOf(Dev_Info, Dev_Cfg.MFGNo)
            If adr < 0 Then
                Return 0
            End If

            ' A valid configuration keeps the entry. Only an invalid one is considered for
            ' removal, and it is cleared from Dev_Cfg first. filePath was built above, so clearing
            ' Dev_Cfg does not affect the existence check.
            If CheckCnf() = -1 Then
                Dev_Cfg = Nothing
                If IO.File.Exists(filePath) Then
                    retval = 0
                Else
                    ' Removing the only entry leaves Dev_Info as Nothing rather than an empty
                    ' array, and the Finally then sets Dev_Item to 0.
                    If Dev_Info.Length = 1 Then
                        Dev_Info = Nothing
                        retval = 0
                    Else
                        Dim MyInfo() As DEVICE_INFO

                        ' Copies every entry except adr into a temporary array one shorter.
                        ' Example: 4 entries with adr = 1. For n = 0 it copies 0; at n = 1, nn
                        ' jumps to 2 and copies 2; for n = 2 it copies 3.
                        ReDim MyInfo(Dev_Info.Length - 2)
                        Dim nn As Integer = 0

                        For n As Integer = 0 To MyInfo.Length - 1
                            If n = adr Then nn += 1
                            MyInfo(n).dv_id = Dev_Info(nn).dv_id
                            MyInfo(n).dv_serial = Dev_Info(nn).dv_serial
                            MyInfo(n).dv_name = Dev_Info(nn).dv_name
                            MyInfo(n).dv_product = Dev_Info(nn).dv_product
                            MyInfo(n).dv_port = Dev_Info(nn).dv_port
                            MyInfo(n).dv_tankc = Dev_Info(nn).dv_tankc
                            MyInfo(n).dv_date = Dev_Info(nn).dv_date
                            MyInfo(n).dv_bz = Dev_Info(nn).dv_bz
                            MyInfo(n).dv_pctime = Dev_Info(nn).dv_pctime
                            MyInfo(n).dv_bltime = Dev_Info(nn).dv_bltime
                            MyInfo(n).dv_apoff = Dev_Info(nn).dv_apoff

                            nn += 1
                        Next n

                        ' ReDim without Preserve clears Dev_Info, so the entries are copied back
                        ' field by field from MyInfo.
                        ReDim Dev_Info(Dev_Info.Length - 2)
                        For n As Integer = 0 To MyInfo.Length - 1
                            Dev_Info(n).dv_id = MyInfo(n).dv_id
                            Dev_Info(n).dv_serial = MyInfo(n).dv_serial
                            Dev_Info(n).dv_name = MyInfo(n).dv_name
                            Dev_Info(n).dv_product = MyInfo(n).dv_product
                            Dev_Info(n).dv_port = MyInfo(n).dv_port
                            Dev_Info(n).dv_tankc = MyInfo(n).dv_tankc
                            Dev_Info(n).dv_date = MyInfo(n).dv_date
                            Dev_Info(n).dv_bz = MyInfo(n).dv_bz
                            Dev_Info(n).dv_pctime = MyInfo(n).dv_pctime
                            Dev_Info(n).dv_bltime = MyInfo(n).dv_bltime
                            Dev_Info(n).dv_apoff = MyInfo(n).dv_apoff
                        Next n

                        retval = 0
                        MyInfo = Nothing
                    End If
                End If
                Return retval
            Else
                Return 0
            End If
        Catch ex As Exception
            retval = -1
            Return retval
        Finally
            ' Runs on every exit path, so Dev_Item always equals the current count after this
            ' call.
            If IsNothing(Dev_Info) Then
                Dev_Item = 0
            Else
                Dev_Item = Dev_Info.Length
            End If
        End Try


    End Function

    ''' <summary>
    ''' Writes Dev_Cfg to its .config file in the 86-line layout that ReadConfig reads by position.
    ''' An incomplete configuration, as judged by CheckCnf, is not written, and this is still
    ''' reported as 0.
    ''' </summary>
    Public Function WriteConfig() As Integer
        If CheckCnf() = -1 Then
            Return 0
        End If

        Dim strFullName As String = SystemDirectory & "\" & Dev_Cfg.MFGNo & ".config"

        Dim sw As New System.IO.StreamWriter(strFullName, False, DefEncode)

        Try
            With Dev_Cfg
                sw.WriteLine("SerialNo.       ," & Chr(34) & .FTDINo & Chr(34))
                sw.WriteLine("MFG No.         ," & Chr(34) & .MFGNo & Chr(34))
                sw.WriteLine("DeviceName      ," & Chr(34) & .DevName & Chr(34))
                sw.WriteLine("FirmwareVer.    ," & Chr(34) & .FWVersion & Chr(34))
                sw.WriteLine("Language        ," & .Language)
                ' The labels number the tanks 1 to 5 while the array is 0 to 4, but ReadConfig
                ' reads by position and ignores labels.
                For i As Integer = 1 To 5
                    sw.WriteLine(i & ".MesureMode    ," & .TankCfg(i - 1).mMode)
                    sw.WriteLine(i & ".Cal. Mode     ," & .TankCfg(i - 1).cMode)
                    sw.WriteLine(i & ".LowAlerm      ," & .TankCfg(i - 1).LowAlerm)
                Next i
                sw.WriteLine("NumberOfDisplay ," & .cTank)
                sw.WriteLine("PCTimeSync      ," & .TimeSync)
                sw.WriteLine("BuzzerEnable    ," & .Buzzer)
                sw.WriteLine("AutoPowerOff    ," & .AutoPowerOff)
                sw.WriteLine("BacklightTime   ," & .BLTime)
                sw.WriteLine("LastUpdate      ," & Chr(34) & .LastUpdate.ToString("yyyy/MM/dd HH:mm:ss") & Chr(34))

                For i As Integer = 0 To 9
                    sw.WriteLine(i & ".MesModeNameJP ," & Chr(34) & .ModeCfg(i).ModeNameJP & Chr(34))
                    sw.WriteLine(i & ".MesModeNameEN ," & Chr(34) & .ModeCfg(i).ModeNameEN & Chr(34))
                    sw.WriteLine(i & ".ModeHidden    ," & .ModeCfg(i).ModeHide)
                    sw.WriteLine(i & ".DecimalPoint  ," & .ModeCfg(i).ModeDP)
                    ' The limits are passed through DPParam with 2 before writing, instead of
                    ' being written raw.
                    sw.WriteLine(i & ".MesLowerLimit ," & DPParam(.ModeCfg(i).ModeMin, 2))
                    sw.WriteLine(i & ".MesUpperLimit ," & DPParam(.ModeCfg(i).modeMax, 2))
                Next i
            End With
            Return 0
        Catch ex As Exception
            Return -1
        Finally
            sw.Close()

        End Try

    End Function

    ''' <summary>
    ''' Returns 0 when every required field of Dev_Cfg is set, and also when Dev_Cfg is Nothing.
    ''' Otherwise it returns -1. Each failed check uses Exit Try to jump past retVal = 0, and any
    ''' exception, such as fewer than 5 tanks or 10 modes, also leaves -1.
    ''' </summary>
    Public Function CheckCnf() As Integer
        Dim retVal As Integer = -1

        If IsNothing(Dev_Cfg) Then Return 0
        Try
            With Dev_Cfg

                ' In VB, a Nothing string equals "", so these checks reject both missing and empty
                ' text.
                If .FTDINo = "" Then Exit Try
                If .MFGNo = "" Then Exit Try
                If .FWVersion = "" Then Exit Try
                If IsNothing(.Language) Then Exit Try

                If IsNothing(.TankCfg) Then Exit Try
                For n As Integer = 0 To 4
                    With .TankCfg(n)
                        If IsNothing(.mMode) Then Exit Try
                        If IsNothing(.cMode) Then Exit Try
                        If IsNothing(.LowAlerm) Then Exit Try
                    End With
                Next n

                If IsNothing(.cTank) Then Exit Try
                If IsNothing(.Buzzer) Then Exit Try
                If IsNothing(.BLTime) Then Exit Try
                If IsNothing(.AutoPowerOff) Then Exit Try

                If IsNothing(.ModeCfg) Then Exit Try
                For n As Integer = 0 To 9
                    With .ModeCfg(n)
                        If .ModeNameJP = "" Then Exit Try
                        If .ModeNameEN = "" Then Exit Try
                        If IsNothing(.ModeHide) Then Exit Try
                        If IsNothing(.ModeDP) Then Exit Try
                        If IsNothing(.ModeMin) Then Exit Try
                        If IsNothing(.modeMax) Then Exit Try
                    End With
                Next n

            End With

            retVal = 0
        Catch

        End Try

        Return retVal
    End Function


    ''' <summary>
    ''' Writes DataTable0 to the current device's .memory file, one line per row, in the field order
    ''' ReadMemoryData parses. It overwrites the file unless FileAppend is True. It returns
    ''' RESULT_NOTHING for an empty table, before any file is opened or truncated.
    ''' </summary>
    Public Function WriteMemoryData(Optional FileAppend As Boolean = False) As Integer

        If DataTable0.Rows.Count = 0 Then Return RESULT_NOTHING

        Dim f As String = SystemDirectory & "\" & Dev_Cfg.MFGNo & ".memory"
        ' Opened outside the Try, so a failure to open the file reaches the caller instead of
        ' returning -1.
        Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(f, FileAppend, DefEncode)

        Try

            Dim ws As String = ""

            Dim tM As Integer
            For lp As Integer = 0 To DataTable0.Rows.Count - 1
                ws = CDate(DataTable0.Rows(lp)(0)).ToString("yyyy/MM/dd H:mm:ss") & ", "
                ws &= CInt(DataTable0.Rows(lp)(1)) & ", "
                ' Turns the displayed mode name back into a number. It takes the first column of
                ' the first DT_MMName row whose Name matches. Single quotes are doubled so that a
                ' name containing one stays valid in the Select filter, and a name with no match
                ' throws, returning -1.
                tM = DT_MMName.Select("Name='" & DataTable0.Rows(lp)(2).ToString.Replace("'", "''") & "'")(0)(0)
                ' This undoes the +10 offset ReadMemoryData applies to non-Japanese names. For
                ' example, 13 is written as 3, so the file stores the same index in either
                ' language.
                If tM >= 10 Then
                    tM -= 10
                End If
                ws &= tM & ", "
                ' Commas are removed from the formatted numbers because a comma separates fields;
                ' "1,234.5" is written as 1234.5.
                ws &= DataTable0.Rows(lp)(3).ToString.Replace(",", "").Trim & ", "
                ws &= DataTable0.Rows(lp)(4).ToString.Replace(",", "").Trim & ", "
                ws &= DataTable0.Rows(lp)(5).ToString.Replace(",", "").Trim & ", "
                ws &= CInt(DataTable0.Rows(lp)(6)) & ", "
                ws &= CDate(DataTable0.Rows(lp)(7)).ToString("yyyy/MM/dd H:mm:ss")
                sw.WriteLine(ws)
            Next lp
            Return 0
        Catch ex As Exception
            Return -1
        Finally
            sw.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds the OpenXML stylesheet for XLSX export. It has 3 fonts, 4 fills, 3 borders, one cell
    ''' style format and 7 cell formats, which cells select by their position. On an exception it
    ''' shows the message and returns the stylesheet as far as it was built.
    ''' </summary>
    Public Function XMLStyleSheet() As Stylesheet
        Dim stylesheet1 As Stylesheet = New Stylesheet()

        Try
            Dim fonts1 As Fonts = New Fonts()

            Dim font0 As Font = New Font()
            Dim fontName0 As FontName = New FontName() With {
                .Val = StringValue.FromString("MS UI Gothic")
            }
            Dim fontSize0 As FontSize = New FontSize() With {
                .Val = DoubleValue.FromDouble(11)
            }

            font0.FontName = fontName0
            font0.FontSize = fontSize0

            ' Font 0 is the plain default, font 1 uses the color ffffff and font 2 uses ff0000.
            ' Cell formats refer to them by this append order.
            fonts1.Append(font0)

            Dim font1 As Font = New Font()
            Dim fontName1 As FontName = New FontName() With {
                .Val = StringValue.FromString("MS UI Gothic")
            }
            Dim fontSize1 As FontSize = New FontSize() With {
                .Val = DoubleValue.FromDouble(11)
            }

            font1.FontName = fontName1
            font1.FontSize = fontSize1
            font1.Color = New Color()
            font1.Color.Rgb = HexBinaryValue.FromString("ffffff")

            fonts1.Append(font1)
            ' <Font/>の追加--------------------------------'

            Dim font2 As Font = New Font()
            Dim fontName2 As FontName = New FontName() With {
                .Val = StringValue.FromString("MS UI Gothic")
            }
            Dim fontSize2 As FontSize = New FontSize() With {
                .Val = DoubleValue.FromDouble(11)
            }

            font2.FontName = fontName2
            font2.FontSize = fontSize2
            font2.Color = New Color()
            font2.Color.Rgb = HexBinaryValue.FromString("ff0000")


            fonts1.Append(font2)
            ''--------------------------------------------'

            fonts1.Count = CType(fonts1.ChildElements.Count, UInt32Value)

            Dim fills1 As Fills = New Fills()

            ' Fills 0 and 1, with patterns None and Gray125, are the two fixed entries spreadsheet
            ' readers expect at the start of the fill list. Custom fills start at 2.
            Dim fill0 As Fill = New Fill()
            Dim patternFill0 As PatternFill = New PatternFill() With {
                .PatternType = PatternValues.None
            }

            fill0.PatternFill = patternFill0
            fills1.Append(fill0)

            Dim fill1 As Fill = New Fill()
            Dim patternFill1 As PatternFill = New PatternFill() With {
                .PatternType = PatternValues.Gray125
            }

            fill1.PatternFill = patternFill1
            fills1.Append(fill1)

            ' Fill 2 is a solid 0072ca and fill 3 is a solid ffffcc; cell formats 2 and 3 use
            ' them.
            Dim fill2 As Fill = New Fill()
            Dim patternFill2 As PatternFill = New PatternFill() With {
                .PatternType = PatternValues.Solid
            }
            patternFill2.ForegroundColor = New ForegroundColor()
            patternFill2.ForegroundColor.Rgb = HexBinaryValue.FromString("0072ca")

            fill2.PatternFill = patternFill2
            fills1.Append(fill2)
            ' <Fill/>の追加--------------------------------'
            Dim fill3 As Fill = New Fill()
            Dim patternFill3 As PatternFill = New PatternFill() With {
                .PatternType = PatternValues.Solid
            }
            patternFill3.ForegroundColor = New ForegroundColor()
            patternFill3.ForegroundColor.Rgb = HexBinaryValue.FromString("ffffcc")

            fill3.PatternFill = patternFill3
            fills1.Append(fill3)
            '-----------------------------------------------'
            fills1.Count = CType(fills1.ChildElements.Count, UInt32Value)

            ' Border 0 and border 2 are both thin on all four sides, and border 1 is hairline.
            ' Every cell format except index 0 uses border 2.
            Dim borders1 As Borders = New Borders()

            Dim border0 As Border = New Border()
            Dim leftBorder0 As LeftBorder = New LeftBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim rightBorder0 As RightBorder = New RightBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim topBorder0 As TopBorder = New TopBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim bottomBorder0 As BottomBorder = New BottomBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim diagonalBorder0 As DiagonalBorder = New DiagonalBorder()

            border0.LeftBorder = leftBorder0
            border0.RightBorder = rightBorder0
            border0.TopBorder = topBorder0
            border0.BottomBorder = bottomBorder0
            border0.DiagonalBorder = diagonalBorder0

            borders1.Append(border0)


            Dim border1 As Border = New Border()
            Dim leftBorder1 As LeftBorder = New LeftBorder() With {
                .Style = BorderStyleValues.Hair
            }
            Dim rightBorder1 As RightBorder = New RightBorder() With {
                .Style = BorderStyleValues.Hair
            }
            Dim topBorder1 As TopBorder = New TopBorder() With {
                .Style = BorderStyleValues.Hair
            }
            Dim bottomBorder1 As BottomBorder = New BottomBorder() With {
                .Style = BorderStyleValues.Hair
            }
            Dim diagonalBorder1 As DiagonalBorder = New DiagonalBorder()

            border1.LeftBorder = leftBorder1
            border1.RightBorder = rightBorder1
            border1.TopBorder = topBorder1
            border1.BottomBorder = bottomBorder1
            border1.DiagonalBorder = diagonalBorder1
            ' <Border/>の追加------------------------------'
            borders1.Append(border1)
            '---------------------------------------------'
            Dim border2 As Border = New Border()
            Dim leftBorder2 As LeftBorder = New LeftBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim rightBorder2 As RightBorder = New RightBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim topBorder2 As TopBorder = New TopBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim bottomBorder2 As BottomBorder = New BottomBorder() With {
                .Style = BorderStyleValues.Thin
            }
            Dim diagonalBorder2 As DiagonalBorder = New DiagonalBorder()

            border2.LeftBorder = leftBorder2
            border2.RightBorder = rightBorder2
            border2.TopBorder = topBorder2
            border2.BottomBorder = bottomBorder2
            border2.DiagonalBorder = diagonalBorder2
            ' <Border/>の追加------------------------------'
            borders1.Append(border2)
            '---------------------------------------------'
            borders1.Count = CType(borders1.ChildElements.Count, UInt32Value)

            ' The single cell style format at index 0 is the one that every cell format names with
            ' FormatId = 0.
            Dim cellStyleFormats1 As CellStyleFormats = New CellStyleFormats()
            Dim cellFormat0 As CellFormat = New CellFormat() With {
                .FontId = 0,
                .FillId = 0,
                .BorderId = 0
            }

            cellStyleFormats1.Append(cellFormat0)
            cellStyleFormats1.Count = CType(cellStyleFormats1.ChildElements.Count, UInt32Value)

            Dim numberingFormats1 As NumberingFormats = New NumberingFormats()

            ' Every cell format refers to the one cell style format, index 0.
            Dim cellFormats1 As CellFormats = New CellFormats()

            ' <Index 0 /> 
            cellFormats1.Append(New CellFormat() With {
        .NumberFormatId = 0,
        .FontId = 0,
        .FillId = 0,
        .BorderId = 0,
        .FormatId = 0
    })
            ' <Index 1 />
            cellFormats1.Append(New CellFormat() With {
        .NumberFormatId = 0,
        .FontId = 0,
        .FillId = 0,
        .BorderId = 2,
        .FormatId = 0
    })
            ' <Index 2 />
            cellFormats1.Append(New CellFormat() With {
        .NumberFormatId = 0,
        .FontId = 1,
        .FillId = 2,
        .BorderId = 2,
        .FormatId = 0,
        .Alignment = New Alignment() With {
        .Horizontal = HorizontalAlignmentValues.Center
}
    })
            ' <Index 3 />　2021 11/29追加-------------------------------'
            cellFormats1.Append(New CellFormat() With {
        .NumberFormatId = 0,
        .FontId = 2,
        .FillId = 3,
        .BorderId = 2,
        .FormatId = 0
    })
            '----------------------------------------------------------'
            ' <Index 4 />
            cellFormats1.Append(New CellFormat() With {
        .NumberFormatId = 0,
        .FontId = 0,
        .FillId = 0,
        .BorderId = 2,
        .FormatId = 0,
        .Alignment = New Alignment() With {
        .Horizontal = HorizontalAlignmentValues.Center
}
    })
            ' <Index 5 />
            cellFormats1.Append(New CellFormat() With {
        .NumberFormatId = 0,
        .FontId = 0,
        .FillId = 0,
        .BorderId = 2,
        .FormatId = 0,
        .Alignment = New Alignment() With {
        .Horizontal = HorizontalAlignmentValues.Right
}
    })
            ' <Index 6 />
            cellFormats1.Append(New CellFormat() With {
        .NumberFormatId = 0,
        .FontId = 0,
        .FillId = 0,
        .BorderId = 2,
        .FormatId = 0,
        .Alignment = New Alignment() With {
        .Horizontal = HorizontalAlignmentValues.Left}
        })

            '------------------------------------------'

            numberingFormats1.Count = CType(numberingFormats1.ChildElements.Count, UInt32Value)
            cellFormats1.Count = CType(cellFormats1.ChildElements.Count, UInt32Value)
            ' The parts are appended in the order the stylesheet schema requires: fonts, fills,
            ' borders, cell style formats, cell formats, then the cell styles and the rest below.
            stylesheet1.Append(fonts1)
            stylesheet1.Append(fills1)
            stylesheet1.Append(borders1)
            stylesheet1.Append(cellStyleFormats1)
            stylesheet1.Append(cellFormats1)

            Dim cellStyles1 As CellStyles = New CellStyles()
            Dim cellStyle1 As CellStyle = New CellStyle() With {
                .Name = StringValue.FromString("Normal"),
                .FormatId = 0,
                .BuiltinId = 0
            }

            cellStyles1.Append(cellStyle1)
            cellStyles1.Count = CType(cellStyles1.ChildElements.Count, UInt32Value)

            Dim differentialFormats1 As DifferentialFormats = New DifferentialFormats() With {
                .Count = 0
            }

            ' No table styles are defined, so Count is 0 and only the default style names are set.
            Dim tableStyles1 As TableStyles = New TableStyles() With {
                .Count = 0,
                .DefaultTableStyle = StringValue.FromString("TableStyleMedium9"),
                .DefaultPivotStyle = StringValue.FromString("PivotStyleLight16")
            }

            stylesheet1.Append(cellStyles1)
            stylesheet1.Append(differentialFormats1)
            stylesheet1.Append(tableStyles1)
        Catch ex As Exception
            ' The error is shown to the user rather than rethrown, so the caller always gets a
            ' Stylesheet object.
            MsgBox(ex.Message)
        End Try

        Return stylesheet1
    End Function
#End Region

#Region "Update File System"

    ''' <summary>
    ''' Sets AldatiaFSSystem to defaults and writes them as a new settings file in the 13-line order
    ''' ReadSystem expects. It has no Try, so I/O errors reach the caller. Both
    ''' InitializeApplication and ReadSystem's failure path depend on it.
    ''' </summary>
    Public Sub CreateSystem()
        Dim pd As New PrintDocument

        With AldatiaFSSystem
            .CurrentDir = Environment.CurrentDirectory
            .SystemDir = "\SYSTEM"
            .ExportType = EXP_XLSX
            .ExportDir = .CurrentDir
            .PrinterName = pd.PrinterSettings.PrinterName
            .PrintSize = "A4"
            .PrintLand = pd.PrinterSettings.DefaultPageSettings.Landscape
            .FirstDate = Now()
            .LastDate = Now()
            ' Places a 1280-by-768 area centered on the primary screen's working area. For a
            ' 1920-by-1040 working area, this is 1920/2 - 640 = 320 and 1040/2 - 384 = 136.
            .LastLocation = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - 640,
                Screen.PrimaryScreen.WorkingArea.Height / 2 - 384)
            .LastWindowSize = New Size(WIDTH_DEFAULT, HEIGHT_DEFAULT)
            .LastDisplay = "\\.\DISPLAY1"
            .LastWindowMode = WINDOW_NORMAL
        End With
        Dim fn As String = SystemDirectory & "\" & FilePRSystem
        ' The old file is deleted first because FileMode.CreateNew below throws if the file
        ' already exists.
        If System.IO.File.Exists(fn) Then System.IO.File.Delete(fn)

        ' This writer takes StreamWriter's default UTF-8 encoding instead of DefEncode, which the
        ' other writers use and ReadSystem reads with.
        Dim sw As New System.IO.StreamWriter(New System.IO.FileStream(fn, System.IO.FileMode.CreateNew))
        With AldatiaFSSystem
            sw.WriteLine("CurrentDir        ," & .CurrentDir)
            sw.WriteLine("SystemDir         ," & .SystemDir)
            sw.WriteLine("ExportType        ," & "XLSX")
            sw.WriteLine("ExportDir         ," & .ExportDir)
            sw.WriteLine("PrinterName       ," & .PrinterName)
            sw.WriteLine("PrintSize         ," & .PrintSize)
            sw.WriteLine("PrintLandscape    ," & .PrintLand)
            sw.WriteLine("FirstDate         ," & .FirstDate)
            sw.WriteLine("LastDate          ," & .LastDate)
            sw.WriteLine("LastLocation      ," & .LastLocation.ToString)
            sw.WriteLine("LastWindowSize    ," & .LastWindowSize.ToString)
            sw.WriteLine("LastDisplay       ," & .LastDisplay)
            sw.WriteLine("LastWindowMode    ," & .LastWindowMode)
        End With
        sw.Close()

    End Sub
#End Region

End Module
