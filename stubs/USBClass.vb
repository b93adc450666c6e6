' Stand-in for the outside USB device class that RS232.Open calls: only GetUSBDevice and the type
' of DP. It finds a device's serial port where Windows records it, the value PortName under
' HKLM\SYSTEM\CurrentControlSet\Enum\USB\VID_xxxx&PID_yyyy\<instance>\Device Parameters; Mono
' keeps the same registry on Linux, where the tinySA stand-in writes its port.
Imports Microsoft.Win32

Public Class USBClass

    Public Class DeviceProperties
        Public COMPort As String = ""
    End Class

    ''' <summary>
    ''' True, with DP.COMPort set, when a device with this VID and PID has a port recorded.
    ''' </summary>
    Public Shared Function GetUSBDevice(VID As UInteger, PID As UInteger, DP As DeviceProperties, GetCOMPort As Boolean) As Boolean
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(String.Format("SYSTEM\CurrentControlSet\Enum\USB\VID_{0:X4}&PID_{1:X4}", VID, PID))
            If key Is Nothing Then Return False
            For Each instance As String In key.GetSubKeyNames
                Using params As RegistryKey = key.OpenSubKey(instance & "\Device Parameters")
                    Dim port As Object = If(params Is Nothing, Nothing, params.GetValue("PortName"))
                    If port IsNot Nothing Then
                        If GetCOMPort Then DP.COMPort = CStr(port)
                        Return True
                    End If
                End Using
            Next
        End Using
        Return False
    End Function
End Class
