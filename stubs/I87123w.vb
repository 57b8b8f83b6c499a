' Stand-in for I87123w_Net, the driver of the controller's CANopen master module, which can't be had here.
' It simulates a master module in each slot 0 to 7 and the CANopen slaves on its bus: the slaves are the
' node IDs listed, comma-separated, in the environment variable CANOPEN_SLAVES. Each added node has 4
' TxPDOs (COB-IDs &H180, &H280, &H380, &H480 plus the node ID), sent by event timer or remote polling;
' frame n of TxPDO k carries the two bytes k and n modulo 256. Arguments it has no use for are left alone.
Namespace I87123w_Net
    Public Class I87123w
        Private Const ERR_NO_PORT As UInt16 = 1
        Private Const ERR_BAD_BAUD As UInt16 = 2
        Private Const ERR_MASTER_RUNNING As UInt16 = 3
        Private Const ERR_MASTER_STOPPED As UInt16 = 4
        Private Const ERR_NODE_ADDED As UInt16 = 5
        Private Const ERR_NO_SLAVE As UInt16 = 6
        Private Const ERR_NODE_NOT_ADDED As UInt16 = 7
        Private Const ERR_NO_PDO As UInt16 = 8

        Private Class TxPDO
            Public Number As Byte
            Public EventTime As UInt16
            Public PollTime As UInt16
            Public Since As Long
            Public Frames As Integer
            Public Data(7) As Byte
            Public Dlc As Byte
        End Class

        Private Class Master
            Public Running As Boolean
            Public Nodes As New Dictionary(Of Byte, TxPDO())
        End Class

        Private Shared ReadOnly Masters() As Master = NewMasters()
        Private Shared ReadOnly Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()

        Private Shared Function NewMasters() As Master()
            Dim list(7) As Master
            For i As Integer = 0 To 7
                list(i) = New Master()
            Next
            Return list
        End Function

        Private Shared Function FindPDO(ByVal Slot As Byte, ByVal CobId As UInt16) As TxPDO
            Dim pdos() As TxPDO = Nothing
            Dim node As Integer = CobId And &H7F
            If node = 0 OrElse Not Masters(Slot).Nodes.TryGetValue(CByte(node), pdos) Then Return Nothing
            Dim k As Integer = (CobId - &H80 - node) \ &H100
            If k < 1 OrElse k > 4 OrElse CobId <> (k * &H100 + &H80 + node) Then Return Nothing
            Return pdos(k - 1)
        End Function

        Private Shared Function SlaveOnBus(ByVal Node As Byte) As Boolean
            Dim slaves As String = Environment.GetEnvironmentVariable("CANOPEN_SLAVES")
            If String.IsNullOrEmpty(slaves) Then Return False
            For Each item As String In slaves.Split(","c)
                Dim id As Integer
                If Integer.TryParse(item.Trim(), id) AndAlso id = Node Then Return True
            Next
            Return False
        End Function

        Public Shared Function I87123_InitMaster(ByVal Slot As Byte, ByVal Port As IntPtr, ByVal Mode As Byte, ByVal Baud As Byte, ByVal BlockMode As Byte) As UInt16
            If Port = IntPtr.Zero Then Return ERR_NO_PORT
            If Baud > 7 Then Return ERR_BAD_BAUD
            If Masters(Slot).Running Then Return ERR_MASTER_RUNNING
            Masters(Slot).Running = True
            Return 0
        End Function

        Public Shared Function I87123_ShutdownMaster(ByVal Slot As Byte) As UInt16
            If Not Masters(Slot).Running Then Return ERR_MASTER_STOPPED
            Masters(Slot).Running = False
            Masters(Slot).Nodes.Clear()
            Return 0
        End Function

        Public Shared Function I87123_AddNode(ByVal Slot As Byte, ByVal Node As Byte, ByVal Mode As Byte, ByVal DelayTime As UInt16, ByVal TimeOut As UInt16, ByVal BlockMode As Byte) As UInt16
            If Not Masters(Slot).Running Then Return ERR_MASTER_STOPPED
            If Masters(Slot).Nodes.ContainsKey(Node) Then Return ERR_NODE_ADDED
            If Not SlaveOnBus(Node) Then Return ERR_NO_SLAVE
            Dim pdos(3) As TxPDO
            For k As Integer = 0 To 3
                pdos(k) = New TxPDO With {.Number = CByte(k + 1)}
            Next
            Masters(Slot).Nodes.Add(Node, pdos)
            Return 0
        End Function

        Public Shared Function I87123_RemoveNode(ByVal Slot As Byte, ByVal Node As Byte, ByVal BlockMode As Byte) As UInt16
            If Not Masters(Slot).Nodes.Remove(Node) Then Return ERR_NODE_NOT_ADDED
            Return 0
        End Function

        Public Shared Function I87123_GetTxPDOID(ByVal Slot As Byte, ByVal Node As Byte, ByRef PDOCount As Byte, ByVal CobIds() As UInt16, ByVal BlockMode As Byte) As UInt16
            If Not Masters(Slot).Nodes.ContainsKey(Node) Then Return ERR_NODE_NOT_ADDED
            For k As Integer = 1 To 4
                CobIds(k - 1) = CUShort(k * &H100 + &H80 + Node)
            Next
            PDOCount = 4
            Return 0
        End Function

        Public Shared Function I87123_PDOEventTimer(ByVal Slot As Byte, ByVal CobId As UInt16, ByVal EventTime As UInt16, ByVal BlockMode As Byte) As UInt16
            Dim pdo As TxPDO = FindPDO(Slot, CobId)
            If pdo Is Nothing Then Return ERR_NO_PDO
            pdo.EventTime = EventTime
            pdo.Since = Clock.ElapsedMilliseconds
            Return 0
        End Function

        Public Shared Function I87123_SetPDORemotePolling(ByVal Slot As Byte, ByVal Count As Byte, ByVal CobIds() As UInt16, ByVal PollTime As UInt16, ByVal BlockMode As Byte) As UInt16
            Dim polled As New List(Of TxPDO)
            For j As Integer = 0 To Count - 1
                Dim pdo As TxPDO = FindPDO(Slot, CobIds(j))
                If pdo Is Nothing Then Return ERR_NO_PDO
                polled.Add(pdo)
            Next
            For Each pdos As TxPDO() In Masters(Slot).Nodes.Values
                For Each pdo As TxPDO In pdos
                    pdo.PollTime = 0
                Next
            Next
            For Each pdo As TxPDO In polled
                pdo.PollTime = PollTime
                pdo.Since = Clock.ElapsedMilliseconds
            Next
            Return 0
        End Function

        Public Shared Function I87123_GetMultiPDOData(ByVal Slot As Byte, ByVal Count As Byte, ByVal CobIds() As UInt16, ByVal Status() As Byte, ByVal Dlcs() As Byte, ByVal Values() As Byte, ByVal BlockMode As Byte) As UInt16
            Dim now As Long = Clock.ElapsedMilliseconds
            For j As Integer = 0 To Count - 1
                Dim pdo As TxPDO = FindPDO(Slot, CobIds(j))
                If pdo Is Nothing Then
                    Status(j) = CByte(ERR_NO_PDO)
                    Continue For
                End If
                If (pdo.EventTime > 0 AndAlso now - pdo.Since >= pdo.EventTime) OrElse (pdo.PollTime > 0 AndAlso now - pdo.Since >= pdo.PollTime) Then
                    pdo.Frames += 1
                    pdo.Data(0) = pdo.Number
                    pdo.Data(1) = CByte(pdo.Frames Mod 256)
                    pdo.Dlc = 2
                    pdo.Since = now
                End If
                Status(j) = 0
                Dlcs(j) = pdo.Dlc
                Array.Copy(pdo.Data, 0, Values, 8 * j, pdo.Dlc)
            Next
            Return 0
        End Function
    End Class
End Namespace
