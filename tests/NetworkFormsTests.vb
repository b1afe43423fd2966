Imports System.Net
Imports System.Net.Sockets
Imports MELDAREL.Internet

Public Class NetworkFormsTests

    <Fact>
    Public Sub DiscoveryListsTheUnitOrSaysNoneWasFound()
        Dim unit As New ZES22Device.Unit("127.0.0.1", 0, "1.1.2", 2, 8)
        unit.Start()
        Using form As New formMELDARELDiscover()
            form.EnablePortConfiguration()
            form.Show()
            form.txtAddress.Text = "127.0.0.1"
            form.txtPort.Text = unit.Port.ToString()
            form.btnSearch.PerformClick()
            Assert.Equal(1, form.lvUnits.Items.Count)
            Dim row As ListViewItem = form.lvUnits.Items(0)
            ' BitConverter joins the bytes with dashes, while the list shows the MAC with colons.
            Assert.Equal({"127.0.0.1", BitConverter.ToString(unit.Mac).Replace("-", ":"), "1.1.2"}, {row.Text, row.SubItems(1).Text, row.SubItems(2).Text})
            ' Nothing answers once the unit is closed.
            unit.Close()
            form.btnSearch.PerformClick()
            ' A new search clears the old rows even when nothing answers.
            Assert.Equal(0, form.lvUnits.Items.Count)
            Assert.Equal("No unit found", form.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeIpMovesOnlyTheUnitWithThatMac()
        ' formChangeIp always sends to port 60000, so the unit and a bare listener take loopback
        ' addresses of their own.
        Dim unit As New ZES22Device.Unit("127.0.0.22", 60000, "1.1.2", 2, 8)
        unit.Start()
        Dim zes As New MELDAREL.Device.ZES22()
        zes.foConnect("127.0.0.22", 60000)
        Try
            ' The library has read the unit's network data once it reports the unit's address.
            Assert.True(FormMainDriver.WaitFor(Function() zes.Info.Network.ucOurIPS = "127.0.0.22", 3000))
            Dim mac As String = zes.Info.Network.ucOurMACS.Replace("-", ":")
            ' A MAC that is not the unit's still gets the success text, but the unit must stay
            ' where it is: the next wait is expected to run its full 1000 ms.
            Assert.Equal("The unit takes the new address 127.0.0.33", Confirm("00:11:22:33:44:55", "127.0.0.22", "127.0.0.33"))
            Assert.False(FormMainDriver.WaitFor(Function() zes.Info.Network.ucOurIPS = "127.0.0.33", 1000))
            ' A bare listener on another loopback address shows whether anything is sent for a
            ' malformed address.
            Using listener As New UdpClient(New IPEndPoint(IPAddress.Parse("127.0.0.23"), 60000))
                Assert.Equal("Invalid IP address", Confirm(mac, "127.0.0.23", "127.0.0"))
                ' Nothing waiting means the three-part address was rejected before any datagram
                ' went out.
                Assert.Equal(0, listener.Available)
            End Using
            Assert.Equal("The unit takes the new address 127.0.0.33", Confirm(mac, "127.0.0.22", "127.0.0.33"))
            ' With the unit's own MAC the change takes effect, and the library sees the new
            ' address.
            Assert.True(FormMainDriver.WaitFor(Function() zes.Info.Network.ucOurIPS = "127.0.0.33", 3000))
        Finally
            zes.pClose()
            unit.Close()
        End Try
    End Sub

    ''' <summary>formChangeIp's confirm with the new address typed; returns the message shown.</summary>
    Private Function Confirm(ByVal mac As String, ByVal ip As String, ByVal newIp As String) As String
        ' The form is built in English so that the status texts compared above match.
        Using form As New formChangeIp("en-GB", mac, ip)
            form.Show()
            form.txtNewIp.Text = newIp
            form.btnConfirm.PerformClick()
            ' The status is read while the form still exists, before Using disposes it.
            Return form.lblStatus.Text
        End Using
    End Function

End Class
