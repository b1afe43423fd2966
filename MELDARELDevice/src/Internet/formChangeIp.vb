Imports System.Net
Imports System.Net.Sockets

Namespace Global.MELDAREL.Internet

    ''' <summary>
    ''' Sends one unit its new IP address: a set frame &HFFCE to the unit's current IP on UDP port
    ''' 60000 with the unit's MAC (6 bytes) and the new IP (4 bytes) as parameters.
    ''' </summary>
    Public Class formChangeIp

        Private Const ZES22_COMMAND_SET_IP As UShort = &HFFCE
        Private Const PORT As Integer = 60000

        Private ReadOnly es As Boolean
        Private ReadOnly mac As String
        Private ReadOnly ip As String

        ''' <param name="lang">"es-ES" gives Spanish texts, anything else English.</param>
        ''' <param name="mac">The unit's MAC as "AA:BB:CC:DD:EE:FF".</param>
        ''' <param name="ip">The unit's current IP.</param>
        Public Sub New(ByVal lang As String, ByVal mac As String, ByVal ip As String)
            InitializeComponent()
            es = (lang = "es-ES")
            Me.mac = mac
            Me.ip = ip
            lblMac.Text = mac
            lblIp.Text = ip
            If es Then
                Text = "Cambiar IP"
                lblIpTitle.Text = "IP actual:"
                lblNewIpTitle.Text = "IP nueva:"
                btnConfirm.Text = "Cambiar"
            End If
        End Sub

        Private Sub btnConfirm_Click(sender As Object, e As EventArgs) Handles btnConfirm.Click
            Dim parts As String() = txtNewIp.Text.Trim.Split("."c)
            Dim macParts As String() = mac.Split(":"c)
            ' Parameters: the MAC, then the new IP.
            Dim param(9) As Byte
            Dim frame As Byte()
            Dim ok As Boolean = False

            If parts.Length <> 4 Then
                lblStatus.Text = If(es, "Dirección IP no válida", "Invalid IP address")
                Exit Sub
            End If
            For n As Integer = 0 To 3
                If Not Byte.TryParse(parts(n), param(6 + n)) Then
                    lblStatus.Text = If(es, "Dirección IP no válida", "Invalid IP address")
                    Exit Sub
                End If
            Next
            For n As Integer = 0 To 5
                param(n) = Convert.ToByte(macParts(n), 16)
            Next
            ' RW 2: set.
            frame = New MELDAREL.Device.ZES22().convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_IP, 2, param)

            ' Sent up to 10 times, 100 ms apart, until an OK reply echoes the command.
            Using client As New UdpClient(New IPEndPoint(IPAddress.Any, 0))
                For attempt As Integer = 1 To 10
                    client.Send(frame, frame.Length, ip, PORT)
                    Try
                        Dim from As New IPEndPoint(IPAddress.Any, 0)
                        If client.Client.Poll(100000, SelectMode.SelectRead) Then ok = formMELDARELDiscover.IsValidReply(client.Receive(from), frame)
                    Catch ex As SocketException
                    End Try
                    If ok Then Exit For
                Next
            End Using

            If ok Then
                lblStatus.Text = If(es, "El equipo toma la nueva dirección ", "The unit takes the new address ") & txtNewIp.Text.Trim
            Else
                lblStatus.Text = If(es, "El equipo no ha respondido", "The unit did not answer")
            End If
        End Sub

    End Class

End Namespace
