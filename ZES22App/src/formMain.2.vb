' Connects the main window's controls to the zes device object. Load reads start-up settings from
' an INI file next to the executable, groups the designer controls into collections and sets the
' localized strings. After that, each DSP control edit calls a matching method on zes. Every edit
' handler returns early while Automatico is True; it starts True and the Activated handler clears
' it. Each send stops the refresh timer tmrRefresco first and starts it again afterwards. The
' input and output gain sliders do not send directly: they write into the shared volDelayedSend
' array under a semaphore, and TimerVolSender sends the values later.
Imports MELDAREL.Device
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class formMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers in this class subscribe to the device object's events. FormClosed
    ''' closes it and sets it to Nothing, so code that runs after closing must not assume it exists.
    ''' </summary>
    Private WithEvents zes As ZES22 = New ZES22()

    ''' <summary>
    ''' Starts True, so edit handlers send nothing until the form is first activated. While it is
    ''' True, the handlers only update their value labels, which keeps programmatic control updates
    ''' from being echoed back to the device.
    ''' </summary>
    Private Automatico As Boolean = True
    Private Conectado As Boolean = False

    'Colecciones de Controles para simplificar el código 

    Private simpleMatrixCobranetInputItemEdited As Boolean = False
    Private simpleMatrixCobranetOutputItemEdited As Boolean = False

    ''' <summary>
    ''' Channel numbers are 1-based. The volume handlers depend on this: input channel 1 maps to
    ''' volDelayedSend(0) and output channel 1 maps to volDelayedSend(4).
    ''' </summary>
    Private curSelectedInputCh As Integer = 1
    Private curSelectedOutputCh As Integer = 1

    ''' <summary>
    ''' Both counts start at zero; Load then calls ActualizaModelo(2, 2, True).
    ''' </summary>
    Private modelInputsCount As Integer = 0
    Private modelOutputsCount As Integer = 0

    ''' <summary>
    ''' Load sets this to 1 again and checks rbOutputSlot1 so that the field and the radio button
    ''' agree.
    ''' </summary>
    Private selectedOutputSlot As Integer = 1
    ''' <summary>
    ''' Date(0) is the minimum date, so any elapsed-time check against Date.Now treats the gain as
    ''' edited long ago until a gain slider first records a real time.
    ''' </summary>
    Private lastVolEdition As Date = New Date(0)
    ''' <summary>
    ''' The semaphore starts with no free count. It is released only in formMain_Load, after
    ''' volDelayedSend has been allocated, so no scroll handler can write to the array before it
    ''' exists.
    ''' </summary>
    Private volDelayedSendSemaphore As System.Threading.Semaphore = New System.Threading.Semaphore(0, 1)

    Private bound As Boolean = False
    ''' <summary>
    ''' Default model name, which is replaced only when the INI file has both the model key and the
    ''' icon key. It is used in the window title and in the restart messages.
    ''' </summary>
    Private modelName As String = "ZES22"

    ''' <summary>
    ''' English defaults. formMain_Load overwrites them for the current language.
    ''' </summary>
    Private strNoneText As String = "<None>"
    Private strPhysIn As String = "Physical In "
    Private strPhysOut As String = "Physical Out "
    Private strCNIn As String = "Cobranet In "
    Private strCNOut As String = "Cobranet Out "

    ''' <summary>
    ''' Set to True in Load just before ActualizaModelo is first called.
    ''' </summary>
    Private sistemaIniciado As Boolean = False

    Private changingModelRunning As Boolean = False

    Private need2UpdateMicInfo As Boolean = False

    ''' <summary>
    ''' Starts at the minimum date for the same reason as lastVolEdition: no VLAN edit has been
    ''' recorded yet.
    ''' </summary>
    Private lastVLANEdition As Date = New Date(0)
    Private changingVLAN As Boolean = False

    ''' <summary>
    ''' Applies the requested culture before InitializeComponent, so designer resources load in that
    ''' language. Example: lang "es-ES" sets CurrentCulture to es-ES and CurrentUICulture to the
    ''' neutral culture "es".
    ''' </summary>
    Public Sub New(ByVal lang As String)

        ' With errors ignored, an unknown culture name or a lang shorter than two characters skips
        ' the failing assignments, and the thread keeps its previous culture.
        On Error Resume Next
        Dim ci As New Globalization.CultureInfo(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = ci
        System.Threading.Thread.CurrentThread.CurrentCulture = ci

        ' Replaces the specific UI culture set two lines above with the neutral culture made from
        ' the first two letters. Formatting still uses the full culture.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(lang.Substring(0, 2))
        ' Load checks this value for an exact "es-ES" match to choose Spanish strings, so any
        ' other Spanish locale gets English text.
        Me.currLang = lang

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Inicializar el Estado por defecto.
        Me.rbOperatorMode.Visible = False
        ' Both mode radio buttons are hidden from the start; nothing in this part of the class
        ' shows them again.
        Me.rbConfigMode.Visible = False
    End Sub

    Private Sub formMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' First activation is the point where user edits start reaching the device.
        Me.Automatico = False
    End Sub

    Private Sub formMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Errors are ignored, so each teardown step runs even if an earlier one fails, for example
        ' when pClose throws on a connection that is already closed.
        On Error Resume Next

        ' The form is hidden first, so the user does not see controls react while the device is
        ' closed and the extra forms are destroyed.
        Me.Visible = False
        Me.zes.pClose()
        Me.zes = Nothing

        Me.UninstallCobranetExtraForm()
        Me.DestroyMICSform()
    End Sub

    ''' <summary>
    ''' Order matters here. Settings from the INI file are applied to controls first. Then the
    ''' language strings are set, the MICS form is built and the items are disabled. volDelayedSend
    ''' is allocated before the semaphore is released. Finally controlAvanzado is copied from the
    ''' radio button, and ActualizaModelo runs after sistemaIniciado is set.
    ''' </summary>
    Private Sub formMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim directorioActual As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        directorioActual = System.IO.Path.GetFullPath(directorioActual)

        'Intentamos obtener el Modelo Personalizado de un fichero INI
        Dim fichIni As String = System.IO.Path.Combine(directorioActual, INI_FILENAME)
        Dim sValue As String = String.Empty
        Dim sIcon As String = String.Empty

        ' These ArrayLists let other code reach a channel's controls by index instead of by field
        ' name. Index 0 is channel 1.
        rbEntradas = New ArrayList(New RadioButton() {rbIN1, rbIN2, rbIN3, rbIN4})
        chkSalidas = New ArrayList(New CheckBox() {chkOUT1, chkOUT2, chkOUT3, chkOUT4})
        labelsPhyIn = New ArrayList(New Label() {labelIN1, labelIN2, labelIN3, labelIN4})
        labelsPhyOut = New ArrayList(New Label() {labelPhyOut1, labelPhyOut2, labelPhyOut3, labelPhyOut4})
        panelsCobranetInputs = New ArrayList(New Panel() {panelCobranetIn1, panelCobranetIn2, panelCobranetIn3, panelCobranetIn4})
        labelsCobranetInputs = New ArrayList(New Label() {labelCobranetIn1, labelCobranetIn2, labelCobranetIn3, labelCobranetIn4})
        panelsCobranetOutputs = New ArrayList(New Panel() {panelCobranetOut1, panelCobranetOut2, panelCobranetOut3, panelCobranetOut4})
        labelsCobranetOutputs = New ArrayList(New Label() {labelCobranetOut1, labelCobranetOut2, labelCobranetOut3, labelCobranetOut4})

        txtSimpleCnInBundles = New ArrayList(New TextBox() {txtSimpleCnInBundle1, txtSimpleCnInBundle2, txtSimpleCnInBundle3, txtSimpleCnInBundle4})
        txtSimpleCnInChannels = New ArrayList(New TextBox() {txtSimpleCnInChannel1, txtSimpleCnInChannel2, txtSimpleCnInChannel3, txtSimpleCnInChannel4})
        txtSimpleCnOutBundles = New ArrayList(New TextBox() {txtSimpleCnOutBundle1, txtSimpleCnOutBundle2, txtSimpleCnOutBundle3, txtSimpleCnOutBundle4})
        txtSimpleCnOutChannels = New ArrayList(New TextBox() {txtSimpleCnOutChannel1, txtSimpleCnOutChannel2, txtSimpleCnOutChannel3, txtSimpleCnOutChannel4})
        lineasSimpleMode = New ArrayList(New LineShape() {L1, L2, L3, L4})

        ' The advanced matrix has 12 rows of labels, radio buttons, check boxes and lines, kept in
        ' matching order so that one index selects the same row in each list.
        advMatrixInputLabels = New ArrayList(New Label() {labelMatrixAdvIn1, labelMatrixAdvIn2, labelMatrixAdvIn3, labelMatrixAdvIn4, labelMatrixAdvIn5, labelMatrixAdvIn6, labelMatrixAdvIn7, labelMatrixAdvIn8, labelMatrixAdvIn9, labelMatrixAdvIn10, labelMatrixAdvIn11, labelMatrixAdvIn12})
        advMatrixInputsRb = New ArrayList(New RadioButton() {rbMatrixAdvIn1, rbMatrixAdvIn2, rbMatrixAdvIn3, rbMatrixAdvIn4, rbMatrixAdvIn5, rbMatrixAdvIn6, rbMatrixAdvIn7, rbMatrixAdvIn8, rbMatrixAdvIn9, rbMatrixAdvIn10, rbMatrixAdvIn11, rbMatrixAdvIn12})
        advMatrixOutputsChk = New ArrayList(New CheckBox() {cbMatrixAdvOut1, cbMatrixAdvOut2, cbMatrixAdvOut3, cbMatrixAdvOut4, cbMatrixAdvOut5, cbMatrixAdvOut6, cbMatrixAdvOut7, cbMatrixAdvOut8, cbMatrixAdvOut9, cbMatrixAdvOut10, cbMatrixAdvOut11, cbMatrixAdvOut12})
        advMatrixLines = New ArrayList(New LineShape() {LineMatrixAdv1, LineMatrixAdv2, LineMatrixAdv3, LineMatrixAdv4, LineMatrixAdv5, LineMatrixAdv6, LineMatrixAdv7, LineMatrixAdv8, LineMatrixAdv9, LineMatrixAdv10, LineMatrixAdv11, LineMatrixAdv12})

        RectangleShapes = New ArrayList(New RectangleShape() {RectangleShape1, RectangleShape2, RectangleShape3, RectangleShape4, RectangleShape5, RectangleShape6, RectangleShape7, RectangleShape8})

        If (IniFileGetKey(fichIni, INI_SECTION, INI_KEY_IP, sValue)) Then
            sValue = sValue.Trim()
            If ((sValue.Length > 4) And (sValue.Length < 16)) Then
                Me.txtIP.Text = sValue
            End If
        End If

        ' The address rule of txtIP_TextChanged also holds for the text the form starts with.
        txtIP_TextChanged(txtIP, EventArgs.Empty)

        If IniFileGetKey(fichIni, INI_SECTION, INI_KEY_CONTROL_MODE, sValue) Then
            ' The four accepted words are compared trimmed and lower-cased, so "Advanced" or "
            ' AVANZADO " also select the advanced mode. Any other value leaves the designer
            ' default.
            If sValue.Trim().ToLower() = "full" Or sValue.Trim().ToLower() = "completo" Or sValue.Trim().ToLower = "advanced" Or sValue.Trim().ToLower = "avanzado" Then
                Me.rbControlAvanzado.Checked = True
            End If
        End If

        ' sValue is reused: after this call it holds the model name, not the IP or the control
        ' mode.
        Dim iniModelExists As Boolean = IniFileGetKey(fichIni, INI_SECTION, INI_KEY_MODEL, sValue)
        Dim iniIconExists As Boolean = IniFileGetKey(fichIni, INI_SECTION, INI_KEY_ICON, sIcon)

        ' The model name is taken only when the icon key also exists. A model key with no icon key
        ' leaves modelName unchanged, although it still changes the discovery label further down.
        If iniModelExists And iniIconExists Then
            Me.modelName = sValue
            'Intentamos cargar el nuevo Icono
            Dim ficheroIcono As String = System.IO.Path.Combine(directorioActual, sIcon)
            If System.IO.File.Exists(ficheroIcono) Then
                ' The icon path is relative to the executable's folder. If the file is missing,
                ' the form icon is hidden instead of the default being kept.
                Me.Icon = New Drawing.Icon(ficheroIcono)
            Else
                Me.ShowIcon = False
            End If
        End If

        Dim v As String() = Application.ProductVersion.Split(New Char() {"."c})
        If v.Length = 4 Then
            Me.Text = Me.modelName & "App v" & v(0) & "." & v(1)
        Else
            Me.Text = Me.modelName & "App v" & Application.ProductVersion
        End If

        ' The title and a blank line are placed at the top of the incident list, at indexes 0 and
        ' 1.
        Me.lstIncidencias.Items.Insert(0, "--- " & Me.Text & " ---")
        Me.lstIncidencias.Items.Insert(1, "")

        ' Replaces the English defaults of the label strings when the language is exactly "es-ES".
        If Me.currLang = "es-ES" Then
            Me.strNoneText = "<Ninguna>"
            Me.strPhysIn = "E. Física "
            Me.strPhysOut = "S. Física "
            Me.strCNIn = "E. Cobranet "
            Me.strCNOut = "S. Cobranet "
        Else
            Me.strNoneText = "<None>"
            Me.strPhysIn = "Physical In "
            Me.strPhysOut = "Physical Out "
            Me.strCNIn = "Cobranet In "
            Me.strCNOut = "Cobranet Out "
        End If
        ' Both CobraNet grids are cleared and given a fixed 8 rows each.
        Me.dgCobranetAdvInputs.Rows.Clear()
        Me.dgCobranetAdvInputs.Rows.Add(8)
        Me.dgCobranetAdvOutputs.Rows.Clear()
        Me.dgCobranetAdvOutputs.Rows.Add(8)

        Me.selectedOutputSlot = 1
        Me.rbOutputSlot1.Checked = True

        Me.BuildMICSform()
        Me.SetFormItemsEnable(False)

        ' ReDim(7) gives 8 elements, indexes 0 to 7: inputs 1 to 4 use 0 to 3 and outputs 1 to 4
        ' use 4 to 7. Each value starts at 100 until a slider changes it.
        ReDim Me.volDelayedSend(7)
        For i As Integer = 0 To Me.volDelayedSend.Length - 1
            Me.volDelayedSend(i) = 100
        Next
        ' This first Release opens the semaphore. Before it, every WaitOne in the gain handlers
        ' times out, so no value can be stored before the array exists.
        Me.volDelayedSendSemaphore.Release()

        ' Copied after the INI file may have checked rbControlAvanzado, so the field reflects the
        ' configured mode.
        Me.controlAvanzado = Me.rbControlAvanzado.Checked

        Me.sistemaIniciado = True
        Me.ActualizaModelo(2, 2, True)
        Me.ActualizaEtiquetasES()
        ' All tabs, the info group and the actions panel start disabled, so nothing can be edited
        ' right after loading.
        For Each tpage As Object In TabControl1.TabPages
            tpage.Enabled = False
        Next

        Me.GroupBoxInfo.Enabled = False
        Me.panelAcciones.Enabled = False

        ' The discovery tool label is renamed only when the INI file names a model.
        If iniModelExists Then
            If Me.currLang = "es-ES" Then
                LabelMELDARELDiscoverTool.Text = "Herramienta Discovery"
            Else
                LabelMELDARELDiscoverTool.Text = "Device Discovery Tool"
            End If
        End If

    End Sub


    ''' <summary>
    ''' Unlike the input and output gain sliders, this one sends straight to the device on every
    ''' scroll step, with no delayed sending.
    ''' </summary>
    Private Sub tkbGainLinear_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbGainLinear.Scroll
        On Error Resume Next
        ' The channel is read before the Automatico check, but it is used only when the edit is
        ' sent.
        Dim selectedOutput As Byte = Me.curSelectedOutputCh

        Me.lblGainLinearInput.Text = Me.tkbGainLinear.Value
        If Me.Automatico Then
            Return
        End If

        ' Stopping and then starting the refresh timer restarts its interval, so a periodic
        ' refresh does not run between this edit and the device update.
        Me.tmrRefresco.Stop()
        Me.zes.foSetGainOutputLinear(selectedOutput, Me.tkbGainLinear.Value)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub tkbGainInput_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbGainInput.Scroll
        On Error Resume Next
        Dim selectedInput As Byte = Me.curSelectedInputCh

        Me.lblGainInput.Text = Me.tkbGainInput.Value
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        ' Waits up to 100 ms for the semaphore. If it is not free in time, this slider value is
        ' dropped, but lastVolEdition is still updated below.
        If Me.volDelayedSendSemaphore.WaitOne(100) Then
            ' Restarting TimerVolSender on each scroll step delays its Tick until the slider stops
            ' moving, so a drag results in one send, not one per step.
            Me.TimerVolSender.Stop()
            ' Example: input channel 3 writes volDelayedSend(2).
            Me.volDelayedSend(selectedInput - 1) = Me.tkbGainInput.Value
            Me.TimerVolSender.Start()
            Me.volDelayedSendSemaphore.Release()
        End If
        ' Records the time of the latest gain edit, including when the semaphore wait failed.
        Me.lastVolEdition = Date.Now
        Me.tmrRefresco.Start()
    End Sub

    Private Sub tkbGainOutput_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbGainOutput.Scroll
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh

        Me.lblGainOutput.Text = Me.tkbGainOutput.Value
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        If Me.volDelayedSendSemaphore.WaitOne(100) Then
            Me.TimerVolSender.Stop()
            ' Outputs are offset by 3 so they come after the inputs. Example: output channel 1
            ' writes volDelayedSend(4) and output 4 writes volDelayedSend(7).
            Me.volDelayedSend(selectedOutput + 3) = Me.tkbGainOutput.Value
            Me.TimerVolSender.Start()
            Me.volDelayedSendSemaphore.Release()
        End If
        Me.lastVolEdition = Date.Now
        Me.tmrRefresco.Start()
    End Sub


    ''' <summary>
    ''' Changing any one of frequency, boost or Q sends the full band settings for the band in
    ''' nudEqInputBand. The True argument marks the input side.
    ''' </summary>
    Private Sub nudInputEqualizer_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudEqInputFreq.ValueChanged, nudEqInputBoost.ValueChanged, nudEqInputQ_Slope.ValueChanged
        On Error Resume Next
        Dim selectedInput As Byte = Me.curSelectedInputCh
        If Me.Automatico Then
            Return
        End If
        Me.tmrRefresco.Stop()

        ' The band number is read from its own control but is not one of the handled events, so
        ' changing the band alone sends nothing.
        Me.zes.foSetEqualizer(selectedInput, True, Me.nudEqInputBand.Value, Me.nudEqInputBoost.Value, Me.nudEqInputFreq.Value, Me.nudEqInputQ_Slope.Value)

        Me.tmrRefresco.Start()
    End Sub

    Private Sub nudOutputEqualizer_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudEqOutputFreq.ValueChanged, nudEqOutputBoost.ValueChanged, nudEqOutputQ_Slope.ValueChanged
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If
        Me.tmrRefresco.Stop()

        ' False selects the output side for the same call that the input handler makes with True.
        Me.zes.foSetEqualizer(selectedOutput, False, Me.nudEqOutputBand.Value, Me.nudEqOutputBoost.Value, Me.nudEqOutputFreq.Value, Me.nudEqOutputQ_Slope.Value)

        Me.tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' Has no Handles clause; it makes the same full band call as the input numeric handler.
    ''' </summary>
    Private Sub tkbEqInputGain_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim selectedInput As Byte = Me.curSelectedInputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()

        Me.zes.foSetEqualizer(selectedInput, True, Me.nudEqInputBand.Value, Me.nudEqInputBoost.Value, Me.nudEqInputFreq.Value, Me.nudEqInputQ_Slope.Value)

        Me.tmrRefresco.Start()
    End Sub

    Private Sub tkbEqOutputGain_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()

        Me.zes.foSetEqualizer(selectedOutput, False, Me.nudEqOutputBand.Value, Me.nudEqOutputBoost.Value, Me.nudEqOutputFreq.Value, Me.nudEqOutputQ_Slope.Value)

        Me.tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' Turns the equalizer of the selected input channel on or off; True again marks the input
    ''' side.
    ''' </summary>
    Private Sub chkEqInputEnable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEqInputEnable.CheckedChanged
        On Error Resume Next
        Dim selectedInput As Byte = Me.curSelectedInputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()

        Me.zes.foSetEnableEqualizer(selectedInput, True, Me.chkEqInputEnable.Checked)

        Me.tmrRefresco.Start()
    End Sub

    Private Sub chkEqOutputEnable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEqOutputEnable.CheckedChanged
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()

        Me.zes.foSetEnableEqualizer(selectedOutput, False, Me.chkEqOutputEnable.Checked)

        Me.tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' Limiter, filter and tone switches each act on the current output channel and send only the
    ''' on/off state.
    ''' </summary>
    Private Sub chkLimiterEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLimiterEnable.CheckedChanged
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetEnableLimiter(Me.curSelectedOutputCh, Me.chkLimiterEnable.Checked)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub chkFiltroEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFiltroEnable.CheckedChanged
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetEnableFilter(Me.curSelectedOutputCh, Me.chkFiltroEnable.Checked)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub chkTonoEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTonoEnable.CheckedChanged
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetEnableTone(Me.curSelectedOutputCh, Me.chkTonoEnable.Checked)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub nudTCLimiter_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTCLimiter.ValueChanged
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetTCLimiter(selectedOutput, Me.nudTCLimiter.Value)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub nudDecayLimiter_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDecayLimiter.ValueChanged
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetDecayLimiter(selectedOutput, Me.nudDecayLimiter.Value)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub nudThresHoldLimiter_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudThresHoldLimiter.ValueChanged
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetThresholdLimiter(selectedOutput, Me.nudThresHoldLimiter.Value)
        Me.tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' The frequency and the gain are always sent together, so the frequency handler also sends the
    ''' current slider gain, and the gain handler sends the current frequency.
    ''' </summary>
    Private Sub nudFreqFilter_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFreqFilter.ValueChanged
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetFilter(selectedOutput, Me.nudFreqFilter.Value, Me.tkbGainFilter.Value)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub tkbGainFilter_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbGainFilter.Scroll
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        ' The label is updated even while Automatico is True, so it matches values set by code.
        Me.lblGainFilter.Text = Me.tkbGainFilter.Value
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetFilter(selectedOutput, Me.nudFreqFilter.Value, Me.tkbGainFilter.Value)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub nudFreqTone_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFreqTone.ValueChanged
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetFrecTone(selectedOutput, Me.nudFreqTone.Value)
        Me.tmrRefresco.Start()
    End Sub

    Private Sub tkbGainTone_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbGainTone.Scroll
        On Error Resume Next
        Dim selectedOutput As Byte = Me.curSelectedOutputCh
        Me.lblGainTone.Text = Me.tkbGainTone.Value
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetGainTone(selectedOutput, Me.tkbGainTone.Value)
        Me.tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' This gain call takes no channel argument, unlike the other gain calls.
    ''' </summary>
    Private Sub tkbGainInputPrio_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbGainInputPrio.Scroll
        On Error Resume Next
        Me.lblGainInputPrio.Text = Me.tkbGainInputPrio.Value
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetGainPrio(Me.tkbGainInputPrio.Value)
        Me.tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' Sends nothing to the device; it only restarts the refresh timer. It has no Handles clause.
    ''' </summary>
    Private Sub chkMute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.tmrRefresco.Start()
    End Sub

    ''' <summary>
    ''' Each value change sends the new address and then shows a restart notice. An up or down arrow
    ''' click that changes the value therefore shows one message box per step.
    ''' </summary>
    Private Sub nudAddr_bundlePrioTX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAddr_bundlePrioTX.ValueChanged
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetCobraNetTXPrioBundleAddr(Me.nudAddr_bundlePrioTX.Value)
        Me.tmrRefresco.Start()

        ' Only an exact "es-ES" match selects the Spanish restart notice; the same check is used
        ' in the three handlers below.
        If Me.currLang = "es-ES" Then
            MsgBox("Reinicie " & Me.modelName & " para aplicar los cambios", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("Restart " & Me.modelName & " to apply changes", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub nudAddr_bundlePrioRX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAddr_bundlePrioRX.ValueChanged
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetCobraNetRXPrioBundleAddr(Me.nudAddr_bundlePrioRX.Value)
        Me.tmrRefresco.Start()

        If Me.currLang = "es-ES" Then
            MsgBox("Reinicie " & Me.modelName & " para aplicar los cambios", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("Restart " & Me.modelName & " to apply changes", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub numPrioSubMapTX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPrioSubMapTX.ValueChanged
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetCobraNetTXPrioSubMap(Me.numPrioSubMapTX.Value)
        Me.tmrRefresco.Start()

        If Me.currLang = "es-ES" Then
            MsgBox("Reinicie " & Me.modelName & " para aplicar los cambios", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("Restart " & Me.modelName & " to apply changes", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub numPrioSubMapRX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPrioSubMapRX.ValueChanged
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If

        Me.tmrRefresco.Stop()
        Me.zes.foSetCobraNetRXPrioSubMap(Me.numPrioSubMapRX.Value)
        Me.tmrRefresco.Start()

        If Me.currLang = "es-ES" Then
            MsgBox("Reinicie " & Me.modelName & " para aplicar los cambios", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("Restart " & Me.modelName & " to apply changes", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, errors here are not ignored. The Automatico check and the Nothing
    ''' check on zes guard the device calls instead.
    ''' </summary>
    Private Sub btnCargaDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargaDefault.Click
        Dim msg As String = String.Empty
        Dim caption As String = String.Empty
        If Me.Automatico = False AndAlso Not (Me.zes Is Nothing) Then
            ' Firmware versions are compared as numbers, so any version up to and including 1.0.6
            ' gets the VLAN warning. Newer firmware skips it and loads the preset directly.
            If MELDAREL.Device.ZES22.fiGetNumericFwVersion(Me.zes.Info.Data.Version) <= MELDAREL.Device.ZES22.fiGetNumericFwVersion("1.0.6") Then
                If Me.currLang = "es-ES" Then
                    msg = "Cargar el preset por defecto almacenado en el equipo también restaurará la configuración de VLAN, lo cual podría producir una pérdida de conexión con su equipo."
                    caption = "Advertencia"
                Else
                    msg = "Loading the default preset will also restore the VLAN configuration. This could result in a loss of connection with the device."
                    caption = "Warning"
                End If
                If Me.currLang = "es-ES" Then
                    msg = msg & vbNewLine & vbNewLine & "Desea continuar?"
                Else
                    msg = msg & vbNewLine & vbNewLine & "Are you sure to continue?"
                End If
                ' Any answer other than OK cancels before anything is sent to the device.
                If MessageBox.Show(msg, caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.OK Then
                    Return
                End If
            End If
            Me.tmrRefresco.Stop()
            ' Load passes 1 as the last argument, where the save handler below passes 2; both use
            ' preset 0 and False.
            Me.zes.foSetPresets(0, False, 1)
            Me.tmrRefresco.Start()

            If Me.currLang = "es-ES" Then
                ' The restart notice is shown after the request has been sent, whatever the device
                ' replies.
                MsgBox("El equipo se reiniciará automáticamente", MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox(Me.modelName & " will now restart automatically", MsgBoxStyle.Information, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the device's current settings as the default preset, with no confirmation and no
    ''' restart notice.
    ''' </summary>
    Private Sub btnGuardarDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarDefault.Click
        On Error Resume Next
        If Me.Automatico Then
            Return
        End If
        Me.tmrRefresco.Stop()
        Me.zes.foSetPresets(0, False, 2)
        Me.tmrRefresco.Start()
    End Sub


End Class
