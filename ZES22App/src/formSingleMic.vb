' Shows the live state of one microphone device at a fixed address: connection, talk, event and
' VAP requests, fault, model, firmware, UID and selected zones. Callers push device state in
' through the public properties, and each setter stores the value and redraws either the status
' section (UpdateStatusLayout) or the zone list (UpdateZonesLayout), so no separate refresh call
' is needed. Setting Connected to False clears all stored state through ResetValues before
' redrawing. The Accept and Deny buttons report the operator's decision outward through
' evWordRequestResponse, tagged with the device address. The language, English or Spanish, is
' fixed at construction and picks both the thread culture and the hard-coded texts.
Imports System.Globalization
Imports System.Threading

Public Class formSingleMic

    Private _connected As Boolean = False
    Private _deviceAddr As UInt16 = 0

    Private _gotWord As Boolean = False
    Private _talkReq As Boolean = False
    Private _evReq As Boolean = False
    Private _vapReq As Boolean = False
    Private _localFlt As Boolean = False

    Private _allZones As Boolean = False
    Private _opId As UInt16 = 0
    Private _deviceUid As UInt32 = 0

    Private _selectedZones() As UInt16 = New UInt16() {}

    ''' <summary>
    ''' Highlight colors read from the designer at construction. UpdateStatusLayout switches each
    ''' indicator label between its stored color and the form's own BackColor, so the designer
    ''' colors define the lit look.
    ''' </summary>
    Private _gotWordBackColor As Color
    Private _wordReqBackColor As Color
    Private _localFltBackColor As Color

    Private _spanishLanguage As Boolean

    Private Const english_id As String = "en-GB"
    Private Const spanish_id As String = "es-ES"

    'Events constructors and declarations
    Public Sub New(ByVal addr As UInt16, Optional ByVal spanish As Boolean = False)

        _spanishLanguage = spanish
        Dim id As String
        If spanish Then
            id = spanish_id
        Else
            id = english_id
        End If

        ' Both cultures are set on the current thread before InitializeComponent, so the designer
        ' resources load in the chosen language. The change affects the whole thread, not just
        ' this form.
        Dim newCulture As CultureInfo = New CultureInfo(id)
        Thread.CurrentThread.CurrentUICulture = newCulture
        Thread.CurrentThread.CurrentCulture = newCulture

        ' UI culture is then narrowed to the neutral culture, "en" or "es" from the first two
        ' letters, while CurrentCulture keeps the specific region for formatting.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(id.Substring(0, 2))
        InitializeComponent()

        If _spanishLanguage Then
            labelAddr.Text = "DIR " + addr.ToString()
        Else
            labelAddr.Text = "ADDR " + addr.ToString()
        End If

        _deviceAddr = addr

        ' Must run after InitializeComponent, because the labels exist only then. It must also run
        ' before Connected = False, which repaints these labels with Me.BackColor and would
        ' otherwise lose the designer colors.
        _gotWordBackColor = labelWORD.BackColor
        _wordReqBackColor = labelWORDREQ.BackColor
        _localFltBackColor = labelFAULT.BackColor

        'Reseting values
        Connected = False
    End Sub

    Public Property Connected As Boolean
        Get
            Return _connected
        End Get
        Set(value As Boolean)
            _connected = value
            ' Disconnecting wipes every stored value, so after reconnecting the form shows dashes
            ' and no zones until the caller sets the properties again.
            If Not _connected Then
                ResetValues()
            End If

            UpdateStatusLayout()
            UpdateZonesLayout()
        End Set
    End Property

    Public Property GotWord As Boolean
        Get
            Return _gotWord
        End Get
        Set(value As Boolean)
            _gotWord = value
            UpdateStatusLayout()
        End Set
    End Property

    Public Property TalkReq As Boolean
        Get
            Return _talkReq
        End Get
        Set(value As Boolean)
            _talkReq = value
            UpdateStatusLayout()
        End Set
    End Property

    Public Property EvReq As Boolean
        Get
            Return _evReq
        End Get
        Set(value As Boolean)
            _evReq = value
            UpdateStatusLayout()
        End Set
    End Property

    Public Property VapReq As Boolean
        Get
            Return _vapReq
        End Get
        Set(value As Boolean)
            _vapReq = value
            UpdateStatusLayout()
        End Set
    End Property

    Public Property Model As String
        Get
            Return labelModel.Text
        End Get
        Set(value As String)
            ' Nothing is ignored and the label keeps its previous text; an empty string is
            ' accepted.
            If (value IsNot Nothing) Then
                labelModel.Text = value
            End If
        End Set
    End Property

    Public Property FwVer As String
        Get
            Return labelFwVer.Text
        End Get
        Set(value As String)
            If value IsNot Nothing Then
                labelFwVer.Text = value
            End If
        End Set
    End Property

    Public Property DeviceUID As UInt32
        Get
            Return _deviceUid
        End Get
        Set(value As UInt32)
            _deviceUid = value
            ' Shown as eight upper-case hex digits, e.g. 255 becomes "000000FF".
            labelUID.Text = value.ToString("X8")
        End Set
    End Property

    Public Property SelectedZones As UInt16()
        Get
            Return _selectedZones
        End Get
        Set(value As UInt16())
            ' The setter stores a copy, so later changes to the caller's array do not reach this
            ' form. An empty input array gives a zero-length copy. The getter, however, returns
            ' the internal array itself, and editing it changes the state without a redraw.
            If value Is Nothing Then
                _selectedZones = New UInt16() {}
            Else
                ReDim _selectedZones(value.Length - 1)
                Array.Copy(value, _selectedZones, value.Length)
            End If
            Call UpdateZonesLayout()
        End Set
    End Property

    Public Property AllZones As Boolean
        Get
            Return _allZones
        End Get
        Set(value As Boolean)
            _allZones = value
            Call UpdateZonesLayout()
        End Set
    End Property

    Public Property OperationId As UInt16
        Get
            Return _opId
        End Get
        Set(ByVal value As UInt16)
            _opId = value
            UpdateStatusLayout()
        End Set
    End Property

    Public Property LocalFltActive As Boolean
        Get
            Return _localFlt
        End Get
        Set(value As Boolean)
            ' Only setter that skips the redraw when the value is unchanged.
            If Not _localFlt = value Then
                _localFlt = value
                UpdateStatusLayout()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Raised by both buttons: True for Accept, False for Deny, always with the address given to
    ''' the constructor.
    ''' </summary>
    Public Event evWordRequestResponse(ByVal addr As UInt16, ByVal word As Boolean)

    ' Layout Update
    Private Sub ResetValues()
        ' Writes the fields directly rather than through the properties, so nothing is redrawn
        ' here; the Connected setter redraws afterwards. The Model and FwVer getters return "----"
        ' until new values are set.
        labelModel.Text = "----"
        labelFwVer.Text = "----"
        labelUID.Text = "----"
        _connected = False
        _gotWord = False
        _talkReq = False
        _evReq = False
        _vapReq = False
        _localFlt = False
        _allZones = False
        _deviceUid = 0
        _opId = 0
        _selectedZones = New UShort() {}
    End Sub

    Private Sub UpdateStatusLayout()
        ' Every indicator stays unlit while disconnected, whatever its flag holds.
        If _connected And _gotWord Then
            labelWORD.BackColor = _gotWordBackColor
        Else
            labelWORD.BackColor = Me.BackColor
        End If

        If _connected And _talkReq Then
            labelWORDREQ.BackColor = _wordReqBackColor
        Else
            labelWORDREQ.BackColor = Me.BackColor
        End If

        If _connected And _localFlt Then
            labelFAULT.BackColor = _localFltBackColor
        Else
            labelFAULT.BackColor = Me.BackColor
        End If

        'If connected, update "requestInfo" section
        Me.Enabled = _connected
        If _connected Then
            PanelZones.BorderStyle = BorderStyle.FixedSingle
        Else
            PanelZones.BorderStyle = BorderStyle.None
        End If
        ' Example: with talk requested and already granted, the panel is visible, Accept is
        ' disabled because there is no pending talk, and Deny stays enabled.
        PanelRequestInfo.Visible = _connected And (Me._talkReq Or Me._gotWord Or Me._evReq Or Me._vapReq)
        btnACCEPT.Enabled = _connected And ((Me._talkReq And Not Me._gotWord) Or Me._evReq Or Me._vapReq)
        btnDENY.Enabled = _connected And (Me._talkReq Or Me._gotWord Or Me._evReq Or Me._vapReq)

        If _talkReq And Not _gotWord Then
            If _spanishLanguage Then
                labelRequestInfo.Text = "Petición Palabra"
            Else
                labelRequestInfo.Text = "TALK Request"
            End If
        ElseIf _evReq Then
            If _spanishLanguage Then
                labelRequestInfo.Text = "Petición Evento: Id #" + _opId.ToString
            Else
                labelRequestInfo.Text = "Event Request: Id #" + _opId.ToString
            End If
        ElseIf _vapReq Then
            If _spanishLanguage Then
                ' The operation id is narrowed to a byte and matched against the device's VAP
                ' codes. Any code without a named case falls to Case Else, which shows the raw
                ' number.
                Select Case CType(CByte(_opId), MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES)
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.ENTER_EMG
                        labelRequestInfo.Text = "VAP Op: ENTRAR_EMG"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.RESET_EMG
                        labelRequestInfo.Text = "VAP Op: RESETEAR_EMG"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.PLAY_EVAC
                        labelRequestInfo.Text = "VAP Op: LANZAR_EVAC"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.PLAY_ALERT
                        labelRequestInfo.Text = "VAP Op: LANZAR_ALERT"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.STOP_EVAC
                        labelRequestInfo.Text = "VAP Op: STOP_EVAC"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.STOP_ALERT
                        labelRequestInfo.Text = "VAP Op: STOP_ALERT"
                    Case Else
                        labelRequestInfo.Text = "VAP Op: code #" + _opId.ToString
                End Select
            Else
                Select Case CType(CByte(_opId), MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES)
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.ENTER_EMG
                        labelRequestInfo.Text = "VAP Op: ENTER_EMG"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.RESET_EMG
                        labelRequestInfo.Text = "VAP Op: RESET_EMG"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.PLAY_EVAC
                        labelRequestInfo.Text = "VAP Op: PLAY_EVAC"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.PLAY_ALERT
                        labelRequestInfo.Text = "VAP Op: PLAY_ALERT"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.STOP_EVAC
                        labelRequestInfo.Text = "VAP Op: STOP_EVAC"
                    Case MELDAREL.Device.ZES22.MIC_VAP_OPERATION_CODES.STOP_ALERT
                        labelRequestInfo.Text = "VAP Op: STOP_ALERT"
                    Case Else
                        labelRequestInfo.Text = "VAP Op: code #" + _opId.ToString
                End Select
            End If
        ElseIf _gotWord Then
            If _spanishLanguage Then
                labelRequestInfo.Text = "Palabra Concedida"
            Else
                labelRequestInfo.Text = "TALK in Progress"
            End If
        End If

    End Sub

    ''' <summary>
    ''' The list is rebuilt from scratch on every call. While disconnected it stays empty.
    ''' </summary>
    Private Sub UpdateZonesLayout()
        listBoxZones.Items.Clear()
        listBoxZones.MultiColumn = False

        If _connected Then
            If _allZones Then
                If _spanishLanguage Then
                    listBoxZones.Items.Add("<todas>")
                Else
                    listBoxZones.Items.Add("<all zones>")
                End If
            Else
                ' Neither the setter nor ResetValues ever stores Nothing, so in practice the
                ' empty-length branch handles the no-zone case.
                If _selectedZones Is Nothing Then
                    If _spanishLanguage Then
                        listBoxZones.Items.Add("<ninguna>")
                    Else
                        listBoxZones.Items.Add("<none>")
                    End If
                ElseIf _selectedZones.Length <= 0 Then
                    If _spanishLanguage Then
                        listBoxZones.Items.Add("<ninguna>")
                    Else
                        listBoxZones.Items.Add("<none>")
                    End If
                Else
                    ' Multi-column layout is turned on only when numeric zones are listed; the
                    ' single placeholder entries stay in one column.
                    listBoxZones.MultiColumn = True

                    ' Zones appear in stored order, with no sorting and no removal of duplicates.
                    For i As Integer = 0 To _selectedZones.Length - 1
                        listBoxZones.Items.Add(_selectedZones(i).ToString)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub btnACCEPT_Click(sender As Object, e As EventArgs) Handles btnACCEPT.Click
        ' Only the event is raised here; the form's own flags are unchanged until the caller sets
        ' the properties. Whether the click is possible at all depends on the Enabled state set in
        ' UpdateStatusLayout.
        RaiseEvent evWordRequestResponse(_deviceAddr, True)
    End Sub

    Private Sub btnDENY_Click(sender As Object, e As EventArgs) Handles btnDENY.Click
        ' Deny is enabled for any active request or granted talk, so this can also answer a talk
        ' that is already in progress.
        RaiseEvent evWordRequestResponse(_deviceAddr, False)
    End Sub
End Class
