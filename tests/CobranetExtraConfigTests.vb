''' <summary>
''' Drives formMain's CobraNet tab: it waits until the form's private cobranetExtraForm field holds
''' a visible formCobranetExtraConfig, then changes one channel volume and the conductor priority on
''' it. Each value must reach the device link's Info and the unit's settings, and must still be
''' shown after later refreshes.
''' </summary>
Public Class CobranetExtraConfigTests

    <Fact>
    Public Sub CobranetTabSetsChannelVolumeAndConductorPriority()
        Using d As New FormMainDriver()
            d.Form.TabControl1.SelectedTab = d.Form.TabPageCobranet
            Dim cobra As formCobranetExtraConfig = Nothing
            Assert.True(FormMainDriver.WaitFor(Function()
                                                   cobra = TryCast(d.Field("cobranetExtraForm"), formCobranetExtraConfig)
                                                   Return cobra IsNot Nothing AndAlso cobra.Visible
                                               End Function), "the CobraNet tab shows no formCobranetExtraConfig")
            ' Index 1 picks the output side here, because the asserts below expect output gain 2
            ' at -20 while input gain 2 is still 0.
            cobra.nudVol(1, 2).Value = -20
            Assert.True(FormMainDriver.WaitFor(Function() d.Zes.Info.Cobranet.scCM2_outputGain(2) = -20))
            cobra.nudConductorPriority.Value = 7
            Assert.True(FormMainDriver.WaitFor(Function() d.Zes.Info.Cobranet.conductorPriority = 7))
            Assert.Equal({CSByte(-20), CSByte(0)}, {d.Unit.Settings.CobranetOutputGain(2), d.Unit.Settings.CobranetInputGain(2)})
            Assert.Equal(CByte(7), d.Unit.Settings.ConductorPriority)
            ' The next refreshes show the unit's values again.
            Assert.True(FormMainDriver.WaitFor(Function() cobra.nudVol(1, 2).Value = -20 AndAlso cobra.nudConductorPriority.Value = 7, 3000))
        End Using
    End Sub

End Class
