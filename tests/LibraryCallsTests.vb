Imports MELDAREL.Device
Imports ZES22Device

''' <summary>The library's own calls, against a device stand-in on a free loopback port.</summary>
Public Class LibraryCallsTests

    <Fact>
    Public Sub WritesToOtherRegistersAndChannelsWaitingTogetherAllReachTheUnit()
        Dim unit As New Unit("127.0.0.1", 0, "1.1.2", 2, 8)
        unit.Start()
        Dim zes As New ZES22()
        Try
            zes.foConnect("127.0.0.1", unit.Port)
            ' Bad replies hold the frame in flight, so the writes wait in the queue together.
            unit.ReplyFault = 1
            Threading.Thread.Sleep(200)
            zes.set_Reg_ADAU(16400, 11, 1)
            zes.set_Reg_ADAU(16401, 22, 1)
            zes.set_Reg_ADAU(16400, 33, 2)
            zes.foSetCm2Volume(True, 3, -20)
            zes.foSetCm2Volume(True, 4, -10)
            unit.ReplyFault = 0
            Assert.True(FormMainDriver.WaitFor(Function() unit.Adau.Count = 3 AndAlso unit.Settings.CobranetInputGain(3) = -10))
            Assert.Equal({11, 22, 33}, {unit.Adau(65536 + 16400), unit.Adau(65536 + 16401), unit.Adau(131072 + 16400)})
            Assert.Equal(-20, CInt(unit.Settings.CobranetInputGain(2)))
        Finally
            zes.pClose()
            unit.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SettersReachTheUnitAfterEachCloseAndConnectAgain()
        Dim unit As New Unit("127.0.0.1", 0, "1.1.2", 2, 8)
        unit.Start()
        Dim zes As New ZES22()
        Try
            ' Each close comes while the worker is still sending the volumes.
            For Each round As Integer In {1, 2, 3, 4}
                zes.foConnect("127.0.0.1", unit.Port)
                For c As Byte = 1 To 16 : zes.foSetCm2Volume(True, c, -round) : Next
                Assert.True(FormMainDriver.WaitFor(Function() unit.Settings.CobranetInputGain(0) = -round))
                zes.pClose()
            Next
        Finally
            zes.pClose()
            unit.Close()
        End Try
    End Sub

End Class
