Imports MELDAREL.Device

Public Class formCobranetExtraConfig

    ''' <summary>
    ''' Sets the bound of all three control arrays and the number of rows BuildChannels lays out.
    ''' </summary>
    Private Const CHANNELS As Integer = 16

    Private zes As ZES22
    Private spanish As Boolean

    ' Per channel: nudVol(0, ch) input volume, nudVol(1, ch) output volume; pbVum in the order of
    ' sCOBRANET_VUMETERS (input peak, input RMS, output peak, output RMS); lblVum(0/1, ch) the
    ' input/output "peak / RMS" text.
    Friend nudVol(1, CHANNELS - 1) As NumericUpDown
    Friend pbVum(3, CHANNELS - 1) As ProgressBar
    Friend lblVum(1, CHANNELS - 1) As Label

    ' True while the refresh writes the controls, so their ValueChanged does not send anything.
    Private refreshing As Boolean = False

    Public Sub New(ByVal zes As ZES22)
        InitializeComponent()
        Me.zes = zes
        ' The language is chosen once, from the UI culture at construction. Otherwise the designer
        ' texts stay.
        spanish = (Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "es")
        If spanish Then
            lblConductor.Text = "Prioridad de conductor:"
            lblHdrCh.Text = "Canal"
            lblHdrIn.Text = "Volumen entrada (dB)"
            lblHdrOut.Text = "Volumen salida (dB)"
            lblHdrInVum.Text = "Entrada pico / RMS (dB)"
            lblHdrOutVum.Text = "Salida pico / RMS (dB)"
        End If
        ' Controls must exist before RefreshValues fills them, and the timer starts only after the
        ' first fill.
        BuildChannels()
        RefreshValues()
        tmrRefresh.Start()
    End Sub

    Private Sub BuildChannels()
        For ch As Integer = 0 To CHANNELS - 1
            ' Rows are 24 pixels apart, so channel 1 sits at y 92 and channel 16 at y 452.
            Dim y As Integer = 92 + ch * 24
            Dim lblCh As New Label()
            lblCh.Location = New Point(10, y + 3)
            lblCh.Size = New Size(45, 18)
            lblCh.Text = (ch + 1).ToString
            Me.Controls.Add(lblCh)
            For d As Integer = 0 To 1
                Dim nud As New NumericUpDown()
                nud.Minimum = ZES22.MIN_GAIN
                nud.Maximum = ZES22.MAX_GAIN
                nud.Location = New Point(60 + d * 90, y)
                nud.Size = New Size(58, 20)
                ' These locals are new on each pass, so each lambda reports its own direction and
                ' its 1-based channel, not the final loop values.
                Dim input As Boolean = (d = 0), chNum As Integer = ch + 1
                AddHandler nud.ValueChanged, Sub() VolumeChanged(nud, input, chNum)
                nudVol(d, ch) = nud
                Me.Controls.Add(nud)
                For k As Integer = 0 To 1
                    Dim pb As New ProgressBar()
                    ' The bar covers the gain span shifted to start at 0. RefreshValues subtracts
                    ' MIN_GAIN before writing a level.
                    pb.Maximum = ZES22.MAX_GAIN - ZES22.MIN_GAIN
                    pb.Location = New Point(240 + d * 230, y + k * 11)
                    pb.Size = New Size(150, 9)
                    ' Slot d*2+k gives 0 input peak, 1 input RMS, 2 output peak and 3 output RMS,
                    ' the same order as levels in RefreshValues.
                    pbVum(d * 2 + k, ch) = pb
                    Me.Controls.Add(pb)
                Next
                Dim lbl As New Label()
                lbl.Location = New Point(395 + d * 230, y + 3)
                lbl.Size = New Size(72, 18)
                lblVum(d, ch) = lbl
                Me.Controls.Add(lbl)
            Next
        Next
    End Sub

    Private Sub VolumeChanged(ByVal nud As NumericUpDown, ByVal input As Boolean, ByVal chNum As Integer)
        If refreshing Then Exit Sub
        ' The edit time lets ShowValue leave this control alone for 2 s while the unit catches up.
        nud.Tag = Date.Now
        ' The channel goes out 1-based, and the value already lies within MIN_GAIN to MAX_GAIN set
        ' on the control.
        zes.foSetCm2Volume(input, CByte(chNum), CSByte(nud.Value))
    End Sub

    Private Sub nudConductorPriority_ValueChanged(sender As Object, e As EventArgs) Handles nudConductorPriority.ValueChanged
        If refreshing Then Exit Sub
        ' The priority control gets the same 2 s edit window as the volume controls.
        nudConductorPriority.Tag = Date.Now
        ' State 2: firmware 1.0.6 or older; 3: not connected. The refresh then shows the unit's value again.
        Select Case zes.foSetCobranetConductorPriority(CByte(nudConductorPriority.Value))("state")
            Case ZES22.ZES22_ERR_PARAM
                lblPriorityState.Text = If(spanish, "El firmware del equipo (1.0.6 o anterior) no permite cambiarla", "The unit's firmware (1.0.6 or older) cannot change it")
            Case 3
                lblPriorityState.Text = If(spanish, "Equipo no conectado", "Unit not connected")
            Case Else
                lblPriorityState.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' A control is being edited while it has the focus and for 2 s after the user changed it,
    ''' long enough for the unit's next GET_INFO reply to carry the new value.
    ''' </summary>
    Private Sub ShowValue(ByVal nud As NumericUpDown, ByVal value As Integer)
        If nud.ContainsFocus Then Exit Sub
        If nud.Tag IsNot Nothing AndAlso (Date.Now - CDate(nud.Tag)).TotalSeconds < 2 Then Exit Sub
        ' Out-of-range values from the unit are clamped to the control's limits, since
        ' NumericUpDown throws when Value is set outside them.
        nud.Value = Math.Max(nud.Minimum, Math.Min(nud.Maximum, value))
    End Sub

    Private Sub RefreshValues()
        Dim info As ZES22.sZES22_INFO = zes.Info
        Dim vum As ZES22.sCOBRANET_VUMETERS = zes.foGetCobranetVumeters()
        Dim levels()() As SByte = {vum.inputPeak, vum.inputRMS, vum.outputPeak, vum.outputRMS}
        ' Set only around the control writes, so the reads from zes above run without it.
        refreshing = True
        ShowValue(nudConductorPriority, info.Cobranet.conductorPriority)
        For ch As Integer = 0 To CHANNELS - 1
            ShowValue(nudVol(0, ch), info.Cobranet.scCM2_inputGain(ch))
            ShowValue(nudVol(1, ch), info.Cobranet.scCM2_outputGain(ch))
            For k As Integer = 0 To 3
                ' A level equal to MIN_GAIN gives an empty bar, and anything below it is clamped
                ' to 0 rather than going negative.
                pbVum(k, ch).Value = Math.Max(0, Math.Min(pbVum(k, ch).Maximum, levels(k)(ch) - ZES22.MIN_GAIN))
            Next
            ' Shows peak then RMS, for example "-12 / -18".
            lblVum(0, ch).Text = levels(0)(ch) & " / " & levels(1)(ch)
            lblVum(1, ch).Text = levels(2)(ch) & " / " & levels(3)(ch)
        Next
        refreshing = False
    End Sub

    Private Sub tmrRefresh_Tick(sender As Object, e As EventArgs) Handles tmrRefresh.Tick
        RefreshValues()
    End Sub

    Private Sub formCobranetExtraConfig_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stopping the timer keeps ticks from polling zes and writing controls after the form has
        ' closed.
        tmrRefresh.Stop()
    End Sub

End Class
