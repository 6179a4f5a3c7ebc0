''' <summary>
''' Lays out the header of a printed measurement report: the date, title, page count, monitor name,
''' a shaded row of eight column captions, and a logo centred at the bottom of the sheet. All page
''' geometry, fonts and paging counters live in shared module fields. Callers therefore fill
''' SheetSize, PrtRect, PrtMargin, PrtArea, PrtHeader, PrtLogoSize and PrtCurFont before calling
''' GetHeaderHeight or HeaderPrint from a PrintPage handler. PrintInit prepares the three fonts and
''' the column width ratios that HeaderPrint uses to size each caption cell from PrtArea.Width.
''' </summary>
Friend Module ZenneriaPrint

    Public Structure PRINT_FONT

        Public Small As Font      '全体的にちょっと小さい
        Public Middle As Font     'サイズ調整とかころんとした書体を使いたい場所用
        Public Large As Font      'いちばん大きい文字を使う場所


        ''' <summary>
        ''' PrtFont is a module field, not a property, so calling this on it changes the stored
        ''' fonts in place.
        ''' </summary>
        Public Sub PrtFontSet(ByVal SmallFont As Font, ByVal MiddleFont As Font, ByVal LargeFont As Font)
            Me.Small = SmallFont
            Me.Middle = MiddleFont
            Me.Large = LargeFont
        End Sub

    End Structure
    '測定データを印刷するときのフォント(サイズによって可変)
    Public Const PRT_SMALL As Integer = 0
    Public Const PRT_MIDDLE As Integer = 1
    Public Const PRT_LARGE As Integer = 2

    'A4サイズ 210mm x 297mm 210/25.4 inch x 297/25.4 inch
    'int Size width,Size height 単位はmm
    Public SheetSize As Size
    '印字可能エリア
    Public PrtRect As Rectangle            'ゆとりを模たった印刷可能な示す枠
    Public PrtMargin As Printing.Margins   'ゆとりの幅を含めた左右上下の隙間
    Public PrtArea As Size
    '印字行の最大値と最大ページ
    Public PrtRowMax As Integer            '1ページに格納できる最大の行数
    Public PrtPageMax As Integer           'このデータの全ページ数
    Public PrtRowCount As Integer          '現在のページで何行印刷したか
    Public PrtPageCount As Integer         '現在何ページ目を印刷しているか 

    Public PrtFont As PRINT_FONT           '印刷時に使用する各種フォント
    Public PrtCurFont As Font
    Public PrtDataTable As DataTable       '印刷するデータテーブル
    Public PrtHeader As Integer            'データテーブルのヘッダー位置

    Public PrtLogoSize As SizeF
    Public PrtColWidth As Single()      'PRTのテーブルの幅 1.0=100% 

    Public PrtColor As Boolean             '印刷する場合枠線を付けるか否かのフラグ。
    Public PrtEnable As Boolean            '印刷有効フラグ

    Public PrtTitle As String              '左上に印刷するタイトル文字列 
    Public PrtMonName As String            '印刷されるモニター名称 

    Public Sub PrintInit()
        Dim fntName As String
        fntName = "Yu Gothic UI"
        ' Sizes are in points: 6, 9 and 12 for small, middle and large. PrtCurFont is not set
        ' here, so it must be assigned before the header methods run.
        PrtFont.PrtFontSet(New Font(fntName, 6), New Font(fntName, 9), New Font(fntName, 12))


        ' An upper bound of 7 gives eight elements, one per caption cell in HeaderPrint. The
        ' ratios add up to 1.0, so with a width of 1000 the cells are 60, 180, 60, 200, 120, 100,
        ' 100 and 180.
        ReDim PrtColWidth(7)
        PrtColWidth(0) = 0.06
        PrtColWidth(1) = 0.18
        PrtColWidth(2) = 0.06
        PrtColWidth(3) = 0.2
        PrtColWidth(4) = 0.12
        PrtColWidth(5) = 0.1
        PrtColWidth(6) = 0.1
        PrtColWidth(7) = 0.18
    End Sub
    '共通ヘッダが占める高さを求める
    Public Function GetHeaderHeight() As Integer
        ' Builds the same bold font as the month-name line in HeaderPrint, sized at one thirtieth
        ' of the printable width (600 gives 20). It then adds 1.1 of that font's height plus 1.5
        ' current-font lines to the top of PrtRect. The Using block disposes the temporary font
        ' once its height is read.
        Using fntHead As New Font(PrtCurFont.Name, CSng(PrtArea.Width / 30), FontStyle.Bold)
            Return CInt(PrtRect.Top + fntHead.Height * 1.1 + PrtCurFont.Height * 1.5)
        End Using
    End Function
    '共通のヘッダーを描画する
    Public Sub HeaderPrint(ByVal e As Printing.PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Dim sf As New StringFormat
        Dim imgLogo As Image = My.Resources.Prt_Logo
        Dim penLite As New Pen(Color.Black, 0.1)
        Dim bsLite As Brush = New SolidBrush(Zenneria_Color.Light)
        Dim bsDark As Brush = New SolidBrush(Zenneria_Color.Strong)
        Dim fnt As Font = PrtCurFont
        Dim x, y As Integer
        Dim width, height As Integer
        Dim LogoPoint As PointF

        sf.Alignment = StringAlignment.Center
        Dim fntHead As Font                           '一行目に印刷するタイトル用フォント
        Dim rect As Rectangle
        Dim y0, y1, y2 As Single
        Dim s As String


        x = PrtRect.Left
        y = PrtRect.Top
        '一行目 現在の日付を印刷
        s = Now.ToString("yyyy/M/d")
        ' With Far alignment the X coordinate is the right edge of the text, so passing the right
        ' edge of PrtRect right-justifies the date.
        sf.Alignment = StringAlignment.Far
        g.DrawString(s, PrtCurFont, Brushes.Black, CSng(PrtRect.Left + PrtRect.Width), y, sf)

        '二行目 タイトルと月名を印刷
        y += PrtCurFont.Height * 0.6
        '二行目 左上にタイトル文字列を印刷
        sf.Alignment = StringAlignment.Near
        g.DrawString(PrtTitle, PrtCurFont, bsDark, x, y, sf)

        '右上に月名を印刷
        y += PrtCurFont.Height * 0.8
        ' Uses the same size rule as GetHeaderHeight, so the height that method reports matches
        ' this line.
        fntHead = New Font(PrtCurFont.Name, CSng(PrtArea.Width / 30), FontStyle.Bold)
        g.DrawString(PrtMonName, fntHead, bsDark, PrtRect.Left, y)
        '日付とか年月が印刷されてる一番したのY座標を覚えておく
        y += fntHead.Height * 1.1 - PrtCurFont.Height * 1.5

        '三～四行目に項目名を印刷

        '三行目 ページ数を印刷
        s = CStr(PrtPageCount) & " / " & CStr(PrtPageMax)
        sf.Alignment = StringAlignment.Far
        g.DrawString(s, PrtCurFont, Brushes.Black, CSng(PrtRect.Left + PrtRect.Width), y, sf)
        ' The caption row starts at PrtHeader wherever the title lines ended, so PrtHeader must
        ' leave room below them. y0 centres a single-line caption, while y1 and y2 stack a caption
        ' and its unit inside the 2.4-line cell.
        y = PrtHeader
        y0 = y + PrtCurFont.Height * 0.6
        y1 = y + PrtCurFont.Height * 0.2
        y2 = y + PrtCurFont.Height * 1.1
        '四行目
        height = CInt(fnt.Height * 2.4)    '値は文字に応じた高さにすれば良いよ
        width = CInt(PrtArea.Width * PrtColWidth(0))
        x = PrtRect.Left
        'No.
        sf.Alignment = StringAlignment.Center
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("No.", fnt, Brushes.Black, CSng(x + width / 2), y0, sf)

        x += width
        '測定日時
        width = CInt(PrtArea.Width * PrtColWidth(1))
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("測定日時", fnt, Brushes.Black, CSng(x + width / 2), y0, sf)

        x += width
        '測定spot
        width = CInt(PrtArea.Width * PrtColWidth(2))
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("spot", fnt, Brushes.Black, CSng(x + width / 2), y0, sf)

        x += width
        '測定モード
        width = CInt(PrtArea.Width * PrtColWidth(3))
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("測定モード", fnt, Brushes.Black, CSng(x + width / 2), y0, sf)

        x += width
        '残留塩素濃度
        width = CInt(PrtArea.Width * PrtColWidth(4))
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("残留塩素濃度", fnt, Brushes.Black, CSng(x + width / 2), y1, sf)
        sf.Alignment = StringAlignment.Far
        ' Far right-aligns the unit against the cell's right edge. Center is set again before the
        ' next caption because the one StringFormat is shared by every cell.
        g.DrawString("［mg/L］", fnt, Brushes.Black, CSng(x + width), y2, sf)

        x += width
        '水温
        width = CInt(PrtArea.Width * PrtColWidth(5))
        sf.Alignment = StringAlignment.Center
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("水温", fnt, Brushes.Black, CSng(x + width / 2), y1, sf)
        sf.Alignment = StringAlignment.Far
        g.DrawString("［℃］", fnt, Brushes.Black, CSng(x + width), y2, sf)

        x += width
        '警報設定
        width = CInt(PrtArea.Width * PrtColWidth(6))
        sf.Alignment = StringAlignment.Center
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("警報設定", fnt, Brushes.Black, CSng(x + width / 2), y1, sf)
        sf.Alignment = StringAlignment.Far
        g.DrawString("［mg/L］", fnt, Brushes.Black, CSng(x + width), y2, sf)

        x += width
        '校正日時
        width = CInt(PrtArea.Width * PrtColWidth(7))
        sf.Alignment = StringAlignment.Center
        rect = New Rectangle(New Point(x, y), New Size(width, height))
        g.FillRectangle(bsLite, rect)
        g.DrawRectangle(penLite, rect)
        g.DrawString("校正日時", fnt, Brushes.Black, CSng(x + width / 2), y0, sf)

        ' ロゴを用紙の下部に印刷する
        LogoPoint.X = CSng(PrtRect.Left + PrtRect.Width / 2 - PrtLogoSize.Width / 2)
        ' X centres the logo in PrtRect, and Y rests its bottom edge on the bottom margin: a sheet
        ' height of 1169, a margin of 40 and a logo height of 60 give Y = 1069.
        LogoPoint.Y = SheetSize.Height - PrtMargin.Bottom - PrtLogoSize.Height
        g.DrawImage(imgLogo, LogoPoint.X, LogoPoint.Y, PrtLogoSize.Width, PrtLogoSize.Height)
    End Sub

End Module
