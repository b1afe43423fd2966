Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace Global.MELDAREL.Tools

    ''' <summary>
    ''' UDP link to one remote host: Bind takes an ephemeral local port and starts receiving, and
    ''' each datagram raises DataArrival once; GetData copies that datagram.
    ''' </summary>
    Public Class UDP

        Public RemoteHost As String
        Public RemotePort As Integer

        Public Event DataArrival(ByVal bytesTotal As UShort)

        Private client As UdpClient
        Private lastData As Byte() = New Byte() {}

        Public Sub Bind()
            client = New UdpClient(New IPEndPoint(IPAddress.Any, 0))
            Dim receiver As New Thread(AddressOf ReceiveLoop)
            receiver.IsBackground = True
            receiver.Start(client)
        End Sub

        Private Sub ReceiveLoop(ByVal socket As Object)
            Dim remote As New IPEndPoint(IPAddress.Any, 0)
            Do
                Try
                    lastData = CType(socket, UdpClient).Receive(remote)
                Catch ex As SocketException When ex.SocketErrorCode = SocketError.ConnectionReset
                    ' A reply refused by a closed port (ICMP) is no reason to stop listening.
                    Continue Do
                Catch
                    Exit Do
                End Try
                RaiseEvent DataArrival(CUShort(lastData.Length))
            Loop
        End Sub

        Public Sub GetData(ByRef data() As Byte)
            Array.Copy(lastData, data, Math.Min(lastData.Length, data.Length))
        End Sub

        Public Sub SendData(ByVal data() As Byte)
            client.Send(data, data.Length, RemoteHost, RemotePort)
        End Sub

        Public Sub Close()
            If client IsNot Nothing Then client.Close()
            client = Nothing
        End Sub

    End Class

End Namespace
