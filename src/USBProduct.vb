Imports System.Management

Module USBProduct
    'USB接続されているPR Seriesを探してConnectMFGを更新する

    ''' <summary>
    ''' Lists the USB devices named DEVICE_FILTER (DeviceID "USB\VID_0403&amp;PID_6015\serial") into
    ''' ConnectMFG, one PRC_PORT each. Port and PR_MFG of serials already listed are kept; with no
    ''' monitor attached ConnectMFG becomes Nothing.
    ''' </summary>
    Public Sub USB_Name()
        Dim searcher As New ManagementObjectSearcher
        Dim found() As PRC_PORT = Nothing
        Dim idSplit() As String
        Dim n As Integer = 0
        Dim pos As Integer

        searcher.Query.QueryString = "Select * FROM Win32_PnPEntity WHERE Name Like '" & DEVICE_FILTER & "%' AND ConfigManagerErrorCode = 0"
        For Each MO As ManagementObject In searcher.Get
            idSplit = Split(MO("DeviceID"), "\")
            ReDim Preserve found(n)
            found(n) = New PRC_PORT(MO("Name"), "", idSplit(UBound(idSplit)), "")
            '接続済みのシリアルはPortとMFGを引き継ぐ
            If IsNothing(ConnectMFG) = False Then
                pos = Array.IndexOf(ConnectMFG, found(n).SerialNo)
                If pos >= 0 Then
                    found(n).Port = ConnectMFG(pos).Port
                    found(n).PR_MFG = ConnectMFG(pos).PR_MFG
                End If
            End If
            n += 1
        Next
        ConnectMFG = found
    End Sub
End Module
