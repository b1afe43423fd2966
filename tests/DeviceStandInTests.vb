Imports MELDAREL.Device
Imports ZES22Device

''' <summary>ZES22 as the program uses it, against device stand-ins on free loopback ports.</summary>
Public Class DeviceStandInTests
    Implements IDisposable

    ''' <summary>
    ''' Every Unit and ZES22 a test opens is kept here, so Dispose can close them all even when an
    ''' assert fails partway through.
    ''' </summary>
    Private ReadOnly units As New List(Of Unit)
    Private ReadOnly links As New List(Of ZES22)

    ''' <summary>
    ''' The unit is started before the link connects, and the link uses unit.Port, read after Start,
    ''' even though the tests build each unit with port 0.
    ''' </summary>
    Private Function Connect(ByVal unit As Unit, Optional ByVal waitForInfo As Boolean = True) As ZES22
        units.Add(unit)
        unit.Start()
        Dim zes As New ZES22()
        links.Add(zes)
        zes.foConnect("127.0.0.1", unit.Port)
        ' With waitForInfo the call blocks until Sinc_Connect is set and a version has been read.
        ' Passing False lets a test look at a link that is not expected to finish connecting.
        If waitForInfo Then Assert.True(FormMainDriver.WaitFor(Function() zes.Sinc_Connect AndAlso zes.Info.Data.Version IsNot Nothing))
        Return zes
    End Function

    ''' <summary>
    ''' Links are closed first and units after them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each z In links : z.pClose() : Next
        For Each u In units : u.Close() : Next
    End Sub

    <Fact>
    Public Sub ConnectsAndReadsVersionModelAndAddress()
        ' The fourth argument is the input count: 3 gives the "3x1" checked below, and the tests
        ' that pass 2 use a two-input unit.
        Dim zes As ZES22 = Connect(New Unit("127.0.0.1", 0, "1.1.2", 3, 8))
        Assert.Equal("1.1.2", zes.Info.Data.Version)
        Assert.Equal("3x1", zes.Info.Data.num_entradas & "x" & zes.Info.Data.num_salidas)
        Assert.Equal("127.0.0.1", zes.Info.Network.ucOurIPS)
        Assert.Equal("00-1B-C5-00-22-01", zes.Info.Network.ucOurMACS)
    End Sub

    <Fact>
    Public Sub ASetterComesBackInInfo()
        Dim zes As ZES22 = Connect(New Unit("127.0.0.1", 0, "1.1.2", 2, 8))
        zes.foSetGain(2, False, -12)
        Assert.True(FormMainDriver.WaitFor(Function() zes.Info.Output(1).pGain = -12))
    End Sub

    <Fact>
    Public Sub PresetFileRestoresAValueAndIsRefusedByAnotherModel()
        Dim unit As New Unit("127.0.0.1", 0, "1.1.2", 2, 8)
        Dim zes As ZES22 = Connect(unit)
        Dim file As String = IO.Path.GetTempFileName()
        zes.foSetGain(1, True, -30)
        Assert.True(FormMainDriver.WaitFor(Function() zes.Info.Input(0).pGain = -30))
        ' The preset calls return a keyed result, and its "state" entry holds the error code
        ' compared here.
        Assert.Equal(CInt(ZES22.ZES22_ERR_OK), CInt(zes.foSetSaveFilePreset(file)("state")))
        zes.foSetGain(1, True, -5)
        Assert.True(FormMainDriver.WaitFor(Function() zes.Info.Input(0).pGain = -5))
        Assert.Equal(CInt(ZES22.ZES22_ERR_OK), CInt(zes.foSetLoadFilePreset(file)("state")))
        ' Loading the preset also restarts the unit once, which shows as StartCount 1 together
        ' with the restored -30.
        Assert.True(FormMainDriver.WaitFor(Function() zes.Info.Input(0).pGain = -30 AndAlso unit.StartCount = 1))

        Dim other As ZES22 = Connect(New Unit("127.0.0.1", 0, "1.1.2", 4, 8))
        Dim inputs As Integer
        ' A four-input unit refuses the two-input file with ZES22_ERR_PARAM and reports the file's
        ' input count, 2, through the ByRef argument.
        Assert.Equal(CInt(ZES22.ZES22_ERR_PARAM), CInt(other.foSetLoadFilePreset(file, inputs)("state")))
        Assert.Equal(2, inputs)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ReadsBackTheAdauRegisterItWrote()
        Dim zes As ZES22 = Connect(New Unit("127.0.0.1", 0, "1.1.2", 2, 8))
        Dim got As Integer = -1
        ' The register read answers through receive_Data_Debug_ADAU, which hands over a single
        ' byte. The handler stores it so the wait can compare it with the 77 written just before.
        AddHandler zes.receive_Data_Debug_ADAU, Sub(d As Byte) got = d
        zes.set_Reg_ADAU(16400, 77, 1)
        zes.get_Reg_ADAU(16400, 1)
        Assert.True(FormMainDriver.WaitFor(Function() got = 77))
    End Sub

    <Fact>
    Public Sub CobranetMetersFollowTheChannelVolumes()
        Dim zes As ZES22 = Connect(New Unit("127.0.0.1", 0, "1.1.2", 2, 8))
        zes.foSetCm2Volume(True, 3, -20)
        ' Volume -20 on channel 3 lands on inputPeak(2), and the wait returns once that peak has
        ' dropped to -26 or lower.
        Assert.True(FormMainDriver.WaitFor(Function() zes.foGetCobranetVumeters().inputPeak(2) <= -26))
        Dim v As ZES22.sCOBRANET_VUMETERS = zes.foGetCobranetVumeters()
        Assert.InRange(v.inputPeak(2), -30, -26)
        ' The expected differences are peak 6 above RMS on both sides and channel 1's peak 20
        ' above channel 3's. With channel 3 between -30 and -26, channel 1 must lie between -10
        ' and -6.
        Assert.Equal(New Integer() {6, 20, 6}, {v.inputPeak(2) - v.inputRMS(2), v.inputPeak(0) - v.inputPeak(2), v.outputPeak(0) - v.outputRMS(0)})
    End Sub

    <Fact>
    Public Sub TalkRequestIsRaisedAndShownByTheMicObject()
        Dim unit As New Unit("127.0.0.1", 0, "1.1.2", 2, 8)
        Dim zes As ZES22 = Connect(unit)
        Dim asking As Integer = 0
        AddHandler zes.evMicTalkRequest, Sub(m As ZES22.sMIC_STATUS) asking = m.deviceAddr
        ' The unit is told to raise a talk request from device 3. The event's sMIC_STATUS carries
        ' that address, and the mic object then shows talkRequest.
        unit.Command("talk 3")
        Assert.True(FormMainDriver.WaitFor(Function() asking = 3))
        Assert.True(zes.foGetMicObject(3).talkRequest)
        ' Answering the request with True sets gotWord on the same mic object.
        zes.foSetACSIDevReqResponse(3, True)
        Assert.True(FormMainDriver.WaitFor(Function() zes.foGetMicObject(3).gotWord))
    End Sub

    <Fact>
    Public Sub RepliesWithABadChecksumOrAnotherCommandAreIgnored()
        Dim unit As New Unit("127.0.0.1", 0, "1.1.2", 2, 8)
        ' While ReplyFault is 1 or 2 the unit's replies must be discarded, so Sinc_Connect stays
        ' False through each one-second pause. Setting it back to 0 lets the same link connect
        ' without reconnecting.
        unit.ReplyFault = 1
        Dim zes As ZES22 = Connect(unit, False)
        Threading.Thread.Sleep(1000)
        Assert.False(zes.Sinc_Connect)
        unit.ReplyFault = 2
        Threading.Thread.Sleep(1000)
        Assert.False(zes.Sinc_Connect)
        unit.ReplyFault = 0
        Assert.True(FormMainDriver.WaitFor(Function() zes.Sinc_Connect))
    End Sub

End Class
