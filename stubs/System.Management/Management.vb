' Stand-in for the framework's System.Management (WMI), which Mono does not implement. Only the
' members clsComputerInfo calls: a "SELECT property FROM class" query answers this machine's
' processor ID (Win32_Processor, from /proc/cpuinfo) and disk serial number
' (Win32_PhysicalMedia, from /etc/machine-id), the same on every call.
Namespace System.Management
Public Class ManagementObjectSearcher
    Private ReadOnly wmi_class As String

    Public Sub New(ByVal queryString As String)
        Dim words() As String = queryString.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        wmi_class = words(Array.FindIndex(words, Function(w) w.ToUpperInvariant() = "FROM") + 1)
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Dim found As New ManagementObjectCollection()
        ' A class other than these two gives an empty collection in this stub, whereas real WMI
        ' throws a ManagementException for an unknown class.
        Select Case wmi_class.ToLowerInvariant()
            Case "win32_processor"
                Dim ids As New Collections.Generic.List(Of String)
                For Each line As String In IO.File.ReadAllLines("/proc/cpuinfo")
                    If line.Trim() = "" AndAlso ids.Count > 0 Then Exit For
                    Dim pair() As String = line.Split(":"c)
                    Select Case pair(0).Trim()
                        Case "vendor_id", "cpu family", "model", "stepping", "CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision"
                            ids.Add(pair(1).Trim())
                    End Select
                Next
                found.Add(New ManagementObject("ProcessorId", String.Join("-", ids)))
            Case "win32_physicalmedia"
                found.Add(New ManagementObject("SerialNumber", IO.File.ReadAllText("/etc/machine-id").Trim()))
        End Select
        Return found
    End Function
End Class

Public Class ManagementObjectCollection
    Inherits Collections.Generic.List(Of ManagementObject)
End Class

Public Class ManagementObject
    Private ReadOnly values As New Collections.Generic.Dictionary(Of String, Object)

    Friend Sub New(ByVal name As String, ByVal value As Object)
        values(name) = value
    End Sub

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Dim value As Object = Nothing
            ' An unknown property name gives Nothing in this stub, unlike System.Management, which
            ' throws a ManagementException.
            values.TryGetValue(propertyName, value)
            Return value
        End Get
    End Property
End Class
End Namespace
