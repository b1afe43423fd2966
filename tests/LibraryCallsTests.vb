Imports MELDAREL.Device
Imports ZES22Device

''' <summary>The library's own calls, against a device stand-in on a free loopback port.</summary>
Public Class LibraryCallsTests

    <Fact>
    Public Sub AdauWritesToOtherRegistersWaitingTogetherAllReachTheUnit()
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
            unit.ReplyFault = 0
            Dim deadline As Date = Date.Now.AddSeconds(5)
            Do While unit.Adau.Count < 3 AndAlso Date.Now < deadline
                Threading.Thread.Sleep(20)
            Loop
            Assert.Equal({11, 22, 33}, {unit.Adau(65536 + 16400), unit.Adau(65536 + 16401), unit.Adau(131072 + 16400)})
        Finally
            zes.pClose()
            unit.Close()
        End Try
    End Sub

End Class
