''' <summary>
''' Holds the program's shared constants and module-wide state, chiefly the working device
''' configuration Dev_Cfg and its unchanged copy Dev_Cfg_org, plus helpers that read or change that
''' state. SpanCopyInit fills the per-spot SpanCopy entries from Dev_Cfg and TankVCount.
''' SpanCopyChange then moves those entries through select, cancel and copy-target states.
''' CmbDataTableSet and MMNameTableSet turn Dev_Cfg.ModeCfg into Index/Name DataTables, so ModeCfg
''' must be filled first, for example by Dev_Cfg_Temp. CheckConfig compares Dev_Cfg with
''' Dev_Cfg_org, and the other routines draw rounded shapes, rotate images, format numbers and test
''' window positions against the monitors.
''' </summary>
Module zenneria
    Public Const VERSION As String = "1.01"

    Public Const WM_DEVICECHANGE = &H219 'メッセージ 定数宣言
    Public Const WM_SIZING = &H214

    Public Const WIDTH_DEFAULT As Long = 1280
    Public Const HEIGHT_DEFAULT As Long = 768
    Public Const WIDTH_MIN As Long = 720
    Public Const HEIGHT_MIN As Long = 480

    Public Const WINDOW_NORMAL As Integer = 0
    Public Const WINDOW_MINIMUM As Integer = 1
    Public Const WINDOW_MAXIMUM As Integer = 2

    Public Const RESULT_ERROR As Integer = -1                ' 0:通常時, -1以下:エラー
    Public Const RESULT_OK As Integer = 0              ' 0:通常時
    Public Const RESULT_NEW As Integer = 1
    Public Const RESULT_NEWDV As Integer = 2
    Public Const RESULT_NOT_FILE As Integer = 3

    ''' <summary>
    ''' CheckConfig returns this when nothing differs, when DevName is Nothing, or when the
    ''' comparison throws.
    ''' </summary>
    Public Const RESULT_CANCEL As Integer = 4

    ''' <summary>
    ''' CheckConfig returns this when only DevName or TimeSync differ and no device-side field does.
    ''' </summary>
    Public Const RESULT_LOCAL As Integer = 5
    Public Const RESULT_NOTHING As Integer = 6                ' 表示するデータ無し

    Public Const ALDATIA_LIGHTBLUE As Integer = &HFFEBF6FC
    Public Const ALDATIA_BLUE As Integer = &HFF00B9FF
    Public Const ALDATIA_DARKBLUE As Integer = &HFF0072CA

    Public Const LANG_JP As Integer = 0
    Public Const LANG_EN As Integer = 1

    Public Const RET_COUNT As Integer = 3

    ''' <summary>
    ''' TaskbarPosition returns one of these four codes, and CheckScreen uses them to adjust the
    ''' working-area edges.
    ''' </summary>
    Public Const TASKBAR_BOTTOM As Integer = 0  ' 下
    Public Const TASKBAR_LEFT As Integer = 1    ' 左
    Public Const TASKBAR_TOP As Integer = 2     ' 上
    Public Const TASKBAR_RIGHT As Integer = 3   ' 右

    Public Const DEVICE_FILTER = "ZENNERIA PR Series"

    Public WindowMode As Integer
    Public WindowModeRst As Integer

    Public Language As Integer
    Public DataTableColumn As New DataTable

    Public FontSizeSmall As AUTO_FONTSIZE
    Public FontSizeMiddle As AUTO_FONTSIZE
    Public FontSizeBig As AUTO_FONTSIZE

    Public Dev_Cfg As New DEVICE_CONFIG
    Public Dev_Cfg_org As New DEVICE_CONFIG
    Public TankParameter(5) As TANK_SETTING

    ''' <summary>
    ''' Six elements. SpanCopyInit and SpanCopyChange use only indices 1 to 5 as spot numbers, and
    ''' spot i takes its mode from Dev_Cfg.TankCfg(i - 1).
    ''' </summary>
    Public SpanCopy(5) As COPY_SPAN
    ''' <summary>
    ''' SpanCopyChange replaces this with a new two-element array {source spot, target spot} when it
    ''' returns 1.
    ''' </summary>
    Public CopyTankNum(1) As Integer
    Public StandByOk As Integer = -1
    Public TankSF_Rslt(5) As Boolean
    Public WMI_Threading As Boolean = False
    Public CntFlag(4) As CONTROL_FLAG
    Public OptFlag(3) As OPTION_FLAG

    Public DGVFilter As String

    Public DataTable0 As New DataTable
    Public DataTable1 As New DataTable

    Public ExpProp As EXPORT_PROPERTY
    Public LogData() As LOG_LINE

    Public Zenneria_Color As ZENNERIA_COLORSET
    Public Dev_Item As Integer
    Public Dev_Info() As DEVICE_INFO
    Public NewDevPort As String

    Public MainFormPoint As Point
    Public RecvFormPoint As Point
    Public DetailFormPoint As Point
    Public DetailFormWidth As Integer

    Public CheckBoxEnable As Boolean
    Public BeepEnable As Boolean
    Public PCTimeEnable As Boolean

    Public NewlyPRC As Boolean

    Public DT_MMode As New DataTable
    Public DT_CMode As New DataTable
    Public DT_OBz As New DataTable
    Public DT_OBl As New DataTable
    Public DT_OAPOff As New DataTable
    Public DT_OTank As New DataTable
    Public DT_MMName As New DataTable

    Public DGVMode As Integer

    Public DGV_Alert As Boolean
    Public DGV_Error As Boolean

    Public PPrePrint As Integer = 0

    Public DefEncode As Text.Encoding

    Public DNameChange As Boolean

    Public DevFrmPos As Rectangle
    Public UnderRangeText As String
    Public OverRangeText As String
    Public OpenSetting As String
    Public OpenDevMFG As String
    Public EnableDevice As String
    Public ConnectedEnable As Boolean

    Public AllTnkPara() As TANK_SETTING

    ''' <summary>
    ''' SpanCopyChange sets this to the confirmation text for copying one spot's result to another.
    ''' </summary>
    Public CopyMessage As String
    Public TimeSync As Boolean
    ''' <summary>
    ''' Upper bound of the SpanCopyInit loops. Above 5 it runs past SpanCopy and lands in the Catch
    ''' after the earlier spots are already set.
    ''' </summary>
    Public TankVCount As Integer

    Public DevNameProcess As Boolean
    Public LastUpdate As Date

    Public SendFormText As String
    Public WaitFormRslt As String
    Public WaitFormMessage As String
    Public ThreadEnable As Boolean

    ''' <summary>
    ''' Paints a filled rounded rectangle into a new bitmap the size of the PictureBox and makes it
    ''' the box's image. The stroke of width 2r is centred on rect, so it reaches r pixels outside
    ''' each edge, and its round joins form the corners.
    ''' </summary>
    Public Sub RoundRect(ByVal o As PictureBox, ByVal col As Color, ByVal rect As Rectangle, ByVal r As Integer)

        ' Nothing is drawn while WindowMode records the minimized state.
        If WindowMode <> WINDOW_MINIMUM Then
            ' Any drawing error is only shown in a message box, and the PictureBox keeps its
            ' previous image.
            Try
                '描画するビットマップの作成
                Dim canvas As New Bitmap(o.Width, o.Height)
                'ImageオブジェクトのGraphicsオブジェクトを作成する
                Dim g As Graphics = Graphics.FromImage(canvas)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                'ペンを作成する
                Dim p As New Pen(col, r * 2)
                Dim b As New SolidBrush(col)
                Dim xP1 As Integer = rect.X
                ' r / 2 is floating-point division, and the result is rounded to Integer with
                ' banker's rounding, so r = 5 gives 2 and r = 10 gives 5.
                Dim xP2 As Integer = rect.X + (r / 2)
                Dim yP1 As Integer = rect.Y
                Dim yP2 As Integer = rect.Y + (r / 2)
                Dim xS1 As Integer = rect.Width
                ' Shrinking by r matches the r / 2 offset on each side. For rect (0,0,100,40) and
                ' r = 10 the fill covers (5,5) to (95,35), inside the stroke.
                Dim xS2 As Integer = rect.Width - r
                Dim yS1 As Integer = rect.Height
                Dim yS2 As Integer = rect.Height - r

                '角を丸くする
                p.LineJoin = Drawing2D.LineJoin.Round
                ' The outline is drawn first and the fill second, so the fill covers the inner
                ' half of the stroke with the same colour.
                g.DrawRectangle(p, New Rectangle(xP1, yP1, xS1, yS1))
                g.FillRectangle(b, New Rectangle(xP2, yP2, xS2, yS2))
                'リソースを解放する
                p.Dispose()
                b.Dispose()
                g.Dispose()
                'PictureBox1に表示する
                o.Image = canvas
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds a clockwise rounded-rectangle outline of ControlSize. Each corner arc sits in a
    ''' Diameter by Diameter square, so its radius is Diameter / 2. Within one figure GraphicsPath joins
    ''' the end of each segment to the start of the next. The caller owns the returned path.
    ''' </summary>
    Public Function ModifierControl(ByVal Diameter As Integer, _
            ByVal ControlSize As Size) As System.Drawing.Drawing2D.GraphicsPath
        Dim Path As New System.Drawing.Drawing2D.GraphicsPath
        Dim ArcRect(4) As Rectangle
        Dim ArcPoints(8) As Point
        Dim x1 As Integer = ControlSize.Width
        Dim y1 As Integer = ControlSize.Height

        ArcRect(0) = New Rectangle(0, 0, Diameter, Diameter)
        ' The - 1 keeps the right and bottom arcs inside the last pixel column and row. For 100x40
        ' with Diameter 10 the squares start at (0,0), (89,0), (89,29) and (0,29).
        ArcRect(1) = New Rectangle(x1 - Diameter - 1, 0, Diameter, Diameter)
        ArcRect(2) = New Rectangle(x1 - Diameter - 1, y1 - Diameter - 1, Diameter, Diameter)
        ArcRect(3) = New Rectangle(0, y1 - Diameter - 1, Diameter, Diameter)

        ArcPoints(0) = New Point(Diameter, 0)
        ArcPoints(1) = New Point(x1 - Diameter, 0)
        ArcPoints(2) = New Point(x1, Diameter)
        ArcPoints(3) = New Point(x1, y1 - Diameter)
        ArcPoints(4) = New Point(x1 - Diameter, y1)
        ArcPoints(5) = New Point(Diameter, y1)
        ArcPoints(6) = New Point(0, y1 - Diameter)
        ArcPoints(7) = New Point(0, Diameter)

        ' Angles are in degrees, measured clockwise from the positive x-axis in screen
        ' coordinates. The sweep from 180 covers the top-left corner, and 270, 0 and 90 start the
        ' top-right, bottom-right and bottom-left corners in turn.
        Path.AddArc(ArcRect(0), 180, 90)
        Path.AddLine(ArcPoints(0), ArcPoints(1))
        Path.AddArc(ArcRect(1), 270, 90)
        Path.AddLine(ArcPoints(2), ArcPoints(3))
        Path.AddArc(ArcRect(2), 0, 90)
        Path.AddLine(ArcPoints(4), ArcPoints(5))
        Path.AddArc(ArcRect(3), 90, 90)
        Path.AddLine(ArcPoints(6), ArcPoints(7))
        Path.CloseFigure()

        Return Path
    End Function

    ''' <summary>
    ''' Returns a new image of Source turned clockwise by Degree, on a canvas enlarged to the
    ''' rotated bounding box. The uncovered corners are filled with BackColor. Source itself is left
    ''' unchanged.
    ''' </summary>
    Public Function Rotate(ByVal Source As System.Drawing.Image, _
            ByVal Degree As Integer, _
            ByVal BackColor As System.Drawing.Color) _
            As System.Drawing.Image
        If (IsNothing(Source) = True) Then
            Throw New _
                System.NullReferenceException("Sourceに値が設定されていません。")
        End If

        ' Negative angles are mapped into 0 to 360, so -30 becomes 330. For -360 the Mod gives 0,
        ' and Degree becomes 360.
        If (Degree < 0) Then
            Degree = 360 - ((-Degree) Mod 360)
        End If

        ' RotateFlip changes an image in place, so the turns are done on a clone.
        Dim Image As System.Drawing.Image = _
            CType(Source.Clone, System.Drawing.Image)

        '90度回転のn倍回転を先にする。
        Select Case (Degree \ 90) Mod 4
            Case 1
                Image.RotateFlip(RotateFlipType.Rotate90FlipNone)

                Degree = Degree Mod 90
            Case 2
                Image.RotateFlip(RotateFlipType.Rotate180FlipNone)

                Degree = Degree Mod 90
            Case 3
                Image.RotateFlip(RotateFlipType.Rotate270FlipNone)

                Degree = Degree Mod 90
        End Select

        ' Horizontal extent that the left edge gains once rotated. It is also the shift applied to
        ' the drawing transform below.
        Dim hl As Single = Image.Height * Math.Sin(ToRadian(Degree))

        ' The bounding box is w·cos + h·sin wide and h·cos + w·sin tall. For a 100x50 image at
        ' 30°, hl = 25, width = 86.6 + 25 ≈ 112 and height = 43.3 + 50 ≈ 93.
        Dim NewWidth As Integer = _
            CInt(Image.Width * Math.Cos(ToRadian(Degree)) + hl)
        Dim NewHeight As Integer = _
            CInt((Image.Height * Math.Cos(ToRadian(Degree))) + _
            (Image.Width * Math.Sin(ToRadian(Degree))))

        Dim NewImage As System.Drawing.Image = _
            New Bitmap(NewWidth, NewHeight)
        Dim g As Graphics = Graphics.FromImage(NewImage)
        Dim Matrix As New System.Drawing.Drawing2D.Matrix

        Using b As New SolidBrush(BackColor)
            g.FillRectangle(b, NewImage.GetBounds(GraphicsUnit.Pixel))
        End Using
        ' Turned about the origin, the bottom-left corner lands hl to the left and the top-left
        ' corner stays on the top edge, so a shift of hl to the right fits the bounding box.
        Matrix.Translate(hl, 0)
        ' Matrix.Rotate prepends by default, so each point is rotated first and then moved right
        ' by hl.
        Matrix.Rotate(CSng(Degree))

        g.Transform = Matrix
        g.DrawImage(Image, New Point(0, 0))
        g.Dispose()
        Matrix.Dispose()
        ' Only the working clone is disposed here. The caller owns the returned image.
        Image.Dispose()

        Return (NewImage)
    End Function

    Private Function ToRadian(ByVal Degrees As Double) As Double
        Return (Math.PI / 180.0R) * Degrees
    End Function

    ''' <summary>
    ''' Copies each spot's measuring mode from the matching TankCfg entry and sets its copy state. A
    ''' connected device makes every spot selectable (0). Otherwise every spot is disabled (-1).
    ''' Spots above TankVCount keep their old values.
    ''' </summary>
    Public Sub SpanCopyInit(ByVal Connected As Boolean)
        Dim i As Integer
        Try
            If Connected Then
                For i = 1 To TankVCount
                    SpanCopy(i).mMode = Dev_Cfg.TankCfg(i - 1).mMode
                    SpanCopy(i).CopyEn = 0
                    SpanCopy(i).CopyGp = 0
                Next
            Else
                For i = 1 To TankVCount
                    SpanCopy(i).mMode = Dev_Cfg.TankCfg(i - 1).mMode
                    SpanCopy(i).CopyEn = -1
                    SpanCopy(i).CopyGp = -1
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Steps the copy state of spot TankNo in reply to a selection. From 0 (idle) it becomes the
    ''' source (1) and every other spot, disabled ones included, becomes a target (2). Selecting the
    ''' source again cancels: spots with CopyGp of 0 or more return to 0 and the rest to -1.
    ''' Selecting a target returns 1. Any other state falls through and returns the Integer default
    ''' 0.
    ''' </summary>
    Public Function SpanCopyChange(ByVal TankNo As Integer) As Integer
        Dim i As Integer
        Try
            ' TankNo 0 is not a spot, so nothing changes.
            If TankNo = 0 Then
                Return 0
            Else
                If SpanCopy(TankNo).CopyEn = 0 Then
                    For i = 1 To 5
                        If i <> TankNo Then SpanCopy(i).CopyEn = 2
                        If i = TankNo Then SpanCopy(TankNo).CopyEn = 1
                    Next
                    Return 0
                ElseIf SpanCopy(TankNo).CopyEn = 1 Then
                    For i = 1 To 5
                        Select Case i
                            Case TankNo : SpanCopy(i).CopyEn = 0
                            Case Else
                                If SpanCopy(i).CopyGp >= 0 Then
                                    SpanCopy(i).CopyEn = 0
                                Else
                                    SpanCopy(i).CopyEn = -1
                                End If

                        End Select
                    Next
                    Return 0
                ElseIf SpanCopy(TankNo).CopyEn = 2 Then
                    ' Finds the current source spot. Example: after selecting spot 3 and then spot
                    ' 5, i stops at 3, the message names spot3 and spot5, and CopyTankNum becomes
                    ' {3, 5}.
                    For i = 1 To 5
                        If SpanCopy(i).CopyEn = 1 Then Exit For
                    Next
                    CopyMessage = "spot" & i & " の校正結果を" & vbCrLf & "spot" & TankNo & " にコピーしますか？"
                    CopyTankNum = {i, TankNo}

                    ' 1 tells the caller that a copy confirmation is pending in CopyMessage and
                    ' CopyTankNum.
                    Return 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return RESULT_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Deep-copies src by writing it with BinaryFormatter and reading it back. Every type in the
    ''' object graph must be serializable, or Serialize throws.
    ''' </summary>
    Public Function DeepClone(Of Type)(ByVal src As Type) As Type
        Using memStream As New System.IO.MemoryStream()
            Dim bformatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            bformatter.Serialize(memStream, src)
            ' The stream must be rewound, or Deserialize would start reading at the end of the
            ' written data.
            memStream.Seek(0, System.IO.SeekOrigin.Begin)
            Return bformatter.Deserialize(memStream)
        End Using
    End Function

    ''' <summary>
    ''' Opens a folder, file or address the way the desktop does. Mono's shell execute reaches
    ''' no opener on Linux, so there xdg-open gets it, with the program's "\" turned into "/".
    ''' </summary>
    Public Sub ShellOpen(ByVal Target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The quotes keep a target containing spaces together as one argument.
            System.Diagnostics.Process.Start("xdg-open", """" & Target.Replace("\", "/") & """")
        Else
            System.Diagnostics.Process.Start(Target)
        End If
    End Sub

    ''' <summary>
    ''' Truncates a value toward negative infinity to DecimalPoint places and formats it. 1234.5678
    ''' with 2 gives Floor(123456.78) / 100 = 1234.56, shown as "1,234.56" with the current
    ''' culture's separators. -1.234 with 1 gives -1.3. Cases 0 and 5 both return the whole-number
    ''' floor without group separators. Any other count returns "Err".
    ''' </summary>
    Public Function DPParam(ByVal OrgNumber As Decimal, ByVal DecimalPoint As Integer) As String
        Select Case DecimalPoint
            Case 0 : Return Math.Floor(OrgNumber)
            Case 1 : Return (Math.Floor(OrgNumber * 10) / 10).ToString("N1")
            Case 2 : Return (Math.Floor(OrgNumber * 100) / 100).ToString("N2")
            Case 3 : Return (Math.Floor(OrgNumber * 1000) / 1000).ToString("N3")
            Case 4 : Return (Math.Floor(OrgNumber * 10000) / 10000).ToString("N4")
            Case 5 : Return Math.Floor(OrgNumber)
            Case Else : Return "Err"
        End Select
    End Function

    ''' <summary>
    ''' Adds the measurement-log columns to DataTableColumn. Call it only once: adding a column name
    ''' that already exists throws DuplicateNameException.
    ''' </summary>
    Public Sub StructDT()
        With DataTableColumn
            .Columns.Add("MesDT", Type.GetType("System.DateTime"))
            .Columns.Add("MesTank", Type.GetType("System.Int32"))
            .Columns.Add("MesMode", Type.GetType("System.String"))
            .Columns.Add("MesData", Type.GetType("System.Decimal"))
            .Columns.Add("MesTemp", Type.GetType("System.Decimal"))
            .Columns.Add("LowALSet", Type.GetType("System.Decimal"))
            .Columns.Add("LowAL", Type.GetType("System.Int32"))
            .Columns.Add("CalDT", Type.GetType("System.DateTime"))
            ' With MesDT as the key, adding a second row with the same timestamp throws
            ' ConstraintException.
            .PrimaryKey = New DataColumn() {DataTableColumn.Columns("MesDT")} '主キーは日時
        End With
    End Sub

    ''' <summary>
    ''' Refills the mode list on every call, but builds the fixed option lists only on the first
    ''' call. The loop reads ModeCfg(0) to ModeCfg(9), so ModeCfg needs at least ten entries.
    ''' </summary>
    Public Sub CmbDataTableSet()
        If IsNothing(Dev_Cfg.ModeCfg) Then Exit Sub
        Try
            Dim dtR As DataRow
            Dim i As Integer

            DT_MMode.Clear()
            If DT_MMode.Columns.Count = 0 Then
                DT_MMode.Columns.Add("Index")
                DT_MMode.Columns.Add("Name")
            End If
            For i = 0 To 9
                ' Only modes whose ModeHide is True get a row. Index keeps the mode number, so the
                ' list can have gaps, such as 0, 2, 5.
                If Dev_Cfg.ModeCfg(i).ModeHide Then
                    dtR = DT_MMode.NewRow()
                    dtR("Index") = i
                    If Language = LANG_JP Then
                        dtR("Name") = Dev_Cfg.ModeCfg(i).ModeNameJP
                    Else
                        dtR("Name") = Dev_Cfg.ModeCfg(i).ModeNameEN
                    End If
                    DT_MMode.Rows.Add(dtR)
                End If
            Next

            ' Once DT_CMode has columns, the fixed tables below already exist and adding their
            ' columns again would throw, so the method stops here.
            If DT_CMode.Columns.Count > 0 Then Exit Sub
            DT_CMode.Columns.Add("Index")
            DT_CMode.Columns.Add("Name")
            dtR = DT_CMode.NewRow()
            dtR("Index") = 0
            dtR("Name") = "1点"
            DT_CMode.Rows.Add(dtR)
            dtR = DT_CMode.NewRow()
            dtR("Index") = 1
            dtR("Name") = "2点"
            DT_CMode.Rows.Add(dtR)

            DT_OBz.Columns.Add("Index")
            DT_OBz.Columns.Add("Name")
            dtR = DT_OBz.NewRow()
            dtR("Index") = 0
            dtR("Name") = "ON"
            DT_OBz.Rows.Add(dtR)
            dtR = DT_OBz.NewRow()
            ' The buzzer list stores 0 for ON and 2 for OFF as its Index values.
            dtR("Index") = 2
            dtR("Name") = "OFF"
            DT_OBz.Rows.Add(dtR)

            DT_OBl.Columns.Add("Index")
            DT_OBl.Columns.Add("Name")
            dtR = DT_OBl.NewRow()
            dtR("Index") = 0
            dtR("Name") = "OFF"
            DT_OBl.Rows.Add(dtR)
            dtR = DT_OBl.NewRow()
            dtR("Index") = 30
            dtR("Name") = "30sec"
            DT_OBl.Rows.Add(dtR)
            dtR = DT_OBl.NewRow()
            dtR("Index") = 60
            dtR("Name") = "60sec"
            DT_OBl.Rows.Add(dtR)

            DT_OAPOff.Columns.Add("Index")
            DT_OAPOff.Columns.Add("Name")
            dtR = DT_OAPOff.NewRow()
            dtR("Index") = 1
            dtR("Name") = "1min"
            DT_OAPOff.Rows.Add(dtR)
            dtR = DT_OAPOff.NewRow()
            dtR("Index") = 2
            dtR("Name") = "2min"
            DT_OAPOff.Rows.Add(dtR)
            dtR = DT_OAPOff.NewRow()
            dtR("Index") = 5
            dtR("Name") = "5min"
            DT_OAPOff.Rows.Add(dtR)
            dtR = DT_OAPOff.NewRow()
            dtR("Index") = 10
            dtR("Name") = "10min"
            DT_OAPOff.Rows.Add(dtR)
            dtR = DT_OAPOff.NewRow()
            dtR("Index") = 30
            dtR("Name") = "30min"
            DT_OAPOff.Rows.Add(dtR)

            DT_OTank.Columns.Add("Index")
            DT_OTank.Columns.Add("Name")
            For i = 1 To 5
                dtR = DT_OTank.NewRow()
                dtR("Index") = i
                dtR("Name") = i.ToString
                DT_OTank.Rows.Add(dtR)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Replaces Dev_Cfg's identity fields, five tank entries and ten mode entries with fixed
    ''' values. ReDim discards any earlier arrays. Every mode gets ModeHide True and two decimal
    ''' places, and tank i gets mode i.
    ''' </summary>
    Public Sub Dev_Cfg_Temp()
        Dim i As Integer
        Dim j As Integer

        ReDim Dev_Cfg.TankCfg(4)
        ReDim Dev_Cfg.ModeCfg(9)

        With Dev_Cfg
            .FTDINo = "DN123456"
            .MFGNo = "11401240001"
            .DevName = "TempDATA"
            .FWVersion = "Ver 0.01"
            .Language = LANG_JP
            For i = 0 To 4
                .TankCfg(i).mMode = i
                .TankCfg(i).cMode = 0
                .TankCfg(i).LowAlerm = 0
            Next
            .cTank = 5
            .TimeSync = False
            .Buzzer = 0
            .AutoPowerOff = 5
            .BLTime = 30
            For j = 0 To 9
                .ModeCfg(j).ModeHide = True
                .ModeCfg(j).ModeDP = 2

            Next
            .ModeCfg(0).ModeNameJP = "微酸性電解水NaCl"
            .ModeCfg(0).ModeNameEN = "pH5-6.5 EW NaCl"
            .ModeCfg(1).ModeNameJP = "微酸性電解水HCl"
            .ModeCfg(1).ModeNameEN = "pH5-6.5 EW HCL"
            .ModeCfg(2).ModeNameJP = "強酸性電解水"
            .ModeCfg(2).ModeNameEN = "pH2-2.3 EW"
            .ModeCfg(3).ModeNameJP = "酸性次亜塩素酸ソーダ"
            .ModeCfg(3).ModeNameEN = "Acid NaClO"
            .ModeCfg(4).ModeNameJP = "次亜塩素酸ソーダ"
            .ModeCfg(4).ModeNameEN = "NaClO"
            .ModeCfg(5).ModeNameJP = "高温次亜塩素酸ソーダ"
            .ModeCfg(5).ModeNameEN = "Hot NaClO"
            .ModeCfg(6).ModeNameJP = "遊離残留塩素"
            .ModeCfg(6).ModeNameEN = "Free Cl"
            .ModeCfg(7).ModeNameJP = "モノクロラミン"
            .ModeCfg(7).ModeNameEN = "NH2Cl"
            .ModeCfg(8).ModeNameJP = "ｶｽﾀﾑ1"
            .ModeCfg(8).ModeNameEN = "Custom1"
            .ModeCfg(9).ModeNameJP = "ｶｽﾀﾑ2"
            .ModeCfg(9).ModeNameEN = "Custom2"
        End With

    End Sub
    ''' <summary>
    ''' Rebuilds DT_MMName with each mode's Japanese name at indices 0 to 9 and its English name at
    ''' 10 to 19, so Index - 10 maps an English row back to its mode. There is no check for ModeCfg
    ''' being Nothing.
    ''' </summary>
    Public Sub MMNameTableSet()
        Dim i As Integer
        Dim dtR As DataRow

        DT_MMName.Clear()
        If DT_MMName.Columns.Count = 0 Then
            DT_MMName.Columns.Add("Index")
            DT_MMName.Columns.Add("Name")
        End If
        For i = 0 To 9
            dtR = DT_MMName.NewRow()
            dtR("Index") = i
            dtR("Name") = Dev_Cfg.ModeCfg(i).ModeNameJP
            DT_MMName.Rows.Add(dtR)
        Next
        For i = 10 To 19
            dtR = DT_MMName.NewRow()
            dtR("Index") = i
            dtR("Name") = Dev_Cfg.ModeCfg(i - 10).ModeNameEN
            DT_MMName.Rows.Add(dtR)
        Next

    End Sub

    ''' <summary>
    ''' Decides what kind of save the edits need. Any change to tank, cTank, buzzer, power-off,
    ''' backlight or LastUpdate fields gives RESULT_OK, even when the name changed too. Only a
    ''' DevName or TimeSync change gives RESULT_LOCAL. No change gives RESULT_CANCEL.
    ''' </summary>
    Public Function CheckConfig() As Integer
        Dim ChangedCount As Integer

        If IsNothing(Dev_Cfg.DevName) Then Return RESULT_CANCEL

        Try
            If IsNothing(Dev_Cfg_org) Then Return RESULT_CANCEL

            Dim i As Integer
            ' Compares exactly five tank entries. If either TankCfg array is Nothing or shorter,
            ' the exception is caught and the method returns RESULT_CANCEL.
            For i = 0 To 4
                If Dev_Cfg.TankCfg(i).mMode <> Dev_Cfg_org.TankCfg(i).mMode Then ChangedCount += 1
                If Dev_Cfg.TankCfg(i).cMode <> Dev_Cfg_org.TankCfg(i).cMode Then ChangedCount += 1
                If Dev_Cfg.TankCfg(i).LowAlerm <> Dev_Cfg_org.TankCfg(i).LowAlerm Then ChangedCount += 1
            Next
            If Dev_Cfg.cTank <> Dev_Cfg_org.cTank Then ChangedCount += 1
            If Dev_Cfg.Buzzer <> Dev_Cfg_org.Buzzer Then ChangedCount += 1
            If Dev_Cfg.AutoPowerOff <> Dev_Cfg_org.AutoPowerOff Then ChangedCount += 1
            If Dev_Cfg.BLTime <> Dev_Cfg_org.BLTime Then ChangedCount += 1
            If Dev_Cfg.LastUpdate <> Dev_Cfg_org.LastUpdate Then ChangedCount += 1

            Dim OthChangedCount As Integer
            If Dev_Cfg.DevName <> Dev_Cfg_org.DevName Then OthChangedCount += 1
            If Dev_Cfg.TimeSync <> Dev_Cfg_org.TimeSync Then OthChangedCount += 1

            If ChangedCount > 0 Then
                Return RESULT_OK
            ElseIf OthChangedCount > 0 Then
                Return RESULT_LOCAL
            Else
                Return RESULT_CANCEL
            End If
        Catch ex As Exception
            Return RESULT_CANCEL
        End Try

    End Function

    ''' <summary>
    ''' Returns True when StartPoint lies within some monitor's working area, with some slack. The
    ''' taskbar size is measured on the primary screen and applied to every monitor. Example: a
    ''' 1920x1080 primary screen with a 40-pixel bottom taskbar accepts X from -8 to 1911 and Y from
    ''' -48 to 1039.
    ''' </summary>
    Public Function CheckScreen(ByVal StartPoint As Point) As Boolean
        Dim CurrentMonitor As Screen = Screen.PrimaryScreen
        Dim CheckMonitor As Screen
        Dim OverPoint As Integer = 8
        Dim TaskbarSizeWidth As Integer
        Dim TaskbarSizeHeight As Integer
        Dim WorkingWidth As Integer
        Dim WorkingHeight As Integer
        For Each CheckMonitor In Screen.AllScreens
            TaskbarSizeWidth = CurrentMonitor.Bounds.Width - CurrentMonitor.WorkingArea.Width
            TaskbarSizeHeight = CurrentMonitor.Bounds.Height - CurrentMonitor.WorkingArea.Height

            WorkingWidth = CheckMonitor.WorkingArea.X + CheckMonitor.WorkingArea.Width '*** 矩形作業範囲 要素(X,Y,Hith,Width)
            WorkingHeight = CheckMonitor.WorkingArea.Y + CheckMonitor.WorkingArea.Height

            ' Only a left or top taskbar moves the far edge. The size is subtracted there because
            ' the near-edge test already allows that much overhang.
            Select Case TaskbarPosition(CurrentMonitor)
                Case TASKBAR_LEFT : WorkingWidth -= TaskbarSizeWidth
                Case TASKBAR_TOP : WorkingHeight -= TaskbarSizeHeight
            End Select

            '*** モニタ内に収まる場合
            If CheckMonitor.WorkingArea.X - TaskbarSizeWidth <= StartPoint.X + OverPoint And _
                     WorkingWidth > StartPoint.X + OverPoint Then
                If CheckMonitor.WorkingArea.Y - TaskbarSizeHeight - 8 <= StartPoint.Y And _
                         WorkingHeight > StartPoint.Y Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Tells where the taskbar sits by comparing the monitor's bounds with its working area. Full
    ''' working width means a horizontal bar: bottom if the working area starts at Y = 0, otherwise
    ''' top. A narrower working area means a vertical bar: right if it starts at X = 0, otherwise
    ''' left. A monitor whose working area equals its bounds is reported as TASKBAR_BOTTOM.
    ''' </summary>
    Public Function TaskbarPosition(ByVal CurrentMonitor As Screen) As Integer
        If CurrentMonitor.Bounds.Width = CurrentMonitor.WorkingArea.Width Then
            If CurrentMonitor.WorkingArea.Y = 0 Then
                Return TASKBAR_BOTTOM
            Else
                Return TASKBAR_TOP
            End If
        Else
            If CurrentMonitor.WorkingArea.X = 0 Then
                Return TASKBAR_RIGHT
            Else
                Return TASKBAR_LEFT
            End If
        End If
    End Function

    Public Const EXP_XLSX As Integer = 1
    Public Const EXP_CSV As Integer = 2

    Public Const DEF_DA As Boolean = True
    Public Const DEF_DE As Boolean = True

    Public SDebug1 As String
    Public ComboValue As String
    Public AldatiaFSSystem As FS_SYSTEM
    Public ManualFlag As Boolean
    Public CurrentSize As Size
    Public GetDevParm_set_parm As String
    Public CurrentDisplay As Screen
    ''' <summary>
    ''' It is declared without a type, so it holds an Object.
    ''' </summary>
    Public DefaultPrinter
    Public ConnMonitor() As CONNECT_DEVICE_PORT
    Public MonitorStatus As String
End Module
