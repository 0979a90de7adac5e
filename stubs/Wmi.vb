' Stand-in for WMI (winmgmts:), a Windows service, as GetObject reaches it: only the class Win32_BIOS with this machine's serial.
Public Module Wmi

    Public Function GetObject(PathName As String) As Object
        If Not (PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) AndAlso PathName.EndsWith(":Win32_BIOS", StringComparison.OrdinalIgnoreCase)) Then Err.Raise(429)
        Return New Win32_BIOS
    End Function

    Public Class Win32_BIOS
        Public Function Instances_() As Object()
            Return {Me}
        End Function

        ' The serial number as the system tells it; these machines have no DMI, so the machine-id stands in.
        Public ReadOnly Property SerialNumber As String
            Get
                Try
                    Return File.ReadAllText("/sys/class/dmi/id/product_serial").Trim()
                Catch ex As Exception
                    Return File.ReadAllText("/etc/machine-id").Trim()
                End Try
            End Get
        End Property
    End Class

End Module
