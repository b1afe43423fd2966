Imports System.Reflection
Imports Microsoft.VisualBasic.PowerPacks

''' <summary>Routing, priority, network, GPIO, serial port and presets through formMain against the device stand-in.</summary>
Public Class FormMainRoutingAndSettingsTests

    ''' <summary>
    ''' These tests allow 8 seconds instead of WaitFor's default 5.
    ''' </summary>
    Private Shared Function Wait(ByVal condition As Func(Of Boolean)) As Boolean
        Return FormMainDriver.WaitFor(condition, 8000)
    End Function

    ''' <summary>formMain connected, after its first refresh has shown the unit.</summary>
    Private Shared Function Connect() As FormMainDriver
        ' Waiting until lblVersion shows the unit's version means the first refresh has already
        ' filled the form, so it cannot overwrite a test's later edits.
        Dim d As New FormMainDriver()
        Assert.True(Wait(Function() d.Form.lblVersion.Text = d.Unit.Version))
        Return d
    End Function

    ''' <summary>
    ''' The bit is shifted down to position 0 and masked. For example, bit 9 of 512 gives 512
    ''' &gt;&gt; 9 = 1, so the result is True.
    ''' </summary>
    Private Shared Function Bit(ByVal word As UShort, ByVal b As Integer) As Boolean
        Return (word >> b And 1) = 1
    End Function

    <Fact>
    Public Sub SimpleRoutingSendsTheOutputDrawsTheArrowAndMapsACobraNetInput()
        Using d As FormMainDriver = Connect()
            Dim f As formMain = d.Form
            f.rbIN1.Checked = True
            f.chkOUT2.Checked = True
            ' Source 1 routed to output 2 shows as Routing(1) = 1: the index is the output minus
            ' one, and the value is the source number.
            Assert.True(Wait(Function() d.Unit.Settings.Routing(1) = 1))
            Dim arrow As LineShape = CType(d.Field("_L2"), LineShape)
            ' The arrow for output 2 starts at the source radio's top plus 10.
            Assert.True(Wait(Function() arrow.Visible AndAlso arrow.Y1 = f.rbIN1.Top + 10))
            ' A source the panel does not show (CobraNet input 3 of a 2x2) draws no arrow.
            d.Unit.Settings.Routing(0) = 11
            ' The routing value set directly on the unit is waited for in the link's Info before
            ' the arrow is checked.
            Assert.True(Wait(Function() d.Zes.Info.Cobranet.ucCM2_Salida(0) = 11))
            ' The condition never holds, so this just pumps messages for 1.2 s so that a refresh
            ' can reach the arrows.
            FormMainDriver.WaitFor(Function() False, 1200)
            Assert.False(CType(d.Field("_L1"), LineShape).Visible)

            ' 2x2: the third row is CobraNet input 1; bundle 1000, channel 5.
            f.txtSimpleCnInBundle3.Focus()
            f.txtSimpleCnInBundle3.Text = "1000"
            f.txtSimpleCnInChannel3.Focus()
            f.txtSimpleCnInChannel3.Text = "5"
            f.txtSimpleCnInBundle4.Focus()
            ' Channel 5 means submap index 4, and the value 1 names CobraNet input 1, so the
            ' expected result is RxSubmap(0, 4) = 1 with bundle 1000 in slot 0.
            Assert.True(Wait(Function() d.Unit.Settings.RxBundle(0) = 1000 AndAlso d.Unit.Settings.RxSubmap(0, 4) = 1), "rx " & d.Unit.Settings.RxBundle(0) & " " & d.Unit.Settings.RxSubmap(0, 4) & " focus " & f.txtSimpleCnInChannel3.Focused)
            ' After the refresh the box still shows 5, so the unit's submap reads back as the same
            ' channel.
            Assert.True(Wait(Function() f.txtSimpleCnInChannel3.Text = "5"))

            ' CobraNet output 1 into bundle 4000, channel 2.
            f.txtSimpleCnOutBundle3.Focus()
            f.txtSimpleCnOutBundle3.Text = "4000"
            f.txtSimpleCnOutChannel3.Focus()
            f.txtSimpleCnOutChannel3.Text = "2"
            f.txtSimpleCnInBundle4.Focus()
            ' Channel 2 of bundle 4000 means TxSubmap(0, 1) = 1, that is, CobraNet output 1 in
            ' slot 0.
            Assert.True(Wait(Function() d.Unit.Settings.TxBundle(0) = 4000 AndAlso d.Unit.Settings.TxSubmap(0, 1) = 1))
        End Using
    End Sub

    <Fact>
    Public Sub AdvancedMatrixAndCobraNetGridsWithTheClashWarning()
        Using d As FormMainDriver = Connect(), a As New Answerer(d.Form)
            Dim f As formMain = d.Form
            Dim s As ZES22Device.Settings = d.Unit.Settings
            f.rbControlAvanzado.Checked = True
            f.rbMatrixAdvIn2.Checked = True
            f.cbMatrixAdvOut5.Checked = True
            ' With input 2 selected, checking advanced output 5 is expected as Routing(8) = 2, and
            ' the matching route line becomes visible.
            Assert.True(Wait(Function() s.Routing(8) = 2))
            Assert.True(Wait(Function() CType(d.Field("_LineMatrixAdv5"), LineShape).Visible))

            ' CobraNet input 3 from bundle 2000, channel 3.
            f.dgCobranetAdvInputs.Rows(2).Cells(1).Value = "2000"
            ' Row index 2 is CobraNet input 3, with the bundle in column 1 and the channel in
            ' column 2. Channel 3 lands at submap index 2 with value 3.
            f.dgCobranetAdvInputs.Rows(2).Cells(2).Value = "3"
            Assert.True(Wait(Function() s.RxBundle(2) = 2000 AndAlso s.RxSubmap(2, 2) = 3))

            ' Slot 2 sends bundle 3000 with CobraNet output 1 on its first channel.
            f.rbOutputSlot2.Checked = True
            ' Slot 2 maps to TxBundle(1). The "Cobranet Out 1" choice in column 2 of row 0 becomes
            ' TxSubmap(1, 0) = 1, and the link's Info must echo the bundle too.
            f.dgCobranetAdvOutputs.Rows(0).Cells(0).Value = "3000"
            f.dgCobranetAdvOutputs.Rows(0).Cells(2).Value = "Cobranet Out 1"
            Assert.True(Wait(Function() s.TxBundle(1) = 3000 AndAlso s.TxSubmap(1, 0) = 1 AndAlso d.Zes.Info.Cobranet.usCM2_TxBundle(1) = 3000))
            Assert.Empty(a.Seen)

            ' The same bundle on slot 3 warns, then moves it there.
            f.rbOutputSlot3.Checked = True
            ' Switching to slot 3 first shows that slot's own bundle, 0, so the grid is waited on
            ' before it is edited.
            Assert.True(Wait(Function() CStr(f.dgCobranetAdvOutputs.Rows(0).Cells(0).Value) = "0"))
            f.dgCobranetAdvOutputs.Rows(0).Cells(0).Value = "3000"
            ' Once the clash warning is answered OK, slot 2's bundle is cleared to 0 and slot 3
            ' takes 3000.
            Assert.True(Wait(Function() s.TxBundle(1) = 0 AndAlso s.TxBundle(2) = 3000))
            Assert.Equal({"Warning: Bundle 3000 is already in use on slot 2." & vbNewLine & "If you go on this configuration will be overwritten." & vbNewLine & vbNewLine & "Continue anyway?"}, a.Seen)

            ' An input button of odd height (another scale) still finds its route lines.
            f.rbMatrixAdvIn2.Height = 23
            f.rbMatrixAdvIn2.Checked = True
            ' The line is expected at the button's middle: CInt(Top + 11.5) rounds half to even,
            ' so a Top of 100 gives 112.
            Assert.True(Wait(Function() CType(d.Field("_LineMatrixAdv5"), LineShape).Y1 = CInt(f.rbMatrixAdvIn2.Top + 23 / 2) AndAlso f.cbMatrixAdvOut5.Checked))

            ' A unit without physical inputs starts the matrix on CobraNet input 1.
            d.Unit.Inputs = 0
            ' With 0 physical inputs the selection moves off input 4 to input 5, the first
            ' CobraNet input.
            Assert.True(Wait(Function() f.rbMatrixAdvIn5.Checked AndAlso Not f.rbMatrixAdvIn4.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub PriorityControlsReachTheUnitAndComeBack()
        Using d As FormMainDriver = Connect(), a As New Answerer(d.Form)
            Dim f As formMain = d.Form
            Dim s As ZES22Device.Settings = d.Unit.Settings
            f.TabControl1.SelectedTab = f.TabPageAdvanced
            f.tkbGainInputPrio.Value = -10
            ' Like the trackbars in the channel tests, the priority gain is sent only by the
            ' scroll handler.
            GetType(TrackBar).GetMethod("OnScroll", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.tkbGainInputPrio, {EventArgs.Empty})
            f.rbtManiobra5vPrio.Checked = True
            f.chkEnableCobraNetTXPrio.Checked = True
            f.chkEnableCobraNetRXPrio.Checked = True
            f.chkManiobra24V.Checked = True
            f.btnLocalPrioFirst.PerformClick()
            ' The 5 V radio sets PrioActiveHigh, and the button toggles LocalPrioFirst, after
            ' which its text reads ">>".
            Assert.True(Wait(Function() s.PrioGain = -10 AndAlso s.PrioActiveHigh AndAlso s.TxPrioEnabled AndAlso s.RxPrioEnabled AndAlso s.Man24V AndAlso s.LocalPrioFirst))
            Assert.True(Wait(Function() f.btnLocalPrioFirst.Text = ">>" AndAlso f.lblGainInputPrio.Text = "-10"))

            ' Each address and submap asks for a restart.
            f.nudAddr_bundlePrioTX.Value = 100
            f.nudAddr_bundlePrioRX.Value = 3000
            f.numPrioSubMapTX.Value = 3
            f.numPrioSubMapRX.Value = 4
            Assert.True(Wait(Function() s.TxPrioBundle = 100 AndAlso s.RxPrioBundle = 3000 AndAlso s.TxPrioSubmap = 3 AndAlso s.RxPrioSubmap = 4))
            ' There are four edits, and each one raises its own restart notice.
            Assert.Equal(4, a.Seen.Count)
            Assert.All(a.Seen, Sub(m) Assert.EndsWith(": Restart ZES22 to apply changes", m))

            ' Choosing 0 V clears PrioActiveHigh on the unit, then reads back as level 0 in Info
            ' while the radio stays checked.
            f.rbtManiobra0vPrio.Checked = True
            Assert.True(Wait(Function() Not s.PrioActiveHigh))
            Assert.True(Wait(Function() d.Zes.Info.Prio.ent_man_nivel_activacion = 0 AndAlso f.rbtManiobra0vPrio.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub DataVlanWarnsOnceInFiveSecondsAudioVlanAsksForARestart()
        Using d As FormMainDriver = Connect(), a As New Answerer(d.Form)
            Dim f As formMain = d.Form
            Dim s As ZES22Device.Settings = d.Unit.Settings
            f.TabControl1.SelectedTab = f.TabPageAdvanced
            a.Ok = False
            f.nudVLAND.Value = 5
            ' Cancelling shows two dialogs, with captions starting "Warning" and "ZES22App", and
            ' the data VLAN spinner falls back to 1.
            Assert.Equal({"Warning", "ZES22App"}, a.Seen.Select(Function(m) m.Split(":"c)(0).Split(" "c)(0)))
            Assert.True(Wait(Function() f.nudVLAND.Value = 1))
            a.Ok = True
            a.Seen.Clear()
            ' Both data VLAN edits come in quick succession, followed by an audio VLAN edit. Four
            ' dialogs are expected in all, and the first of them is the VLAN warning.
            f.nudVLAND.Value = 10
            f.nudVLAND.Value = 11
            f.nudVLANA.Value = 20
            Assert.True(Wait(Function() s.VlanData = 11 AndAlso s.VlanAudio = 20))
            Assert.Equal(4, a.Seen.Count)
            Assert.StartsWith("Warning: Editing the VLAN configuration", a.Seen(0))
            Assert.True(Wait(Function() f.nudVLAND.Value = 11 AndAlso f.nudVLANA.Value = 20))
        End Using
    End Sub

    <Fact>
    Public Sub GpioLine5AsAnActiveHighOutputShowsItsLiveLevel()
        Using d As FormMainDriver = Connect()
            Dim f As formMain = d.Form
            Dim s As ZES22Device.Settings = d.Unit.Settings
            f.TabControl1.SelectedTab = f.TabPageAdvanced
            f.nudIDGPIO.Value = 5
            f.rbtEntradaGPIO.Checked = True
            Assert.True(Wait(Function() Bit(s.GpioInput, 9)))
            Assert.True(Wait(Function() f.rbtEntradaGPIO.Checked))
            f.rbtSalidaGPIO.Checked = True
            f.rbtActivoA5VGPIO.Checked = True
            ' Switching to output and active-at-5V leaves the enable box unchecked, and after a
            ' refresh both radios still show the choice.
            Assert.True(Wait(Function() Not f.checkGPIOEnable.Checked AndAlso f.rbtActivoA5VGPIO.Checked AndAlso f.rbtSalidaGPIO.Checked))
            f.checkGPIOEnable.Checked = True
            ' Enabling the line clears its input bit and sets its level and output bits.
            Assert.True(Wait(Function() Not Bit(s.GpioInput, 9) AndAlso Bit(s.GpioLevel, 9) AndAlso Bit(s.GpioOutput, 9)))
            Assert.True(Wait(Function() f.labelGPIO5.Text = "1"))
            Assert.Equal("0", f.labelGPIO4.Text)
            f.checkGPIOEnable.Checked = False
            Assert.True(Wait(Function() f.labelGPIO5.Text = "0"))
        End Using
    End Sub

    <Fact>
    Public Sub SerialPortSwitchesBetweenRs232AndRs485()
        Using d As FormMainDriver = Connect()
            Dim f As formMain = d.Form
            f.TabControl1.SelectedTab = f.TabPageAdvanced
            f.rb232.Checked = True
            ' RS-232 shows as True both in the unit's settings and in the link's rs232_485, and
            ' RS-485 as False in both.
            Assert.True(Wait(Function() d.Unit.Settings.Rs232 AndAlso d.Zes.Info.Serial.rs232_485))
            Assert.True(Wait(Function() f.rb232.Checked))
            f.rb485.Checked = True
            Assert.True(Wait(Function() Not d.Unit.Settings.Rs232 AndAlso Not d.Zes.Info.Serial.rs232_485))
            Assert.True(Wait(Function() f.rb485.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub PresetFileWithModelCheckDefaultPresetFactoryAndReset()
        Using d As FormMainDriver = Connect(), a As New Answerer(d.Form)
            Dim f As formMain = d.Form
            Dim u As ZES22Device.Unit = d.Unit
            ' A directory with a GUID in its name keeps the preset file apart from other runs, and
            ' it is deleted with its contents further on.
            Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "preset-" & Guid.NewGuid().ToString("N"))).FullName
            Dim file As String = IO.Path.Combine(dir, "preset.zes")
            ' The gain is changed on the unit and waited for in Info, so the saved preset carries
            ' -7.
            u.Settings.PrioGain = -7
            Assert.True(Wait(Function() d.Zes.Info.Prio.gainPrio = -7))
            ' The dialog's directory and file name are set beforehand, so accepting it saves to
            ' this exact path.
            f.SaveFileDialog.InitialDirectory = dir
            f.SaveFileDialog.FileName = file
            f.btnGuardarPreset.PerformClick()
            Assert.True(IO.File.Exists(file))

            u.Settings.PrioGain = 0
            Assert.True(Wait(Function() d.Zes.Info.Prio.gainPrio = 0))
            f.OpenFileDialog.InitialDirectory = dir
            f.OpenFileDialog.FileName = file
            f.btnCargarPreset.PerformClick()
            ' Loading the file brings -7 back, restarts the unit once, and ends with a restart
            ' notice.
            Assert.True(Wait(Function() u.Settings.PrioGain = -7 AndAlso u.StartCount = 1))
            Assert.EndsWith(": Device will now restart automatically", a.Seen.Last())

            ' A preset of a 2x2 unit is refused by a 3x1 unit.
            u.Inputs = 3
            ' With 3 inputs reported, loading the 2x2 preset is refused with a message that names
            ' the required model.
            Assert.True(Wait(Function() d.Zes.Info.Data.num_entradas = 3))
            f.btnCargarPreset.PerformClick()
            Assert.EndsWith(": To be able to load selected configuration," & vbNewLine & "device model must be set to 2 inputs x 2 outputs.", a.Seen.Last())
            IO.Directory.Delete(dir, True)

            ' The default preset is saved as -7, factory settings reset the gain to 0 with their
            ' warning second to last, and loading the default brings back -7.
            f.btnGuardarDefault.PerformClick()
            Assert.True(Wait(Function() u.DefaultPreset IsNot Nothing AndAlso u.DefaultPreset.PrioGain = -7))
            f.btnCargarFabrica.PerformClick()
            Assert.True(Wait(Function() u.Settings.PrioGain = 0))
            Assert.StartsWith("Warning: Factory settings will be loaded on the device.", a.Seen(a.Seen.Count - 2))
            f.btnCargaDefault.PerformClick()
            Assert.True(Wait(Function() u.Settings.PrioGain = -7))
            Assert.EndsWith(": ZES22 will now restart automatically", a.Seen.Last())
            ' Reset restarts the unit again, for a count of 2.
            f.btnReset.PerformClick()
            Assert.True(Wait(Function() u.StartCount = 2))
        End Using
    End Sub

End Class
