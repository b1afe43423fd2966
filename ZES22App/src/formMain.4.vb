' Wires the simplified matrix view to the device: radio buttons pick the active output slot, and
' four rows of bundle/channel text boxes for inputs and four for outputs are turned into routing
' commands, alongside the ACSI buttons and a link-status timer. A TextChanged handler only raises
' an edited flag. The Enter key, Validated and Leave then call a shared Process method, which acts
' only when that flag is set and clears it first, so one edit is sent once even though several
' events fire. User-driven handlers do nothing while Automatico is set or before sistemaIniciado
' is true, so text filled in by the program is not sent back.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Threading

Partial Public Class formMain
    Inherits System.Windows.Forms.Form

    ' new simplification methods:
#Region "Matrix simple control"

    ''' <summary>
    ''' Each slot button's caption is its slot number. The handler fires for the button being
    ''' unchecked as well as the newly checked one, so the Checked test keeps only the latter. A
    ''' caption that is not a number from 0 to 255 leaves selectedOutputSlot unchanged.
    ''' </summary>
    Private Sub rbOutputSlot_CheckedChanged(sender As Object, e As EventArgs) Handles rbOutputSlot1.CheckedChanged, rbOutputSlot2.CheckedChanged, rbOutputSlot3.CheckedChanged, rbOutputSlot4.CheckedChanged

        Dim selOutSlot As Byte
        If CType(sender, RadioButton).Checked AndAlso Byte.TryParse(CType(sender, RadioButton).Text, selOutSlot) Then selectedOutputSlot = selOutSlot

    End Sub

    Private Sub txtSimpleCnIn_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSimpleCnInBundle1.KeyDown, txtSimpleCnInBundle2.KeyDown, txtSimpleCnInBundle3.KeyDown, txtSimpleCnInBundle4.KeyDown, txtSimpleCnInChannel1.KeyDown, txtSimpleCnInChannel2.KeyDown, txtSimpleCnInChannel3.KeyDown, txtSimpleCnInChannel4.KeyDown

        If e.KeyCode = Keys.Enter Then ProcessSimpleMatrixCobranetInputEdition(sender)

    End Sub

    Private Sub txtSimpleCnIn_Validated(sender As Object, e As EventArgs) Handles txtSimpleCnInBundle1.Validated, txtSimpleCnInBundle2.Validated, txtSimpleCnInBundle3.Validated, txtSimpleCnInBundle4.Validated, txtSimpleCnInChannel1.Validated, txtSimpleCnInChannel2.Validated, txtSimpleCnInChannel3.Validated, txtSimpleCnInChannel4.Validated

        ProcessSimpleMatrixCobranetInputEdition(sender)

    End Sub

    Private Sub txtSimpleCnIn_Leave(sender As Object, e As EventArgs) Handles txtSimpleCnInBundle1.Leave, txtSimpleCnInBundle2.Leave, txtSimpleCnInBundle3.Leave, txtSimpleCnInBundle4.Leave, txtSimpleCnInChannel1.Leave, txtSimpleCnInChannel2.Leave, txtSimpleCnInChannel3.Leave, txtSimpleCnInChannel4.Leave

        ProcessSimpleMatrixCobranetInputEdition(sender)

    End Sub

    ''' <summary>
    ''' Marks a pending edit only for user typing; text set while Automatico is true or before
    ''' startup leaves the flag down.
    ''' </summary>
    Private Sub txtSimpleCnIn_TextChanged(sender As Object, e As EventArgs) Handles txtSimpleCnInBundle1.TextChanged, txtSimpleCnInBundle2.TextChanged, txtSimpleCnInBundle3.TextChanged, txtSimpleCnInBundle4.TextChanged, txtSimpleCnInChannel1.TextChanged, txtSimpleCnInChannel2.TextChanged, txtSimpleCnInChannel3.TextChanged, txtSimpleCnInChannel4.TextChanged

        If Not Automatico And sistemaIniciado Then
            simpleMatrixCobranetInputItemEdited = True
        End If

    End Sub

    ''' <summary>
    ''' Finds which of the four rows the sender belongs to by comparing it with both text box
    ''' arrays, normalizes the row's two fields and passes the row's submap input number to
    ''' SetCobranetInputConfiguration. A sender that is in neither array leaves index at -1 and
    ''' nothing is sent.
    ''' </summary>
    Private Sub ProcessSimpleMatrixCobranetInputEdition(sender As Object)

        If Not Automatico And sistemaIniciado AndAlso simpleMatrixCobranetInputItemEdited Then
            simpleMatrixCobranetInputItemEdited = False

            Dim index As Integer = -1

            Dim subMapInput As Byte = 0
            Dim cnBundleInput As UShort
            Dim cnChannelInput As Byte

            For i As Integer = 0 To 3
                If sender.Equals(txtSimpleCnInBundles(i)) Or sender.Equals(txtSimpleCnInChannels(i)) Then index = i : Exit For
            Next

            If index >= 0 Then
                subMapInput = index + 1 - modelInputsCount
                ' Text that does not parse as a UShort becomes bundle 0 and is written back as
                ' "0", so the box shows what is sent; that write also raises the edited flag again
                ' through TextChanged.
                If Not UShort.TryParse(txtSimpleCnInBundles(index).Text, cnBundleInput) Then cnBundleInput = 0 : txtSimpleCnInBundles(index).Text = "0"

                ' The channel must parse and lie in 1 to 8; anything else, such as "9" or "abc",
                ' is sent as 0 and shown as "0".
                If Not Byte.TryParse(txtSimpleCnInChannels(index).Text, cnChannelInput) Then
                    cnChannelInput = 0 : txtSimpleCnInChannels(index).Text = "0"
                ElseIf cnChannelInput < 1 Or cnChannelInput > 8 Then
                    cnChannelInput = 0 : txtSimpleCnInChannels(index).Text = "0"
                End If

                ' Cuando el usuario borra todo un campo, lo convertimos a cero
                If sender.Text = "0" Then
                    txtSimpleCnInBundles(index).Text = "0"
                    txtSimpleCnInChannels(index).Text = "0"
                End If

                SetCobranetInputConfiguration(subMapInput, cnBundleInput, cnChannelInput)

            End If

        End If

    End Sub

    Private Sub txtSimpleCnOut_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSimpleCnOutBundle1.KeyDown, txtSimpleCnOutBundle2.KeyDown, txtSimpleCnOutBundle3.KeyDown, txtSimpleCnOutBundle4.KeyDown, txtSimpleCnOutChannel1.KeyDown, txtSimpleCnOutChannel2.KeyDown, txtSimpleCnOutChannel3.KeyDown, txtSimpleCnOutChannel4.KeyDown

        If e.KeyCode = Keys.Enter Then ProcessSimpleMatrixCobranetOutputEdition(sender)

    End Sub

    Private Sub txtSimpleCnOut_Validated(sender As Object, e As EventArgs) Handles txtSimpleCnOutBundle1.Validated, txtSimpleCnOutBundle2.Validated, txtSimpleCnOutBundle3.Validated, txtSimpleCnOutBundle4.Validated, txtSimpleCnOutChannel1.Validated, txtSimpleCnOutChannel2.Validated, txtSimpleCnOutChannel3.Validated, txtSimpleCnOutChannel4.Validated

        ProcessSimpleMatrixCobranetOutputEdition(sender)

    End Sub

    Private Sub txtSimpleCnOut_Leave(sender As Object, e As EventArgs) Handles txtSimpleCnOutBundle1.Leave, txtSimpleCnOutBundle2.Leave, txtSimpleCnOutBundle3.Leave, txtSimpleCnOutBundle4.Leave, txtSimpleCnOutChannel1.Leave, txtSimpleCnOutChannel2.Leave, txtSimpleCnOutChannel3.Leave, txtSimpleCnOutChannel4.Leave

        ProcessSimpleMatrixCobranetOutputEdition(sender)

    End Sub

    Private Sub txtSimpleCnOut_TextChanged(sender As Object, e As EventArgs) Handles txtSimpleCnOutBundle1.TextChanged, txtSimpleCnOutBundle2.TextChanged, txtSimpleCnOutBundle3.TextChanged, txtSimpleCnOutBundle4.TextChanged, txtSimpleCnOutChannel1.TextChanged, txtSimpleCnOutChannel2.TextChanged, txtSimpleCnOutChannel3.TextChanged, txtSimpleCnOutChannel4.TextChanged

        If Not Automatico And sistemaIniciado Then
            simpleMatrixCobranetOutputItemEdited = True
        End If

    End Sub

    ''' <summary>
    ''' Reroutes one output row across transmitter channels 1 to 4, each with a bundle and eight
    ''' submap slots read from zes.Info.Cobranet. It clears every slot now carrying this output,
    ''' picks a channel for the requested bundle, writes the bundle and submap, then returns other
    ''' releasable channels to bundle 0. A runtime error jumps to errProc.
    ''' </summary>
    Private Sub ProcessSimpleMatrixCobranetOutputEdition(sender As Object)

        Static processingSimpleMatrixCobranetOutputChange As Boolean = False

        On Error GoTo errProc
        Dim index As Integer = -1

        Dim subMapOutput As Byte = 0
        Dim cnBundleOutput As UShort
        Dim cnChannelOutput As Byte
        Dim cmChannel As Byte
        Dim submap As Byte

        Dim changeBundles As Byte() = {}
        Dim reuseBundle As Byte = 0

        If Automatico Or Not sistemaIniciado Then Exit Sub
        If Not simpleMatrixCobranetOutputItemEdited Then Exit Sub

        ' The flag is cleared before the work, so the Leave and Validated events that follow an
        ' Enter find nothing left to do.
        simpleMatrixCobranetOutputItemEdited = False

        processingSimpleMatrixCobranetOutputChange = True

        For i As Integer = 0 To 3
            If sender.Equals(txtSimpleCnOutBundles(i)) Or sender.Equals(txtSimpleCnOutChannels(i)) Then index = i : Exit For
        Next

        If index < 0 Then Exit Sub

        subMapOutput = index + 1 - modelOutputsCount
        ' Same normalization as the input rows: bad bundle text becomes 0, and a channel outside 1
        ' to 8 becomes 0.
        If Not UShort.TryParse(txtSimpleCnOutBundles(index).Text, cnBundleOutput) Then cnBundleOutput = 0 : txtSimpleCnOutBundles(index).Text = "0"

        If Not Byte.TryParse(txtSimpleCnOutChannels(index).Text, cnChannelOutput) Then
            cnChannelOutput = 0 : txtSimpleCnOutChannels(index).Text = "0"
        ElseIf cnChannelOutput < 1 Or cnChannelOutput > 8 Then
            cnChannelOutput = 0 : txtSimpleCnOutChannels(index).Text = "0"
        End If

        ' Cuando el usuario borra todo un campo, lo convertimos a cero
        If sender.Text = "0" Then
            txtSimpleCnOutBundles(index).Text = "0"
            txtSimpleCnOutChannels(index).Text = "0"
        End If

        For cmChannel = 1 To 4
            For submap = 1 To 8
                If zes.Info.Cobranet.ucCM2_TxSubMap(cmChannel - 1, submap - 1) = subMapOutput Then Exit For
            Next
        Next

        ' Collects the channels that can be given up: those with bundle 0, and those whose eight
        ' slots hold only 0 or this same output. Example: a channel whose slots are this output
        ' followed by seven zeros qualifies, while one that also carries another output does not.
        ' ReDim Preserve grows the list by one each time.
        For cmChannel = 1 To 4
            If zes.Info.Cobranet.usCM2_TxBundle(cmChannel - 1) = 0 Then
                ReDim Preserve changeBundles(changeBundles.Length)
                changeBundles(changeBundles.Length - 1) = cmChannel
            Else
                Dim reusable As Boolean = True
                For submap = 1 To 8
                    If zes.Info.Cobranet.ucCM2_TxSubMap(cmChannel - 1, submap - 1) > 0 And Not zes.Info.Cobranet.ucCM2_TxSubMap(cmChannel - 1, submap - 1) = subMapOutput Then
                        reusable = False : Exit For
                    End If
                Next
                If reusable Then ReDim Preserve changeBundles(changeBundles.Length) : changeBundles(changeBundles.Length - 1) = cmChannel
            End If

        Next

        'update desired bundleId
        If cnBundleOutput > 0 Then
            ' Looks for a channel already sending the requested bundle, so the output can join it
            ' instead of taking a new channel; the first match from channel 1 upward wins.
            reuseBundle = 0
            For cmChannel = 1 To 4
                If zes.Info.Cobranet.usCM2_TxBundle(cmChannel - 1) = cnBundleOutput Then reuseBundle = cmChannel : Exit For
            Next
        End If

        ' Takes this output out of every slot it occupies before assigning it again, with a 50 ms
        ' pause after each command.
        For cmChannel = 1 To 4
            For submap = 1 To 8
                If zes.Info.Cobranet.ucCM2_TxSubMap(cmChannel - 1, submap - 1) = subMapOutput Then
                    zes.foSetSubMapCobraNet(cmChannel, submap, 0, False)
                    Thread.Sleep(50)
                End If
            Next
        Next

        ' The channel is chosen in this order: 0 when either value is 0, then the channel already
        ' on that bundle, then the first releasable channel, and otherwise the output's own submap
        ' number. Example: bundle 5 not in use, with channels 3 and 4 releasable, gives cmChannel
        ' 3.
        If cnBundleOutput = 0 Or cnChannelOutput = 0 Then
            cmChannel = 0
        ElseIf reuseBundle > 0 Then
            cmChannel = reuseBundle
        ElseIf changeBundles.Length > 0 Then
            cmChannel = changeBundles(0)
        Else
            cmChannel = subMapOutput
        End If

        ' Nothing is written when either value is 0, so zeroing a field leaves the output only
        ' removed by the clearing pass above.
        If cnBundleOutput > 0 And cnChannelOutput > 0 Then
            zes.foSetBundleCobraNet(cmChannel, cnBundleOutput, False)
            zes.foSetSubMapCobraNet(cmChannel, cnChannelOutput, subMapOutput, False)
        End If

        ' Every releasable channel other than the one just used has its bundle reset to 0.
        For Each changeBundle As Byte In changeBundles
            If changeBundle <> cmChannel Then
                zes.foSetBundleCobraNet(changeBundle, 0, False)
                Thread.Sleep(50)
            End If
        Next

' Reached both on normal completion and through On Error; either way the static flag is reset.
errProc:
        processingSimpleMatrixCobranetOutputChange = False
        Exit Sub

    End Sub

#End Region

    ''' <summary>
    ''' Sends the five status check boxes in one call. The call is skipped during automatic updates,
    ''' before startup, or when zes is Nothing.
    ''' </summary>
    Private Sub btnSendACSIStatus_Click(sender As Object, e As EventArgs) Handles btnSendACSIStatus.Click

        If Automatico Or Not sistemaIniciado Then Exit Sub
        If zes IsNot Nothing Then zes.foSetACSISysStatus(checkSysEMG.Checked, checkSysFLT.Checked, checkPwrFLT.Checked, checkSysEMSG.Checked, checkSysAMSG.Checked)

    End Sub

    Private Sub checkACSIMode_CheckedChanged(sender As Object, e As EventArgs) Handles checkACSIMode.CheckedChanged

        If Automatico Or Not sistemaIniciado Then Exit Sub
        If zes IsNot Nothing Then zes.foSetACSIModeEnable(checkACSIMode.Checked)

    End Sub

    ''' <summary>
    ''' Runs on each timer tick. It enables the form only when bound and zes.Sinc_Connect are both
    ''' true and no model change is running. While linked, lblLink alternates between two greens on
    ''' each tick; otherwise it is grey. A Connected or Disconnected message is logged once per
    ''' transition, with Conectado remembering the last state.
    ''' </summary>
    Private Sub tmrConectado_Tick(sender As Object, e As EventArgs) Handles tmrConectado.Tick

        Static blinkOn As Boolean = False

        Try
            If zes Is Nothing Or changingModelRunning Then
                SetFormItemsEnable(False)
            Else
                SetFormItemsEnable(bound And zes.Sinc_Connect)
            End If

            If zes Is Nothing Or changingModelRunning Then
                btnChangeIp.Enabled = False
            ElseIf Not zes.Sinc_Connect Then
                btnChangeIp.Enabled = False
            Else
                ' Dots are removed before the comparison, so "1.02" becomes "102" and disables
                ' btnChangeIp; any other version string leaves the button enabled.
                Dim version As String = zes.Info.Data.Version.Trim.Replace(".", "")
                btnChangeIp.Enabled = Not (version = "100" Or version = "101" Or version = "102" Or version = "103")
            End If

            If Not (zes Is Nothing) AndAlso zes.Sinc_Connect And Not changingModelRunning Then
                blinkOn = Not blinkOn
                If blinkOn Then
                    lblLink.BackColor = Color.PaleGreen
                Else
                    lblLink.BackColor = Color.LimeGreen
                End If
                If Not Conectado Then
                    ' Spanish text is used only when currLang is "es-ES"; any other value gives
                    ' English.
                    If currLang = "es-ES" Then AddMessageText(modelName & " Conectado") Else AddMessageText(modelName & " Connected")
                    Conectado = True
                End If
            Else
                lblLink.BackColor = Color.Gray
                If Conectado Then
                    If currLang = "es-ES" Then AddMessageText(modelName & " Desconectado") Else AddMessageText(modelName & " Disconnected")
                    Conectado = False
                End If
            End If
        Catch ex As Exception
            ' An exception inside the tick only paints lblLink dark sea green. Enable states and
            ' Conectado keep whatever was set before the failure, and the timer keeps running.
            lblLink.BackColor = Color.DarkSeaGreen
        End Try

    End Sub

End Class
