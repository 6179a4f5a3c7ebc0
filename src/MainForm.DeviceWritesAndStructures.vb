' Drives a serial-connected monitor and animates its connection indicator. Each command function
' writes one text command on SerialPort1, blocks until a reply line arrives, strips CR and LF, and
' maps an exact "OK" to 0; SetRTC instead returns the reply text. ConnectView(True) starts a
' one-second threading timer whose callback, ConnFlashMethod, fades the Pb_Com image out and back
' in through Pb_Device_Flash while toggling the status label. ConnectView(False) clears the shared
' FLTmFlag, so the next tick to finish restores the static view and disposes the timer. The
' receive button fetches memory data on a worker task, writes it through ZenneriaFiles, refreshes
' the grids and maps failure replies to error windows.
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------

    Public Sub ConnectViewInit()

        ' ConnectedEnable alone decides the label: "接続" when set, otherwise an empty label that is
        ' still made visible.
        If ConnectedEnable Then
            Lb_DevStatus.Text = "接続"
        Else
            Lb_DevStatus.Text = ""
        End If

        Lb_DevStatus.Visible = True
        ' An alpha of 1 draws the indicator fully opaque, which is the resting state the flash
        ' animation returns to.
        Pb_Device_Flash(1)

    End Sub

    ''' <summary>
    ''' Draws PRC_conn at its own size from the top-left corner into a new bitmap the size of
    ''' Pb_Com. The colour matrix keeps red, green and blue unchanged and scales only alpha by
    ''' AlphCh, so 1 gives the plain image and 0 a fully transparent one.
    ''' </summary>
    Public Sub Pb_Device_Flash(AlphCh As Single)

        Dim bmp As New Bitmap(Pb_Com.Width, Pb_Com.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim img As Image = My.Resources.PRC_conn       'カラー復元

        'ColorMatrixオブジェクトの作成(単位行列)
        Dim cm As New Imaging.ColorMatrix
        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        ' Matrix33 multiplies each pixel's alpha. For example, AlphCh 0.4 turns an opaque pixel's
        ' alpha of 255 into about 102.
        cm.Matrix33 = AlphCh 'α成分の値
        ' Matrix44 is the homogeneous term of the 5x5 matrix and is kept at 1 so the other entries
        ' act as plain scale factors.
        cm.Matrix44 = 1 '補正

        'ImageAttributesオブジェクトの作成
        Dim ia As New Imaging.ImageAttributes
        'ColorMatrixを設定する
        ia.SetColorMatrix(cm)

        '描画時にImageAttributesを使用する
        g.DrawImage(img, New Rectangle(0, 0,
                                        img.Width, img.Height),
                                        0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        ' The source image, attributes and graphics are released here, but bmp is not, because it
        ' becomes Pb_Com's image below.
        img.Dispose()
        ia.Dispose()
        g.Dispose()
        ' Each call replaces the image with a newly drawn bitmap and disposes the old one. The
        ' flash ticks call this from timer threads, so the image is set on the UI thread.
        Me.Invoke(Sub()
                      Dim OldImage As Image = Pb_Com.Image
                      Pb_Com.Image = bmp
                      If OldImage IsNot Nothing Then OldImage.Dispose()
                  End Sub)

    End Sub

    ''' <summary>
    ''' Both numbers are lowered by one before sending, so cp1 = 3 and cp2 = 5 go out as "CLBUC 2
    ''' 4". The function returns 0 only for an exact "OK" reply; any other reply, a timeout or a
    ''' port error gives -1.
    ''' </summary>
    Public Function SendCopy(cp1 As Integer, cp2 As Integer) As Integer
        Dim rtn As Integer = -1

        Try
            Dim rec As String = Nothing
            Threading.Thread.Sleep(500)
            With Me.SerialPort1
                .WriteLine("CLBUC " & cp1 - 1 & " " & cp2 - 1 & vbCrLf)
                'レスポンス読込み
                Do Until rec IsNot Nothing
                    ' ReadLine blocks until a full line arrives or ReadTimeout (3 s after
                    ' DefaultParam) expires. On expiry it throws, which the Catch turns into -1.
                    rec = .ReadLine
                Loop
                ' ReadLine strips only the port's NewLine sequence, so a reply ending in CRLF
                ' would otherwise keep a trailing CR and fail to match "OK".
                rec = rec.Replace(vbCr, "").Replace(vbLf, "")
                If rec = "OK" Then
                    rtn = 0
                End If
            End With
            Return rtn


        Catch ex As Exception
            Return -1


        End Try

    End Function

    ''' <summary>
    ''' Val is inserted as given, so the device receives "SETP &lt;PNo&gt; &lt;Val&gt;" and must
    ''' accept that text. The reply handling matches SendCopy.
    ''' </summary>
    Public Function SetParam(PNo As Integer, Val As String) As Integer
        Dim rtn As Integer = -1

        Try
            Dim rec As String = Nothing
            Threading.Thread.Sleep(500)
            With Me.SerialPort1
                .WriteLine("SETP " & PNo & " " & Val & vbCrLf)
                'レスポンス読込み
                Do Until rec IsNot Nothing
                    rec = .ReadLine
                Loop
                rec = rec.Replace(vbCr, "").Replace(vbLf, "")
                If rec = "OK" Then
                    rtn = 0
                End If
            End With
            Return rtn


        Catch ex As Exception
            Return -1


        End Try

    End Function


    ''' <summary>
    ''' This is parameter 22 with the tank number as its value. Unlike SendCopy and SetParam, it
    ''' writes at once with no 500 ms pause first.
    ''' </summary>
    Public Function CmdMemClear(TankNo As Integer) As Integer
        Dim rtn As Integer = -1

        Try
            Dim rec As String = Nothing
            With Me.SerialPort1
                .WriteLine("SETP 22 " & TankNo & vbCrLf)
                'レスポンス読込み
                Do Until rec IsNot Nothing
                    rec = .ReadLine()
                Loop
                rec = rec.Replace(vbCr, "").Replace(vbLf, "")
                If rec = "OK" Then
                    rtn = 0
                End If
            End With
            Return rtn


        Catch ex As Exception
            Return -1


        End Try

    End Function


    ''' <summary>
    ''' This is parameter 23 with the tank number, using the same reply rule and the same absence of
    ''' a pause as CmdMemClear.
    ''' </summary>
    Public Function CmdCalInit(TankNo As Integer) As Integer
        Dim rtn As Integer = -1

        Try
            Dim rec As String = Nothing
            With Me.SerialPort1
                .WriteLine("SETP 23 " & TankNo & vbCrLf)
                'レスポンス読込み
                Do Until rec IsNot Nothing
                    rec = .ReadLine()
                Loop
                rec = rec.Replace(vbCr, "").Replace(vbLf, "")
                If rec = "OK" Then
                    rtn = 0
                End If
            End With
            Return rtn


        Catch ex As Exception
            Return -1


        End Try

    End Function


    ''' <summary>
    ''' Returns text rather than a status code: "OK" or the device's other reply when a line
    ''' arrives, or the exception message when writing or reading fails.
    ''' </summary>
    Public Function SetRTC() As String
        SetRTC = ""

        Try
            Dim rec As String = Nothing
            Dim Resp As String
            Dim TimeParam As String
            'Khi năm ở dạng 2 chữ số: YY	Khi năm ở dạng 4 chữ số: YYYY
            ' 12 digits with a two-digit year, in local PC time.
            TimeParam = Now.ToString("yyMMddHHmmss")
            With Me.SerialPort1
                .WriteLine("SRTC " & TimeParam & vbCrLf)
                'レスポンス読込み
                Do Until rec IsNot Nothing
                    rec = .ReadLine
                Loop
                Resp = rec.Replace(vbCr, "").Replace(vbLf, "")
                ' Both branches store the same cleaned reply, so callers must compare the result
                ' with "OK" themselves.
                If Resp = "OK" Then
                    SetRTC = Resp
                Else
                    SetRTC = Resp
                End If
            End With


        Catch ex As Exception
            Return ex.Message


        End Try

    End Function

    ''' <summary>
    ''' Only configures SerialPort1: 38400 baud, 8 data bits, no parity, one stop bit and no flow
    ''' control. Opening the port is left to other code.
    ''' </summary>
    Public Sub DefaultParam()

        Try
            With Me.SerialPort1
                .BaudRate = 38400 : .DataBits = 8
                .Parity = IO.Ports.Parity.None : .StopBits = IO.Ports.StopBits.One : .Handshake = IO.Ports.Handshake.None
                ' These limits bound every blocking WriteLine and ReadLine in the command
                ' functions; when one is exceeded, the call throws and the function returns -1 or
                ' the exception text.
                .ReadTimeout = 3000 : .WriteTimeout = 3000   '共通読み書きタイムアウト3秒セット
                ' Shift-JIS is the encoding used to turn command strings into bytes and received
                ' bytes back into reply strings.
                .Encoding = System.Text.Encoding.GetEncoding("shift_jis")

            End With

        Catch ex As Exception
            ' If a setter throws, the settings applied before it stay in place and only a message
            ' box reports the failure.
            MsgBox("DefaultParam Err" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Monitor Switch ON後ポーリング結果を1秒毎にチップ表示
    ''' </summary>
    ''' <param name="FlashEnable">TRUE..Flash開始、False..Flash停止</param>
    ''' <remarks>SVN CHK2024/09/03 </remarks>
    Function ConnectView(FlashEnable As Boolean)

        ' True starts the flash timer unless one is already flagged as running. False stops the
        ' flashing. The function returns False in every case.
        Select Case FlashEnable

            Case True
                ' The flag stops a second timer from starting while one is already flashing. A timer
                ' stopped by the flag but still in its last tick is disposed here, so it can't run on.
                If FLTmFlag = False Then
                    If FlTimer IsNot Nothing Then FlTimer.Dispose()
                    ' With a due time of 0, the first tick runs at once on a thread-pool thread
                    ' and later ticks follow every 1000 ms. Each tick sleeps ten times for 100 ms,
                    ' so one tick lasts about a whole period.
                    FlTimer = New System.Threading.Timer(AddressOf ConnFlashMethod, Nothing, 0, 1000)
                    FLTmFlag = True
                End If


            Case False
                ' Stopping only redraws the opaque image and clears the flag. The timer keeps
                ' firing until a tick reaches its final check and sees the flag cleared.
                Thread.Sleep(500)
                Pb_Device_Flash(1)
                FLTmFlag = False

        End Select

        Return False

    End Function

    ''' <summary>
    ''' This is the timer callback, so it runs off the UI thread, and every label change goes
    ''' through Invoke.
    ''' </summary>
    Public Sub ConnFlashMethod(sender As System.Object)

        Me.Invoke(Sub()
                      Lb_DevStatus.Text = MonitorStatus
                  End Sub)

        ' TmCount takes the values 1, 21, …, 181, ten steps in all. The first five set alpha to
        ' 0.99, 0.79, 0.59, 0.39 and 0.19 with the label shown. The last five set it to 0.01,
        ' 0.21, 0.41, 0.61 and 0.81 with the label hidden.
        For TmCount = 1 To 200 Step 20

            If TmCount <= 100 Then
                Pb_Device_Flash(1 - (TmCount / 100))
                Me.Invoke(Sub()
                              Lb_DevStatus.Visible = True
                          End Sub)
            Else
                Pb_Device_Flash(1 - (200 - TmCount) / 100)
                Me.Invoke(Sub()
                              Lb_DevStatus.Visible = False
                          End Sub)
            End If

            Thread.Sleep(100)

        Next

        ' The flag is checked only after a full fade cycle, so stopping takes effect at the end of
        ' a tick. The timer is then disposed from inside its own callback.
        If FLTmFlag = False Then
            Me.Invoke(Sub()
                          ConnectViewInit()
                      End Sub)
            FlTimer.Dispose()
        End If

    End Sub

    Private Sub dummy()

    End Sub

    ''' <summary>
    ''' Ignored while ManagedPanel2 is the selected panel. GetMemoryData runs under Task.Run, so the
    ''' UI thread stays free while the wait form shows, and code after Await resumes on the UI
    ''' thread.
    ''' </summary>
    Private Async Sub Pb_rx_btn_MouseDown(sender As Object, e As MouseEventArgs) Handles Pb_rx_btn.MouseDown

        If PanelManager1.SelectedPanel.Name = "ManagedPanel2" Then
            Exit Sub
        End If

        Pb_rx_btn.Image = My.Resources.btn_rx_push
        ' Only when exactly one monitor is connected does its MFG become OpenDevMFG; otherwise the
        ' earlier value is kept.
        If IsNothing(zenneriaSerial.ConnectMFG) = False AndAlso zenneriaSerial.ConnectMFG.Length = 1 Then
            zenneria.OpenDevMFG = zenneriaSerial.ConnectMFG(0).PR_MFG
        End If
        zenneria.MonitorStatus = "データメモリ受信中・・・"
        ' The handler already runs on the UI thread, so this Invoke runs ConnectView
        ' synchronously.
        Me.Invoke(Sub() ConnectView(True))
        zenneria.ThreadEnable = True
        WaitFormOpen("データメモリを取得中です。" & vbCrLf & "しばらくお待ちください。")

        Dim WriteRtn As Integer = -1
        Dim Success As Boolean = False
        ' "OK" means data arrived. "モニタ選択" and "未接続" map to fixed error keys below, and any other
        ' reply is passed to ErrorWindow as it stands.
        Dim Resp As String = Await Task.Run(Function() GetMemoryData(False))
        Dim DevIndex As Integer

        If Resp = "OK" Then
            ' A result of 0 means the data was written. RESULT_NOTHING together with an "OK" reply
            ' leads to the "NotMemory" error.
            WriteRtn = ZenneriaFiles.WriteMemoryData(False)
            If WriteRtn = 0 Then
                AddDG()
                zenneria.DGVMode = 1
                Pm1_VisibleChange()
                zenneria.DGV_Alert = True
                zenneria.DGV_Error = True
                DGV2_Tgl_Change()
                RefreshFilter("RA")
                DGSizeSet()
                ' DEVICE_INFO.Equals matches an element whose dv_id equals the string it is given,
                ' which is what lets this lookup find the open device by its ID.
                DevIndex = Array.IndexOf(zenneria.Dev_Info, zenneria.OpenDevMFG)
                Pm1_tb_DvName.Text = zenneria.Dev_Info(DevIndex).dv_name
                Success = True
            End If
        End If

        ' Runs on success and failure alike, so the wait form closes, the buttons return and the
        ' flashing stops before any error window appears.
        WaitFormClose()
        BtnVChange(True)
        ConnectView(False)

        If Not Success Then
            If Resp = "モニタ選択" Then
                ErrorWindow("NotSelect")
            ElseIf Resp = "未接続" Then
                ErrorWindow("NotConnMon")
            ElseIf Resp = "OK" And WriteRtn = RESULT_NOTHING Then
                ErrorWindow("NotMemory")
            Else
                ' For any unlisted failure, the open device's stored port is cleared before the
                ' error is shown and ChangeBusy is called.
                DevIndex = Array.IndexOf(zenneria.Dev_Info, zenneria.OpenDevMFG)
                zenneria.Dev_Info(DevIndex).dv_port = ""
                ErrorWindow(Resp)
                ChangeBusy()
            End If
        End If

        Pm1_tb_DvName.Focus()

    End Sub

    Public Delegate Sub GetParam_EndEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub ReListEventHandler(sender As Object, e As EventArgs)

End Class

    '------------------------------------------------------------------------------------------------------------------------------------------------
    '****************************  Global Module定義  **************************************************************************************************
    '------------------------------------------------------------------------------------------------------------------------------------------------
    Structure AUTO_FONTSIZE
        Public SmallSize As Integer
        Public MiddleSize As Integer
        Public BigSize As Integer

        ''' <summary>フォント用定義セット処理</summary>
        ''' <param name="Small"></param>
        ''' <param name="Middle"></param>
        ''' <param name="Big"></param>
        ''' <remarks> </remarks>
        Public Sub SetSize(Small As Integer, Middle As Integer, Big As Integer)
            Me.SmallSize = Small
            Me.MiddleSize = Middle
            Me.BigSize = Big
        End Sub

        ''' <summary>幅に応じたフォントサイズを返す関数</summary>
        ''' <param name="width">要求幅</param>
        ''' <remarks>MainForm_Resize関数から呼び出される</remarks>
        Public Function FontSizeEx(ByVal width As Long) As Integer

            ' Widths below 960 give SmallSize, widths above 1600 give BigSize, and 960 to 1600
            ' inclusive give MiddleSize; for example, 1600 returns MiddleSize.
            If width < 960 Then
                Return SmallSize
            ElseIf width > 1600 Then
                Return BigSize
            Else
                Return MiddleSize
            End If

        End Function

    End Structure

    ''' <summary>Dev タンク設定定義セット</summary>
    ''' <remarks>設定、較正、下限値の現在設定値が格納</remarks>
    Structure TANK_SETTING
        Public dev_id As Object
        Public tnk_no As Integer
        Public tnk_mode As String
        Public tnk_cal As String
        Public tnk_LA As String

        ''' <summary>タンク設定定義セット</summary>
        ''' <remarks>DM取り込み時ファイルfileopen後呼び出し!!</remarks>
        Public Sub SetTankParam(DevNo As String, TankNo As Integer, TankMode As String, CalMode As String, LowerAlarm As String)
            ' dev_id is declared As Object, so it holds the String given here.
            Me.dev_id = DevNo
            Me.tnk_no = TankNo
            Me.tnk_mode = TankMode
            Me.tnk_cal = CalMode
            Me.tnk_LA = LowerAlarm
        End Sub

    End Structure

    ''' <summary>Dev 情報定義セット</summary>
    ''' <remarks>デバイス情報が格納</remarks>
    <Serializable()>
    Structure DEVICE_INFO
        Public dv_id As String 'ID
        Public dv_serial As String 'シリアルNo.
        Public dv_name As String 'デバイス名
        Public dv_product As String 'Productコード
        Public dv_port As String 'COM-Port
        Public dv_tankc As Integer 'タンク本数
        Public dv_date As Date 'Last更新日
        Public dv_bz As Integer 'ブザー音量(0,1,2)
        Public dv_pctime As Boolean 'PC時刻同期モード(ON/OFF)
        Public dv_bltime As Integer 'バックライト消灯時間設定
        Public dv_apoff As Integer '自動ポーワーOFF時間


        ''' <summary>デバイス定義セット処理</summary>
        Public Sub SetDevInfo(DeviceID As String, SerialNo As String, DeviceName As String, ProductName As String, PortNo As String,
                              TankCount As Integer, LastModifiedDate As Date, Buzzer As Integer, TimeSync As Boolean, BackLightTime As Integer, AutoPowerOff As Integer)
            Me.dv_id = DeviceID
            Me.dv_serial = SerialNo
            Me.dv_name = DeviceName
            Me.dv_product = ProductName
            Me.dv_port = PortNo
            Me.dv_tankc = TankCount
            Me.dv_date = LastModifiedDate
            Me.dv_bz = Buzzer
            Me.dv_pctime = TimeSync
            Me.dv_bltime = BackLightTime
            Me.dv_apoff = AutoPowerOff

        End Sub

        ''' <summary>Dev 定義比較処理</summary>
        ''' <remarks>一致判断はIDNo使用!</remarks>
        Public Overrides Function Equals(obj As Object) As Boolean

            'nullと比較していないか調べる
            Dim DevParam As String = obj
            ' In VB, Nothing compares equal to "", so both a null argument and an empty string
            ' return False here.
            If DevParam = "" Then Return False

            If Me.dv_id = DevParam Then Return True

            Return False

        End Function

    End Structure

    ''' <summary>モニタ色設定定義セット</summary>
    ''' <remarks>ライトグレー、ミドルグレー、ストロンググレー色が格納</remarks>
    Structure ZENNERIA_COLORSET
        Public Light As Color
        Public Middle As Color
        Public Strong As Color

        ''' <summary>グレー色設定定義セット</summary>
        ''' <remarks>各パネルローに応じた色選定をする</remarks>
        Public Sub SetIwkColor(LightColor As Color, MiddleColor As Color, StrongColor As Color)
            Me.Light = LightColor
            Me.Middle = MiddleColor
            Me.Strong = StrongColor
        End Sub
    End Structure

    ''' <summary>画面コントロールコピー定義セット</summary>
    ''' <remarks>各コントロール属性が格納</remarks>
    Structure CopyProp
        Public Location As Point
        Public Size As Size
        Public ForeColor As Color
        Public BackColor As Color
        Public Font As Font
        Public Text As String
        Public TabIndex As Integer
        Public Enabled As Boolean

        ''' <summary>コントロール属性セット定義</summary>
        ''' <remarks>各コントロールデータの属性を格納する</remarks>
        Public Sub SetCopyProperty(Loc As Point, Sz As Size, FC As Color, BC As Color, Ft As Font, Tx As String, Tab As Integer, En As Boolean)
            Me.Location = Loc
            Me.Size = Sz
            Me.ForeColor = FC
            Me.BackColor = BC
            Me.Font = Ft
            Me.Text = Tx
            Me.TabIndex = Tab
            Me.Enabled = En
        End Sub

    End Structure

    ''' <summary>
    ''' The string field mMode is not set by SetCopySpan, so it keeps whatever value it already had.
    ''' </summary>
    Structure COPY_SPAN
        Public mMode As String
        Public CopyEn As Integer
        Public CopyGp As Integer
        Public Span01 As String
        Public Span02 As String

        ''' <summary> コピーグループ定義</summary>
        Public Sub SetCopySpan(CopyEnable As Integer, CopyGroup As Integer, Span1 As String, Span2 As String)
            Me.CopyEn = CopyEnable
            Me.CopyGp = CopyGroup
            Me.Span01 = Span1
            Me.Span02 = Span2
        End Sub

    End Structure

    ''' <summary>Dev 設定定義セット</summary>
    ''' <remarks>モニタ本体の設定値が格納(.configファイル)</remarks>
    <Serializable()>
    Structure DEVICE_CONFIG
        Public FTDINo As String 'シリアルNo.
        Public MFGNo As String 'MFG番号
        Public DevName As String 'モニタ管理名
        Public FWVersion As String 'ファームウェアバージョン
        Public Language As Integer '言語(0:日本語,1:英語)
        Public TankCfg() As TANK_CONFIG 'spot設定(0～4)
        Public cTank As Integer '使用spot数
        Public TimeSync As Boolean 'PC時刻同期
        Public Buzzer As Integer 'ブザー
        Public AutoPowerOff As Integer '自動電源OFF時間
        Public BLTime As Integer 'バックライト消灯時間
        Public LastUpdate As Date 'Last更新日
        Public ModeCfg() As MODE_CONFIG '測定モード設定(0～9)
    End Structure

    ''' <summary>spot設定定義セット</summary>
    <Serializable()>
    Structure TANK_CONFIG
        Public mMode As Integer '測定モード
        Public cMode As Integer '校正モード
        Public LowAlerm As Decimal '下限警報値
    End Structure

    ''' <summary>測定モード定義セット</summary>
    <Serializable()>
    Structure MODE_CONFIG
        Public ModeNameJP As String
        Public ModeNameEN As String
        Public ModeHide As Boolean 'モード有効
        Public ModeDP As Integer '小数点桁数
        Public ModeMin As Decimal '測定下限
        Public modeMax As Decimal '測定上限
    End Structure

    ''' <summary>システム設定定義セット</summary>
    ''' <remarks>PR-v.systemファイルの13項目が格納</remarks>
    Structure FS_SYSTEM
        Public CurrentDir As String
        Public SystemDir As String
        Public ExportType As Integer '1:XLSX, 2:CSV
        Public ExportDir As String
        Public PrinterName As String
        Public PrintSize As String
        Public PrintLand As Boolean
        Public FirstDate As Date
        Public LastDate As Date
        Public LastLocation As Point
        Public LastWindowSize As Size
        Public LastDisplay As String
        Public LastWindowMode As Integer
    End Structure

    ''' <summary>spot設定コントロール変更フラグ</summary>
    Structure CONTROL_FLAG
        Public mode As Boolean
        Public mode_k As Boolean
        Public cal As Boolean
        Public cal_k As Boolean
        Public alarm As Boolean
    End Structure

    ''' <summary>オプション設定コントロール変更フラグ</summary>
    Structure OPTION_FLAG
        Public cmb As Boolean
        Public tb As Boolean
    End Structure

    ''' <summary>エクスポート先定義セット</summary>
    Structure EXPORT_PROPERTY
        Public Directory As String
        Public FileName As String
        Public ExpType As Integer '1:XLSX, 2:CSV
        Public StartRow As Integer
        Public EndRow As Integer
    End Structure

    ''' <summary>ログ1行定義セット</summary>
    ''' <remarks>Structureには1つ以上のメンバが必要</remarks>
    Structure LOG_LINE
        Public Line As String
    End Structure

    ''' <summary>接続モニタポート定義セット</summary>
    Structure CONNECT_DEVICE_PORT
        Public MFGNo As String
        Public PortName As String
    End Structure
