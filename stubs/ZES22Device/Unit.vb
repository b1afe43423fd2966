' Stands in for the ZES22 unit, a device that is not to be had here: it listens on a UDP address,
' answers the frames that MELDAREL.Device.ZES22 sends and builds every reply from its own state.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class Unit

    ''' <summary>Names of the set commands, from &amp;HFFFF down; &amp;HFFCE is the change-IP command.</summary>
    Private Shared ReadOnly SetNames() As String = {"SET_ASINC", "SET_RESET", "SET_ENABLE_TX_COBRANET_PRIO",
        "SET_COBRANET_TX_PRIO", "SET_COBRANET_BUNDLE", "SET_COBRANET_SUBMAP", "SET_OUTPUT", "SET_RS232_485",
        "SET_VLAN_DATOS", "SET_VLAN_AUDIO", "SET_LANGUAGE_ES_EN", "SET_NUM_INPUTS", "SET_SD_ENABLE",
        "SET_COBRANET_ENABLE", "SET_PHANTOM_ENABLE", "SET_PRIO_ACTIVE_LEVEL", "SET_GPIO_IO", "SET_GPIO",
        "SET_GAIN_ADAU", "SET_ECUALIZADOR_ADAU", "SET_TONO_GAIN_ADAU", "SET_GAIN_LINEAL_ADAU", "SET_FILTRO_ADAU",
        "SET_TONO_ENABLE_ADAU", "SET_TONO_FREC_ADAU", "SET_LIMITADOR_ENABLE_ADAU", "SET_LIMITADOR_TC_ADAU",
        "SET_LIMITADOR_DECAY_ADAU", "SET_LIMITADOR_THRESHOLD_ADAU", "SET_OUTPUT_GAIN_ADAU", "SET_PRESET_CANAL_ADAU",
        "SET_ADAU_DEBUG", "SET_FILTRO_ENABLE_ADAU", "SET_ECUALIZADOR_ENABLE_ADAU", "SET_GAIN_PRIO", "SET_MAN_24V",
        "SET_MUTE", "SET_BOOST", "SET_ATT", "SET_ENABLE_RX_COBRANET_PRIO", "SET_COBRANET_RX_PRIO",
        "SET_COBRANET_TX_PRIO_SUBMAP", "SET_COBRANET_RX_PRIO_SUBMAP", "SET_LOCAL_PRIO_FIRST", "SET_COBRANET_VOLUME",
        "SET_ACSI_WORD_REQ_RESPONSE", "SET_ACSI_SYSTEM_STATUS", "SET_ACSI_MODE_ENABLE", "SET_CONDUCTOR_PRIORITY",
        "SET_CHANGE_IP"}

    ''' <summary>Bit of GPIO line 1..16 in the GPIO words.</summary>
    Private Shared ReadOnly GpioBits() As Integer = {1, 3, 5, 7, 9, 11, 13, 14, 0, 2, 4, 6, 8, 10, 12, 15}

    Public ReadOnly ListenAddress As String
    Public Version As String
    Public Bootloader As String = "BL1.0.0"
    ''' <summary>The model: inputs, and outputs = 4 - inputs.</summary>
    Public Inputs As Integer
    Public Mac() As Byte = {&H0, &H1B, &HC5, &H0, &H22, &H1}
    Public Ip() As Byte
    Public Mask() As Byte = {255, 0, 0, 0}
    Public Gateway() As Byte = {127, 0, 0, 254}
    Public UserName As String = "admin"
    Public Password As String = "zes22"
    Public Errors(31) As Byte
    ''' <summary>Event log: up to 50 (code, detail) pairs; the rest of the log reads as empty (255).</summary>
    Public EventLog() As Byte = {}
    Public Temperatures() As Byte = {38, 35, 33}
    Public Fan As Byte
    Public StartCount As UInteger
    Public Settings As New Settings()
    ''' <summary>Stored by SET_PRESET_CANAL action 2, Nothing until then.</summary>
    Public DefaultPreset As Settings
    ''' <summary>DSP registers written by SET_ADAU_DEBUG, keyed by DSP * 65536 + address.</summary>
    Public Adau As New Dictionary(Of Integer, Byte)
    Public Stations() As Station
    Public StatusVersion As Integer = 1
    ''' <summary>Test hook: 1 gives every reply a wrong checksum, 2 another command code.</summary>
    Public ReplyFault As Integer

    Private _port As Integer
    Private swing As Integer
    Private udp As UdpClient
    Private o As List(Of Byte)

    Public Sub New(ByVal ip As String, ByVal port As Integer, ByVal version As String, ByVal inputs As Integer, ByVal mics As Integer)
        ListenAddress = ip
        Me.Ip = IPAddress.Parse(ip).GetAddressBytes()
        _port = port
        Me.Version = version
        Me.Inputs = inputs
        ReDim Stations(mics - 1)
        For i As Integer = 0 To mics - 1
            Stations(i) = New Station()
        Next
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return _port
        End Get
    End Property

    Public Sub Start()
        udp = New UdpClient(New IPEndPoint(IPAddress.Parse(ListenAddress), _port))
        _port = CType(udp.Client.LocalEndPoint, IPEndPoint).Port
        Dim t As New Thread(AddressOf ReceiveLoop)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub Close()
        If udp IsNot Nothing Then udp.Close()
    End Sub

    Private Sub ReceiveLoop()
        Dim sender As New IPEndPoint(IPAddress.Any, 0)
        Do
            Try
                Dim reply() As Byte = Answer(udp.Receive(sender))
                If reply IsNot Nothing Then udp.Send(reply, reply.Length, sender)
            Catch ex As SocketException When ex.SocketErrorCode = SocketError.ConnectionReset
                ' A sender that has gone (ICMP) is no reason to stop listening.
            Catch
                Exit Do
            End Try
        Loop
    End Sub

    ''' <summary>The reply to one request frame, or Nothing when its length or checksum is wrong.</summary>
    Public Function Answer(ByVal f() As Byte) As Byte()
        If f.Length < 6 OrElse f.Length <> 6 + f(0) * 256 + f(1) Then Return Nothing
        Dim sum As Integer = 0
        For i As Integer = 0 To f.Length - 1
            If i <> 5 Then sum += f(i)
        Next
        If sum Mod 256 <> f(5) Then Return Nothing

        Dim cmd As Integer = f(2) * 256 + f(3)
        swing = (Environment.TickCount \ 200) Mod 5
        Dim p(f.Length - 7) As Byte
        Array.Copy(f, 6, p, 0, p.Length)
        Dim name As String = CommandName(cmd)
        Console.WriteLine((name & " " & BitConverter.ToString(p).Replace("-", " ")).Trim())
        Console.Out.Flush()
        Dim payload() As Byte = {}
        SyncLock Me
            Try
                If f(4) = 1 Then payload = GetReply(cmd, p) Else ApplySet(name, p)
            Catch ex As IndexOutOfRangeException
                ' A parameter out of the unit's range changes nothing.
            End Try
        End SyncLock
        Return Reply(cmd, f(4), payload)
    End Function

    Private Shared Function CommandName(ByVal cmd As Integer) As String
        Select Case cmd
            Case 0 : Return "GET_INFO"
            Case 1 : Return "GET_ADAU_DEBUG"
            Case 2 : Return "GET_MICS_INFO"
            Case &H4E48 : Return "GET_COBRANET_VUMETERS"
            Case &HFFCE To &HFFFF : Return SetNames(&HFFFF - cmd)
        End Select
        Return "0x" & Hex(cmd)
    End Function

    ''' <summary>len(2) · command(2) · RW · checksum · "OK" · payload.</summary>
    Private Function Reply(ByVal cmd As Integer, ByVal rw As Byte, ByVal payload() As Byte) As Byte()
        Dim f(payload.Length + 7) As Byte
        If ReplyFault = 2 Then cmd = cmd Xor 1
        f(0) = payload.Length >> 8
        f(1) = payload.Length And 255
        f(2) = cmd >> 8
        f(3) = cmd And 255
        f(4) = rw
        f(6) = &H4F
        f(7) = &H4B
        payload.CopyTo(f, 8)
        Dim sum As Integer = 0
        For i As Integer = 0 To f.Length - 1
            sum += f(i)
        Next
        f(5) = sum Mod 256
        If ReplyFault = 1 Then f(5) = f(5) Xor 1
        Return f
    End Function

    Private Function GetReply(ByVal cmd As Integer, ByVal p() As Byte) As Byte()
        o = New List(Of Byte)
        Select Case cmd
            Case 0 : Info()
            Case 1
                Dim v As Byte = 0
                Adau.TryGetValue(p(0) * 65536 + U16(p, 1), v)
                B(v)
            Case 2 : Mics()
            Case &H4E48
                For Each g In Settings.CobranetInputGain : B(Level(g, 6)) : Next
                For Each g In Settings.CobranetInputGain : B(Level(g, 12)) : Next
                For Each g In Settings.CobranetOutputGain : B(Level(g, 6)) : Next
                For Each g In Settings.CobranetOutputGain : B(Level(g, 12)) : Next
        End Select
        Return o.ToArray()
    End Function

    ''' <summary>GET_INFO, in the layout procesa_ZES22_Info reads (offsets from the frame start).</summary>
    Private Sub Info()
        Dim s As Settings = Settings
        Dim n As Integer = NumVer(Version)
        For Each v In s.TxBundle : W(v) : Next                 ' 8
        For Each v In s.RxBundle : W(v) : Next                 ' 16
        For Each v In s.TxSubmap : B(v) : Next                 ' 32
        For Each v In s.RxSubmap : B(v) : Next                 ' 64
        For Each v In s.Routing : B(v) : Next                  ' 128
        B(s.TxPrioEnabled) : B(0)                              ' 144
        W(StartCount >> 16) : W(StartCount And &HFFFF)         ' 146
        B(s.Spanish) : B(0)                                    ' 150
        W(0) : W(0) : W(0)                                     ' 152 serial modes
        B(3) : B(3) : B(3) : Z(6)                              ' 158 speeds, flow high/low
        B(s.Rs232)                                             ' 167
        W(s.VlanData) : W(s.VlanAudio)                         ' 168
        B(Inputs) : B(4 - Inputs) : B(s.SdEnabled) : B(s.CobranetEnabled)
        For Each c In s.Input : B(c.Phantom) : Next            ' 176
        W(s.GpioInput) : W(s.GpioLevel) : W(s.GpioOutput)      ' 180
        B(s.PrioActiveHigh) : B(0)                             ' 186
        W(s.TxPrioBundle)                                      ' 188
        For i As Integer = 0 To 99 : B(If(i < EventLog.Length, EventLog(i), If(i Mod 2 = 0, 255, 0))) : Next ' 190 event log
        B(0) : B(s.PrioGain)                                   ' 290
        For Each c In s.Output : B(c.Mute) : Next              ' 292
        B(0)
        For Each c In s.Input : B(c.Boost) : Next              ' 297
        For Each c In s.Input : B(c.Attenuator) : Next         ' 301
        Z(29)
        Bs(Mac) : Bs(Ip) : Bs(Mask) : Bs(Gateway) : Z(4)       ' 334 MAC, IP, mask, gateway, DNS
        Z(2)
        Text(UserName, 8) : Text(Password, 8)                  ' 358
        Bs(Errors)                                             ' 374
        Text(Version, 6)                                       ' 406
        Bs(Temperatures) : B(Fan)                              ' 412
        W(s.GpioOutput And Not s.GpioInput)                    ' 416 live levels: inputs read low
        B(0) : B(s.Man24V)                                     ' 418 priority active, 24 V maneuver
        Z(64)
        For Each c In s.Input                                  ' 484
            W(100) : W(200) : W(300) : W(100) : W(200)
            B(c.Gain) : B(c.EqEnabled) : Bands(c) : B(c.PresetStored)
        Next
        For Each c In s.Output                                 ' 704
            B(c.Gain) : B(c.EqEnabled) : Bands(c)
            B(c.LimiterEnabled) : W(c.LimiterTc) : B(c.LimiterDecay) : B(c.LimiterThreshold)
            B(c.ToneEnabled) : W(c.ToneFreq) : B(c.ToneGain) : B(c.MixerGain) : W(c.LineGain)
            B(c.FilterEnabled) : W(c.FilterFreq) : B(c.FilterGain)
            W(100) : W(200) : W(300) : W(100) : B(200) : B(c.PresetStored)
        Next
        Float(If(s.Man24V, 0.12, 0)) : Float(24.1)             ' 984 24 V current, voltage
        For k As Integer = 0 To 3 : B(ChannelLevel(k, 6)) : Next
        B(Level(s.PrioGain - 20, 6))
        For k As Integer = 0 To 3 : B(ChannelLevel(k, 12)) : Next
        B(Level(s.PrioGain - 20, 12))
        B(0)                                                   ' 1002 24 V state OK
        If n >= 10003 Then
            B(s.RxPrioEnabled) : W(s.RxPrioBundle) : B(s.RxPrioSubmap) : B(s.TxPrioSubmap) : B(0) : B(s.LocalPrioFirst)
        End If
        If n >= 10004 Then
            Text(Bootloader, 7)
            For Each g In s.CobranetInputGain : B(g) : Next
            For Each g In s.CobranetOutputGain : B(g) : Next
        End If
        If n >= 10005 Then
            B(s.AcsiMode) : W(s.SysStatus)
            W(Stations.Length) : W(StatusVersion) : Z(16)
        End If
        If n > 10006 Then B(s.ConductorPriority)
    End Sub

    ''' <summary>GET_MICS_INFO: the connection-info sector, then one MIC_STATUS sector per station.</summary>
    Private Sub Mics()
        Dim sectors As New List(Of Byte)
        For a As Integer = 1 To Stations.Length
            Dim st As Station = Stations(a - 1)
            Dim status As Integer = If(st.TalkRequest, 1, 0) Or If(st.EventRequest, 2, 0) Or If(st.VapRequest, 4, 0) Or
                If(st.GotWord, &H10, 0) Or If((Settings.SysStatus And 1) <> 0, &H40, 0) Or If((Settings.SysStatus And 2) <> 0, &H80, 0)
            o = New List(Of Byte)
            W(&H2200) : W(a) : W(1) : W(a)                     ' UID, type MPS8Z, address
            Text("01.00.00", 8) : Z(16) : W(0)                 ' firmware, RFU, tailbeat
            W(0) : W(status) : W(st.OperationId) : Z(4) : Z(8) ' status word, operation, faults, RFU
            W(1 << ((a - 1) \ 8)) : B(0) : B(0)                ' zone groups, RFU, all zones
            For g As Integer = 0 To 15 : B(If(g = (a - 1) \ 8, 1 << ((a - 1) Mod 8), 0)) : Next
            sectors.AddRange(Sector(2, o))
        Next
        o = New List(Of Byte)
        W(Stations.Length) : W(StatusVersion) : Z(16)
        o = Sector(1, o)
        o.AddRange(sectors)
    End Sub

    Private Shared Function Sector(ByVal type As Integer, ByVal body As List(Of Byte)) As List(Of Byte)
        Dim r As New List(Of Byte) From {0, CByte(type), CByte(body.Count >> 8), CByte(body.Count And 255), 0, 0, 0, 0}
        r(4) = CByte(body.Sum(Function(x) CInt(x)) Mod 256)
        r.AddRange(body)
        Return r
    End Function

    Private Sub ApplySet(ByVal name As String, ByVal p() As Byte)
        Dim s As Settings = Settings
        Select Case name
            Case "SET_RESET" : StartCount += 1UI
            Case "SET_ENABLE_TX_COBRANET_PRIO" : s.TxPrioEnabled = p(0) <> 0
            Case "SET_COBRANET_TX_PRIO" : s.TxPrioBundle = U16(p, 0)
            Case "SET_COBRANET_BUNDLE"
                If p(3) <> 0 Then s.RxBundle(p(0) - 1) = U16(p, 1) Else s.TxBundle(p(0) - 1) = U16(p, 1)
            Case "SET_COBRANET_SUBMAP"
                If p(3) <> 0 Then s.RxSubmap(p(0) - 1, p(1) - 1) = p(2) Else s.TxSubmap(p(0) - 1, p(1) - 1) = p(2)
            Case "SET_OUTPUT" : s.Routing(p(0) - 1) = p(1)
            Case "SET_RS232_485" : s.Rs232 = p(0) <> 0
            Case "SET_VLAN_DATOS" : s.VlanData = U16(p, 0)
            Case "SET_VLAN_AUDIO" : s.VlanAudio = U16(p, 0)
            Case "SET_LANGUAGE_ES_EN" : s.Spanish = p(0) <> 0
            Case "SET_NUM_INPUTS" : Inputs = p(0)
            Case "SET_SD_ENABLE" : s.SdEnabled = p(0) <> 0
            Case "SET_COBRANET_ENABLE" : s.CobranetEnabled = p(0) <> 0
            Case "SET_PHANTOM_ENABLE" : s.Input(p(0) - 1).Phantom = p(1) <> 0
            Case "SET_PRIO_ACTIVE_LEVEL" : s.PrioActiveHigh = p(0) <> 0
            Case "SET_GPIO_IO"
                s.GpioInput = SetBit(s.GpioInput, p(0), p(1) <> 0)
                s.GpioLevel = SetBit(s.GpioLevel, p(0), p(2) <> 0)
            Case "SET_GPIO"
                ' An active line is driven to its active level.
                s.GpioOutput = SetBit(s.GpioOutput, p(0), (p(1) <> 0) = ((s.GpioLevel >> GpioBits(p(0) - 1) And 1) = 1))
            Case "SET_GAIN_ADAU" : Chan(p).Gain = S8(p(2))
            Case "SET_ECUALIZADOR_ADAU"
                Dim c As Channel = Chan(p)
                c.EqBoost(p(2) - 1) = S8(p(3))
                c.EqFreq(p(2) - 1) = U16(p, 4)
                c.EqQ(p(2) - 1) = U16(p, 6)
            Case "SET_ECUALIZADOR_ENABLE_ADAU" : Chan(p).EqEnabled = p(2) <> 0
            Case "SET_TONO_GAIN_ADAU" : s.Output(p(0) - 1).ToneGain = S8(p(1))
            Case "SET_GAIN_LINEAL_ADAU" : s.Output(p(0) - 1).LineGain = BitConverter.ToInt16({p(2), p(1)}, 0)
            Case "SET_FILTRO_ADAU"
                s.Output(p(0) - 1).FilterFreq = U16(p, 1)
                s.Output(p(0) - 1).FilterGain = S8(p(3))
            Case "SET_FILTRO_ENABLE_ADAU" : s.Output(p(0) - 1).FilterEnabled = p(1) <> 0
            Case "SET_TONO_ENABLE_ADAU" : s.Output(p(0) - 1).ToneEnabled = p(1) <> 0
            Case "SET_TONO_FREC_ADAU" : s.Output(p(0) - 1).ToneFreq = U16(p, 1)
            Case "SET_LIMITADOR_ENABLE_ADAU" : s.Output(p(0) - 1).LimiterEnabled = p(1) <> 0
            Case "SET_LIMITADOR_TC_ADAU" : s.Output(p(0) - 1).LimiterTc = U16(p, 1)
            Case "SET_LIMITADOR_DECAY_ADAU" : s.Output(p(0) - 1).LimiterDecay = p(1)
            Case "SET_LIMITADOR_THRESHOLD_ADAU" : s.Output(p(0) - 1).LimiterThreshold = S8(p(1))
            Case "SET_OUTPUT_GAIN_ADAU" : s.Output(p(0) - 1).MixerGain = S8(p(1))
            Case "SET_PRESET_CANAL_ADAU"
                ' 2 stores the current settings as the default preset, 1 restores it, 3 the factory values.
                Select Case p(2)
                    Case 1 : If DefaultPreset IsNot Nothing Then Settings = DefaultPreset.Copy()
                    Case 2
                        For Each c In s.Input.Concat(s.Output) : c.PresetStored = True : Next
                        DefaultPreset = s.Copy()
                    Case 3 : Settings = New Settings()
                End Select
            Case "SET_ADAU_DEBUG" : Adau(p(0) * 65536 + U16(p, 1)) = p(3)
            Case "SET_GAIN_PRIO" : s.PrioGain = S8(p(0))
            Case "SET_MAN_24V" : s.Man24V = p(0) <> 0
            Case "SET_MUTE" : s.Output(p(0) - 1).Mute = p(1) <> 0
            Case "SET_BOOST" : s.Input(p(0) - 1).Boost = p(1) <> 0
            Case "SET_ATT" : s.Input(p(0) - 1).Attenuator = p(1) <> 0
            Case "SET_ENABLE_RX_COBRANET_PRIO" : s.RxPrioEnabled = p(0) <> 0
            Case "SET_COBRANET_RX_PRIO" : s.RxPrioBundle = U16(p, 0)
            Case "SET_COBRANET_TX_PRIO_SUBMAP" : s.TxPrioSubmap = p(0)
            Case "SET_COBRANET_RX_PRIO_SUBMAP" : s.RxPrioSubmap = p(0)
            Case "SET_LOCAL_PRIO_FIRST" : s.LocalPrioFirst = p(0) <> 0
            Case "SET_COBRANET_VOLUME"
                If p(0) <> 0 Then s.CobranetInputGain(p(1) - 1) = S8(p(2)) Else s.CobranetOutputGain(p(1) - 1) = S8(p(2))
            Case "SET_ACSI_WORD_REQ_RESPONSE"
                ' Word 1 gives a pending talk request the word; word 0 clears the request or takes the
                ' word back. Either answer clears an event or VAP request.
                Dim st As Station = Stations(p(0) - 1)
                If p(1) <> 0 And st.TalkRequest Then st.GotWord = True
                If p(1) = 0 Then st.GotWord = False
                st.TalkRequest = False
                st.EventRequest = False
                st.VapRequest = False
                StatusVersion += 1
            Case "SET_ACSI_SYSTEM_STATUS"
                s.SysStatus = U16(p, 0)
                StatusVersion += 1
            Case "SET_ACSI_MODE_ENABLE" : s.AcsiMode = p(0) <> 0
            Case "SET_CONDUCTOR_PRIORITY" : s.ConductorPriority = p(0)
            Case "SET_CHANGE_IP"
                ' Only the unit with that MAC takes the new IP; it goes on listening where it listens.
                If p.Take(6).SequenceEqual(Mac) Then Ip = p.Skip(6).Take(4).ToArray()
        End Select
    End Sub

    ''' <summary>A line as typed on the stand-in's input: "talk N", "event N ID", "vap N CODE", "error N" or "log CODE DETAIL".</summary>
    Public Sub Command(ByVal line As String)
        Dim w() As String = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        SyncLock Me
            Try
                Select Case w(0)
                    Case "error" : Errors(CInt(w(1))) = 1 : Return
                    ' The log keeps its last 50 entries, oldest first.
                    Case "log" : EventLog = EventLog.Skip(If(EventLog.Length >= 100, 2, 0)).Concat({CByte(w(1)), CByte(w(2))}).ToArray() : Return
                End Select
                Dim st As Station = Stations(CInt(w(1)) - 1)
                Select Case w(0)
                    Case "talk" : st.TalkRequest = True
                    Case "event" : st.EventRequest = True : st.OperationId = CUShort(w(2))
                    Case "vap" : st.VapRequest = True : st.OperationId = CUShort(w(2))
                    Case Else : Throw New ArgumentException()
                End Select
                StatusVersion += 1
            Catch
                Console.WriteLine("commands: talk N | event N ID | vap N CODE  (N = station 1.." & Stations.Length & ") | error N  (N = 0..31) | log CODE DETAIL")
            End Try
        End SyncLock
    End Sub

    Private Function Chan(ByVal p() As Byte) As Channel
        Return If(p(1) <> 0, Settings.Input(p(0) - 1), Settings.Output(p(0) - 1))
    End Function

    ''' <summary>Meter level of physical channel k (inputs first, then outputs), from its gain.</summary>
    Private Function ChannelLevel(ByVal k As Integer, ByVal below As Integer) As Integer
        If k < Inputs Then Return Level(Settings.Input(k).Gain, below)
        Dim c As Channel = Settings.Output(k - Inputs)
        Return If(c.Mute, -100, Level(c.Gain, below))
    End Function

    ''' <summary>A level under the gain that swings a little from one reply to the next, as a signal does.</summary>
    Private Function Level(ByVal gain As Integer, ByVal below As Integer) As Integer
        Return Math.Max(-100, gain - below - swing)
    End Function

    Private Shared Function SetBit(ByVal word As UShort, ByVal line As Byte, ByVal value As Boolean) As UShort
        Dim m As Integer = 1 << GpioBits(line - 1)
        Return If(value, word Or m, word And Not m)
    End Function

    ''' <summary>"1.1.2" → 10102, as ZES22.fiGetNumericFwVersion counts.</summary>
    Private Shared Function NumVer(ByVal v As String) As Integer
        Dim r As Integer = 0
        For Each part In v.Split("."c)
            r = r * 100 + CInt(Val(part))
        Next
        Return r
    End Function

    Private Shared Function U16(ByVal p() As Byte, ByVal i As Integer) As UShort
        Return CUShort(p(i) * 256 + p(i + 1))
    End Function

    Private Shared Function S8(ByVal b As Byte) As SByte
        Return CSByte(If(b > 127, b - 256, b))
    End Function

    Private Sub B(ByVal v As Integer)
        o.Add(CByte(v And 255))
    End Sub

    Private Sub B(ByVal v As Boolean)
        o.Add(If(v, 1, 0))
    End Sub

    Private Sub W(ByVal v As Integer)
        o.Add(CByte((v >> 8) And 255))
        o.Add(CByte(v And 255))
    End Sub

    Private Sub Z(ByVal count As Integer)
        o.AddRange(New Byte(count - 1) {})
    End Sub

    Private Sub Bs(ByVal v() As Byte)
        o.AddRange(v)
    End Sub

    Private Sub Text(ByVal v As String, ByVal size As Integer)
        Dim t(size - 1) As Byte
        System.Text.Encoding.ASCII.GetBytes(v, 0, Math.Min(v.Length, size), t, 0)
        o.AddRange(t)
    End Sub

    Private Sub Float(ByVal v As Single)
        Dim t() As Byte = BitConverter.GetBytes(v)
        Array.Reverse(t)
        o.AddRange(t)
    End Sub

    Private Sub Bands(ByVal c As Channel)
        For i As Integer = 0 To 6
            B(c.EqBoost(i)) : W(c.EqFreq(i)) : W(c.EqQ(i)) : B(0)
        Next
    End Sub

End Class
