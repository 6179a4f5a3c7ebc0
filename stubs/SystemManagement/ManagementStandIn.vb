' Stand-in for Windows' System.Management (WMI), whose ManagementObjectSearcher.Get() Mono does not
' implement. Only the members the program calls. Get() answers "Select * FROM Win32_PnPEntity
' WHERE ..." from the PR Series monitor stand-ins plugged in here: the file PRSeries.plugged in the
' current directory, one line "<serial> <COMn>" per monitor (written by stubs/PRMonitor).
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ObjectQuery
        Public Property QueryString As String
    End Class

    Public Class ManagementObject
        Friend Props As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                ' An unknown property name gives Nothing here, unlike WMI, which throws a
                ' ManagementException.
                If Props.ContainsKey(name) Then Return Props(name)
                Return Nothing
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Friend Items As New List(Of ManagementObject)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Public ReadOnly Property Query As New ObjectQuery

        Public Function [Get]() As ManagementObjectCollection
            Dim result As New ManagementObjectCollection
            Dim file = Path.Combine(Environment.CurrentDirectory, "PRSeries.plugged")
            If Not IO.File.Exists(file) Then Return result

            Dim cond = ""
            ' Only the WHERE text is read; the FROM class is ignored, unlike WMI, which answers
            ' from the named class.
            Dim w = Regex.Match(Query.QueryString, "\sWHERE\s+(.*)$", RegexOptions.IgnoreCase)
            If w.Success Then cond = w.Groups(1).Value

            For Each line In IO.File.ReadAllLines(file)
                Dim f = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If f.Length < 2 Then Continue For
                Dim usb As New ManagementObject
                usb.Props("Name") = "ZENNERIA PR Series"
                usb.Props("DeviceID") = "USB\VID_0403&PID_6015\" & f(0)
                usb.Props("ConfigManagerErrorCode") = 0
                Dim port As New ManagementObject
                port.Props("Name") = "USB Serial Port (" & f(1) & ")"
                port.Props("DeviceID") = "FTDIBUS\VID_0403+PID_6015+" & f(0) & "A\0000"
                port.Props("ConfigManagerErrorCode") = 0
                For Each mo In {usb, port}
                    If Matches(mo, cond) Then result.Items.Add(mo)
                Next
            Next
            Return result
        End Function

        ' cond: clauses joined by AND, each "Prop Like 'pattern'" or "Prop = value".
        Private Shared Function Matches(mo As ManagementObject, cond As String) As Boolean
            If cond.Trim() = "" Then Return True
            For Each clause In Regex.Split(cond, "\s+AND\s+", RegexOptions.IgnoreCase)
                Dim m = Regex.Match(clause, "^\s*(\w+)\s*(LIKE|=)\s*(.*?)\s*$", RegexOptions.IgnoreCase)
                If Not m.Success Then Return False
                Dim actual = mo(m.Groups(1).Value)
                If actual Is Nothing Then Return False
                Dim value = m.Groups(3).Value
                If value.StartsWith("'") AndAlso value.EndsWith("'") AndAlso value.Length >= 2 Then
                    value = value.Substring(1, value.Length - 2)
                End If
                If m.Groups(2).Value = "=" Then
                    If String.Compare(CStr(actual), value, True) <> 0 Then Return False
                Else
                    Dim pattern = "^" & Regex.Escape(value).Replace("%", ".*").Replace("_", ".") & "$"
                    If Not Regex.IsMatch(CStr(actual), pattern, RegexOptions.IgnoreCase) Then Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
