Imports System.Reflection

''' <summary>
''' formMain against the device stand-in: connection, device information, input channel 2,
''' output channel 2 and the model change.
''' </summary>
Public Class FormMainConnectionAndChannelTests

    ''' <summary>What the user's hand raises on a control: a key press, a scroll or a double-click.</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, Optional ByVal e As EventArgs = Nothing)
        ' On* methods are protected, so reflection calls them. This runs the control's handlers
        ' just as a real key press, scroll or double-click would.
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    Private Shared Function Logged(ByVal f As formMain, ByVal text As String) As Integer
        ' Entries are matched by their ending, so any prefix before the message does not matter.
        ' Because the count grows with each connect, the tests expect 1 and then 2.
        Return f.lstIncidencias.Items.Cast(Of Object)().Count(Function(x) x.ToString().EndsWith(text))
    End Function

    <Fact>
    Public Sub ConnectByButtonAndEnter_InvalidIp_Disconnect_ClearList()
        ' A form shown without the driver has no address typed in, so its connect button starts
        ' disabled.
        Using started As New formMain("en-GB")
            started.Show()
            Assert.False(started.btnConnect.Enabled)
        End Using
        Using d As New FormMainDriver()
            Dim f As formMain = d.Form
            ' The driver has already connected once, so exactly one "Connected" entry exists and
            ' the button now disconnects.
            Assert.True(FormMainDriver.WaitFor(Function() Logged(f, "ZES22 Connected") = 1))
            f.btnConnect.PerformClick()
            Assert.True(FormMainDriver.WaitFor(Function() Logged(f, "ZES22 Disconnected") = 1))
            Assert.Equal("Connect", f.btnConnect.Text)

            ' A port that is not a number disables the button. Enter in the box then neither
            ' connects nor locks the box.
            f.txtIP.Text = "127.0.0.1:x"
            Assert.False(f.btnConnect.Enabled)
            Raise(f.txtIP, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Return)))
            Assert.Equal("Connect", f.btnConnect.Text)
            Assert.True(f.txtIP.Enabled)

            f.txtIP.Text = "127.0.0.1:" & d.Unit.Port
            Assert.True(f.btnConnect.Enabled)
            ' Enter with a valid address connects just like the button, adding the second
            ' "Connected" entry.
            Raise(f.txtIP, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Return)))
            Assert.True(FormMainDriver.WaitFor(Function() Logged(f, "ZES22 Connected") = 2))
            Assert.Equal("Disconnect", f.btnConnect.Text)

            ' A double-click on the incident list empties it.
            Raise(f.lstIncidencias, "OnDoubleClick")
            Assert.Equal(0, f.lstIncidencias.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInformationFollowsTheUnit()
        Using d As New FormMainDriver()
            Dim f As formMain = d.Form, u As ZES22Device.Unit = d.Unit
            ' All values are set on the unit, and the version is changed last. The wait on
            ' lblVersion therefore marks a refresh that should also carry the other values checked
            ' below.
            u.UserName = "oper"
            u.Password = "pw"
            u.Temperatures = {40, 41, 42}
            u.Fan = 1
            u.Ip = {127, 0, 0, 9}
            u.Mask = {255, 255, 0, 0}
            u.Gateway = {127, 0, 0, 1}
            u.Mac = {&H0, &H1B, &HC5, &HA, &HB, &HC}
            u.Errors(15) = 1
            u.EventLog = {9, 1, 15, 1, 255, 0}
            u.Version = "1.1.3"
            Assert.True(FormMainDriver.WaitFor(Function() f.lblVersion.Text = "1.1.3"))
            ' From the temperatures {40, 41, 42}, only 41 and 42 reach the two NTC labels. The MAC
            ' is shown as colon-separated pairs of uppercase hex digits.
            Assert.Equal({"oper", "pw", "41", "42", "1", "127.0.0.9", "255.255.0.0", "127.0.0.1", "00:1B:C5:0A:0B:0C"},
                         {f.lblUsuario.Text, f.lblclave.Text, f.lblNTC1.Text, f.lblNTC2.Text, f.lblFan.Text, f.lblIP.Text, f.lblMask.Text, f.lblGateway.Text, f.lblMAC.Text})
            Assert.True(f.chkErrDSP1.Checked)
            Assert.False(f.chkErrDSP2.Checked)
            Assert.Equal("Error EEPROM ETX" & vbCrLf & "Error DSP 1" & vbCrLf, f.txtLog.Text)
        End Using
    End Sub

    <Fact>
    Public Sub InputChannel2ReachesTheUnit()
        Using d As New FormMainDriver()
            Dim f As formMain = d.Form, c As ZES22Device.Channel = d.Unit.Settings.Input(1)
            ' The second input radio maps to Settings.Input(1).
            f.rbEntrada2.Checked = True
            f.tkbGainInput.Value = -20
            ' Setting Value alone sends nothing; the scroll handler sends it. Even then the unit's
            ' gain is still 0 right after the call, so the new gain is waited for.
            Raise(f.tkbGainInput, "OnScroll")
            Assert.Equal(0, CInt(c.Gain))
            Assert.True(FormMainDriver.WaitFor(Function() c.Gain = -20))

            ' Picking band 3 first loads that band's stored frequency (400). Waiting for it keeps
            ' that load from overwriting the edits that follow, which land at index 2 on the unit.
            f.nudEqInputBand.Value = 3
            Assert.True(FormMainDriver.WaitFor(Function() f.nudEqInputFreq.Value = 400))
            f.nudEqInputBoost.Value = 5
            f.nudEqInputFreq.Value = 1200
            f.nudEqInputQ_Slope.Value = 200
            f.chkEqInputEnable.Checked = True
            f.checkPhantom.Checked = True
            f.checkBoost.Checked = True
            f.checkAtenuador.Checked = True
            Assert.True(FormMainDriver.WaitFor(Function() c.EqBoost(2) = 5 AndAlso c.EqFreq(2) = 1200 AndAlso c.EqQ(2) = 200 AndAlso
                                                   c.EqEnabled AndAlso c.Phantom AndAlso c.Boost AndAlso c.Attenuator))
            Dim c1 As ZES22Device.Channel = d.Unit.Settings.Input(0)
            ' Input 1 stays untouched, because the edits apply only to the selected channel.
            Assert.False(c1.Gain <> 0 OrElse c1.EqEnabled OrElse c1.Phantom OrElse c1.Boost OrElse c1.Attenuator)
            Assert.True(FormMainDriver.WaitFor(Function() d.Zes.Info.Input(1).pGain = -20 AndAlso f.lblGainInput.Text = "-20"))
            ' The top of the frequency spinner is the top of the audio range.
            f.nudEqInputFreq.Value = f.nudEqInputFreq.Maximum
            ' The spinner's Maximum arrives at the unit as 24000.
            Assert.True(FormMainDriver.WaitFor(Function() c.EqFreq(2) = 24000))
        End Using
    End Sub

    <Fact>
    Public Sub OutputChannel2ReachesTheUnit()
        Using d As New FormMainDriver()
            Dim f As formMain = d.Form, c As ZES22Device.Channel = d.Unit.Settings.Output(1)
            f.rbSalida2.Checked = True
            ' Band 2 of output 2 loads frequency 160 and maps to index 1 on the unit, as the
            ' asserts below use it.
            f.nudEqOutputBand.Value = 2
            Assert.True(FormMainDriver.WaitFor(Function() f.nudEqOutputFreq.Value = 160))
            ' Each trackbar needs its own scroll call to send the value, while spinners and check
            ' boxes send on change.
            f.tkbGainOutput.Value = -12
            Raise(f.tkbGainOutput, "OnScroll")
            f.chkMuteOutput.Checked = True
            f.nudEqOutputBoost.Value = -3
            f.nudEqOutputFreq.Value = 200
            f.nudEqOutputQ_Slope.Value = 300
            f.chkEqOutputEnable.Checked = True
            f.nudTCLimiter.Value = 250
            f.nudDecayLimiter.Value = 12
            f.nudThresHoldLimiter.Value = -6
            f.chkLimiterEnable.Checked = True
            f.nudFreqFilter.Value = 120
            f.tkbGainFilter.Value = -5
            Raise(f.tkbGainFilter, "OnScroll")
            f.chkFiltroEnable.Checked = True
            f.nudFreqTone.Value = 2000
            f.tkbGainTone.Value = -30
            Raise(f.tkbGainTone, "OnScroll")
            f.chkTonoEnable.Checked = True
            f.tkbGainLinear.Value = -300
            Raise(f.tkbGainLinear, "OnScroll")
            Assert.True(FormMainDriver.WaitFor(Function() c.Gain = -12 AndAlso c.Mute AndAlso c.EqEnabled AndAlso
                c.EqBoost(1) = -3 AndAlso c.EqFreq(1) = 200 AndAlso c.EqQ(1) = 300 AndAlso
                c.LimiterEnabled AndAlso c.LimiterTc = 250 AndAlso c.LimiterDecay = 12 AndAlso c.LimiterThreshold = -6 AndAlso
                c.FilterEnabled AndAlso c.FilterFreq = 120 AndAlso c.FilterGain = -5 AndAlso
                c.ToneEnabled AndAlso c.ToneFreq = 2000 AndAlso c.ToneGain = -30 AndAlso c.LineGain = -300))
            ' Muting output 2 leaves output 1 unmuted.
            Assert.False(d.Unit.Settings.Output(0).Mute)

            f.nudEqOutputFreq.Value = f.nudEqOutputFreq.Maximum
            f.nudFreqFilter.Value = f.nudFreqFilter.Maximum
            Assert.True(FormMainDriver.WaitFor(Function() c.EqFreq(1) = 24000 AndAlso c.FilterFreq = 24000))
            ' A boost the spinner cannot show leaves it as it was; the rest of the panel still follows the unit.
            c.EqBoost(1) = 12
            c.LimiterThreshold = -9
            ' Waiting for the threshold shows that a refresh has run before the boost spinner is
            ' checked.
            Assert.True(FormMainDriver.WaitFor(Function() f.nudThresHoldLimiter.Value = -9))
            Assert.Equal(-3D, f.nudEqOutputBoost.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ModelChange2x2To3x1()
        Using d As New FormMainDriver(version:="1.1.0")
            Dim f As formMain = d.Form
            ' Cancelled, the confirmation puts the model in use back at once.
            Dim answerer As New Answerer(f) With {.Ok = False}
            f.rb31.Checked = True
            Assert.True(f.rb22.Checked)
            ' The user answers OK to the confirmation and to the restart notice.
            answerer.Ok = True
            f.rb31.Checked = True
            answerer.Dispose()
            ' Three dialogs are expected: the cancelled confirmation, then the confirmation and
            ' the restart notice of the second attempt.
            Assert.Equal(3, answerer.Seen.Count)
            ' The Audio tab is disabled right after the change and comes back only once the unit
            ' has restarted as 3x1, so the longer 12-second wait is used.
            Assert.False(f.TabPageAudio.Enabled)
            Assert.True(FormMainDriver.WaitFor(Function() d.Unit.Inputs = 3 AndAlso d.Unit.StartCount = 1UI))
            Assert.True(FormMainDriver.WaitFor(Function() f.TabPageAudio.Enabled, 12000))
            ' A 3x1 model shows three input radios and one output radio.
            Assert.Equal({True, True, True, False, True, False},
                         {f.rbEntrada1.Visible, f.rbEntrada2.Visible, f.rbEntrada3.Visible, f.rbEntrada4.Visible, f.rbSalida1.Visible, f.rbSalida2.Visible})
            Assert.Equal({3, 1}, {d.Zes.Info.Data.num_entradas, d.Zes.Info.Data.num_salidas})
        End Using
    End Sub

End Class
