' Stand-in for WinPacNet, the controller's serial-port library, which can't be had here.
' It simulates a COM port for each "COMn:" name, held by one handle at a time.
Namespace WinPacNet
    Public Class WinPAC
        Private Shared lastHandle As Integer = 0
        Private Shared ReadOnly openPorts As New Dictionary(Of IntPtr, String)

        ' Returns a non-zero handle for a config that names a free COM port ("COMn:..."), else IntPtr.Zero.
        Public Shared Function uart_Open(ByVal config As String) As IntPtr
            Dim name As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(If(config, ""), "^COM\d+:")
            If Not name.Success OrElse openPorts.ContainsValue(name.Value) Then
                Return IntPtr.Zero
            End If
            lastHandle += 1
            openPorts.Add(New IntPtr(lastHandle), name.Value)
            Return New IntPtr(lastHandle)
        End Function

        ' Releases the port of an open handle; False for a handle that isn't open.
        Public Shared Function uart_Close(ByVal hPort As IntPtr) As Boolean
            Return openPorts.Remove(hPort)
        End Function
    End Class
End Namespace
