Imports System.Net
Imports System.Net.Sockets

Namespace Global.MELDAREL.Internet

    ''' <summary>
    ''' Finds ZES22 units: Search sends one GET_INFO request by UDP (broadcast allowed) to the typed
    ''' address and port and, for one second, lists every unit that answers with a valid reply.
    ''' </summary>
    Public Class formMELDARELDiscover

        ' Texts follow the thread's UI culture ("es" gives Spanish).
        Private ReadOnly es As Boolean = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "es"

        Public Sub New()
            InitializeComponent()
            If es Then
                lblAddress.Text = "Dirección:"
                lblPort.Text = "Puerto:"
                btnSearch.Text = "Buscar"
                colVersion.Text = "Versión"
            End If
        End Sub

        ''' <summary>Shows the UDP port box, hidden until then.</summary>
        Public Sub EnablePortConfiguration()
            lblPort.Visible = True
            txtPort.Visible = True
        End Sub

        ''' <summary>
        ''' True for a reply in the ZES22 format that echoes the request's command and RW: length
        ''' matching, "OK" status and checksum of bytes 0–4, 6–7 and the payload, mod 256.
        ''' </summary>
        Friend Shared Function IsValidReply(ByVal reply() As Byte, ByVal request() As Byte) As Boolean
            If reply.Length < 8 OrElse reply.Length <> reply(0) * 256 + reply(1) + 8 Then Return False
            If reply(2) <> request(2) Or reply(3) <> request(3) Or reply(4) <> request(4) Then Return False
            If reply(6) <> &H4F Or reply(7) <> &H4B Then Return False
            Return MELDAREL.Device.ZES22.check_ZES22_CheckSum(reply)
        End Function

        Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
            Dim address As IPAddress = Nothing
            Dim port As UShort
            ' GET_INFO: command &H0000, RW 1 (get), no parameters.
            Dim request As Byte() = New MELDAREL.Device.ZES22().convert_Command_To_ZES22_Protocol(&H0, 1, Nothing)

            lvUnits.Items.Clear()
            If Not IPAddress.TryParse(txtAddress.Text.Trim, address) Or Not UShort.TryParse(txtPort.Text.Trim, port) Then
                lblStatus.Text = If(es, "Dirección o puerto no válidos", "Invalid address or port")
                Exit Sub
            End If

            Using client As New UdpClient(New IPEndPoint(IPAddress.Any, 0))
                client.EnableBroadcast = True
                client.Send(request, request.Length, New IPEndPoint(address, port))
                Dim deadline As Date = Date.Now.AddSeconds(1)
                Do While Date.Now < deadline
                    Dim from As New IPEndPoint(IPAddress.Any, 0)
                    Dim reply As Byte()
                    ' Polled in 10 ms steps: a receive timeout did not always end a blocked Receive
                    ' under Mono.
                    If Not client.Client.Poll(10000, SelectMode.SelectRead) Then Continue Do
                    Try
                        reply = client.Receive(from)
                    Catch ex As SocketException
                        Continue Do
                    End Try
                    ' MAC at bytes 334–339 and version at 406–410, as procesa_ZES22_Info reads them.
                    If reply.Length >= 411 AndAlso IsValidReply(reply, request) Then
                        lvUnits.Items.Add(New ListViewItem(New String() {from.Address.ToString(),
                            BitConverter.ToString(reply, 334, 6).Replace("-", ":"),
                            System.Text.Encoding.ASCII.GetString(reply, 406, 5)}))
                    End If
                Loop
            End Using

            If lvUnits.Items.Count = 0 Then
                lblStatus.Text = If(es, "No se ha encontrado ningún equipo", "No unit found")
            Else
                lblStatus.Text = lvUnits.Items.Count & If(es, " equipo(s) encontrado(s)", " unit(s) found")
            End If
        End Sub

    End Class

End Namespace
