' Keeps the main form in step with the connected ZES22 device. A refresh timer reads the device
' model held in zes.Info and writes it into the controls: the selected input and output, priority,
' CobraNet routing, GPIO, sensors, network and error flags. A reentrancy flag and Automatico are
' held for the length of each tick, and both are cleared at the ErrorControl label whether the
' tick ends normally or by an error. ActualizaModelo rebuilds the input/output selectors when the
' device reports a different channel count, and ActualizaInfoMics copies microphone status into
' the per-mic panels only after the device raises its status event. ActualizaFlechas draws the
' simple-mode routing lines, and a second timer ends a model change and restarts the refresh
' timer.
#Region "Imports"

Imports System.Math

#End Region

Partial Public Class formMain
    Inherits System.Windows.Forms.Form

#Region "Eventos DRATERA"

    Private Sub tmrRefresco_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresco.Tick
        ' Any runtime error jumps to ErrorControl, so the rest of this tick's updates are skipped,
        ' but the two flags are still cleared and the next tick can run.
        On Error GoTo ErrorControl

        Dim i As Integer
        Dim j As Integer

        Dim curSelected_In As Byte
        Dim curSelected_Out As Byte

        Dim bundle As UShort
        Dim channel As Byte

        Dim permiteCambioGain As Boolean

        ' Gain track bars are only overwritten once more than 2000 ms have passed since
        ' lastVolEdition. A value the user is dragging is then not snapped back to the device
        ' value in the meantime.
        permiteCambioGain = (DateTime.Now - lastVolEdition).TotalMilliseconds > 2000

        'evitando reentrada
        Static actualizando As Boolean = False
        ' The Static flag lives across ticks. A tick that starts while another is still running
        ' returns at once, as it also does while disconnected or while a model change is running.
        If actualizando OrElse Not Conectado Or zes Is Nothing OrElse changingModelRunning Then
            Exit Sub
        End If
        actualizando = True

        Automatico = True

        ' A value of 0 means no channel is selected; the channel blocks below test for it and
        ' convert to a 0-based index with "- 1".
        curSelected_In = CByte(curSelectedInputCh)
        curSelected_Out = CByte(curSelectedOutputCh)

        ' Band numbers are 1-based, so band 1 reads element 0 of the equalizer arrays. i is reused
        ' as a loop counter further down, after the band values have been read.
        i = nudEqInputBand.Value
        j = nudEqOutputBand.Value

        txtLog.Text = zes.fsGetZES22Log()

        ' Passing True also sets the configuration radio to match the input count, but only when
        ' the device reports a count different from the one last shown.
        ActualizaModelo(zes.Info.Data.num_entradas, zes.Info.Data.num_salidas, True)

        ' On a synchronised connection with firmware 1.0.6 or older, the mode choice is locked and
        ' configuration mode is forced. "And" does not short-circuit, so the version is parsed
        ' even when Sinc_Connect is False.
        If zes.Sinc_Connect And MELDAREL.Device.ZES22.fiGetNumericFwVersion(zes.Info.Data.Version) <= MELDAREL.Device.ZES22.fiGetNumericFwVersion("1.0.6") Then
            rbConfigMode.Enabled = False
            rbOperatorMode.Enabled = False
            rbConfigMode.Checked = True
        End If

        ' Firmware older than 1.0.5 has no ACSI support, so the ACSI controls are hidden and the
        ' serial-port settings stay editable.
        If MELDAREL.Device.ZES22.fiGetNumericFwVersion(zes.Info.Data.Version) < MELDAREL.Device.ZES22.fiGetNumericFwVersion("1.0.5") Then
            checkACSIMode.Visible = False
            LabelSerialACSIMode.Visible = False
            SplitContainerACSIMics.Enabled = False
            PanelSerialPortMode.Enabled = True
        Else
            ' ACSI is offered only with the 4/0 or 3/1 configurations. While it is enabled on the
            ' device, the serial-port panel is disabled and the ACSI label shows.
            LabelSerialACSIMode.Visible = (rb40.Checked Or rb31.Checked) And zes.Info.Mics.acsiModeEnabled
            PanelSerialPortMode.Enabled = Not ((rb40.Checked Or rb31.Checked) And zes.Info.Mics.acsiModeEnabled)

            checkACSIMode.Visible = True
            checkACSIMode.Enabled = (rb40.Checked Or rb31.Checked)
            checkACSIMode.Checked = checkACSIMode.Enabled And zes.Info.Mics.acsiModeEnabled

            SplitContainerACSIMics.Enabled = zes.Sinc_Connect And zes.Info.Mics.acsiModeEnabled
        End If

        LineShapeACSI1.Visible = checkACSIMode.Visible
        LineShapeACSI2.Visible = checkACSIMode.Visible

        ' The flag is set by evMicStatusChanged, so the microphone panels are rebuilt only after a
        ' status event and not on every tick.
        If need2UpdateMicInfo Then
            ActualizaInfoMics()
            need2UpdateMicInfo = False
        End If

        'Actualizacion de entradas
        If curSelected_In > 0 Then
            If permiteCambioGain Then
                tkbGainInput.Value = zes.Info.Input(curSelected_In - 1).pGain
            End If
            chkEqInputEnable.Checked = zes.Info.Input(curSelected_In - 1).equalizer.pEnableEq

            ' NumericUpDown.Value throws outside Minimum..Maximum, and that would send the tick to
            ' ErrorControl. An out-of-range boost or frequency therefore leaves the previous
            ' display unchanged.
            If zes.Info.Input(curSelected_In - 1).equalizer.pBoost(i - 1) >= nudEqInputBoost.Minimum And zes.Info.Input(curSelected_In - 1).equalizer.pBoost(i - 1) <= nudEqInputBoost.Maximum Then
                nudEqInputBoost.Value = zes.Info.Input(curSelected_In - 1).equalizer.pBoost(i - 1)
            End If

            If zes.Info.Input(curSelected_In - 1).equalizer.pFrec(i - 1) >= nudEqInputFreq.Minimum And zes.Info.Input(curSelected_In - 1).equalizer.pFrec(i - 1) <= nudEqInputFreq.Maximum Then
                nudEqInputFreq.Value = zes.Info.Input(curSelected_In - 1).equalizer.pFrec(i - 1)
            End If

            nudEqInputQ_Slope.Value = zes.Info.Input(curSelected_In - 1).equalizer.pQSlope(i - 1)
        End If

        'Actualizacion de salidas
        If curSelected_Out > 0 Then
            If permiteCambioGain Then
                tkbGainOutput.Value = zes.Info.Output(curSelected_Out - 1).pGain
            End If
            chkEqOutputEnable.Checked = zes.Info.Output(curSelected_Out - 1).equalizer.pEnableEq
            ' Out-of-range boost and frequency values, here and for the filter, keep the previous
            ' display, as on the input.
            If zes.Info.Output(curSelected_Out - 1).equalizer.pBoost(j - 1) >= nudEqOutputBoost.Minimum And zes.Info.Output(curSelected_Out - 1).equalizer.pBoost(j - 1) <= nudEqOutputBoost.Maximum Then
                nudEqOutputBoost.Value = zes.Info.Output(curSelected_Out - 1).equalizer.pBoost(j - 1)
            End If
            If zes.Info.Output(curSelected_Out - 1).equalizer.pFrec(j - 1) >= nudEqOutputFreq.Minimum And zes.Info.Output(curSelected_Out - 1).equalizer.pFrec(j - 1) <= nudEqOutputFreq.Maximum Then
                nudEqOutputFreq.Value = zes.Info.Output(curSelected_Out - 1).equalizer.pFrec(j - 1)
            End If
            nudEqOutputQ_Slope.Value = zes.Info.Output(curSelected_Out - 1).equalizer.pQSlope(j - 1)

            chkFiltroEnable.Checked = zes.Info.Output(curSelected_Out - 1).pEnableFiltro
            If zes.Info.Output(curSelected_Out - 1).pFrecFiltro >= nudFreqFilter.Minimum And zes.Info.Output(curSelected_Out - 1).pFrecFiltro <= nudFreqFilter.Maximum Then
                nudFreqFilter.Value = zes.Info.Output(curSelected_Out - 1).pFrecFiltro
            End If
            tkbGainFilter.Value = zes.Info.Output(curSelected_Out - 1).pGainFiltro

            chkLimiterEnable.Checked = zes.Info.Output(curSelected_Out - 1).pEnableLim
            nudThresHoldLimiter.Value = zes.Info.Output(curSelected_Out - 1).pThressHoldLim
            nudTCLimiter.Value = zes.Info.Output(curSelected_Out - 1).pTcLim

            If zes.Info.Output(curSelected_Out - 1).pDecayLim >= nudDecayLimiter.Minimum And zes.Info.Output(curSelected_Out - 1).pDecayLim <= nudDecayLimiter.Maximum Then
                nudDecayLimiter.Value = zes.Info.Output(curSelected_Out - 1).pDecayLim
            End If

            chkTonoEnable.Checked = zes.Info.Output(curSelected_Out - 1).pEnableTono
            tkbGainTone.Value = zes.Info.Output(curSelected_Out - 1).pMixerTono
            nudFreqTone.Value = zes.Info.Output(curSelected_Out - 1).pFrecTono
            ' The track bar takes the line gain converted to Integer, while the label beside it
            ' shows the value as the device reports it.
            tkbGainLinear.Value = CInt(zes.Info.Output(curSelected_Out - 1).pGainLine)
            lblGainLinearInput.Text = zes.Info.Output(curSelected_Out - 1).pGainLine
        End If

        ' The labels echo the track bars rather than the device. During the 2000 ms hold they show
        ' the user's pending value.
        lblGainInput.Text = tkbGainInput.Value
        lblGainOutput.Text = tkbGainOutput.Value
        lblGainFilter.Text = tkbGainFilter.Value
        lblGainTone.Text = tkbGainTone.Value

        'PRIO
        tkbGainInputPrio.Value = zes.Info.Prio.gainPrio
        lblGainInputPrio.Text = tkbGainInputPrio.Value
        chkEnableCobraNetTXPrio.Checked = zes.Info.Prio.cobranet_prio_TX_habilitada

        ' When the activation level is False, the 0 V radio is checked explicitly so that one of
        ' the pair is always selected.
        rbtManiobra5vPrio.Checked = zes.Info.Prio.ent_man_nivel_activacion

        If rbtManiobra5vPrio.Checked = False Then
            rbtManiobra0vPrio.Checked = True
        End If

        If zes.Info.Prio.Activa Then
            lblManiobra.Text = "On"
            lblManiobra.ForeColor = System.Drawing.Color.Green
        Else
            lblManiobra.Text = "Off"
            lblManiobra.ForeColor = System.Drawing.Color.Gray
        End If

        chkEnableCobraNetRXPrio.Checked = zes.Info.Prio.cobranet_prio_RX_habilitada
        nudAddr_bundlePrioTX.Value = zes.Info.Prio.address_bundle_TX_prio
        nudAddr_bundlePrioRX.Value = zes.Info.Prio.address_bundle_RX_prio
        numPrioSubMapTX.Value = zes.Info.Prio.submap_TX_prio
        numPrioSubMapRX.Value = zes.Info.Prio.submap_RX_prio

        If zes.Info.Prio.cobranet_prio_RX_running Then
            lblManiobraCobranet.Text = "On"
            lblManiobraCobranet.ForeColor = System.Drawing.Color.Green
        Else
            lblManiobraCobranet.Text = "Off"
            lblManiobraCobranet.ForeColor = System.Drawing.Color.Gray
        End If

        ' The button's arrow direction shows whether local priority is taken first.
        If zes.Info.Prio.local_prio_first Then
            btnLocalPrioFirst.Text = ">>"
        Else
            btnLocalPrioFirst.Text = "<<"
        End If

        'Ultimo estado de canales y boost

        ActualizaModoSencillo()
        UpdateActiveSlots()

        'Entradas cobranet
        Dim currentRow As Integer
        Dim currentChannel As Integer
        Dim found As Boolean

        ' Each of the 8 CobraNet inputs is looked up in the 8x8 receive submap. Exit Do leaves
        ' only the channel loop, so the search goes on through later rows and the last row holding
        ' the input wins, with the first matching channel in that row. For example, if input 3 is
        ' at row 2 channel 3 and at row 5 channel 0, the grid shows row 5's bundle and channel 1.
        For i = 1 To 8
            found = False
            currentRow = 0
            Do While currentRow <= 7
                currentChannel = 0
                Do While currentChannel <= 7
                    If zes.Info.Cobranet.ucCM2_RxSubMap(currentRow, currentChannel) = i Then
                        found = True
                        bundle = zes.Info.Cobranet.usCM2_RxBundle(currentRow)
                        ' Channels are shown 1-based; 0 in the channel column means the input was
                        ' not found in any row.
                        channel = CByte(currentChannel + 1)
                        Exit Do
                    End If
                    currentChannel = currentChannel + 1
                Loop
                currentRow = currentRow + 1
            Loop

            If found Then
                dgCobranetAdvInputs.Rows(i - 1).Cells(colCobranetInputBundle.Index).Value = bundle
                dgCobranetAdvInputs.Rows(i - 1).Cells(colCobranetInputChannel.Index).Value = channel
            Else
                ' With no match, the row shows the bundle of the row with the same index and
                ' channel 0.
                dgCobranetAdvInputs.Rows(i - 1).Cells(colCobranetInputBundle.Index).Value = zes.Info.Cobranet.usCM2_RxBundle(i - 1)
                dgCobranetAdvInputs.Rows(i - 1).Cells(colCobranetInputChannel.Index).Value = 0
            End If
        Next

        'Salidas cobranet
        For i = 0 To 7
            ' All 8 output rows describe the one selected output slot: each row repeats that
            ' slot's bundle and shows the submap entry for its own channel.
            dgCobranetAdvOutputs.Rows(i).Cells(colCobranetOutputBundle.Index).Value = zes.Info.Cobranet.usCM2_TxBundle(selectedOutputSlot - 1).ToString
            ' A submap value of 0 is shown as the "none" text, and any other value is shown as
            ' strCNOut followed by the number.
            If zes.Info.Cobranet.ucCM2_TxSubMap(selectedOutputSlot - 1, i) > 0 Then
                dgCobranetAdvOutputs.Rows(i).Cells(colCobranetOutputSubmap.Index).Value = strCNOut & zes.Info.Cobranet.ucCM2_TxSubMap(selectedOutputSlot - 1, i).ToString
            Else
                dgCobranetAdvOutputs.Rows(i).Cells(colCobranetOutputSubmap.Index).Value = strNoneText
            End If
        Next

        If controlAvanzado Then
            ActualizaModoAvanzado()
        Else
            ' The four input radios cover the model's local inputs first. A radio past
            ' modelInputsCount is shifted to the network numbering from 9. For example, with 2
            ' inputs, the third radio gives 3 + 6 = 9. If no radio is checked, selectedIn stays 0.
            Dim selectedIn As Byte
            For i = 0 To 3
                If rbEntradas(i).Checked Then
                    selectedIn = CByte(i + 1)
                    If selectedIn > modelInputsCount Then
                        selectedIn += CByte(8 - modelInputsCount)
                    End If
                End If
            Next

            ' The first modelOutputsCount check boxes read routing entries 0 onward, and the
            ' remaining boxes read entries from 8 onward. With 2 outputs, boxes 2 and 3 read
            ' entries 8 and 9.
            For i = 0 To modelOutputsCount - 1
                chkSalidas(i).Checked = zes.Info.Cobranet.ucCM2_Salida(i) = selectedIn
            Next

            For i = modelOutputsCount To 3
                chkSalidas(i).Checked = zes.Info.Cobranet.ucCM2_Salida(i - modelOutputsCount + 8) = selectedIn
            Next
            ActualizaFlechas()
        End If

        'estado del GPIO
        rbtEntradaGPIO.Checked = zes.Info.Data.config_gpio(CInt(nudIDGPIO.Value) - 1)
        rbtSalidaGPIO.Checked = Not zes.Info.Data.config_gpio(CInt(nudIDGPIO.Value) - 1)
        rbtActivoA5VGPIO.Checked = zes.Info.Data.level_gpio(CInt(nudIDGPIO.Value) - 1) 'True
        rbtActivoA0VGPIO.Checked = Not zes.Info.Data.level_gpio(CInt(nudIDGPIO.Value) - 1) 'False
        checkGPIOEnable.Checked = zes.Info.Data.active_gpio(CInt(nudIDGPIO.Value) - 1)

        labelGPIO1.Text = If(zes.Info.Data.value_gpio(0), "1", "0")
        labelGPIO2.Text = If(zes.Info.Data.value_gpio(1), "1", "0")
        labelGPIO3.Text = If(zes.Info.Data.value_gpio(2), "1", "0")
        labelGPIO4.Text = If(zes.Info.Data.value_gpio(3), "1", "0")
        labelGPIO5.Text = If(zes.Info.Data.value_gpio(4), "1", "0")
        labelGPIO6.Text = If(zes.Info.Data.value_gpio(5), "1", "0")
        labelGPIO7.Text = If(zes.Info.Data.value_gpio(6), "1", "0")
        labelGPIO8.Text = If(zes.Info.Data.value_gpio(7), "1", "0")
        labelGPIO9.Text = If(zes.Info.Data.value_gpio(8), "1", "0")
        labelGPIO10.Text = If(zes.Info.Data.value_gpio(9), "1", "0")
        labelGPIO11.Text = If(zes.Info.Data.value_gpio(10), "1", "0")
        labelGPIO12.Text = If(zes.Info.Data.value_gpio(11), "1", "0")
        labelGPIO13.Text = If(zes.Info.Data.value_gpio(12), "1", "0")
        labelGPIO14.Text = If(zes.Info.Data.value_gpio(13), "1", "0")
        labelGPIO15.Text = If(zes.Info.Data.value_gpio(14), "1", "0")
        labelGPIO16.Text = If(zes.Info.Data.value_gpio(15), "1", "0")

        'Sense 24V

        lbl24vI.Text = zes.Info.Data.SENSE_24vI
        lbl24vV.Text = zes.Info.Data.SENSE_24vV

        ' The 24 V state text is chosen by UI language. A state code outside the four listed
        ' leaves the label's previous text.
        If (currLang = "es-ES") Then
            Select Case (zes.Info.Data.SENSE_24V_State)
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_OK
                    lbl24VState.Text = "Ok"
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_CORTO
                    lbl24VState.Text = "Corto"
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_ABIERTO
                    lbl24VState.Text = "Abierto"
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_ERROR_INTERNO
                    lbl24VState.Text = "Error Interno"
            End Select
        Else
            Select Case zes.Info.Data.SENSE_24V_State
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_OK
                    lbl24VState.Text = "Ok"
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_CORTO
                    lbl24VState.Text = "Short"
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_ABIERTO
                    lbl24VState.Text = "Open"
                Case MELDAREL.Device.ZES22.MAN_24V_STATE_ERROR_INTERNO
                    lbl24VState.Text = "Internal error"
            End Select
        End If

        'Temperatura
        lblNTC1.Text = zes.Info.Data.NTC_Temp1
        lblNTC2.Text = zes.Info.Data.NTC_Temp2

        'VLAN
        If Not changingVLAN Then
            nudVLAND.Value = zes.Info.Data.vlan_Datos
        End If
        If Not changingVLAN Then
            nudVLANA.Value = zes.Info.Data.vlan_Audio
        End If

        'Serial
        rb232.Checked = zes.Info.Serial.rs232_485
        rb485.Checked = Not zes.Info.Serial.rs232_485

        'Boost
        If curSelected_In > 0 Then
            checkPhantom.Checked = zes.Info.Data.phantom(curSelected_In - 1)
            checkBoost.Checked = zes.Info.Data.boost(curSelected_In - 1)

            checkAtenuador.Checked = zes.Info.Data.att(curSelected_In - 1)
        End If

        'Ventilador
        lblFan.Text = zes.Info.Data.NTC_Fan

        'Ip
        lblIP.Text = zes.Info.Network.ucOurIPS
        lblMask.Text = zes.Info.Network.ucNetMaskS
        lblGateway.Text = zes.Info.Network.ucDefGWS
        ' The MAC text has its dashes replaced by colons for display.
        lblMAC.Text = zes.Info.Network.ucOurMACS.Replace("-", ":")

        'Maniobra 24 V
        chkManiobra24V.Checked = zes.Info.Data.MAN_24V

        If curSelected_In > 0 Then
            lblInputVumPeak.Text = zes.Info.Data.Vumetro_Peak(curSelected_In - 1)
        End If

        lblPrioVumPeak.Text = zes.Info.Prio.vumetro_prio_peak

        If curSelected_Out > 0 Then
            ' The peak array holds all inputs first and then the outputs. With 3 inputs, output 1
            ' reads index 3.
            lblOutputVumPeak.Text = zes.Info.Data.Vumetro_Peak(zes.Info.Data.num_entradas + curSelected_Out - 1)
            chkMuteOutput.Checked = zes.Info.Data.Mute(curSelected_Out - 1)
        End If

        lblVersion.Text = zes.Info.Data.Version

        ' Each error code that is nonzero checks its box. Codes are read by fixed index.
        chkErrRAM.Checked = zes.Info.Data.Errores(0) <> 0
        chkErrSobreTempETX.Checked = zes.Info.Data.Errores(1) <> 0
        chkErrTemp1ETX.Checked = zes.Info.Data.Errores(2) <> 0
        chkErrTemp2ETX.Checked = zes.Info.Data.Errores(3) <> 0
        chkErrCobraNet.Checked = zes.Info.Data.Errores(4) <> 0
        chkErrSwitch.Checked = zes.Info.Data.Errores(5) <> 0
        chkErrExpETX.Checked = zes.Info.Data.Errores(6) <> 0
        chkErrRTC.Checked = zes.Info.Data.Errores(7) <> 0

        chkErrEEPROM.Checked = zes.Info.Data.Errores(9) <> 0

        chkErrExpCtrlPB.Checked = zes.Info.Data.Errores(11) <> 0
        chkErrExpESPB.Checked = zes.Info.Data.Errores(12) <> 0
        chkErrExpGPIOPB.Checked = zes.Info.Data.Errores(13) <> 0
        chkErrExpLEDSPB.Checked = zes.Info.Data.Errores(14) <> 0

        chkErrDSP1.Checked = zes.Info.Data.Errores(15) <> 0
        chkErrDSP2.Checked = zes.Info.Data.Errores(16) <> 0

        'Usuario
        lblclave.Text = zes.Info.Data.cUserPass
        lblUsuario.Text = zes.Info.Data.cUserName

        ' The log is read a second time here, so the text left in the box includes entries
        ' produced while this tick ran.
        txtLog.Text = zes.fsGetZES22Log

