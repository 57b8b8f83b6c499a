' Runs a form that drives a CAN master through the I87123 library on the chosen slot, using a
' serial port opened when the form loads. The user steps through Initial, then AddNode, then
' event-timer or remote-polling mode for the node's TxPDOs; Remove and Shutdown undo these steps.
' Each handler enables or disables controls so that only the next valid step can be clicked. SLOT,
' BAUD, NODE, PORT, Id_List and PDO_Cnt are shared by all handlers: AddNode fills Id_List and
' PDO_Cnt, and the mode buttons and the timer read them. While a node is attached, the timer reads
' the listed PDOs and shows each one as hex bytes.
Imports WinPacNet.WinPAC
Imports I87123w_Net.I87123w

Public Class Form1
    Private SLOT As Byte
    Private BAUD As Byte
    Private NODE As Byte
    ''' <summary>
    ''' Passed as the last argument to every library call except the timer's multi-PDO read, which
    ''' passes 0 instead.
    ''' </summary>
    Private BlockMode As Byte = 1
    Private PORT As IntPtr
    ''' <summary>
    ''' Holds 11 entries, indices 0 to 10. The TxPDO ID call fills it and sets PDO_Cnt, and every
    ''' loop reads only indices 0 to PDO_Cnt - 1.
    ''' </summary>
    Private Id_List(10) As UInt16
    Private PDO_Cnt As Byte
    ''' <summary>
    ''' Set from the baud selection and passed to AddNode.
    ''' </summary>
    Private DelayTime As UInt16
    Private ret As UInt16
    Private errstr As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These defaults match the SelectedIndex = 0 settings below. NODE starts at 1 because node
        ' index 0 maps to node 1.
        SLOT = 0 : BAUD = 0 : NODE = 1
        Combo_Slot.Enabled = True
        Combo_Baud.Enabled = True
        Combo_Node.Enabled = False
        Combo_Slot.SelectedIndex = 0
        Combo_Baud.SelectedIndex = 0
        Combo_Node.SelectedIndex = 0
        Btn_AddNode.Enabled = False
        Btn_AddNode.Visible = True
        Btn_Remove.Enabled = False
        Btn_SetEventTimer.Enabled = False
        Btn_SetPolling.Enabled = False
        ' The port is opened once here, handed to InitMaster, and closed when the form closes.
        PORT = uart_Open("COM0:,115200,N,8,1")
    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The master is shut down on close without checking the result, then the port is released.
        I87123_ShutdownMaster(SLOT)
        uart_Close(PORT)
    End Sub

    Private Sub Combo_Slot_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Slot.SelectedIndexChanged
        SLOT = Combo_Slot.SelectedIndex
    End Sub
    Private Sub Combo_Baud_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Baud.SelectedIndexChanged
        BAUD = Combo_Baud.SelectedIndex
        ' A slower baud index gives a longer delay: index 2 (50k) gives 3, and index 5 or above
        ' gives 0. An index outside 0 to 7 leaves DelayTime unchanged.
        Select Case BAUD
            Case 0 : DelayTime = 15  '10k
            Case 1 : DelayTime = 7   '20k
            Case 2 : DelayTime = 3   '50k
            Case 3 : DelayTime = 1  '125k
            Case 4 : DelayTime = 1  '250k
            Case 5 : DelayTime = 0  '500k
            Case 6 : DelayTime = 0  '800k
            Case 7 : DelayTime = 0 '1000k
        End Select
    End Sub
    Private Sub Combo_Node_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_Node.SelectedIndexChanged
        ' The combo index is zero-based, so index 4 selects node 5.
        NODE = Combo_Node.SelectedIndex + 1
    End Sub

    Private Sub Btn_Initial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Initial.Click
        ' On success, slot and baud are locked and the node combo is unlocked, so AddNode is the
        ' only next step.
        ret = I87123_InitMaster(SLOT, PORT, 0, BAUD, BlockMode)
        If (ret <> 0) Then
            errstr = "Initial Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            Combo_Slot.Enabled = False
            Combo_Baud.Enabled = False
            Combo_Node.Enabled = True
            Btn_Initial.Enabled = False
            Btn_Initial.Visible = False
            Btn_Shutdown.Enabled = True
            Btn_AddNode.Enabled = True
            Btn_AddNode.Visible = True
        End If
    End Sub

    Private Sub Btn_Shutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Shutdown.Click
        ret = I87123_ShutdownMaster(SLOT)
        If (ret <> 0) Then
            errstr = "Shutdown Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            Combo_Slot.Enabled = True
            Combo_Baud.Enabled = True
            Combo_Node.Enabled = False
            Btn_Initial.Enabled = True
            Btn_Initial.Visible = True
            Btn_Shutdown.Enabled = False
            Btn_AddNode.Enabled = False
            Btn_AddNode.Visible = True
            Btn_Remove.Enabled = False
            Btn_SetEventTimer.Enabled = False
            Btn_SetPolling.Enabled = False
            timer1.Enabled = False
        End If
    End Sub

    Private Sub Btn_AddNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddNode.Click
        ' DelayTime comes from the baud selection made before Initial.
        ret = I87123_AddNode(SLOT, NODE, 1, DelayTime, 200, BlockMode)
        If (ret <> 0) Then
            errstr = "AddNode Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            Btn_AddNode.Enabled = False
            Btn_AddNode.Visible = False
            Btn_Remove.Enabled = True
            Combo_Node.Enabled = False

            'Get All Node's TxPDO COB-ID
            ret = I87123_GetTxPDOID(SLOT, NODE, PDO_Cnt, Id_List, BlockMode)  ' get Tx COB-ID
            ' The call above fills Id_List with COB-IDs and sets PDO_Cnt. If it fails, the node
            ' stays added and Remove stays enabled, but both mode buttons and the timer stay off.
            If (ret <> 0) Then
                errstr = "GetTxPDOID Error, = " + ret.ToString("D")
                MessageBox.Show(errstr)
                Btn_SetEventTimer.Enabled = False
                Btn_SetPolling.Enabled = False
            Else
                'Successfully get all Tx COB-ID
                Btn_SetEventTimer.Enabled = True
                Btn_SetPolling.Enabled = True
                ' The timer starts only after the IDs are known, because each tick reads Id_List
                ' and PDO_Cnt.
                timer1.Enabled = True
            End If
        End If
    End Sub

    Private Sub Btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove.Click
        ret = I87123_RemoveNode(SLOT, NODE, BlockMode)
        If (ret <> 0) Then
            errstr = "RemoveNode Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            Btn_AddNode.Enabled = True
            Btn_AddNode.Visible = True
            Btn_Remove.Enabled = False
            Combo_Node.Enabled = True
            Btn_SetEventTimer.Enabled = False
            Btn_SetPolling.Enabled = False
            ' Stopping the timer here, as Shutdown also does, keeps ticks from reading a node that
            ' is gone.
            timer1.Enabled = False
        End If
    End Sub

    Private Sub Btn_SetEventTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetEventTimer.Click
        ' A one-element array is passed only to satisfy the parameter; the count argument is 0.
        Dim Id_LocalList(0) As UInt16
        Dim errstr As String

        Id_LocalList.Initialize()
        ret = I87123_SetPDORemotePolling(SLOT, 0, Id_LocalList, 500, BlockMode) 'Stop polling all TxPDO
        ' A failure to stop polling is reported, but the event timers are still set afterwards.
        If (ret <> 0) Then
            errstr = "Stop TxPDO Polling Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        End If

        'Set Event Timer
        If (PDO_Cnt <> 0) Then
            ' The guard keeps the loop from running with an upper bound below zero. Each PDO that
            ' rejects the timer is reported with its ID as three hex digits, so ID 0x181 shows as
            ' "181".
            For i As UInt16 = 0 To PDO_Cnt - 1 Step 1
                ret = I87123_PDOEventTimer(SLOT, Id_List(i), 500, BlockMode)
                If (ret <> 0) Then
                    errstr = "The PDO " + Id_List(i).ToString("X3") + " Not Support Event Timer"
                    MessageBox.Show(errstr)
                End If
            Next
        End If
    End Sub

    Private Sub Btn_SetPolling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetPolling.Click
        Dim errstr As String
        'Stop All Event Timer
        If (PDO_Cnt <> 0) Then
            For i As UInt16 = 0 To PDO_Cnt - 1 Step 1
                ' A period of 0 stops the timer. A failure for one PDO is reported and the loop
                ' goes on to the rest, and polling is still enabled below.
                ret = I87123_PDOEventTimer(SLOT, Id_List(i), 0, BlockMode)
                If (ret <> 0) Then
                    errstr = "Stop The PDO " + Id_List(i).ToString("X3") + " Event Timer Error, = " + ret.ToString("D")
                    MessageBox.Show(errstr)
                End If
            Next
        End If

        'Polling all Tx PDO
        ret = I87123_SetPDORemotePolling(SLOT, PDO_Cnt, Id_List, 500, BlockMode)
        If (ret <> 0) Then
            errstr = "Set Polling All TxPDO Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        End If
    End Sub

    Private Sub timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer1.Tick
        Dim i, j As UInt16
        ' VB array bounds are inclusive, so the buffer gets 8 * PDO_Cnt + 1 bytes. PDO j owns an
        ' 8-byte slot at offset j * 8; with 3 PDOs the buffer holds 25 bytes.
        Dim ValueList(8 * PDO_Cnt) As Byte
        Dim DLCList(PDO_Cnt) As Byte
        ' Receives a status code for each PDO. The display loop does not check these codes.
        Dim COBIDList(PDO_Cnt) As Byte
        Dim startIndex As UInt16
        Dim str As String

        'Read Multi PDO Data
        ' DLCList(): number of bytes, max is 8
        ' COBIDList(): Return Value 0-> get value OK, non zero -> return error code
        ret = I87123_GetMultiPDOData(SLOT, PDO_Cnt, Id_List, COBIDList, DLCList, ValueList, 0)
        If (ret = 0) Then
            ' The list is cleared only when the read succeeds, so after a failed read the previous
            ' values stay on screen.
            List_PDOData.Items.Clear()
            startIndex = 0
            If (PDO_Cnt <> 0) Then
                For j = 0 To PDO_Cnt - 1 Step 1
                    ' The ID is printed in hex without zero padding.
                    str = "TxPDO " + Id_List(j).ToString("X") + " : "
                    startIndex = j * 8
                    If (DLCList(j) <> 0) Then
                        ' Only the first DLC bytes of each slot are shown. For example, j = 1 with
                        ' DLC 2 prints ValueList(8) and ValueList(9).
                        For i = 0 To DLCList(j) - 1 Step 1
                            str = str + ValueList(startIndex + i).ToString("X2") + " "
                        Next
                    End If
                    List_PDOData.Items.Add(str)
                Next
            End If
        End If
    End Sub

End Class
