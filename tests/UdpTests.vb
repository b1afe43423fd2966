Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports MELDAREL.Tools

Public Class UdpTests

    <Fact>
    Public Sub SendsAndReceivesADatagramOnLoopback()
        ' Port 0 lets the system choose a free port, which is read back below for RemotePort.
        Using peer As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            Dim link As New UDP()
            link.RemoteHost = "127.0.0.1"
            link.RemotePort = CType(peer.Client.LocalEndPoint, IPEndPoint).Port
            Dim received As Byte() = Nothing
            Dim arrived As New ManualResetEvent(False)
            ' The event gives a byte count. The array's upper bound is total - 1, so GetData fills
            ' exactly total bytes. The event then wakes the waiting test.
            AddHandler link.DataArrival, Sub(total As UShort)
                                             Dim data(total - 1) As Byte
                                             link.GetData(data)
                                             received = data
                                             arrived.Set()
                                         End Sub
            ' The link binds before sending, so the reply has a local port to come back to.
            link.Bind()
            link.SendData(New Byte() {1, 2, 3})
            ' After Receive, this holds the link's own endpoint, so the reply goes straight back
            ' to it.
            Dim from As New IPEndPoint(IPAddress.Any, 0)
            peer.Client.ReceiveTimeout = 2000
            Assert.Equal(New Byte() {1, 2, 3}, peer.Receive(from))
            peer.Send(New Byte() {9, 8, 7, 6}, 4, from)
            ' The test waits up to 2000 ms for the handler to signal.
            Assert.True(arrived.WaitOne(2000))
            Assert.Equal(New Byte() {9, 8, 7, 6}, received)
            link.Close()
        End Using
    End Sub

End Class
