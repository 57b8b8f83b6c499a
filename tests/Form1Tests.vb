' Each job of Form1, run as a user runs it, with the controller stand-ins and slaves 1 and 5 on the bus.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Replaced in Close_ShutsTheMasterDownAndReleasesThePort_SoANewWindowCanStartIt, so Dispose
    ''' closes whichever window is current.
    ''' </summary>
    Private form As Form1

    Public Sub New()
        ' The stub's SlaveOnBus reads this on every AddNode call, and the variable is
        ' process-wide, so nodes 1 and 5 are the only ones any test can add.
        Environment.SetEnvironmentVariable("CANOPEN_SLAVES", "1,5")
        form = New Form1()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The stub keeps its masters and open ports in Shared fields, so each test depends on
        ' closing the form to shut the master down and release the port; otherwise the next test's
        ' Initial would find the master running or the COM port held.
        form.Close()
    End Sub

    Private Function Enabled(ByVal name As String) As Boolean
        Return Find(Of Control)(form, name).Enabled
    End Function

    Private Function Shown(ByVal name As String) As Boolean
        Return Find(Of Control)(form, name).Visible
    End Function

    Private Sub AddNode5()
        Assert.Null(Click(form, "Btn_Initial"))
        ' Index 4 selects node 5, whose TxPDO COB-IDs are &H100 times k plus &H80 plus 5, shown as
        ' 185 to 485.
        Find(Of ComboBox)(form, "Combo_Node").SelectedIndex = 4
        Assert.Null(Click(form, "Btn_AddNode"))
        ' The four lines come from the stub's GetTxPDOID; waiting up to a second gives the form
        ' time to fill the list.
        Assert.True(WaitFor(Function() Readout(form).Length = 4, 1000))
    End Sub

    Private Sub AddNode5WithData()
        AddNode5()
        Assert.Null(Click(form, "Btn_SetEventTimer"))
        ' The first line gains bytes once TxPDO 185 has sent its first frame.
        Assert.True(WaitFor(Function() Readout(form)(0) <> "TxPDO 185 : ", 1000))
    End Sub

    ' Each TxPDO shows its first frame within a second, and the next one half a second later.
    Private Sub AssertFramesCountUp()
        ' Frame n of TxPDO k carries bytes k and n, so the first frames read 01 01 for TxPDO 185
        ' and 04 01 for TxPDO 485, and TxPDO 185's second frame reads 01 02.
        Assert.True(WaitFor(Function() Readout(form)(0) = "TxPDO 185 : 01 01 " AndAlso Readout(form)(3) = "TxPDO 485 : 04 01 ", 1000))
        Assert.True(WaitFor(Function() Readout(form)(0) = "TxPDO 185 : 01 02 ", 1000))
    End Sub

    Private Sub AssertReadoutStops()
        Dim before As String() = Readout(form)
        ' A condition that never holds makes WaitFor simply pump messages for 700 ms, longer than
        ' the 500 ms send interval, so a readout that kept updating would show a higher frame
        ' number.
        WaitFor(Function() False, 700)
        Assert.Equal(before, Readout(form))
    End Sub

    <Fact>
    Public Sub Start_SelectsSlot0_10kbps_Node1_AndOffersOnlyInitialMaster()
        Assert.Equal("0", Find(Of ComboBox)(form, "Combo_Slot").Text)
        Assert.Equal("10 kbps", Find(Of ComboBox)(form, "Combo_Baud").Text.Trim())
        Assert.Equal("1", Find(Of ComboBox)(form, "Combo_Node").Text.Trim())
        Assert.False(Enabled("Combo_Node"))
        Assert.False(Enabled("Btn_AddNode"))
        Assert.True(Enabled("Btn_Initial"))
    End Sub

    <Fact>
    Public Sub InitialMaster_LocksSlotAndBaud_AndOffersNodes()
        Assert.Null(Click(form, "Btn_Initial"))
        Assert.False(Enabled("Combo_Slot") OrElse Enabled("Combo_Baud"))
        Assert.True(Enabled("Combo_Node") AndAlso Enabled("Btn_AddNode"))
        Assert.False(Shown("Btn_Initial"))
        Assert.True(Shown("Btn_Shutdown") AndAlso Enabled("Btn_Shutdown"))
    End Sub

    <Fact>
    Public Sub AddNode_ReadsTheFourTxPDOs_AndShowsThemWithoutData()
        AddNode5()
        Assert.False(Shown("Btn_AddNode") OrElse Enabled("Combo_Node"))
        Assert.True(Enabled("Btn_Remove") AndAlso Enabled("Btn_SetEventTimer") AndAlso Enabled("Btn_SetPolling"))
        Dim expected As String() = {"TxPDO 185 : ", "TxPDO 285 : ", "TxPDO 385 : ", "TxPDO 485 : "}
        Assert.True(WaitFor(Function() Readout(form).SequenceEqual(expected), 1000))
    End Sub

    <Fact>
    Public Sub AddNode_ForANodeNotOnTheBus_ShowsTheError_AndKeepsAddNode()
        Assert.Null(Click(form, "Btn_Initial"))
        Find(Of ComboBox)(form, "Combo_Node").SelectedIndex = 1
        ' The stub answers a node missing from CANOPEN_SLAVES with its no-slave code; the pattern
        ' accepts any non-zero code after the prefix.
        Assert.Matches("^AddNode Error, = [1-9][0-9]*$", Click(form, "Btn_AddNode"))
        Assert.True(Shown("Btn_AddNode") AndAlso Enabled("Btn_AddNode") AndAlso Enabled("Combo_Node"))
    End Sub

    <Fact>
    Public Sub EventTimer_SendsEachTxPDO_Every500ms()
        AddNode5()
        Assert.Null(Click(form, "Btn_SetEventTimer"))
        AssertFramesCountUp()
    End Sub

    <Fact>
    Public Sub RemotePolling_KeepsDataArriving()
        AddNode5()
        Assert.Null(Click(form, "Btn_SetPolling"))
        AssertFramesCountUp()
    End Sub

    <Fact>
    Public Sub RemoveNode_OffersAddNodeAgain_AndStopsTheReadout()
        AddNode5WithData()
        Assert.Null(Click(form, "Btn_Remove"))
        Assert.True(Shown("Btn_AddNode") AndAlso Enabled("Btn_AddNode") AndAlso Enabled("Combo_Node"))
        Assert.False(Enabled("Btn_SetEventTimer") OrElse Enabled("Btn_SetPolling"))
        AssertReadoutStops()
    End Sub

    <Fact>
    Public Sub Shutdown_ReturnsToTheStartState_AndStopsTheReadout()
        AddNode5WithData()
        Assert.Null(Click(form, "Btn_Shutdown"))
        Assert.True(Shown("Btn_Initial") AndAlso Enabled("Btn_Initial") AndAlso Enabled("Combo_Slot") AndAlso Enabled("Combo_Baud"))
        Assert.False(Enabled("Combo_Node") OrElse Enabled("Btn_AddNode") OrElse Enabled("Btn_Remove"))
        Assert.False(Enabled("Btn_SetEventTimer") OrElse Enabled("Btn_SetPolling"))
        AssertReadoutStops()
    End Sub

    <Fact>
    Public Sub Close_ShutsTheMasterDownAndReleasesThePort_SoANewWindowCanStartIt()
        Assert.Null(Click(form, "Btn_Initial"))
        ' The first window's master stays started until Close, so the second Initial passes only
        ' if closing shut it down and freed the port, which the stub grants to one handle at a
        ' time.
        form.Close()
        form = New Form1()
        form.Show()
        Assert.Null(Click(form, "Btn_Initial"))
        Assert.False(Shown("Btn_Initial"))
    End Sub
End Class
