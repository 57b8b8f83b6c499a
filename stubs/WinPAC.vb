' Stand-in for WinPacNet, the controller's serial-port library, which can't be had here.
' It only hands out a handle for a COM port, so that the CANopen master stand-in can be started.
Namespace WinPacNet
    Public Class WinPAC
        Private Shared lastHandle As Integer = 0

        ' Returns a non-zero handle for a config that names a COM port ("COMn:..."), else IntPtr.Zero.
        Public Shared Function uart_Open(ByVal config As String) As IntPtr
            If Not Text.RegularExpressions.Regex.IsMatch(If(config, ""), "^COM\d+:") Then
                Return IntPtr.Zero
            End If
            lastHandle += 1
            Return New IntPtr(lastHandle)
        End Function
    End Class
End Namespace
