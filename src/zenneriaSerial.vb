''' <summary>
''' Holds shared state and string helpers for the serial side of the program. The state covers the
''' chosen port, lists of connected devices whose equality is by serial number, a 400-entry logger
''' memory buffer and five log-count slots. The helpers count characters, cut text at its first
''' "&amp;", and pull the port number out of a port name.
''' </summary>
Module zenneriaSerial
    'シリアル処理関係の変数を定義する
    Public OpenPort As String 'コンボボックスドロップで指定されたSerial PortName
    Public CurrentDevice As String '接続されているデバイスのファミリー名(全てのMu/SerialPortのOpenを行う)
    Public MsgPortNo As Integer '正しくCOMポートが取得出来たら設定状況を書き込む(パスの設定)

    Structure PRC_PORT 'ポート情報の設定されるStructure
        'COMポート情報の構造体
        Public Product As String '製品名
        Public Port As String 'COMx
        Public SerialNo As String 'シリアルNo
        Public PR_MFG As String '製造No
        Public Sub New(ByVal ProductName As String, ByVal SerialPort As String, ByVal SerialNumber As String, ByVal MFGNo As String)

            Product = ProductName
            Port = SerialPort
            SerialNo = SerialNumber
            PR_MFG = MFGNo

        End Sub
        ''' <summary>
        ''' Compares only SerialNo with the argument converted to text, so a serial-number string
        ''' can be matched against an entry. An empty or Nothing argument gives False.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean '接続されて居るPR_Seriesのシリアルの等価比較

            Dim strSerial As String = CStr(obj)
            If strSerial = "" Then Return False

            If SerialNo = strSerial Then

                Return True

            Else

                Return False

            End If

        End Function

    End Structure
    Public ConnectMFG() As PRC_PORT '繋がっているPR_Seriesの製造NoとCOMポートを保持
    Public ConnectMFG_org() As PRC_PORT '接続されて居るPR_Seriesの製造NoとCOMポートの原本
    Public MemoryData(399) As String 'ロガーのメモリデータ


    Structure LOG_INFO
        Public NewLog As Integer '新着ログ数
        Public AllLog As Integer '総データ数
    End Structure

    Public MemDataInfo(4) As LOG_INFO '(唯一のシリアルポートで共通シリアルナンバー0)

    Public Tbl_MD As New DataTable


    Public Function Zenneria() As String
        Dim a As String = ""


        Return a
    End Function
    Public Sub test()

    End Sub
    '文字列の中から指定された文字を拾って文字数を数える
    Public Function CountChar(ByVal s As String, ByVal c As Char) As Integer

        ' Each removed occurrence shortens the string by one: "a,b,c" with ',' gives 5 - 3 = 2.
        Return s.Length - s.Replace(c.ToString, "").Length

    End Function
    Public Function TrimCr(ByVal TrimingText As String) As String

        ' Returns the text before the first "&"; with no "&" the whole string comes back.
        Dim TrimText() As String = Split(TrimingText, "&")

        Return TrimText(0) '&CRの前の部分を取得

    End Function
    Public Function ComNo(ByVal PortNameStr As String) As Integer 'Port名からPort番号を切り出して返す

        Dim CtdPort As String = ""
        Dim ComPos As Integer
        Dim Ns As String

        Try

            ComPos = InStr(PortNameStr, "COM")

            If ComPos < 1 Then

                Return -1

            End If

            ' InStr is 1-based and Substring is 0-based, so ComPos + 2 is the first character after
            ' "COM". Up to three digits are read: "USB Serial (COM12)" gives ComPos = 13 and returns
            ' 12.
            CtdPort = PortNameStr.Substring(ComPos + 2, 1)

            ' Each further digit is read only if the string is long enough and the character is
            ' numeric, so "COM3)" stops after 3.
            If PortNameStr.Length > (ComPos + 3) Then

                Ns = PortNameStr.Substring(ComPos + 3, 1) '2桁目の文字を取得

                If IsNumeric(Ns) = True Then

                    CtdPort = CtdPort & Ns

                    If PortNameStr.Length > (ComPos + 4) Then

                        Ns = PortNameStr.Substring(ComPos + 4, 1) '3桁目の文字を取得

                        If IsNumeric(Ns) = True Then

                            CtdPort = CtdPort & Ns

                        End If

                    End If


                End If

            End If

            ' A non-digit right after "COM", or "COM" at the very end, makes Substring or CInt
            ' throw. The handler shows the message and returns -1, the same as for a name without
            ' "COM".
            Return CInt(CtdPort)


        Catch Ex As Exception

            MsgBox(Ex.Message)

            Return -1

        End Try

    End Function
End Module
