' Event handlers for the main form turn user actions on buttons, radio buttons, check boxes,
' spinners and grids into configuration commands on the shared ZES22 device object held in zes.
' Almost every handler returns at once while Automatico is set, so that code which fills the
' controls does not send anything back to the device. Each device write is wrapped in a stop and
' restart of tmrRefresco, so that the refresh timer does not tick while the command is being sent.
' A connection must exist before most handlers do anything useful: btnConnect_Click creates zes,
' and bound records whether the form is connected. Several flags are shared across handlers and
' change what they do: changingModelRunning, changingVLAN, sistemaIniciado and the selected
' channel fields.
Imports CER, MELDAREL.Device, MELDAREL.Device.ZES22, MELDAREL.Internet

Partial Public Class formMain
    Inherits System.Windows.Forms.Form

    Private Sub btnCargarFabrica_Click _
    (sender As Object, e As System.EventArgs) Handles btnCargarFabrica.Click

        ' Any failure, including zes being Nothing, is skipped line by line, so the dialogs can
        ' still appear after a failed command.
        On Error Resume Next

        Dim msgwarning As String = String.Empty
        Dim msgtitlewarning As String = String.Empty

        If Automatico Then Exit Sub
        If zes Is Nothing Then Exit Sub

        If currLang = "es-ES" Then
            msgwarning = "Se va a cargar la configuración de fábrica del equipo."
            msgtitlewarning = "Advertencia"
        Else
            msgwarning = "Factory settings will be loaded on the device."
            msgtitlewarning = "Warning"
        End If
        ' The VLAN warning is added only when both hold: the data VLAN is not 1, and the firmware
        ' compares as no newer than 1.0.6 once both versions are converted by
        ' fiGetNumericFwVersion. And evaluates both sides, so the version is parsed even when the
        ' VLAN is 1.
        If zes.Info.Data.vlan_Datos <> 1 And _
            fiGetNumericFwVersion(zes.Info.Data.Version) <= fiGetNumericFwVersion("1.0.6") Then

            If currLang = "es-ES" Then
                msgwarning &= vbNewLine & vbNewLine & "Tenga en cuenta que su equipo tiene configurada una VLAN de datos " _
                 & "distinta de la de fábrica (1) y esta operación podría provocar una pérdida de " _
                 & "conexión con su equipo."
            Else
                msgwarning &= vbNewLine & vbNewLine & "Be aware that the VLAN configuration is different from the default " _
                 & "value (1) and factory settings could result in a loss of connection with the device."
            End If

        End If

        If currLang = "es-ES" Then
            msgwarning &= vbNewLine & vbNewLine & "Continuar?"
        Else
            msgwarning &= vbNewLine & vbNewLine & "Continue?"
        End If

        ' Anything other than OK, including closing the dialog, cancels before any command is
        ' sent.
        If MessageBox.Show _
        (msgwarning, msgtitlewarning, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.OK Then Exit Sub

        tmrRefresco.Stop()

        ' The argument meaning is defined by ZES22. The follow-up message tells the user that the
        ' device restarts by itself after this call.
        zes.foSetPresets(0, False, 3)

        tmrRefresco.Start()

        If currLang = "es-ES" Then
            MsgBox("El equipo se reiniciará automáticamente", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox(modelName & " will now restart automatically", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub rbtManiobra5vPrio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtManiobra5vPrio.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        ' The device is sent the 5 V radio's state. The 0 V handler below sends the same value, so
        ' whichever radio of the pair changes, the device gets one consistent level.
        zes.foSetPrioActiveLevel(rbtManiobra5vPrio.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub ModeSelect_CheckedChanged _
    (sender As Object, e As System.EventArgs) Handles rb04.CheckedChanged, rb13.CheckedChanged, rb22.CheckedChanged, rb31.CheckedChanged, rb40.CheckedChanged

        ' On any error, control jumps straight to the exit label, skipping the remaining device
        ' commands.
        On Error GoTo salirSelect

        Static sentro As Boolean
        Dim mensaje As String
        Dim msgboxtitle As String
        Dim in_new As Byte
        Dim out_new As Byte

        ' Switching radios raises CheckedChanged on both the radio being cleared and the one being
        ' set, so only the newly checked radio continues. changingModelRunning blocks new requests
        ' while a model change is still in progress.
        If Automatico OrElse changingModelRunning OrElse Not sender.Checked Then Exit Sub
        ' Firmware up to 1.1.0, as compared by fiGetNumericFwVersion, gets a confirmation because
        ' the model change also resets the VLANs there. Newer firmware goes straight on.
        If fiGetNumericFwVersion(zes.Info.Data.Version) <= _
           fiGetNumericFwVersion("1.1.0") Then

            If currLang = "es-ES" Then
                mensaje = "Cambiar la configuración de modelo también restaurará los parámetros " _
                & "VLAN por defecto. Tenga presente que esto podría producir una pérdida de conexión " _
                & "con su equipo."
                msgboxtitle = "Advertencia"
            Else
                mensaje = "Changing the model configuration will also restore the VLAN default values. " _
                & "Be aware that this could result in a loss of connection with your device."
                msgboxtitle = "Warning"
            End If

            If currLang = "es-ES" Then
                mensaje &= vbNewLine & vbNewLine & "Desea continuar?"
            Else
                mensaje &= vbNewLine & vbNewLine & "Are you sure to continue?"
            End If
            If MessageBox.Show _
            (mensaje, msgboxtitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.OK Then
                ' Cancelled: the radio of the model in use is checked again, with the handlers held.
                Dim modelos() As RadioButton = {rb04, rb13, rb22, rb31, rb40}
                Automatico = True
                modelos(modelInputsCount).Checked = True
                Automatico = False
                Exit Sub
            End If

        End If

        ' Raised here and cleared at the exit label, which both the normal end and the error path
        ' reach.
        sentro = True

        ' Each radio name gives inputs then outputs, and every pair adds up to 4. For example,
        ' rb13 gives in_new 1 and out_new 3.
        If rb40.Checked Then
            out_new = 0
            in_new = 4
        ElseIf rb13.Checked Then
            out_new = 3
            in_new = 1
        ElseIf rb22.Checked Then
            out_new = 2
            in_new = 2
        ElseIf rb31.Checked Then
            out_new = 1
            in_new = 3
        ElseIf rb04.Checked Then
            out_new = 4
            in_new = 0
        End If

        ' A change is sent only when connected and when the input count really differs. Otherwise
        ' the else branch checks the radio that matches the current model again.
        If zes.Sinc_Connect And in_new <> zes.Info.Data.num_entradas Then
            changingModelRunning = True
            tmrRefresco.Stop()
            ' The form stays disabled and tmrRefresco stays stopped after this handler returns.
            ' Neither is restarted here; only tmrExitChangeModel is armed, for 8000 ms, to cover
            ' the device restart.
            SetFormItemsEnable(False)
            ActualizaModelo(in_new, out_new, True)
            ' The input count is written first, and after a 300 ms pause the software reset makes
            ' the device restart with it.
            zes.foSetNumInputs(in_new)
            Threading.Thread.Sleep(300)
            zes.foSetSoftwareReset()
            tmrExitChangeModel.Interval = 8000
            tmrExitChangeModel.Start()
            If currLang = "es-ES" Then
                MsgBox(modelName & " se reiniciará automáticamente", MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox(modelName & " will now restart automatically", MsgBoxStyle.Information, Me.Text)
            End If
        Else
            ' Checking the radio again raises this handler once more for that radio. Because its
            ' input count equals the current one, it ends in this same branch without sending
            ' anything.
            If modelInputsCount = 0 Then
                rb04.Checked = True
            ElseIf modelInputsCount = 1 Then
                rb13.Checked = True
            ElseIf modelInputsCount = 2 Then
                rb22.Checked = True
            ElseIf modelInputsCount = 3 Then
                rb31.Checked = True
            Else
                rb40.Checked = True
            End If
        End If

salirSelect:

        sentro = False

    End Sub

    Private Sub chkEnableCobraNetTXPrio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCobraNetTXPrio.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        zes.foSetCobraNetTXPrioEnable(chkEnableCobraNetTXPrio.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub chkEnableCobraNetRXPrio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCobraNetRXPrio.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        zes.foSetCobraNetRXPrioEnable(chkEnableCobraNetRXPrio.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        zes.foSetSoftwareReset()
        tmrRefresco.Start()

    End Sub

    Private Sub txtIP_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP.KeyPress

        ' Enter in the address box acts like a click on Connect, but only while the button is
        ' enabled. Marking the key as handled keeps it from being processed any further.
        If e.KeyChar = ChrW(Keys.Return) AndAlso btnConnect.Enabled Then
            btnConnect_Click(Nothing, Nothing)
            e.Handled = True
        End If

    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        ' Any error jumps to the exit label, where the refresh timer is still restarted.
        On Error GoTo salir

        Dim portd As UInt16 = CONNECTION_UDP_PORT
        Dim dir As String
        Dim arraydata As String() = New String() {}

        ' Any existing connection is closed on every click, whether the click connects or
        ' disconnects.
        If Not IsNothing(zes) Then zes.pClose()

        ' The text is read as "host" or "host:port". For example, "host:5000" gives port 5000. A
        ' port that fails to parse as UInt16, or a text with no colon or more than one, falls back
        ' to CONNECTION_UDP_PORT.
        arraydata = txtIP.Text.Split(":")
        dir = arraydata(0)
        If arraydata.Length = 2 Then
            If Not UInt16.TryParse(arraydata(1), portd) Then
                portd = CONNECTION_UDP_PORT
            End If
        Else
            portd = CONNECTION_UDP_PORT
        End If

        ' A new device object is created only when going from disconnected to connected.
        ' Disconnecting just relies on the pClose call above.
        If Not bound Then
            ' Leaving the Cobranet tab first raises SelectedIndexChanged, which uninstalls the
            ' Cobranet extra form before the new connection starts.
            If TabControl1.SelectedTab.Equals(TabPageCobranet) Then TabControl1.SelectedIndex = 0
            zes = New ZES22
            zes.foConnect(dir, portd, rbConfigMode.Checked)
        End If

        ' bound still holds the state before the toggle here. Connecting therefore disables the
        ' address box, and disconnecting enables it again.
        txtIP.Enabled = bound
        rbConfigMode.Enabled = True
        rbOperatorMode.Enabled = True
        bound = Not bound

        If currLang = "es-ES" Then
            If bound Then
                btnConnect.Text = "Desconectar"
            Else
                btnConnect.Text = "Conectar"
            End If
        Else
            If bound Then
                btnConnect.Text = "Disconnect"
            Else
                btnConnect.Text = "Connect"
            End If
        End If

salir:

        tmrRefresco.Start()

    End Sub

    Private Sub lstIncidencias_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIncidencias.DoubleClick

        On Error Resume Next

        ' A double-click empties the incidents list.
        lstIncidencias.Items.Clear()

    End Sub

    Private Sub rbtManiobra0vPrio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtManiobra0vPrio.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        ' This reads the 5 V radio, not the 0 V one, so the value sent is the same as in
        ' rbtManiobra5vPrio_CheckedChanged.
        zes.foSetPrioActiveLevel(rbtManiobra5vPrio.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub nudVLAND_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVLAND.ValueChanged

        On Error Resume Next

        Dim dr As DialogResult
        Dim caption As String = String.Empty
        Dim mess As String = String.Empty

        If Automatico Then Exit Sub

        ' The flag stays true for the whole edit and is cleared on both the cancel exit and the
        ' normal exit.
        changingVLAN = True

        ' The warning is shown only when more than 5000 ms have passed since the last accepted
        ' edit. This way, a burst of spinner clicks is confirmed once rather than on every step.
        If (Date.Now - lastVLANEdition).TotalMilliseconds > 5000 Then
            If currLang = "es-ES" Then
                caption = "Advertencia"
                mess = "Cambiar la configuración VLAN de datos podría producir una pérdida de conexión " _
                & "con el equipo." _
                & vbNewLine & vbNewLine _
                & "Desea continuar?"
            Else
                caption = "Warning"
                mess = "Editing the VLAN configuration for data communications could result in a loss " _
                & "of connection with the device." _
                & vbNewLine & vbNewLine _
                & "Are you sure to continue?"
            End If
            dr = MessageBox.Show(mess, _
                   caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            If dr <> Windows.Forms.DialogResult.OK Then

                If currLang = "es-ES" Then
                    MsgBox("Se ha cancelado la operación", _
                       MsgBoxStyle.Information, Me.Text)
                Else
                    MsgBox("Operation cancelled", _
                       MsgBoxStyle.Information, Me.Text)
                End If
                changingVLAN = False
                Exit Sub
            End If
        End If

        ' The timestamp is updated only after the user accepts or the 5-second window is still
        ' open. Each further change inside the window extends it by another 5 seconds.
        lastVLANEdition = Date.Now

        tmrRefresco.Stop()
        ' Convert.ToUInt16 rounds the spinner's Decimal value and throws if it is outside 0 to
        ' 65535. On Error Resume Next then skips the call.
        zes.foSetIDVLANDatos(Convert.ToUInt16(nudVLAND.Value))
        tmrRefresco.Start()
        If currLang = "es-ES" Then
            MsgBox("Reinicie " & modelName & " para aplicar los cambios", _
               MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("Restart " & modelName & " to apply changes", _
               MsgBoxStyle.Information, Me.Text)
        End If
        changingVLAN = False

    End Sub

    Private Sub nudVLANA_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVLANA.ValueChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        ' Unlike the data VLAN, the audio VLAN is written with no confirmation. The user is only
        ' reminded that a restart is needed.
        zes.foSetIDVLANAudio(Convert.ToUInt16(nudVLANA.Value))
        tmrRefresco.Start()
        If currLang = "es-ES" Then
            MsgBox("Reinicie " & modelName & " para aplicar los cambios", _
               MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("Restart " & modelName & " to apply changes", _
               MsgBoxStyle.Information, Me.Text)
        End If

    End Sub

    Private Sub RadioButton_232_485_Changed _
    (sender As Object, e As System.EventArgs) Handles rb232.CheckedChanged, rb485.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        ' True selects RS-232 and False selects RS-485. Either radio of the pair sends the same
        ' single value.
        zes.foSetRS232_485(rb232.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub checkPhantom_CheckedChanged _
    (sender As Object, e As System.EventArgs) Handles checkPhantom.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        ' Phantom, boost and attenuator settings all apply to the input chosen in
        ' rbEntrada_CheckedChanged, numbered from 1 to 4.
        zes.foSetPhantomEnable(curSelectedInputCh, checkPhantom.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub chkManiobra24V_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManiobra24V.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        zes.foSetMan24V(chkManiobra24V.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub rbtIO_GPIO_CheckedChanged _
    (sender As Object, e As System.EventArgs) Handles rbtEntradaGPIO.CheckedChanged, rbtSalidaGPIO.CheckedChanged, rbtActivoA5VGPIO.CheckedChanged, rbtActivoA0VGPIO.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        ' Any of the four radios resends both direction and active level for the GPIO chosen in
        ' nudIDGPIO. Direction is input when rbtEntradaGPIO is checked, and the level is 5 V when
        ' rbtActivoA5VGPIO is checked.
        zes.foSetGPIO_IO(nudIDGPIO.Value, rbtEntradaGPIO.Checked, rbtActivoA5VGPIO.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub checkGPIOEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkGPIOEnable.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        zes.foSetGPIO(nudIDGPIO.Value, checkGPIOEnable.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub chkMuteOutput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMuteOutput.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        ' Mute applies to the output chosen in rbSalida_CheckedChanged.
        zes.foSetMute(curSelectedOutputCh, chkMuteOutput.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub btnGuardarPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarPreset.Click

        On Error Resume Next

        ' Saving the preset file is left entirely to zes. Cancelling the dialog does nothing.
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then zes.foSetSaveFilePreset(SaveFileDialog.FileName)

    End Sub

    Private Sub btnCargarPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargarPreset.Click

        On Error Resume Next

        Dim presetInputs As Integer = 0

        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The Automatico check comes after the file dialog, so the user can pick a file and
            ' still have nothing sent.
            If Automatico Then Exit Sub

            ' The refresh timer is stopped before the load and restarted after every result
            ' branch.
            tmrRefresco.Stop()
            ' State 2 is a model mismatch: the message shows presetInputs inputs and 4 - presetInputs
            ' outputs, e.g. 1 gives 1 x 3. Any other state but 1, or an error, is a failed load.
            Dim estado As Byte = zes.foSetLoadFilePreset(OpenFileDialog.FileName, presetInputs)("state")
            If estado <> ZES22_ERR_OK And estado <> ZES22_ERR_PARAM Then
                If currLang = "es-ES" Then
                    MsgBox("No se ha podido cargar la configuración seleccionada.", MsgBoxStyle.Exclamation, Me.Text)
                Else
                    MsgBox("Selected configuration could not be loaded.", MsgBoxStyle.Exclamation, Me.Text)
                End If
            ElseIf estado = ZES22_ERR_PARAM Then
                If currLang = "es-ES" Then
                    MsgBox("Para poder cargar esta configuración," & vbNewLine _
                     & "debe cambiar el modelo a " & presetInputs.ToString & " entradas x " _
                     & (4 - presetInputs).ToString & " salidas.", _
                      MsgBoxStyle.Information, Me.Text)
                Else
                    MsgBox("To be able to load selected configuration," & vbNewLine _
                     & "device model must be set to " & presetInputs.ToString & " inputs x " _
                     & (4 - presetInputs).ToString & " outputs.", _
                      MsgBoxStyle.Information, Me.Text)
                End If
            Else
                If currLang = "es-ES" Then
                    MsgBox("El equipo se reiniciará automáticamente", MsgBoxStyle.Information, Me.Text)
                Else
                    MsgBox("Device will now restart automatically", MsgBoxStyle.Information, Me.Text)
                End If
            End If
            tmrRefresco.Start()

        End If

    End Sub

    Private Sub checkBoost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoost.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        zes.foSetBoost(curSelectedInputCh, checkBoost.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub checkAtenuador_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkAtenuador.CheckedChanged

        On Error Resume Next

        If Automatico Then Exit Sub

        tmrRefresco.Stop()
        zes.foSetAtt(curSelectedInputCh, checkAtenuador.Checked)
        tmrRefresco.Start()

    End Sub

    Private Sub btnLocalPrioFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalPrioFirst.Click

        On Error Resume Next

        ' The local-priority-first setting is toggled: if it is currently on, 0 is sent, otherwise
        ' 1.
        If zes.Info.Prio.local_prio_first = True Then
            zes.foSetLocalPriorityFirst(0)
        Else
            zes.foSetLocalPriorityFirst(1)
        End If

    End Sub

    Private Sub rbINx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbIN1.CheckedChanged, rbIN2.CheckedChanged, rbIN3.CheckedChanged, rbIN4.CheckedChanged

        On Error Resume Next

        ' Arrows are redrawn from the input radios only when the device is not connected. When
        ' connected, the matrix is driven by chkOUTx_CheckedChanged instead.
        If sistemaIniciado And Not zes.Sinc_Connect Then ActualizaFlechas()

    End Sub

    Private Sub chkOUTx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOUT1.CheckedChanged, chkOUT2.CheckedChanged, chkOUT3.CheckedChanged, chkOUT4.CheckedChanged

        On Error Resume Next

        Dim entrada As Byte
        Dim salida As Byte
        Dim f As Byte

        If Automatico Or Not sistemaIniciado Then Exit Sub

        ' The last checked input radio gives the source, numbered from 1. If none is checked,
        ' entrada stays 0.
        For f = 0 To 3
            If rbEntradas(f).Checked Then
                entrada = f + 1
            End If
        Next

        ' The loop leaves f at the index of the box that raised the event, and the f in
        ' chkSalidas(f) below depends on that.
        For f = 0 To 3
            If sender.Equals(chkSalidas(f)) Then
                salida = f + 1
                Exit For
            End If
        Next

        ' Positions beyond the model's own inputs are moved up into the range starting at 9. For
        ' example, with modelInputsCount 1, position 2 becomes 2 + 7 = 9.
        If entrada > modelInputsCount Then
            entrada += 8 - modelInputsCount
        End If

        ' Outputs use the same shift. For example, with modelOutputsCount 3, position 4 becomes 4
        ' + 5 = 9.
        If salida > modelOutputsCount Then
            salida += 8 - modelOutputsCount
        End If

        If zes.Sinc_Connect Then
            tmrRefresco.Stop()
            ' Checking a box routes the selected input to that output. Clearing it sends input 0
            ' for that output.
            If chkSalidas(f).Checked Then
                zes.foSetOutput(salida, entrada)
            Else
                zes.foSetOutput(salida, 0)
            End If
            tmrRefresco.Start()
        End If

        ' The arrows are redrawn whether or not a command was sent, so the drawing also follows
        ' offline edits.
        ActualizaFlechas()

    End Sub

    Private Sub rbControlAvanzado_CheckedChanged(sender As Object, e As EventArgs) Handles rbControlAvanzado.CheckedChanged

        ' controlAvanzado and the panel visibility always follow the advanced radio. The labels
        ' and model layout are then rebuilt with the current input and output counts.
        controlAvanzado = rbControlAvanzado.Checked
        GroupBoxCNEntradas.Visible = rbControlAvanzado.Checked
        GroupBoxCNSalidas.Visible = rbControlAvanzado.Checked
        panelMatrixSimple.Visible = Not rbControlAvanzado.Checked
        panelMatrixAdvanced.Visible = rbControlAvanzado.Checked
        ActualizaEtiquetasES()
        ActualizaModelo(modelInputsCount, modelOutputsCount, True)

    End Sub

    Private Sub SeleccionIdioma(sender As Object, e As EventArgs) _
    Handles btnLanguage.Click

        On Error Resume Next

        ' The language selector is shown without a dialog, and then this form closes itself.
        Dim form As New formLangSelector(True)
        form.Icon = Me.Icon
        form.ShowIcon = Me.ShowIcon
        form.Show()
        Me.Close()

    End Sub

    Private Sub HerramientaDiscover(sender As Object, e As EventArgs) _
    Handles btnDiscoverTool.Click

        Dim form As formMELDARELDiscover = Nothing

        Try

            form = New formMELDARELDiscover
            form.EnablePortConfiguration()
            form.Text = LabelMELDARELDiscoverTool.Text
            form.Icon = Me.Icon
            form.ShowIcon = Me.ShowIcon
            form.ShowDialog()

        Catch ex As Exception

            ' On an exception, the discover form is closed if it was created. Nothing is reported
            ' to the user.
            If form IsNot Nothing Then
                form.Close()
                form = Nothing
            End If

        End Try

    End Sub

    Private Sub rbEntrada_CheckedChanged(sender As Object, e As EventArgs) Handles rbEntrada1.CheckedChanged, rbEntrada2.CheckedChanged, rbEntrada3.CheckedChanged, rbEntrada4.CheckedChanged

        ' Selection changes raised before sistemaIniciado, such as while the form loads, are
        ' ignored.
        If sistemaIniciado = False Then Exit Sub

        Dim rb As RadioButton = CType(sender, RadioButton)

        ' Only the newly checked radio updates the selection. The one being cleared also raises
        ' this event.
        If rb.Checked = True Then
            If sender.Equals(rbEntrada1) Then
                curSelectedInputCh = 1
            ElseIf sender.Equals(rbEntrada2) Then
                curSelectedInputCh = 2
            ElseIf sender.Equals(rbEntrada3) Then
                curSelectedInputCh = 3
            ElseIf sender.Equals(rbEntrada4) Then
                curSelectedInputCh = 4
            End If
            ' Setting the timestamp to tick 0 makes any elapsed-time check against it count as
            ' long past, the same way lastVLANEdition is compared above.
            lastVolEdition = New DateTime(0)
        End If

    End Sub

    Private Sub rbSalida_CheckedChanged(sender As Object, e As EventArgs) Handles rbSalida1.CheckedChanged, rbSalida2.CheckedChanged, rbSalida3.CheckedChanged, rbSalida4.CheckedChanged

        If sistemaIniciado = False Then Exit Sub

        Dim rb As RadioButton = CType(sender, RadioButton)

        If rb.Checked = True Then
            If sender.Equals(rbSalida1) Then
                curSelectedOutputCh = 1
            ElseIf sender.Equals(rbSalida2) Then
                curSelectedOutputCh = 2
            ElseIf sender.Equals(rbSalida3) Then
                curSelectedOutputCh = 3
            ElseIf sender.Equals(rbSalida4) Then
                curSelectedOutputCh = 4
            End If
            ' The same timestamp reset is done for a change of output.
            lastVolEdition = New DateTime(0)
        End If

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' The Cobranet extra form exists only while the Cobranet tab is selected. Every other tab
        ' removes it.
        If TabControl1.SelectedTab.Equals(TabPageCobranet) Then
            InstallCobranetExtraForm()
        Else
            UninstallCobranetExtraForm()
        End If

    End Sub

    Private Sub btnChangeIp_Click(sender As Object, e As EventArgs) Handles btnChangeIp.Click

        ' The dialog gets the current language and the MAC and IP texts shown on this form.
        Dim form As New formChangeIp(currLang, lblMAC.Text, lblIP.Text)

        form.Icon = Me.Icon
        form.ShowIcon = Me.ShowIcon
        form.ShowDialog()
        form.Close()

    End Sub

#Region "Cobranet"

    Private Sub dgCobranetAdvInputs_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgCobranetAdvInputs.CellValueChanged

        If Automatico Then Return

        ' Grid rows are numbered from 0 and device channels from 1, so row 0 configures channel 1.
        Dim channel As Byte = e.RowIndex + 1
        Dim vBundle As UInt16
        Dim vChannel As Byte

        ' A cell that is empty or does not parse is sent as 0 rather than rejected. The same
        ' applies to the channel cell below.
        If Not UInt16.TryParse(dgCobranetAdvInputs.Rows(e.RowIndex).Cells(colCobranetInputBundle.Index).Value, vBundle) Then vBundle = 0
        If Not Byte.TryParse(dgCobranetAdvInputs.Rows(e.RowIndex).Cells(colCobranetInputChannel.Index).Value, vChannel) Then vChannel = 0

        SetCobranetInputConfiguration(channel, vBundle, vChannel)

    End Sub

    Private Sub dgCobranetAdvOutputs_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgCobranetAdvOutputs.CellValueChanged

        On Error GoTo Salir

        Dim vSubmapNoNone As Byte
        Dim vBundle As UInt16
        Dim oldSlots As Byte() = {}
        Dim msg As String = String.Empty
        Dim msgtitle As String = String.Empty
        Dim val As String

        If Automatico Then Return

        ' An empty cell is treated as the none entry, so in the submap column it becomes 0.
        val = dgCobranetAdvOutputs.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        If val Is Nothing Then val = strNoneText

        tmrRefresco.Stop()

        ' An edit in the submap column updates the submap of the row's channel in
        ' selectedOutputSlot. An edit in the bundle column updates the slot's bundle.
        If e.ColumnIndex = colCobranetOutputSubmap.Index Then
            ' The displayed prefix is removed and the none text becomes "0". Only values 0 to 8
            ' are sent; anything else is silently skipped.
            val = val.Replace(strCNOut, "")
            val = val.Replace(strNoneText, "0")
            If Byte.TryParse(val, vSubmapNoNone) AndAlso vSubmapNoNone <= 8 Then
                zes.foSetSubMapCobraNet(selectedOutputSlot, e.RowIndex + 1, vSubmapNoNone, False)
            End If
        ElseIf e.ColumnIndex = colCobranetOutputBundle.Index Then
            If UInt16.TryParse(dgCobranetAdvOutputs.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, vBundle) Then
                ' Bundle 0 is never checked for duplicates, so several slots may share it.
                If vBundle > 0 Then
                    For i As Integer = 1 To 4
                        If i <> selectedOutputSlot Then
                            If zes.Info.Cobranet.usCM2_TxBundle(i - 1) = vBundle Then
                                ' The array grows by one for each other slot among 1 to 4 whose
                                ' transmit bundle already equals the new value.
                                ReDim Preserve oldSlots(oldSlots.Length)
                                oldSlots(oldSlots.Length - 1) = i
                            End If
                        End If
                    Next
                End If
                If oldSlots.Length > 0 Then
                    If currLang = "es-ES" Then
                        msgtitle = "Advertencia"
                        If oldSlots.Length = 1 Then
                            msg = "El bundle " & vBundle.ToString & " ya está en uso en el slot " & oldSlots(0).ToString
                        Else
                            msg = "El bundle " & vBundle.ToString & " ya está en uso en los slots "
                            ' The list is joined with commas and a final conjunction. For example,
                            ' slots 1, 2 and 4 give "1, 2 y 4": i = 0 adds ", ", i = 1 adds " y ",
                            ' and i = 2 adds nothing.
                            For i As Integer = 0 To oldSlots.Length - 1
                                msg &= oldSlots(i).ToString
                                If i < oldSlots.Length - 2 Then
                                    msg &= ", "
                                ElseIf i < oldSlots.Length - 1 Then
                                    msg &= " y "
                                End If
                            Next
                        End If
                        msg &= "."
                        msg &= vbNewLine & "Si sigue adelante esta configuración será eliminada."
                        msg &= vbNewLine & vbNewLine & "¿Desea continuar de todas formas?"
                    Else
                        msgtitle = "Warning"
                        If oldSlots.Length = 1 Then
                            msg = "Bundle " & vBundle.ToString & " is already in use on slot " & oldSlots(0).ToString
                        Else
                            msg = "Bundle " & vBundle.ToString & " is already in use on slots "
                            ' The English text uses the same joining, giving "1, 2 and 4".
                            For i As Integer = 0 To oldSlots.Length - 1
                                msg &= oldSlots(i).ToString
                                If i < oldSlots.Length - 2 Then
                                    msg &= ", "
                                ElseIf i < oldSlots.Length - 1 Then
                                    msg &= " and "
                                End If
                            Next
                        End If
                        msg &= "."
                        msg &= vbNewLine & "If you go on this configuration will be overwritten."
                        msg &= vbNewLine & vbNewLine & "Continue anyway?"
                    End If
                    If MessageBox.Show _
                    (msg, msgtitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then GoTo Salir
                    ' Each conflicting slot is cleared to bundle 0, with a 10 ms pause between
                    ' writes, before the selected slot takes the bundle. That keeps one slot per
                    ' nonzero bundle.
                    For Each vSlot As Byte In oldSlots
                        zes.foSetBundleCobraNet(vSlot, 0, False)
                        Threading.Thread.Sleep(10)
                    Next
                End If
                zes.foSetBundleCobraNet(selectedOutputSlot, vBundle, False)
            End If
        End If

Salir:
        tmrRefresco.Start()

    End Sub

#End Region

    Private Sub cbMatrixAdvOut_CheckedChanged(sender As Object, e As EventArgs) Handles cbMatrixAdvOut1.CheckedChanged, cbMatrixAdvOut2.CheckedChanged, cbMatrixAdvOut3.CheckedChanged, cbMatrixAdvOut5.CheckedChanged, cbMatrixAdvOut6.CheckedChanged, cbMatrixAdvOut7.CheckedChanged, cbMatrixAdvOut8.CheckedChanged, cbMatrixAdvOut9.CheckedChanged, cbMatrixAdvOut10.CheckedChanged, cbMatrixAdvOut11.CheckedChanged, cbMatrixAdvOut12.CheckedChanged, cbMatrixAdvOut4.CheckedChanged

        Dim selInput As Integer = -1, selOutput As Integer = -1

        If Automatico Or Not sistemaIniciado Then Exit Sub
        ' The advanced matrix only sends while connected. It does not update anything offline.
        If zes Is Nothing OrElse Not zes.Sinc_Connect Then Exit Sub

        ' The first checked input radio is the source. If none is checked, or the sender is not
        ' one of the output boxes, the handler exits.
        For i As Integer = 0 To advMatrixInputsRb.Count - 1
            If advMatrixInputsRb(i).Checked Then
                selInput = i
                Exit For
            End If
        Next
        For i As Integer = 0 To advMatrixOutputsChk.Count - 1
            If sender.Equals(advMatrixOutputsChk(i)) Then
                selOutput = i
            End If
        Next
        If selOutput < 0 Or selInput < 0 Then Exit Sub

        ' List indexes 0 to 3 become channels 1 to 4, and later indexes jump to 9 upward. For
        ' example, index 4 becomes 9 and index 11 becomes 16.
        If selInput < 4 Then
            selInput = selInput + 1
        Else
            selInput = selInput - 4 + 8 + 1
        End If
        If selOutput < 4 Then
            selOutput = selOutput + 1
        Else
            selOutput = selOutput - 4 + 8 + 1
        End If

        tmrRefresco.Stop()
        ' A cleared box disconnects that output by sending input 0. A checked box routes the
        ' selected input to it.
        If Not sender.Checked Then
            zes.foSetOutput(selOutput, 0)
        Else
            zes.foSetOutput(selOutput, selInput)
        End If
        tmrRefresco.Start()

    End Sub

    Private Sub rbMatrixAdvIn_CheckedChanged(sender As Object, e As EventArgs) Handles rbMatrixAdvIn1.CheckedChanged, rbMatrixAdvIn9.CheckedChanged, rbMatrixAdvIn8.CheckedChanged, rbMatrixAdvIn7.CheckedChanged, rbMatrixAdvIn6.CheckedChanged, rbMatrixAdvIn5.CheckedChanged, rbMatrixAdvIn4.CheckedChanged, rbMatrixAdvIn3.CheckedChanged, rbMatrixAdvIn2.CheckedChanged, rbMatrixAdvIn12.CheckedChanged, rbMatrixAdvIn11.CheckedChanged, rbMatrixAdvIn10.CheckedChanged
        ' Changing the selected source only refreshes the advanced matrix display. Nothing is sent
        ' to the device from this handler.
        If sistemaIniciado Then UpdateAdvancedMatrixSelectedSource()
    End Sub
End Class
