' Orders DEVICE_INFO records for an IComparer-based sort: records that have a port come first, and
' within each group later dv_date values come first.
Imports System.Collections

Public Class DeviceSort
    Implements IComparer

    'ポートの有無・日付比較用クラス
    Public Function Compare(ByVal right As Object, ByVal left As Object) As Integer _
                                                Implements IComparer.Compare

        'IComparer.Compareの実装
        '右 < 左のときは 1 を返す
        '右 = 左のときは 0 を返す
        '右 > 左のときは -1 を返す

        Dim rightP As Boolean
        Dim leftP As Boolean

        rightP = If(CType(right, DEVICE_INFO).dv_port Is "", False, True)
        leftP = If(CType(left, DEVICE_INFO).dv_port Is "", False, True)

        ' VB treats True as less than False, so a record with a port (True) compared with one
        ' without (False) returns -1 from the next branch and sorts first.
        If rightP > leftP Then
            Return 1
        ElseIf rightP < leftP Then
            Return -1
        Else
            If CType(right, DEVICE_INFO).dv_date < CType(left, DEVICE_INFO).dv_date Then
                Return 1
            ElseIf CType(right, DEVICE_INFO).dv_date = CType(left, DEVICE_INFO).dv_date Then
                Return 0
            Else
                Return -1
            End If
        End If

    End Function

End Class