' Reached both by falling through after a normal refresh and by the On Error jump.
ErrorControl:
        Automatico = False
        actualizando = False
    End Sub

    ''' <summary>
    ''' Runs once per model change: it stops itself, ends the model-change state that blocks
    ''' refreshes, and restarts the refresh timer.
    ''' </summary>
    Private Sub tmrExitChangeModel_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrExitChangeModel.Tick
        tmrExitChangeModel.Stop()
        changingModelRunning = False
        tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' Only sets a flag. The panels are refreshed on the next tick that passes the guards.
    ''' </summary>
    Private Sub evMicStatusChanged() Handles zes.evMicStatusChanged
        need2UpdateMicInfo = True
    End Sub

#End Region

#Region "Procedimientos"

    ''' <summary>
    ''' For each microphone address 1 to 8, the device's status object is fetched and copied into
    ''' the panel at position deviceAddr - 1 of the table layout. The reported address, not the loop
    ''' counter, picks the panel.
    ''' </summary>
    Private Sub ActualizaInfoMics()
        Dim micAddr As Integer
        Dim micState As MELDAREL.Device.ZES22.sMIC_STATUS
        Dim f As formSingleMic

        For micAddr = 1 To 8
            micState = zes.foGetMicObject(CUShort(micAddr))
            f = CType(TableLayoutPanelMics.Controls(micState.deviceAddr - 1), formSingleMic)

            f.Connected = micState.connected
            f.Model = micState.deviceType.ToString()
            f.GotWord = micState.gotWord
            f.TalkReq = micState.talkRequest
            f.EvReq = micState.evRequest
            f.VapReq = micState.vapOpRequest
            f.FwVer = micState.fwVer
            f.DeviceUID = micState.deviceUid
            f.AllZones = micState.allZones
            f.SelectedZones = micState.zonesSelection
            f.OperationId = micState.operationId
            ' Any nonzero fault bit marks the panel's local fault as active.
            f.LocalFltActive = (micState.fltFlags) <> 0

        Next

        ' Each check box is set from one bit of the system status flags. A nonzero And result
        ' converts to True.
        checkSysEMG.Checked = (zes.Info.Mics.sysStatusFlags And MELDAREL.Device.ZES22.MIC_SYS_STATUS_FLAGS.EMG)
        checkSysFLT.Checked = (zes.Info.Mics.sysStatusFlags And MELDAREL.Device.ZES22.MIC_SYS_STATUS_FLAGS.FLT)
        checkSysEMSG.Checked = (zes.Info.Mics.sysStatusFlags And MELDAREL.Device.ZES22.MIC_SYS_STATUS_FLAGS.EMSG)
        checkSysAMSG.Checked = (zes.Info.Mics.sysStatusFlags And MELDAREL.Device.ZES22.MIC_SYS_STATUS_FLAGS.AMSG)
        checkPwrFLT.Checked = (zes.Info.Mics.sysStatusFlags And MELDAREL.Device.ZES22.MIC_SYS_STATUS_FLAGS.FLT_PWR)
    End Sub

    ''' <summary>
    ''' Saves Automatico and restores it at the end, because it is called from the tick while that
    ''' flag is already True. Changes to the interface happen only when the input or output count
    ''' differs from the stored model.
    ''' </summary>
    Private Sub ActualizaModelo(ByVal entradas As Byte, ByVal salidas As Byte, ByVal actualizaChecks As Boolean)

        On Error GoTo ErrorControl

        Dim oldAutomatic As Boolean
        oldAutomatic = Automatico
        Automatico = True

        If entradas <> modelInputsCount Or salidas <> modelOutputsCount Then
            'Cambio el modelo: actualizo la interfaz

            modelInputsCount = entradas
            modelOutputsCount = salidas

            rbEntrada1.Visible = entradas >= 1
            rbEntrada2.Visible = entradas >= 2
            rbEntrada3.Visible = entradas >= 3
            rbEntrada4.Visible = entradas >= 4

            rbSalida1.Visible = salidas >= 1
            rbSalida2.Visible = salidas >= 2
            rbSalida3.Visible = salidas >= 3
            rbSalida4.Visible = salidas >= 4

            ' Selection goes back to the first input and output, so no hidden radio stays selected
            ' after the model shrinks.
            rbEntrada1.Checked = True
            rbSalida1.Checked = True

            ' With no local inputs, the advanced matrix starts at its fifth input instead of the
            ' first.
            If entradas > 0 Then
                rbMatrixAdvIn1.Checked = True
            Else
                rbMatrixAdvIn5.Checked = True
            End If


            ' The configuration radio is named by inputs and outputs: 0 inputs gives rb04 and 4
            ' gives rb40. A count above 4 selects none of them.
            If actualizaChecks Then
                If entradas = 0 Then
                    rb04.Checked = True
                ElseIf entradas = 1 Then
                    rb13.Checked = True
                ElseIf entradas = 2 Then
                    rb22.Checked = True
                ElseIf entradas = 3 Then
                    rb31.Checked = True
                ElseIf entradas = 4 Then
                    rb40.Checked = True
                End If
            End If

            GroupBoxSalida.Enabled = salidas > 0
            labelNoSalidas.Visible = salidas = 0

            GroupBoxEntrada.Enabled = entradas > 0
            labelNoEntradas.Visible = entradas = 0

            ActualizaEtiquetasES()
        End If

ErrorControl:
        Automatico = oldAutomatic

    End Sub

    ''' <summary>
    ''' On Error Resume Next skips any failing statement and carries on with the next one. The line
    ''' geometry is worked out only on the first connected call, because the Static flag persists
    ''' across calls.
    ''' </summary>
    Private Sub ActualizaFlechas()
        On Error Resume Next

        Static calculoPosicionFlechas As Boolean = True

        Dim inputs(3) As Byte

        If Not zes.Sinc_Connect Then
            For i As Integer = 0 To 3
                lineasSimpleMode.Item(i).Visible = False
            Next
        Else
            If calculoPosicionFlechas Then
                For i As Integer = 0 To 3
                    ' Each line starts at the right edge of its input radio and ends just left of
                    ' the output check box, 10 pixels below each control's top.
                    lineasSimpleMode.Item(i).X1 = rbEntradas.Item(i).Location.X + rbEntradas.Item(i).Width - 1
                    lineasSimpleMode.Item(i).Y1 = rbEntradas.Item(i).Location.Y + 10
                    lineasSimpleMode.Item(i).X2 = chkSalidas.Item(i).Location.X - 3
                    lineasSimpleMode.Item(i).Y2 = rbEntradas.Item(i).Location.Y + 10
                Next
                calculoPosicionFlechas = False
            End If

            'buscando entradas para las salidas
            For i As Integer = 0 To 3
                If i < modelOutputsCount Then
                    inputs(i) = zes.Info.Cobranet.ucCM2_Salida(i)
                Else
                    inputs(i) = zes.Info.Cobranet.ucCM2_Salida(i - modelOutputsCount + 8)
                End If
            Next

            'numerando a partir de 1 y en orden cronologico
            For i As Integer = 0 To 3
                ' A source above the local input count maps back to a radio only if it lies in
                ' 9..8+modelOutputsCount, by subtracting 8 - modelInputsCount. With 2 inputs and 2
                ' outputs, 9 becomes radio 3; 11 or anything else becomes 0 and hides the line.
                If inputs(i) > modelInputsCount Then
                    'poniendo como fake las nuevas entradas de cobranet
                    If inputs(i) >= 9 And inputs(i) < 9 + modelOutputsCount Then
                        inputs(i) -= CByte(8 - modelInputsCount)
                    Else
                        inputs(i) = 0
                    End If
                End If
            Next

            For i As Integer = 0 To 3
                If inputs(i) = 0 Then
                    lineasSimpleMode.Item(i).Visible = False
                Else
                    lineasSimpleMode.Item(i).Visible = True
                    ' The start point moves to the source input's row, so the line runs from that
                    ' input to this output. It is dark blue when that input is the selected one
                    ' and grey otherwise.
                    lineasSimpleMode.Item(i).Y1 = rbEntradas.Item(inputs(i) - 1).Location.Y + 10
                    If rbEntradas.Item(inputs(i) - 1).Checked Then
                        lineasSimpleMode.Item(i).BorderColor = Color.DarkBlue
                    Else
                        lineasSimpleMode.Item(i).BorderColor = Color.DimGray
                    End If
                End If
            Next

        End If
    End Sub

#End Region

End Class
