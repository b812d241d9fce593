Imports System.Management

Namespace paypalcc
Public Class clsComputerInfo

    Public Shared Function GetProcessorId() As String
        Return first_value("SELECT ProcessorId FROM Win32_Processor", "ProcessorId")
    End Function

    Public Shared Function GetHDSerial() As String
        Return first_value("SELECT SerialNumber FROM Win32_PhysicalMedia", "SerialNumber")
    End Function

    ''' <summary>
    ''' Runs the WMI query and returns the named property of the first object that has it, trimmed.
    ''' If no object has it, the result is "", so the machine key may be built from one part or from
    ''' none.
    ''' </summary>
    Private Shared Function first_value(ByVal query As String, ByVal name As String) As String
        Dim searcher As New ManagementObjectSearcher(query)
        For Each mo As ManagementObject In searcher.Get()
            If mo(name) IsNot Nothing Then
                Return mo(name).ToString().Trim()
            End If
        Next
        Return ""
    End Function
End Class
End Namespace
