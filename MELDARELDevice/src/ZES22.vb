' Drives one networked audio unit over UDP. The public fo* setters check their arguments, encode
' them as big-endian frames through convert_Command_To_ZES22_Protocol, and queue them. A worker
' thread started by foConnect sends the queued frames one at a time. Each frame stays in flight in
' ZES22_COMANDO until sckSinc_DataArrival accepts a matching, checksummed reply, or until
' tmrTimeOut has resent it and given up, after which tmrInfoDesconexion marks the unit
' disconnected. tmrRefresco queues a GET_INFO request every 333 ms, and procesa_ZES22_Info decodes
' the reply into ZES22_Info, which Info, the presets and the setters' channel checks read.
' foConnect must run before any setter, because the queue, its semaphore, the socket and the
' timers are created there.
Imports MELDAREL.Tools
Imports System.Threading

Public Class ZES22

#Region "TYPES"
    ''' <summary>
    ''' Signature of the event that hands back one byte from an ADAU debug reply; get_Reg_ADAU only
    ''' queues the read, and procesa_ZES22_ADAU_Debug raises receive_Data_Debug_ADAU with the first
    ''' payload byte once the matching reply has been accepted.
    ''' </summary>
    Public Delegate Sub receive_Data_Debug_ADAUEventHandler(ByVal Datos As Byte)
    Public Event receive_Data_Debug_ADAU As receive_Data_Debug_ADAUEventHandler

    ''' <summary>
    ''' Network identity decoded from each GET_INFO reply. The byte arrays are filled first and the
    ''' S strings are rebuilt from them on every reply: dotted decimal for the four addresses and
    ''' dash-separated two-digit hex, through Hex2, for the MAC.
    ''' </summary>
    <Serializable()> Structure sZES22_NETWORK
        Dim ucOurMAC() As Byte
        Dim ucOurMACS As String
        Dim ucOurIP() As Byte
        Dim ucOurIPS As String
        Dim ucNetMask() As Byte
        Dim ucNetMaskS As String
        Dim ucDefGW() As Byte
        Dim ucDefGWS As String
        Dim ucDNS_server() As Byte
        Dim ucDNS_serverS As String
    End Structure

    ''' <summary>
    ''' CobraNet routing as the unit reports it. procesa_ZES22_Info fills it in this order: 4 TX
    ''' bundle addresses, 8 RX bundle addresses, 4×8 TX submap bytes, 8×8 RX submap bytes and 16
    ''' output entries. For firmware 1.0.4 or later it then reads 16 input and 16 output gains.
    ''' </summary>
    <Serializable()> Structure sZES22_COBRANET
        Dim usCM2_TxBundle() As UShort  'Address de los bundles de TX
        Dim usCM2_RxBundle() As UShort  'Address de los bundles de RX
        Dim ucCM2_TxSubMap(,) As Byte   'Direccionamiento de las 8 outputs de los bundles de TX
        Dim ucCM2_RxSubMap(,) As Byte   'Direccionamiento de las 16 inputs de los bundles de RX
        Dim ucCM2_Salida() As Byte      'En qué dirección del bundles están las salidas físicas de la tarjeta
        Dim scCM2_inputGain() As SByte   'Ganancia de cada byte de audio de cada bloque de 8 canales en TX y RX
        Dim scCM2_outputGain() As SByte
        Dim conductorPriority As Byte
    End Structure

    ''' <summary>
    ''' Serial settings decoded from GET_INFO: three modes (big-endian 16-bit), three speeds and
    ''' three pairs of flow thresholds, then the interface flag that foSetRS232_485 writes and the
    ''' preset loader restores.
    ''' </summary>
    <Serializable()> Structure sZES22_SERIAL
        Dim uart_usSerialMode() As UShort
        Dim uart_ucSerialSpeed() As Byte
        Dim uart_ucFlowHigh() As Byte
        Dim uart_ucFlowLow() As Byte
        Dim rs232_485 As Boolean        'False = RS485, True = RS232
    End Structure


    ''' <summary>
    ''' Status and configuration block, replaced on every GET_INFO reply. num_entradas and
    ''' num_salidas bound the channel ids most setters accept, so until a first reply arrives they
    ''' are 0 and those setters refuse every channel. Log holds code/detail pairs read by
    ''' fsGetZES22Log.
    ''' </summary>
    <Serializable()> Structure sZES22_DATA
        Dim Version As String
        Dim nArranques As UInt32
        Dim NTC_Temp As Byte
        Dim NTC_Temp1 As Byte
        Dim NTC_Temp2 As Byte
        Dim NTC_Fan As Byte
        Dim Log(,) As Byte
        Dim posLog As Byte
        Dim cUserName As String
        Dim cUserPass As String
        Dim Errores() As Byte
        Dim lenguaje_ES As Boolean
        Dim vlan_Datos As UShort
        Dim vlan_Audio As UShort
        Dim num_entradas As Byte
        Dim num_salidas As Byte
        Dim hay_SD As Boolean
        Dim hay_CobraNet As Boolean
        Dim phantom() As Boolean
        Dim ext_gpio() As UShort
        Dim config_gpio() As Boolean
        Dim level_gpio() As Boolean
        Dim state_gpio() As Boolean
        Dim value_gpio() As Boolean
        Dim active_gpio() As Boolean
        Dim read_GPIO As UShort
        Dim SENSE_24vI As Single
        Dim SENSE_24vV As Single
        Dim SENSE_24V_State As Byte
        Dim MAN_24V As Boolean
        Dim Vumetro_Peak() As SByte
        Dim Vumetro_RMS() As SByte
        Dim Mute() As Boolean
        Dim boost() As Boolean
        Dim att() As Boolean
    End Structure

    ''' <summary>
    ''' Equalizer values for one channel. The arrays have 8 slots, but the parser, foSetEqualizer
    ''' (bands 1 to 7) and the preset loader only use slots 0 to 6.
    ''' </summary>
    <Serializable()> Structure sZES22_EQUALIZER
        Dim pEnableEq As Boolean
        Dim pBoost() As SByte
        Dim pFrec() As UShort
        Dim pQSlope() As UShort
        Dim pGain() As SByte
    End Structure

    ''' <summary>
    ''' Per-input values. The vumeter timing fields arrive as big-endian 16-bit numbers, gains as
    ''' signed bytes converted with myCSByte, and pExistPreset as a single byte read into a Boolean,
    ''' where nonzero is True.
    ''' </summary>
    <Serializable()> Structure sZES22_INPUT
        Dim pHoldVumPeak As UShort
        Dim pDecayVumPeak As UShort
        Dim pTcVumRms As UShort
        Dim pHoldVumRms As UShort
        Dim pDecayVumRms As UShort
        Dim pGain As SByte
        Dim equalizer As sZES22_EQUALIZER
        Dim pExistPreset As Boolean
    End Structure

    ''' <summary>
    ''' Per-output values. pGainLine is held as Single but arrives as a signed 16-bit number; the
    ''' preset loader sends it back through foSetGainOutputLinear, which accepts only -1500 to 1500.
    ''' </summary>
    <Serializable()> Structure sZES22_OUTPUT
        Dim pGain As SByte
        Dim equalizer As sZES22_EQUALIZER
        Dim pEnableLim As Boolean
        Dim pTcLim As UShort
        Dim pDecayLim As Byte
        Dim pThressHoldLim As SByte
        Dim pEnableTono As Boolean
        Dim pFrecTono As UShort
        Dim pMixerTono As SByte
        Dim pMixerNormal As SByte
        Dim pGainLine As Single
        Dim pEnableFiltro As Boolean
        Dim pFrecFiltro As UShort
        Dim pGainFiltro As SByte
        Dim pHoldVumPeak As UShort
        Dim pDecayVumPeak As UShort
        Dim pTcVumRms As UShort
        Dim pHoldVumRms As UShort
        Dim pDecayVumRms As UShort
        Dim pExistPreset As Boolean
    End Structure

    ''' <summary>
    ''' Priority state. The TX enable, activation level, TX bundle address, priority gain and the
    ''' two priority vumeters come with every reply. The RX fields, both submaps and
    ''' local_prio_first come only from firmware 1.0.3 onward and are zeroed otherwise.
    ''' </summary>
    <Serializable()> Structure sZES22_PRIO
        Dim cobranet_prio_TX_habilitada As Boolean
        Dim cobranet_prio_RX_habilitada As Boolean
        Dim cobranet_prio_RX_running As Boolean
        Dim address_bundle_TX_prio As UShort
        Dim address_bundle_RX_prio As UShort
        Dim submap_TX_prio As Byte
        Dim submap_RX_prio As Byte
        Dim ent_man_nivel_activacion As Byte
        Dim gainPrio As SByte
        Dim vumetro_prio_rms As SByte
        Dim vumetro_prio_peak As SByte
        Dim Activa As Boolean
        Dim local_prio_first As Boolean
    End Structure

    ''' <summary>
    ''' Sixteen signed levels per array, filled by procesa_ZES22_Cobranet_Vumeters from a 64-byte
    ''' payload and returned by foGetCobranetVumeters.
    ''' </summary>
    <Serializable()> Structure sCOBRANET_VUMETERS
        Dim inputPeak() As SByte
        Dim inputRMS() As SByte
        Dim outputPeak() As SByte
        Dim outputRMS() As SByte
    End Structure

    ''' <summary>
    ''' The whole device state, and the object foSetSaveFilePreset serializes and
    ''' foSetLoadFilePreset reads back. Renaming, adding or retyping fields here or in the nested
    ''' structures changes what BinaryFormatter writes and which existing files can still be read.
    ''' </summary>
    <Serializable()> Structure sZES22_INFO
        Dim Network As sZES22_NETWORK
        Dim Cobranet As sZES22_COBRANET
        Dim Serial As sZES22_SERIAL
        Dim Data As sZES22_DATA
        Dim Input() As sZES22_INPUT
        Dim Output() As sZES22_OUTPUT
        Dim Prio As sZES22_PRIO
        Dim Mics As sZES22_MICS
    End Structure

    ''' <summary>
    ''' Scratch record used only inside convert_Command_To_ZES22_Protocol while a frame is
    ''' assembled.
    ''' </summary>
    Private Structure sZES22_Protocolo
        Dim Size As UShort
        Dim Command As UShort
        Dim RW As Byte
        Dim CheckSum As Byte
        Dim Data() As Byte
    End Structure

    Private Structure sZES22_TEMP
        Dim temp As Byte
        Dim stateVent As Byte
        Dim tempPlaca As Byte
    End Structure

    ''' <summary>
    ''' The one request in flight. Comando is the exact frame last sent, so resends and reply
    ''' matching use the same bytes. nIntentos counts resends by tmrTimeOut. Busy stops
    ''' send_Command_ZES22 from taking the next queued frame until clear_ZES22_COMMAND runs, either
    ''' after a reply or after the retries run out.
    ''' </summary>
    Private Structure sZES22_COMM
        Dim Comando() As Byte
        Dim nIntentos As Byte
        Dim Busy As Boolean
    End Structure

    'Solo permite deserializar los tipos de configuración de esta clase
    Private NotInheritable Class PresetBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' BinaryFormatter calls this for each type named in the stream. The name is looked up in
        ''' this assembly only and accepted only when its full name begins with the ZES22 class's
        ''' full name, as the nested structures such as sZES22_INFO do. Any other name raises
        ''' SerializationException, which foSetLoadFilePreset sees as a nonzero Err.Number and
        ''' reports as state 0.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim t As Type = GetType(ZES22).Assembly.GetType(typeName)
            If t Is Nothing OrElse Not t.FullName.StartsWith(GetType(ZES22).FullName) Then
                Throw New System.Runtime.Serialization.SerializationException("Tipo no permitido: " & typeName)
            End If
            Return t
        End Function
    End Class

#End Region

    'CONST
    Public Const ZES22_ERR_GENERICO As Byte = 0
    ''' <summary>
    ''' Values stored under the "state" key of every returned Collection. Besides these three, the
    ''' preset and conductor-priority methods use the literals 3 (not connected) and 7 (preset file
    ''' missing).
    ''' </summary>
    Public Const ZES22_ERR_OK As Byte = 1
    Public Const ZES22_ERR_PARAM As Byte = 2

    ''' <summary>
    ''' Gain limits in the unit's signed-byte scale. foSetGain, foSetGainTone and foSetOutputGain
    ''' enforce both; foSetGainPrio (which allows up to 12) and foSetCm2Volume use only the lower
    ''' one.
    ''' </summary>
    Public Const MAX_GAIN As Integer = 0
    Public Const MIN_GAIN As Integer = -100
    ''' <summary>
    ''' Request codes go big-endian into frame bytes 2 and 3. The reply handler accepts a reply only
    ''' if those bytes equal the outstanding request's, and procesa_ZES22_Sinc_Command picks the
    ''' decoder from them, so only replies to these four GET codes get parsed.
    ''' </summary>
    Private Const ZES22_COMMAND_GET_INFO As UShort = &H0
    Private Const ZES22_COMMAND_GET_ADAU_DEBUG As UShort = &H1
    Private Const ZES22_COMMAND_GET_MICS_INFO As UShort = &H2
    Private Const ZES22_COMMAND_GET_COBRANET_VUMETERS As UShort = &H4E48

    ''' <summary>
    ''' SET codes count down from &amp;HFFFF. The add_Command_* methods compare these two bytes,
    ''' plus the first payload bytes for some of them, to decide which older queued frames a new one
    ''' replaces.
    ''' </summary>
    Private Const ZES22_COMMAND_SET_ASINC As UShort = &HFFFF
    Private Const ZES22_COMMAND_SET_RESET As UShort = &HFFFE
    Private Const ZES22_COMMAND_SET_ENABLE_TX_COBRANET_PRIO As UShort = &HFFFD
    Private Const ZES22_COMMAND_SET_COBRANET_TX_PRIO As UShort = &HFFFC
    Private Const ZES22_COMMAND_SET_COBRANET_BUNDLE As UShort = &HFFFB
    Private Const ZES22_COMMAND_SET_COBRANET_SUBMAP As UShort = &HFFFA
    Private Const ZES22_COMMAND_SET_OUTPUT As UShort = &HFFF9
    Private Const ZES22_COMMAND_SET_RS232_485 As UShort = &HFFF8
    Private Const ZES22_COMMAND_SET_VLAN_DATOS As UShort = &HFFF7
    Private Const ZES22_COMMAND_SET_VLAN_AUDIO As UShort = &HFFF6
    Private Const ZES22_COMMAND_SET_LANGUAGE_ES_EN As UShort = &HFFF5
    Private Const ZES22_COMMAND_SET_NUM_INPUTS As UShort = &HFFF4
    Private Const ZES22_COMMAND_SET_SD_ENABLE As UShort = &HFFF3
    Private Const ZES22_COMMAND_SET_COBRANET_ENABLE As UShort = &HFFF2
    Private Const ZES22_COMMAND_SET_PHANTOM_ENABLE As UShort = &HFFF1
    Private Const ZES22_COMMAND_SET_PRIO_ACTIVE_LEVEL As UShort = &HFFF0
    Private Const ZES22_COMMAND_SET_GPIO_IO As UShort = &HFFEF
    Private Const ZES22_COMMAND_SET_GPIO As UShort = &HFFEE
    Private Const ZES22_COMMAND_SET_GAIN_ADAU As UShort = &HFFED
    Private Const ZES22_COMMAND_SET_ECUALIZADOR_ADAU As UShort = &HFFEC
    Private Const ZES22_COMMAND_SET_TONO_GAIN_ADAU As UShort = &HFFEB
    Private Const ZES22_COMMAND_SET_GAIN_LINEAL_ADAU As UShort = &HFFEA
    Private Const ZES22_COMMAND_SET_FILTRO_ADAU As UShort = &HFFE9
    Private Const ZES22_COMMAND_SET_TONO_ENABLE_ADAU As UShort = &HFFE8
    Private Const ZES22_COMMAND_SET_TONO_FREC_ADAU As UShort = &HFFE7
    Private Const ZES22_COMMAND_SET_LIMITADOR_ENABLE_ADAU As UShort = &HFFE6
    Private Const ZES22_COMMAND_SET_LIMITADOR_TC_ADAU As UShort = &HFFE5
    Private Const ZES22_COMMAND_SET_LIMITADOR_DECAY_ADAU As UShort = &HFFE4
    Private Const ZES22_COMMAND_SET_LIMITADOR_THRESHOLD_ADAU As UShort = &HFFE3
    Private Const ZES22_COMMAND_SET_OUTPUT_GAIN_ADAU As UShort = &HFFE2
    Private Const ZES22_COMMAND_SET_PRESET_CANAL_ADAU As UShort = &HFFE1
    Private Const ZES22_COMMAND_SET_ADAU_DEBUG As UShort = &HFFE0
    Private Const ZES22_COMMAND_SET_FILTRO_ENABLE_ADAU As UShort = &HFFDF
    Private Const ZES22_COMMAND_SET_ECUALIZADOR_ENABLE_ADAU As UShort = &HFFDE
    Private Const ZES22_COMMAND_SET_GAIN_PRIO As UShort = &HFFDD
    Private Const ZES22_COMMAND_SET_MAN_24V As UShort = &HFFDC
    Private Const ZES22_COMMAND_SET_MUTE As UShort = &HFFDB
    Private Const ZES22_COMMAND_SET_BOOST As UShort = &HFFDA
    Private Const ZES22_COMMAND_SET_ATT As UShort = &HFFD9
    Private Const ZES22_COMMAND_SET_ENABLE_RX_COBRANET_PRIO As UShort = &HFFD8
    Private Const ZES22_COMMAND_SET_COBRANET_RX_PRIO As UShort = &HFFD7
    Private Const ZES22_COMMAND_SET_COBRANET_TX_PRIO_SUBMAP As UShort = &HFFD6
    Private Const ZES22_COMMAND_SET_COBRANET_RX_PRIO_SUBMAP As UShort = &HFFD5
    Private Const ZES22_COMMAND_SET_LOCAL_PRIO_FIRST As UShort = &HFFD4
    Private Const ZES22_COMMAND_SET_COBRANET_VOLUME As UShort = &HFFD3
    Private Const ZES22_COMMAND_SET_ACSI_WORD_REQ_RESPONSE As UShort = &HFFD2
    Private Const ZES22_COMMAND_SET_ACSI_SYSTEM_STATUS As UShort = &HFFD1
    Private Const ZES22_COMMAND_SET_ACSI_MODE_ENABLE As UShort = &HFFD0
    Private Const ZES22_COMMAND_SET_CONDUCTOR_PRIORITY As UShort = &HFFCF

    ''' <summary>
    ''' Values for frame byte 4; a reply must carry the same value as its request.
    ''' convert_Command_To_ZES22_Protocol turns UDP_SET into UDP_SET_CFG when config mode is on and
    ''' the firmware is newer than 1.0.6; GET frames are never changed.
    ''' </summary>
    Private Const UDP_GET = 1
    Private Const UDP_SET = 2
    Private Const UDP_SET_CFG = 3

    ''' <summary>
    ''' Intervals in milliseconds for System.Timers.Timer. A GET_INFO is queued every 333 ms, an
    ''' outstanding request is resent every 100 ms, and once retries are exhausted the unit is
    ''' marked disconnected after 1300 ms unless a valid reply arrives first. TIMEOUT also bounds
    ''' the wait for micsInfoAccessSemaphore and the vumeter poll in foGetCobranetVumeters.
    ''' </summary>
    Private Const REFRESCO As Integer = 333
    Private Const TIMEOUT As Integer = 100
    ''' <summary>
    ''' With the test nIntentos &gt; MAX_REINTENTOS, ticks 1 to 13 each resend and tick 14 drops the
    ''' request, about 1.4 s after the first send. A frame therefore goes out at most 14 times in
    ''' all.
    ''' </summary>
    Private Const MAX_REINTENTOS As Integer = 12
    Private Const CHECK_ASINCRONO As Integer = 500
    Private Const MAX_DESCONEXION As Integer = 1300
    ''' <summary>
    ''' NUM_ZES22_ERR is the number of error bytes read into Data.Errores. SIZE_LOG_ZES22 is the
    ''' number of two-byte log entries read from each GET_INFO reply, and the limit fsGetZES22Log
    ''' walks to.
    ''' </summary>
    Private Const NUM_ZES22_ERR As Integer = 32
    Private Const SIZE_LOG_ZES22 As Integer = 50

    Private Const cUMBRAL_SIGNAL As Integer = -30
    Private Const cUMBRAL_CLIP As Integer = -5

    ''' <summary>
    ''' Bit masks that map GPIO numbers onto the 16-bit GPIO words. GPIO 1 to 7 sit on odd bits 1 to
    ''' 13, GPIO 8 on bit 14, GPIO 9 to 15 on even bits 0 to 12 and GPIO 16 on bit 15. A word of
    ''' &amp;H0003 therefore sets GPIO 9 (bit 0) and GPIO 1 (bit 1).
    ''' </summary>
    Private Const GPIO_1 As Integer = 2 ^ 1
    Private Const GPIO_2 As Integer = 2 ^ 3
    Private Const GPIO_3 As Integer = 2 ^ 5
    Private Const GPIO_4 As Integer = 2 ^ 7
    Private Const GPIO_5 As Integer = 2 ^ 9
    Private Const GPIO_6 As Integer = 2 ^ 11
    Private Const GPIO_7 As Integer = 2 ^ 13
    Private Const GPIO_8 As Integer = 2 ^ 14
    Private Const GPIO_9 As Integer = 2 ^ 0
    Private Const GPIO_10 As Integer = 2 ^ 2
    Private Const GPIO_11 As Integer = 2 ^ 4
    Private Const GPIO_12 As Integer = 2 ^ 6
    Private Const GPIO_13 As Integer = 2 ^ 8
    Private Const GPIO_14 As Integer = 2 ^ 10
    Private Const GPIO_15 As Integer = 2 ^ 12
    Private Const GPIO_16 As Integer = 2 ^ 15

    Public Const MAN_24V_STATE_OK As Integer = 0
    Public Const MAN_24V_STATE_CORTO As Integer = 1
    Public Const MAN_24V_STATE_ABIERTO As Integer = 2
    Public Const MAN_24V_STATE_ERROR_INTERNO As Integer = 3

    'VARS
    Dim Semaforo_Lista_ZES22 As Semaphore

    ''' <summary>
    ''' The socket, the three timers and the worker thread are created once by foConnect and
    ''' released by Dispose. While they exist, later foConnect calls reuse them, so the first IP and
    ''' port stay the target.
    ''' </summary>
    Dim sckSinc As UDP
    Dim tmrTimeOut As Timers.Timer
    Dim tmrRefresco As Timers.Timer
    Dim tmrInfoDesconexion As Timers.Timer
    Dim Hebra As Thread

    ''' <summary>
    ''' Pending frames, oldest first, in a 1-based Collection of Byte arrays. Every access goes
    ''' through Semaforo_Lista_ZES22: the add_Command_* methods insert or replace, and
    ''' send_Command_ZES22 removes item 1.
    ''' </summary>
    Dim list_Command_ZES22 As Collection
    ''' <summary>
    ''' Written by the reply handler on each accepted GET_INFO and GET_MICS_INFO reply. Read by the
    ''' setters for range checks, by Info and by foSetSaveFilePreset.
    ''' </summary>
    Private ZES22_Info As sZES22_INFO
    ''' <summary>
    ''' Set True by foConnect; while it is True, every refresh tick queues a GET_INFO request.
    ''' </summary>
    Private ZES22_REFRESCANDO As Boolean
    Private ZES22_COMANDO As sZES22_COMM
    ''' <summary>
    ''' True from the first accepted reply until tmrInfoDesconexion fires or Dispose runs. Preset
    ''' save and load and foSetCobranetConductorPriority refuse to work while it is False.
    ''' </summary>
    Private ZES22_CONECTADO As Boolean
    ''' <summary>
    ''' Error texts addressed as (code, column); the constructor fills column 1 for codes 0 to 16.
    ''' </summary>
    Private ZES22_STRING_ERR(NUM_ZES22_ERR, 1) As String
    Private vumetros_cobranet As sCOBRANET_VUMETERS
    ''' <summary>
    ''' Cleared by foGetCobranetVumeters before it starts polling, and set by
    ''' procesa_ZES22_Cobranet_Vumeters once a full vumeter reply has been copied.
    ''' </summary>
    Private vumetros_cobranet_ok As Boolean = False
    ''' <summary>
    ''' Filled from the 7 bytes that GET_INFO carries for firmware 1.0.4 or later.
    ''' </summary>
    Private bootloader_version As String = String.Empty
    ''' <summary>
    ''' Set by foConnect or foSetConnectionMode and read each time convert_Command_To_ZES22_Protocol
    ''' builds a SET frame, so it affects only frames built afterwards.
    ''' </summary>
    Private connected_in_config_mode As Boolean = False

#Region "ACCESOR"
    Public ReadOnly Property Sinc_Connect As Boolean
        Get
            On Error Resume Next
            Sinc_Connect = ZES22_CONECTADO
        End Get
    End Property
    ''' <summary>
    ''' Returns a copy of the structure, but its arrays are reference types. The caller's copy
    ''' therefore shares them with the reply handler and sees them change on the next reply.
    ''' </summary>
    Public ReadOnly Property Info As sZES22_INFO
        Get
            On Error Resume Next
            Info = ZES22_Info
        End Get
    End Property
    Public ReadOnly Property refresh As Boolean
        Get
            On Error Resume Next
            refresh = ZES22_REFRESCANDO
        End Get
    End Property
    Public Shared Function fsGetDllName() As String
        Return Reflection.Assembly.GetAssembly(GetType(ZES22)).GetName().Name
    End Function
    Public Shared Function fsGetDllVersion() As String
        Return Reflection.Assembly.GetAssembly(GetType(ZES22)).GetName.Version.ToString
    End Function
#End Region

#Region "INIT"
    ''' <summary>
    ''' Sizes every array in ZES22_Info before any reply arrives, so procesa_ZES22_Info and the
    ''' setters can index them from the start. ReDim takes upper bounds: ucOurMAC(6) has 7 slots of
    ''' which the parser fills 6, and the four-entry address and channel arrays get 5 slots for
    ''' indexes 0 to 3.
    ''' </summary>
    Public Sub New()
        On Error Resume Next

        ReDim ZES22_Info.Network.ucOurMAC(6)
        ReDim ZES22_Info.Network.ucOurIP(4)
        ReDim ZES22_Info.Network.ucNetMask(4)
        ReDim ZES22_Info.Network.ucDefGW(4)
        ReDim ZES22_Info.Network.ucDNS_server(4)

        ReDim ZES22_Info.Cobranet.usCM2_TxBundle(4)
        ReDim ZES22_Info.Cobranet.usCM2_RxBundle(8)
        ' The submap tables get bounds (4, 8) and (8, 8), that is 5×9 and 9×9 slots; the parser
        ' writes rows 0 to 3 or 0 to 7 and columns 0 to 7. The output table gets 17 slots, of
        ' which the parser fills 16.
        ReDim ZES22_Info.Cobranet.ucCM2_TxSubMap(4, 8)
        ReDim ZES22_Info.Cobranet.ucCM2_RxSubMap(8, 8)
        ReDim ZES22_Info.Cobranet.ucCM2_Salida(16)
        ' An upper bound of 15 gives exactly 16 entries, the length procesa_ZES22_Info requires.
        ReDim ZES22_Info.Cobranet.scCM2_inputGain(15)
        ReDim ZES22_Info.Cobranet.scCM2_outputGain(15)

        ReDim ZES22_Info.Serial.uart_usSerialMode(3)
        ReDim ZES22_Info.Serial.uart_ucSerialSpeed(3)
        ReDim ZES22_Info.Serial.uart_ucFlowHigh(3)
        ReDim ZES22_Info.Serial.uart_ucFlowLow(3)

        ReDim ZES22_Info.Data.phantom(4)
        ReDim ZES22_Info.Data.ext_gpio(3)
        ReDim ZES22_Info.Data.config_gpio(16)
        ReDim ZES22_Info.Data.level_gpio(16)
        ReDim ZES22_Info.Data.state_gpio(16)
        ReDim ZES22_Info.Data.value_gpio(16)
        ReDim ZES22_Info.Data.active_gpio(16)
        ReDim ZES22_Info.Data.Vumetro_Peak(4)
        ReDim ZES22_Info.Data.Vumetro_RMS(4)
        ReDim ZES22_Info.Data.Mute(4)
        ReDim ZES22_Info.Data.boost(4)
        ReDim ZES22_Info.Data.att(4)
        ' Errores gets 33 slots and Log 51 rows of two; each GET_INFO reply fills the first 32 and
        ' the first 50.
        ReDim ZES22_Info.Data.Errores(NUM_ZES22_ERR)
        ReDim ZES22_Info.Data.Log(SIZE_LOG_ZES22, 1)

        ' Input and Output get 5 elements each. The loop below sizes equalizer arrays only for
        ' elements 0 to 3, the only ones that the parser, the setters' ids 1 to 4 and the preset
        ' loader reach.
        ReDim ZES22_Info.Input(4)
        ReDim ZES22_Info.Output(4)

        For nS As Integer = 0 To 3
            ReDim ZES22_Info.Input(nS).equalizer.pBoost(7)
            ReDim ZES22_Info.Input(nS).equalizer.pFrec(7)
            ReDim ZES22_Info.Input(nS).equalizer.pGain(7)
            ReDim ZES22_Info.Input(nS).equalizer.pQSlope(7)
            ReDim ZES22_Info.Output(nS).equalizer.pBoost(7)
            ReDim ZES22_Info.Output(nS).equalizer.pFrec(7)
            ReDim ZES22_Info.Output(nS).equalizer.pGain(7)
            ReDim ZES22_Info.Output(nS).equalizer.pQSlope(7)
        Next

        ' The CobraNet vumeter arrays need their 16 slots before procesa_ZES22_Cobranet_Vumeters
        ' writes into them. Until a first reply arrives, foGetCobranetVumeters returns zeros in
        ' them.
        ReDim vumetros_cobranet.inputPeak(15)
        ReDim vumetros_cobranet.inputRMS(15)
        ReDim vumetros_cobranet.outputPeak(15)
        ReDim vumetros_cobranet.outputRMS(15)

        ' Only column 1 is filled, one text per code 0 to 16; fsGetZES22Log looks texts up by code
        ' and column.
        ZES22_STRING_ERR(0, 1) = "RAM no encontrada ó corrupta ETX"
        ZES22_STRING_ERR(1, 1) = "Sobretemperatura ETX"
        ZES22_STRING_ERR(2, 1) = "Error sensor temperatura 1 ETX"
        ZES22_STRING_ERR(3, 1) = "Error sensor temperatura 2 ETX"
        ZES22_STRING_ERR(4, 1) = "Error CM2 ETX"
        ZES22_STRING_ERR(5, 1) = "Error Switch ETX"
        ZES22_STRING_ERR(6, 1) = "Error Expansor de Puertos ETX"
        ZES22_STRING_ERR(7, 1) = "Error RTC ETX"
        ZES22_STRING_ERR(8, 1) = "Error SD ETX"
        ZES22_STRING_ERR(9, 1) = "Error EEPROM ETX"
        ZES22_STRING_ERR(10, 1) = "Error Expansor de Puertos PB"
        ZES22_STRING_ERR(11, 1) = "Error Expansor de Puertos Control PB"
        ZES22_STRING_ERR(12, 1) = "Error Expansor de Puertos E/S"
        ZES22_STRING_ERR(13, 1) = "Error Expansor de Puertos GPIO"
        ZES22_STRING_ERR(14, 1) = "Error Expansor de Puertos LEDS"
        ZES22_STRING_ERR(15, 1) = "Error DSP 1"
        ZES22_STRING_ERR(16, 1) = "Error DSP 2"

    End Sub

    ''' <summary>
    ''' Tears down in a fixed order. The connected flag is cleared first, then the worker is aborted
    ''' and all timers stopped so no send, resend or refresh can start. Next the socket and timers
    ''' are closed and released and the queue and its semaphore dropped. Hebra is cleared last,
    ''' after a 1 ms pause, which also ends Main's loop if the abort has not. Afterwards foConnect
    ''' rebuilds everything, because each field it tests is Nothing again.
    ''' </summary>
    Private Sub Dispose()
        On Error Resume Next

        ZES22_CONECTADO = False
        ZES22_STRING_ERR = Nothing

        If Hebra IsNot Nothing Then Hebra.Abort()
        If tmrRefresco IsNot Nothing Then tmrRefresco.Stop()
        If tmrTimeOut IsNot Nothing Then tmrTimeOut.Stop()
        If tmrInfoDesconexion IsNot Nothing Then tmrInfoDesconexion.Stop()

        If sckSinc IsNot Nothing Then
            sckSinc.Close()
            sckSinc = Nothing
        End If
        If tmrRefresco IsNot Nothing Then
            tmrRefresco.Close()
            tmrRefresco.Dispose()
            tmrRefresco = Nothing
        End If
        If tmrTimeOut IsNot Nothing Then
            tmrTimeOut.Close()
            tmrTimeOut.Dispose()
            tmrTimeOut = Nothing
        End If
        If tmrInfoDesconexion IsNot Nothing Then
            tmrInfoDesconexion.Close()
            tmrInfoDesconexion.Dispose()
            tmrInfoDesconexion = Nothing
        End If
        list_Command_ZES22 = Nothing
        Semaforo_Lista_ZES22 = Nothing
        If Hebra IsNot Nothing Then
            Thread.Sleep(1)
            Hebra = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Checks the address with IPAddress.TryParse, then creates whatever is missing: the queue
    ''' semaphore, the bound socket with its arrival handler, the three timers, the queue and the
    ''' worker thread. Only the refresh timer starts here; send_Command_ZES22 starts the retry timer
    ''' with each send. Returns state 1, 2 when the address cannot be parsed, or 0 when anything
    ''' throws.
    ''' </summary>
    Public Function foConnect(ByVal IP As String, ByVal puerto As Integer, Optional ByVal configurationMode As Boolean = False) As Collection
        Dim Ret As Collection = Nothing
        Try
            Ret = New Collection
            Dim ip_dir As System.Net.IPAddress = Nothing
            If Net.IPAddress.TryParse(IP, ip_dir) Then
                ' The semaphore guarding list_Command_ZES22 is created once and kept across later
                ' calls.
                If Semaforo_Lista_ZES22 Is Nothing Then Semaforo_Lista_ZES22 = New Semaphore(1, 1)
                ' Runs only on the first connection after construction or Dispose. A later call
                ' with another IP or port keeps the existing socket and its target.
                If sckSinc Is Nothing Then
                    sckSinc = New UDP()
                    sckSinc.RemoteHost = IP
                    sckSinc.RemotePort = puerto
                    sckSinc.Bind()
                    AddHandler sckSinc.DataArrival, AddressOf sckSinc_DataArrival
                    ' Clears any request marked in flight, so the worker can send as soon as it
                    ' starts.
                    clear_ZES22_COMMAND()
                End If
                ' Turns on the periodic GET_INFO cycle, whose replies also keep Sinc_Connect up to
                ' date.
                ZES22_REFRESCANDO = True

                If tmrTimeOut Is Nothing Then
                    tmrTimeOut = New Timers.Timer
                    tmrRefresco = New Timers.Timer
                    tmrInfoDesconexion = New Timers.Timer
                    tmrRefresco.Interval = REFRESCO
                    tmrTimeOut.Interval = TIMEOUT
                    tmrInfoDesconexion.Interval = MAX_DESCONEXION
                    AddHandler tmrTimeOut.Elapsed, AddressOf OnTimedEvent_tmrTimeOut
                    AddHandler tmrRefresco.Elapsed, AddressOf OnTimedEvent_tmrRefresco
                    AddHandler tmrInfoDesconexion.Elapsed, AddressOf OnTimedEvent_tmrInfoDesconexion
                    ' From here on a GET_INFO request is queued every 333 ms. The replies fill
                    ' ZES22_Info, including the channel counts the setters check.
                    tmrRefresco.Start()
                End If

                'Init list COMANDOS
                If list_Command_ZES22 Is Nothing Then
                    list_Command_ZES22 = New Collection
                Else
                    ' On a reconnect the queue is emptied, so frames queued before this call are
                    ' never sent.
                    list_Command_ZES22.Clear()
                End If

                'Init GESTOR COMANDOS
                connected_in_config_mode = configurationMode
                ' The worker runs Main, which sends queued frames one at a time until Dispose
                ' aborts it or clears Hebra.
                If Hebra Is Nothing Then
                    Hebra = New Thread(AddressOf Main)
                    Hebra.Start()
                End If

                Ret.Add(ZES22_ERR_OK, "state")
            Else
                Ret.Add(ZES22_ERR_PARAM, "state")
            End If
        Catch
            If Ret Is Nothing Then Ret = New Collection
            Ret.Add(ZES22_ERR_GENERICO, "state")
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' Changes only how later SET frames are built: with config mode on and firmware newer than
    ''' 1.0.6, they carry UDP_SET_CFG in byte 4. Frames already queued keep the byte they were built
    ''' with. Always returns state 1.
    ''' </summary>
    Public Function foSetConnectionMode(ByVal configurationMode As Boolean)
        Dim Ret As New Collection
        connected_in_config_mode = configurationMode
        Ret.Add(ZES22_ERR_OK, "state")
        Return Ret
    End Function

    ''' <summary>
    ''' Public way to run Dispose; afterwards foConnect can set the object up again.
    ''' </summary>
    Public Sub pClose()
        On Error Resume Next

        Dispose()
    End Sub
#End Region

#Region "IN/OUT FUNCTIONS"
    ''' <summary>
    ''' Routes an input to an output. Inputs 9 to 22 and outputs 9 to 16 pass without looking at the
    ''' unit's channel counts. Lower numbers must not exceed num_entradas or num_salidas from the
    ''' last GET_INFO, and output 0 is refused while input 0 passes. With num_salidas = 2, output 3
    ''' returns state 2 but output 9 is queued.
    ''' </summary>
    Public Function foSetOutput(ByVal output As Byte, ByVal input As Byte) As Collection
        ' Under On Error Resume Next, a runtime error inside skips to the next statement, and the
        ' method still ends by adding state 1.
        On Error Resume Next

        Dim Ret As New Collection
        Dim ComandoOUT() As Byte
        Dim paramOutput(0) As Byte
        Dim paramInput(0) As Byte
        Dim paramToSend() As Byte

        'Check Entrada
        If input > 8 Then
            'Fuente
            If input >= 23 Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If

        Else
            If input > ZES22_Info.Data.num_entradas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        If output > 8 Then
            'Fuente
            If output > 16 Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        Else
            If output > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            ElseIf output < 1 Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'Output
        paramOutput(0) = output

        'Input
        paramInput(0) = input

        ' The payload is two bytes, output then input. add_Command_ZES22_If_Not_Equal removes only
        ' an identical queued frame, so several different routings queued before the worker runs
        ' all reach the unit, in queue order.
        ReDim paramToSend(paramOutput.Length + paramInput.Length - 1)
        Buffer.BlockCopy(paramOutput, 0, paramToSend, 0, paramOutput.Length)
        Buffer.BlockCopy(paramInput, 0, paramToSend, paramOutput.Length, paramInput.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_OUTPUT, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOUT)

        paramOutput = Nothing
        paramInput = Nothing
        paramToSend = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to 4, and at most num_salidas. add_Command_ZES22_Channel removes any older queued
    ''' mute frame for the same output, so only the last value set before the worker sends reaches
    ''' the unit. Outside config mode, muting output 2 builds 00 02 FF DB 02 E1 02 01: size 2, code
    ''' &amp;HFFDB, byte 4 = 2, and checksum (0+2+255+219+2+2+1) Mod 256 = 225.
    ''' </summary>
    Public Function foSetMute(ByVal id As Byte, ByVal Mute As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim paramId(0) As Byte
        Dim paramMute(0) As Byte
        Dim paramToSend() As Byte

        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'SalidaID
        paramId(0) = id

        'Mute
        paramMute(0) = myCByte(Mute)

        ReDim paramToSend(paramId.Length + paramMute.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramMute, 0, paramToSend, paramId.Length, paramMute.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_MUTE, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOUT)

        paramMute = Nothing
        paramId = Nothing
        paramToSend = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")
        Return Ret

    End Function

    ''' <summary>
    ''' e_s True selects an input, checked against num_entradas; False selects an output, checked
    ''' against num_salidas. The gain must lie in -100 to 0. The payload is id, direction flag and
    ''' the gain's raw byte.
    ''' </summary>
    Public Function foSetGain(ByVal id As Byte, ByVal e_s As Boolean, ByVal gain As SByte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim paramId(0) As Byte
        Dim param_e_s(0) As Byte
        Dim paramGain(0) As SByte
        Dim paramToSend() As Byte

        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If e_s Then
                If id > ZES22_Info.Data.num_entradas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            Else
                If id > ZES22_Info.Data.num_salidas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            End If

        End If

        'Check Gain
        If gain > MAX_GAIN Or gain < MIN_GAIN Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        paramId(0) = id

        'E_S
        param_e_s(0) = myCByte(e_s)

        'Gain
        paramGain(0) = gain

        ' Buffer.BlockCopy copies the SByte's bits unchanged, so a gain of -20 lands in the
        ' payload as 236 (&HEC).
        ReDim paramToSend(paramId.Length + param_e_s.Length + paramGain.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(param_e_s, 0, paramToSend, paramId.Length, param_e_s.Length)
        Buffer.BlockCopy(paramGain, 0, paramToSend, paramId.Length + param_e_s.Length, paramGain.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_GAIN_ADAU, UDP_SET, paramToSend)
        ' add_Command_ZES22_Gain removes only older 9-byte frames with the same code and the same
        ' three payload bytes. Successive gains with different values for one channel therefore
        ' all stay queued and are sent in turn.
        add_Command_ZES22_Gain(ComandoOut)

        paramId = Nothing
        param_e_s = Nothing
        paramGain = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' GPIO 1 to 16. The payload is id, direction flag and level flag; the preset loader passes
    ''' config_gpio as the direction and level_gpio as the level. Any two frames that differ in a
    ''' byte both stay queued.
    ''' </summary>
    Public Function foSetGPIO_IO(ByVal id As Byte, ByVal input As Boolean, ByVal high As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim paramId(0) As Byte
        Dim paramIn(0) As Byte
        Dim paramHigh(0) As Byte
        Dim paramToSend() As Byte

        'Check ID
        If id < 1 Or id > 16 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'GPIO ID
        paramId(0) = id

        'Input
        paramIn(0) = myCByte(input)

        'High
        paramHigh(0) = myCByte(high)

        ReDim paramToSend(paramId.Length + paramIn.Length + paramHigh.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramIn, 0, paramToSend, paramId.Length, paramIn.Length)
        Buffer.BlockCopy(paramHigh, 0, paramToSend, paramId.Length + paramIn.Length, paramHigh.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_GPIO_IO, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOUT)

        paramId = Nothing
        paramIn = Nothing
        paramHigh = Nothing
        paramToSend = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Sets the active state of GPIO 1 to 16; the preset loader calls it only for pins whose saved
    ''' config_gpio flag is False.
    ''' </summary>
    Public Function foSetGPIO(ByVal id As Byte, ByVal active As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim paramId(0) As Byte
        Dim paramState(0) As Byte
        Dim paramToSend() As Byte

        'Check ID
        If id < 1 Or id > 16 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'GPIO ID
        paramId(0) = id

        'state
        paramState(0) = myCByte(active)

        ReDim paramToSend(paramId.Length + paramState.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramState, 0, paramToSend, paramId.Length, paramState.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_GPIO, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOUT)

        paramId = Nothing
        paramState = Nothing
        paramToSend = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' RX bundles (input True) run 1 to 8 and TX bundles 1 to 4, matching the 8 RX and 4 TX
    ''' addresses that GET_INFO reports. The payload is bundle, 16-bit address, direction flag.
    ''' </summary>
    Public Function foSetBundleCobraNet(ByVal bundle As Byte, ByVal addr_bundle As UShort, ByVal input As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim auxBundle(0) As Byte
        Dim auxAddress() As Byte
        Dim auxE_S(0) As Byte
        Dim paramToSend() As Byte


        'Check bundle
        If bundle < 1 Or bundle > 8 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If Not input Then
                If bundle > 4 Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            End If
        End If

        'bundle
        auxBundle(0) = bundle

        'addr_bundle
        auxAddress = BitConverter.GetBytes(addr_bundle)
        ' BitConverter yields the low byte first on a little-endian host, and Array.Reverse puts
        ' the high byte first as the unit expects: address 1000 (&H03E8) is sent as 03 E8.
        Array.Reverse(auxAddress)

        'Input
        auxE_S(0) = myCByte(input)

        ReDim paramToSend(auxBundle.Length + auxAddress.Length + auxE_S.Length - 1)
        Buffer.BlockCopy(auxBundle, 0, paramToSend, 0, auxBundle.Length)
        Buffer.BlockCopy(auxAddress, 0, paramToSend, auxBundle.Length, auxAddress.Length)
        Buffer.BlockCopy(auxE_S, 0, paramToSend, auxBundle.Length + auxAddress.Length, auxE_S.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_BUNDLE, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOut)

        auxBundle = Nothing
        auxAddress = Nothing
        auxE_S = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Bundle ranges as in foSetBundleCobraNet, submap 1 to 8, value 0 to 40. The payload is four
    ''' bytes: bundle, submap, value, direction flag. Only an identical queued frame is replaced.
    ''' </summary>
    Public Function foSetSubMapCobraNet(ByVal bundle As Byte, ByVal submap As Byte, ByVal value As Byte, ByVal input As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim auxBundle(0) As Byte
        Dim auxSubMap(0) As Byte
        Dim auxValue(0) As Byte
        Dim auxE_S(0) As Byte
        Dim paramToSend() As Byte

        'Check canalBundle
        If bundle < 1 Or bundle > 8 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If Not input Then
                If bundle > 4 Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            End If
        End If

        'Check submap
        If submap < 1 Or submap > 8 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Check value
        If value > 40 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If


        'bundle
        auxBundle(0) = bundle

        'submap
        auxSubMap(0) = submap

        'value
        auxValue(0) = value

        'Input
        auxE_S(0) = myCByte(input)

        ReDim paramToSend(auxBundle.Length + auxSubMap.Length + auxValue.Length + auxE_S.Length - 1)
        Buffer.BlockCopy(auxBundle, 0, paramToSend, 0, auxBundle.Length)
        Buffer.BlockCopy(auxSubMap, 0, paramToSend, auxBundle.Length, auxSubMap.Length)
        Buffer.BlockCopy(auxValue, 0, paramToSend, auxBundle.Length + auxSubMap.Length, auxValue.Length)
        Buffer.BlockCopy(auxE_S, 0, paramToSend, auxBundle.Length + auxSubMap.Length + auxValue.Length, auxE_S.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_SUBMAP, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOut)

        auxBundle = Nothing
        auxSubMap = Nothing
        auxValue = Nothing
        auxE_S = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing

        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function
#End Region

#Region "GLOBAL FUNCTIONS"
    ''' <summary>
    ''' Needs ZES22_CONECTADO; otherwise the result is state 3 and no file is created. The file
    ''' holds every value decoded from the latest GET_INFO reply, written with BinaryFormatter. Any
    ''' exception jumps to err and gives state 0.
    ''' </summary>
    Public Function foSetSaveFilePreset(ByVal filePath As String) As Collection
        On Error GoTo err
        Dim Ret As New Collection
        If ZES22_CONECTADO Then
            Dim aStream As System.IO.Stream = System.IO.File.Create(filePath)
            Dim binF As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            binF.Serialize(aStream, ZES22_Info)
            aStream.Close()
            aStream = Nothing
            Ret.Add(ZES22_ERR_OK, "state")
        Else
            Ret.Add(3, "state")
        End If

        Return Ret
err:
        Ret.Add(ZES22_ERR_GENERICO, "state")
        Return Ret
    End Function

    ''' <summary>
    ''' Restores a preset file by queuing one set command per saved value and then a software reset.
    ''' The file must come from a unit with the same number of inputs; otherwise nothing is sent and
    ''' "state" is 2. expectedNumInputs receives the file's input count either way. "state" is 3
    ''' when not connected, 7 when the file is missing and 0 when it cannot be read.
    ''' </summary>
    Public Function foSetLoadFilePreset(ByVal filePath As String, Optional ByRef expectedNumInputs As Integer = 0) As Collection
        On Error Resume Next

        Dim Ret As New Collection
        If ZES22_CONECTADO Then
            If System.IO.File.Exists(filePath) Then
                Dim aStream As System.IO.Stream = System.IO.File.OpenRead(filePath)
                Dim binF As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder limits deserialization to types nested in this class. A refused type
                ' or an unreadable file throws; under On Error Resume Next, execution continues to
                ' the Err.Number test with temp_info left at its default.
                binF.Binder = New PresetBinder()
                Dim temp_info As sZES22_INFO = binF.Deserialize(aStream)
                Dim nS, nE As Integer
                ' The stream is closed before the error test, so the file is released whether or
                ' not deserialization succeeded.
                aStream.Close()
                aStream = Nothing
                binF = Nothing
                ' A nonzero Err.Number is the only failure signal here, because On Error Resume
                ' Next turns exceptions into skipped statements.
                If Err.Number <> 0 Then
                    Ret.Add(ZES22_ERR_GENERICO, "state")
                    Return Ret
                End If

                expectedNumInputs = temp_info.Data.num_entradas

                ' The file is applied only when its input count equals the live one. The loops
                ' below index the file's arrays with that count, and the setters would refuse
                ' channels above the live count anyway.
                If temp_info.Data.num_entradas = ZES22_Info.Data.num_entradas Then

                    For nS = 0 To temp_info.Data.num_entradas - 1
                        ' Llamada a la nueva función de configuración del igualador
                        foSetEnableEqualizer(nS + 1, True, temp_info.Input(nS).equalizer.pEnableEq)
                        ' Bands 1 to 7 come from slots 0 to 6. Each goes through the same range
                        ' checks as a direct foSetEqualizer call, so a saved value out of range is
                        ' dropped with state 2.
                        For nE = 0 To 6
                            foSetEqualizer(nS + 1, True, nE + 1, temp_info.Input(nS).equalizer.pBoost(nE), temp_info.Input(nS).equalizer.pFrec(nE), temp_info.Input(nS).equalizer.pQSlope(nE))
                        Next nE
                        foSetGain(nS + 1, True, temp_info.Input(nS).pGain)
                        foSetPhantomEnable(nS + 1, temp_info.Data.phantom(nS))
                        foSetBoost(nS + 1, temp_info.Data.boost(nS))
                        foSetAtt(nS + 1, temp_info.Data.att(nS))
                    Next nS

                    ' Outputs use the file's num_salidas, but each setter still checks the id
                    ' against the live num_salidas.
                    For nS = 0 To temp_info.Data.num_salidas - 1
                        foSetMute(nS + 1, temp_info.Data.Mute(nS))
                        ' Llamada a la nueva función de configuración del igualador
                        foSetEnableEqualizer(nS + 1, False, temp_info.Output(nS).equalizer.pEnableEq)
                        For nE = 0 To 6
                            foSetEqualizer(nS + 1, False, nE + 1, temp_info.Output(nS).equalizer.pBoost(nE), temp_info.Output(nS).equalizer.pFrec(nE), temp_info.Output(nS).equalizer.pQSlope(nE))
                        Next nE
                        foSetGain(nS + 1, False, temp_info.Output(nS).pGain)
                        foSetEnableLimiter(nS + 1, temp_info.Output(nS).pEnableLim)
                        foSetTCLimiter(nS + 1, temp_info.Output(nS).pTcLim)
                        foSetDecayLimiter(nS + 1, temp_info.Output(nS).pDecayLim)
                        foSetThresholdLimiter(nS + 1, temp_info.Output(nS).pThressHoldLim)
                        foSetEnableTone(nS + 1, temp_info.Output(nS).pEnableTono)
                        foSetFrecTone(nS + 1, temp_info.Output(nS).pFrecTono)
                        foSetGainTone(nS + 1, temp_info.Output(nS).pMixerTono)
                        ' pGainLine is stored as Single; CShort rounds it to the Short that
                        ' foSetGainOutputLinear takes.
                        foSetGainOutputLinear(nS + 1, CShort(temp_info.Output(nS).pGainLine))
                        foSetEnableFilter(nS + 1, temp_info.Output(nS).pEnableFiltro)
                        foSetFilter(nS + 1, temp_info.Output(nS).pFrecFiltro, temp_info.Output(nS).pGainFiltro)
                    Next nS

                    foSetGainPrio(temp_info.Prio.gainPrio)
                    foSetCobraNetTXPrioEnable(temp_info.Prio.cobranet_prio_TX_habilitada)
                    foSetCobraNetTXPrioBundleAddr(temp_info.Prio.address_bundle_TX_prio)

                    ' The file keeps the raw activation byte; any nonzero value is restored as the
                    ' high level.
                    If temp_info.Prio.ent_man_nivel_activacion = 0 Then
                        foSetPrioActiveLevel(False)
                    Else
                        foSetPrioActiveLevel(True)
                    End If

                    ' Output numbers 1 to 16 each get their saved source. Numbers 9 to 16 pass
                    ' foSetOutput regardless of live counts, while 1 to 8 are still checked
                    ' against num_salidas.
                    For nS = 1 To 16
                        foSetOutput(nS, temp_info.Cobranet.ucCM2_Salida(nS - 1))
                    Next nS
                    ' All 8 RX and 4 TX bundles are restored with their 8 submap values each, the
                    ' same ranges foSetBundleCobraNet and foSetSubMapCobraNet accept.
                    For nS = 1 To 8
                        foSetBundleCobraNet(nS, temp_info.Cobranet.usCM2_RxBundle(nS - 1), True)
                        For nE = 1 To 8
                            foSetSubMapCobraNet(nS, nE, temp_info.Cobranet.ucCM2_RxSubMap(nS - 1, nE - 1), True)
                        Next nE
                    Next nS
                    For nS = 1 To 4
                        foSetBundleCobraNet(nS, temp_info.Cobranet.usCM2_TxBundle(nS - 1), False)
                        For nE = 1 To 8
                            foSetSubMapCobraNet(nS, nE, temp_info.Cobranet.ucCM2_TxSubMap(nS - 1, nE - 1), False)
                        Next nE
                    Next nS

                    ' Every pin gets its direction and level; a pin whose saved direction flag is
                    ' False also gets its active state.
                    For nS = 1 To 16
                        foSetGPIO_IO(nS, temp_info.Data.config_gpio(nS - 1), temp_info.Data.level_gpio(nS - 1))
                        If Not temp_info.Data.config_gpio(nS - 1) Then
                            foSetGPIO(nS, temp_info.Data.active_gpio(nS - 1))
                        End If
                    Next

                    foSetRS232_485(temp_info.Serial.rs232_485)
                    foSetMan24V(temp_info.Data.MAN_24V)
                    foSetACSIModeEnable(temp_info.Mics.acsiModeEnabled)

                    ' The reset is queued last and normally appended, so the worker sends it only
                    ' after every set frame queued above. State 1 means the frames were queued,
                    ' not that the unit applied them.
                    foSetSoftwareReset()

                    Ret.Add(ZES22_ERR_OK, "state")
                Else
                    Ret.Add(ZES22_ERR_PARAM, "state")
                End If
                temp_info = Nothing
            Else
                Ret.Add(7, "state")
            End If
        Else
            Ret.Add(3, "state")
        End If

        Return Ret
    End Function

    ''' <summary>
    ''' The frame is the bare 6-byte header with size 0. add_Command_ZES22 removes any reset still
    ''' waiting, so several calls before the worker runs produce one reset.
    ''' </summary>
    Public Function foSetSoftwareReset() As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte

        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_RESET, UDP_SET, Nothing)
        add_Command_ZES22(ComandoOut)
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Settings without a channel go through add_Command_ZES22, which removes every older queued
    ''' frame with the same code. Two calls made before the worker runs therefore send only the
    ''' second value.
    ''' </summary>
    Public Function foSetCobraNetTXPrioEnable(ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim newEnable(0) As Byte

        newEnable(0) = myCByte(enable)

        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ENABLE_TX_COBRANET_PRIO, UDP_SET, newEnable)
        add_Command_ZES22(ComandoOut)

        newEnable = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")


        Return Ret
    End Function

    ''' <summary>
    ''' RX counterpart of foSetCobraNetTXPrioEnable, with the same replace-older rule.
    ''' </summary>
    Public Function foSetCobraNetRXPrioEnable(ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim newEnable(0) As Byte

        newEnable(0) = myCByte(enable)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ENABLE_RX_COBRANET_PRIO, UDP_SET, newEnable)
        add_Command_ZES22(ComandoOut)

        newEnable = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' The bundle address is sent big-endian with no range check, and a newer call replaces any
    ''' queued one.
    ''' </summary>
    Public Function foSetCobraNetTXPrioBundleAddr(ByVal addr_bundle As UShort) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim newAddrbundle() As Byte
        Dim auxParam() As Byte

        newAddrbundle = BitConverter.GetBytes(addr_bundle)
        Array.Reverse(newAddrbundle)

        ReDim auxParam(newAddrbundle.Length - 1)
        Buffer.BlockCopy(newAddrbundle, 0, auxParam, 0, newAddrbundle.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_TX_PRIO, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOut)

        newAddrbundle = Nothing
        auxParam = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' RX counterpart of foSetCobraNetTXPrioBundleAddr, differing only in the command code.
    ''' </summary>
    Public Function foSetCobraNetRXPrioBundleAddr(ByVal addr_bundle As UShort) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim newAddrbundle() As Byte
        Dim auxParam() As Byte

        newAddrbundle = BitConverter.GetBytes(addr_bundle)
        Array.Reverse(newAddrbundle)

        ReDim auxParam(newAddrbundle.Length - 1)
        Buffer.BlockCopy(newAddrbundle, 0, auxParam, 0, newAddrbundle.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_RX_PRIO, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOut)

        newAddrbundle = Nothing
        auxParam = Nothing
        ComandoOut = Nothing

        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' The submap byte is passed through unchecked; the RX version below differs only in the
    ''' command code.
    ''' </summary>
    Public Function foSetCobraNetTXPrioSubMap(ByVal submap As Byte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim auxParam(0) As Byte

        auxParam(0) = submap
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_TX_PRIO_SUBMAP, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOut)

        auxParam = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    Public Function foSetCobraNetRXPrioSubMap(ByVal submap As Byte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim auxParam(0) As Byte

        auxParam(0) = submap
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_RX_PRIO_SUBMAP, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOut)

        auxParam = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' The byte is sent as given, with no range check.
    ''' </summary>
    Public Function foSetLocalPriorityFirst(ByVal localFirst As Byte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim auxParam(0) As Byte

        auxParam(0) = localFirst
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_LOCAL_PRIO_FIRST, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOut)

        auxParam = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' True is sent as 1; Serial.rs232_485 marks True as RS232.
    ''' </summary>
    Public Function foSetRS232_485(ByVal rs232 As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxSerialRS(0) As Byte
        Dim auxParam() As Byte

        auxSerialRS(0) = myCByte(rs232)
        ReDim auxParam(auxSerialRS.Length - 1)
        Buffer.BlockCopy(auxSerialRS, 0, auxParam, 0, auxSerialRS.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_RS232_485, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxSerialRS = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' The id is sent big-endian, e.g. 100 as 00 64, with no range check. Calls made before the
    ''' worker sends replace each other.
    ''' </summary>
    Public Function foSetIDVLANDatos(ByVal id As UShort) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxIdVLANDatos() As Byte
        Dim auxParam() As Byte

        auxIdVLANDatos = BitConverter.GetBytes(id)
        Array.Reverse(auxIdVLANDatos)
        ReDim auxParam(auxIdVLANDatos.Length - 1)
        Buffer.BlockCopy(auxIdVLANDatos, 0, auxParam, 0, auxIdVLANDatos.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_VLAN_DATOS, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxIdVLANDatos = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Same encoding as foSetIDVLANDatos, under its own code.
    ''' </summary>
    Public Function foSetIDVLANAudio(ByVal id As UShort) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxIdVLANAudio() As Byte
        Dim auxParam() As Byte

        auxIdVLANAudio = BitConverter.GetBytes(id)
        Array.Reverse(auxIdVLANAudio)
        ReDim auxParam(auxIdVLANAudio.Length - 1)
        Buffer.BlockCopy(auxIdVLANAudio, 0, auxParam, 0, auxIdVLANAudio.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_VLAN_AUDIO, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxIdVLANAudio = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' True is sent as 1.
    ''' </summary>
    Public Function foSetLanguage_ES_EN(ByVal es As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxLanguage(0) As Byte
        Dim auxParam() As Byte

        auxLanguage(0) = myCByte(es)
        ReDim auxParam(auxLanguage.Length - 1)
        Buffer.BlockCopy(auxLanguage, 0, auxParam, 0, auxLanguage.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_LANGUAGE_ES_EN, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxLanguage = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Accepts 0 to 4. The new count appears in ZES22_Info only after a later GET_INFO reply, and
    ''' from then on the setters' channel checks follow it.
    ''' </summary>
    Public Function foSetNumInputs(ByVal inputs As Byte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxnumChImputs(0) As Byte
        Dim auxParam() As Byte

        If inputs > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        auxnumChImputs(0) = inputs
        ReDim auxParam(auxnumChImputs.Length - 1)
        Buffer.BlockCopy(auxnumChImputs, 0, auxParam, 0, auxnumChImputs.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_NUM_INPUTS, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxnumChImputs = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' One flag byte, 1 for True.
    ''' </summary>
    Public Function foSetSDEnable(ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxEnableSD(0) As Byte
        Dim auxParam() As Byte

        auxEnableSD(0) = myCByte(enable)
        ReDim auxParam(auxEnableSD.Length - 1)
        Buffer.BlockCopy(auxEnableSD, 0, auxParam, 0, auxEnableSD.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_SD_ENABLE, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxEnableSD = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' One flag byte; the preset loader restores it from Data.MAN_24V.
    ''' </summary>
    Public Function foSetMan24V(ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxEnable(0) As Byte
        Dim auxParam() As Byte

        auxEnable(0) = myCByte(enable)
        ReDim auxParam(auxEnable.Length - 1)
        Buffer.BlockCopy(auxEnable, 0, auxParam, 0, auxEnable.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_MAN_24V, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxEnable = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' One flag byte, 1 for True.
    ''' </summary>
    Public Function foSetCobraNetEnable(ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxEnable(0) As Byte
        Dim auxParam() As Byte

        auxEnable(0) = myCByte(enable)
        ReDim auxParam(auxEnable.Length - 1)
        Buffer.BlockCopy(auxEnable, 0, auxParam, 0, auxEnable.Length)
        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_ENABLE, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOUT)

        auxEnable = Nothing
        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Only the upper bound is checked, against num_entradas, so input 0 passes.
    ''' add_Command_ZES22_If_Not_Equal keeps an on frame and an off frame for the same input both
    ''' queued, and they are sent in order.
    ''' </summary>
    Public Function foSetPhantomEnable(ByVal input As Byte, ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim param_input(0) As Byte
        Dim param_enable(0) As Byte
        Dim paramToSend() As Byte

        'Check ID
        If input > ZES22_Info.Data.num_entradas Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        param_input(0) = input

        'Enable
        param_enable(0) = myCByte(enable)

        ReDim paramToSend(param_input.Length + param_enable.Length - 1)
        Buffer.BlockCopy(param_input, 0, paramToSend, 0, param_input.Length)
        Buffer.BlockCopy(param_enable, 0, paramToSend, param_input.Length, param_enable.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_PHANTOM_ENABLE, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOut)

        param_input = Nothing
        param_enable = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")
        Return Ret
    End Function

    ''' <summary>
    ''' Same checks and queueing as foSetPhantomEnable; the flag passes through an SByte array,
    ''' which carries 0 or 1 unchanged.
    ''' </summary>
    Public Function foSetBoost(ByVal id As Byte, ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim param_id(0) As Byte
        Dim param_enable(0) As SByte
        Dim paramToSend() As Byte

        'Check ID
        If id > ZES22_Info.Data.num_entradas Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        param_id(0) = id

        'Enable
        param_enable(0) = myCByte(enable)

        ReDim paramToSend(param_id.Length + param_enable.Length - 1)
        Buffer.BlockCopy(param_id, 0, paramToSend, 0, param_id.Length)
        Buffer.BlockCopy(param_enable, 0, paramToSend, param_id.Length, param_enable.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_BOOST, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOut)

        param_id = Nothing
        param_enable = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Same checks, encoding and queueing as foSetBoost, under the ATT code.
    ''' </summary>
    Public Function foSetAtt(ByVal id As Byte, ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim param_id(0) As Byte
        Dim param_enable(0) As SByte
        Dim paramToSend() As Byte

        'Check ID
        If id > ZES22_Info.Data.num_entradas Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        param_id(0) = id

        'Enable
        param_enable(0) = myCByte(enable)

        ReDim paramToSend(param_id.Length + param_enable.Length - 1)
        Buffer.BlockCopy(param_id, 0, paramToSend, 0, param_id.Length)
        Buffer.BlockCopy(param_enable, 0, paramToSend, param_id.Length, param_enable.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ATT, UDP_SET, paramToSend)
        add_Command_ZES22_If_Not_Equal(ComandoOut)

        param_id = Nothing
        param_enable = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")
        Return Ret
    End Function

    ''' <summary>
    ''' True is sent as 1; the preset loader maps any nonzero saved byte to True.
    ''' </summary>
    Public Function foSetPrioActiveLevel(ByVal high As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim auxLevel(0) As Byte

        auxLevel(0) = myCByte(high)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_PRIO_ACTIVE_LEVEL, UDP_SET, auxLevel)
        add_Command_ZES22(ComandoOut)

        auxLevel = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Accepts -100 to 12, a higher top than MAX_GAIN. The raw byte is sent, and a newer call
    ''' replaces any queued one.
    ''' </summary>
    Public Function foSetGainPrio(ByVal gain As SByte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim paramGain(0) As SByte
        Dim auxParam() As Byte

        'Check Gain
        If gain > 12 Or gain < MIN_GAIN Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Gain
        paramGain(0) = gain
        ReDim auxParam(paramGain.Length - 1)
        Buffer.BlockCopy(paramGain, 0, auxParam, 0, paramGain.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_GAIN_PRIO, UDP_SET, auxParam)
        add_Command_ZES22(ComandoOut)

        paramGain = Nothing
        auxParam = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas. add_Command_ZES22_Channel replaces an older queued filter-enable
    ''' frame for the same output.
    ''' </summary>
    Public Function foSetEnableFilter(ByVal id As Byte, ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte

        Dim paramId(0) As Byte
        Dim paramEnable(0) As Byte
        Dim paramToSend() As Byte

        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'SalidaID
        paramId(0) = id

        'Enable/Mute
        paramEnable(0) = myCByte(enable)

        'Preparo la trama a enviar
        ReDim paramToSend(paramId.Length + paramEnable.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramEnable, 0, paramToSend, paramId.Length, paramEnable.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_FILTRO_ENABLE_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        paramEnable = Nothing
        paramId = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' The id is checked against num_entradas or num_salidas depending on direction.
    ''' add_Command_ZES22_Channel_E_S replaces an older queued frame only when both id and direction
    ''' match.
    ''' </summary>
    Public Function foSetEnableEqualizer(ByVal id As Byte, ByVal e_s As Boolean, ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim paramId(0) As Byte
        Dim paramE_S(0) As Byte
        Dim paramEnable(0) As Byte
        Dim paramToSend() As Byte

        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If e_s Then
                If id > ZES22_Info.Data.num_entradas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            Else
                If id > ZES22_Info.Data.num_salidas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            End If
        End If

        'CanalID
        paramId(0) = id

        'Input/Output
        paramE_S(0) = myCByte(e_s)

        'Enable
        paramEnable(0) = myCByte(enable)

        'Preparo la trama a enviar
        ReDim paramToSend(paramId.Length + paramE_S.Length + paramEnable.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramE_S, 0, paramToSend, paramId.Length, paramE_S.Length)
        Buffer.BlockCopy(paramEnable, 0, paramToSend, paramId.Length + paramE_S.Length, paramEnable.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ECUALIZADOR_ENABLE_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel_E_S(ComandoOut)

        paramEnable = Nothing
        paramE_S = Nothing
        paramId = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Channel 1 to 4 within the live count, band 1 to 7, boost -10 to 10, frequency 3 to 60000,
    ''' Q/slope up to 5100. The 9-byte payload is id, direction, band, boost, frequency (2 bytes),
    ''' Q/slope (2 bytes), phase. add_Command_ZES22_Channel_E_S_Band replaces an older queued frame
    ''' for the same id, direction and band.
    ''' </summary>
    Public Function foSetEqualizer(ByVal id As Byte, ByVal e_s As Boolean, ByVal band As Byte, ByVal boost As SByte, ByVal frec As UShort, ByVal q_slope As UShort) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        ' phaseQ is fixed at 0, so its range check always passes and the last payload byte is
        ' always 0.
        Dim phaseQ As SByte = 0
        Dim paramId(0) As Byte
        Dim paramE_S(0) As Byte
        Dim paramBand(0) As Byte
        Dim paramBoost(0) As Byte
        Dim paramFrec() As Byte
        Dim paramQslope() As Byte
        Dim paramPhase(0) As Byte
        Dim paramToSend() As Byte

        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If e_s Then
                If id > ZES22_Info.Data.num_entradas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            Else
                If id > ZES22_Info.Data.num_salidas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            End If
        End If

        'Check Banda
        If band < 1 Or band > 7 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Check Boost
        If boost < -10 Or boost > 10 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Check Frec
        If frec < 3 Or frec > 60000 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Check Q-slope
        If q_slope > 5100 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Check PhaseQ
        If phaseQ < -15 Or phaseQ > 15 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        paramId(0) = id

        'Input/Output
        paramE_S(0) = myCByte(e_s)

        'Banda
        paramBand(0) = band

        'Boost
        paramBoost(0) = myCByte(boost)

        'Frec
        paramFrec = BitConverter.GetBytes(frec)
        ' The frequency goes big-endian, so 1000 is sent as 03 E8; Q/slope below uses the same
        ' byte swap.
        Array.Reverse(paramFrec)

        'Q-slope
        paramQslope = BitConverter.GetBytes(q_slope)
        Array.Reverse(paramQslope)

        'PhaseQ
        paramPhase(0) = myCByte(phaseQ)

        'Preparo la trama a enviar
        ReDim paramToSend(paramId.Length + paramE_S.Length + paramBand.Length + paramBoost.Length + paramFrec.Length + paramQslope.Length + paramPhase.Length - 1)
        ' Payload offsets are 0 id, 1 direction, 2 band, 3 boost, 4-5 frequency, 6-7 Q/slope, 8
        ' phase. In the frame these are bytes 6 to 14, and the band at frame byte 8 is one of the
        ' bytes the queue compares.
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramE_S, 0, paramToSend, paramId.Length, paramE_S.Length)
        Buffer.BlockCopy(paramBand, 0, paramToSend, paramId.Length + paramE_S.Length, paramBand.Length)
        Buffer.BlockCopy(paramBoost, 0, paramToSend, paramId.Length + paramE_S.Length + paramBand.Length, paramBoost.Length)
        Buffer.BlockCopy(paramFrec, 0, paramToSend, paramId.Length + paramE_S.Length + paramBand.Length + paramBoost.Length, paramFrec.Length)
        Buffer.BlockCopy(paramQslope, 0, paramToSend, paramId.Length + paramE_S.Length + paramBand.Length + paramBoost.Length + paramFrec.Length, paramQslope.Length)
        Buffer.BlockCopy(paramPhase, 0, paramToSend, paramId.Length + paramE_S.Length + paramBand.Length + paramBoost.Length + paramFrec.Length + paramQslope.Length, paramPhase.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ECUALIZADOR_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel_E_S_Band(ComandoOut)


        paramId = Nothing
        paramE_S = Nothing
        paramBand = Nothing
        paramBoost = Nothing
        paramFrec = Nothing
        paramQslope = Nothing
        paramPhase = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret

    End Function

    ''' <summary>
    ''' Output 1 to num_salidas, gain -1500 to 1500, sent as a big-endian signed 16-bit value: -100
    ''' becomes FF 9C. A newer call for the same output replaces a queued one.
    ''' </summary>
    Public Function foSetGainOutputLinear(ByVal id As Byte, ByVal gain As Short) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim paramId(0) As Byte
        Dim paramGain() As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'Check Gain
        If gain < -1500 Or gain > 1500 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        paramId(0) = id

        'Gain

        paramGain = BitConverter.GetBytes(gain)
        Array.Reverse(paramGain)

        ReDim paramToSend(paramId.Length + paramGain.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramGain, 0, paramToSend, paramId.Length, paramGain.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_GAIN_LINEAL_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        paramId = Nothing
        paramGain = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas. The frequency (3 to 60000) is sent big-endian, and the gain (-15 to
    ''' 15) as its two's-complement byte through myCByte, so -3 goes out as 253.
    ''' </summary>
    Public Function foSetFilter(ByVal id As Byte, ByVal Frec As UShort, ByVal Gain As SByte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte

        Dim paramId(0) As Byte
        Dim paramFrec() As Byte
        Dim paramGain(0) As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'Check Frec
        If Frec < 3 Or Frec > 60000 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Check Gain
        If Gain < -15 Or Gain > 15 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        paramId(0) = id

        'Frecuencia
        paramFrec = BitConverter.GetBytes(Frec)
        Array.Reverse(paramFrec)

        'Gain
        paramGain(0) = myCByte(Gain)

        ReDim paramToSend(paramId.Length + paramFrec.Length + paramGain.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramFrec, 0, paramToSend, paramId.Length, paramFrec.Length)
        Buffer.BlockCopy(paramGain, 0, paramToSend, paramId.Length + paramFrec.Length, paramGain.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_FILTRO_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        paramId = Nothing
        paramFrec = Nothing
        paramGain = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas; replaces a queued tone-enable frame for the same output.
    ''' </summary>
    Public Function foSetEnableTone(ByVal id As Byte, ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim param_id(0) As Byte
        Dim param_enable(0) As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'SalidaID
        param_id(0) = id

        'Enable
        param_enable(0) = myCByte(enable)

        ReDim paramToSend(param_id.Length + param_enable.Length - 1)
        Buffer.BlockCopy(param_id, 0, paramToSend, 0, param_id.Length)
        Buffer.BlockCopy(param_enable, 0, paramToSend, param_id.Length, param_enable.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_TONO_ENABLE_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        param_id = Nothing
        param_enable = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas; the frequency is sent big-endian with no range check.
    ''' </summary>
    Public Function foSetFrecTone(ByVal id As Byte, ByVal frec As UShort) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim paramId(0) As Byte
        Dim paramFrec() As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'SalidaID
        paramId(0) = id

        'Frecuencia
        paramFrec = BitConverter.GetBytes(frec)
        Array.Reverse(paramFrec)

        ReDim paramToSend(paramId.Length + paramFrec.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramFrec, 0, paramToSend, paramId.Length, paramFrec.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_TONO_FREC_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        paramId = Nothing
        paramFrec = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas; the value is sent big-endian with no range check.
    ''' </summary>
    Public Function foSetTCLimiter(ByVal id As Byte, ByVal tc As UShort) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim idParam(0) As Byte
        Dim tcParam() As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'SalidaID
        idParam(0) = id

        'TC
        tcParam = BitConverter.GetBytes(tc)
        Array.Reverse(tcParam)

        ReDim paramToSend(idParam.Length + tcParam.Length - 1)
        Buffer.BlockCopy(idParam, 0, paramToSend, 0, idParam.Length)
        Buffer.BlockCopy(tcParam, 0, paramToSend, idParam.Length, tcParam.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_LIMITADOR_TC_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        idParam = Nothing
        tcParam = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas and decay 5 to 23, sent as one byte.
    ''' </summary>
    Public Function foSetDecayLimiter(ByVal id As Byte, ByVal decay As Byte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim idParam(0) As Byte
        Dim decayParam(0) As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'Check Decay
        If decay < 5 Or decay > 23 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'SalidaID
        idParam(0) = id

        'Decay
        decayParam(0) = decay

        ReDim paramToSend(idParam.Length + decayParam.Length - 1)
        Buffer.BlockCopy(idParam, 0, paramToSend, 0, idParam.Length)
        Buffer.BlockCopy(decayParam, 0, paramToSend, idParam.Length, decayParam.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_LIMITADOR_DECAY_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        idParam = Nothing
        decayParam = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas and threshold -24 to 24, sent as the SByte's raw byte.
    ''' </summary>
    Public Function foSetThresholdLimiter(ByVal id As Byte, ByVal threshold As SByte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim idParam(0) As Byte
        Dim thresholdParam(0) As SByte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'Check Threshold
        If threshold < -24 Or threshold > 24 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'SalidaID
        idParam(0) = id

        'Threshold
        thresholdParam(0) = threshold


        ReDim paramToSend(idParam.Length + thresholdParam.Length - 1)
        Buffer.BlockCopy(idParam, 0, paramToSend, 0, idParam.Length)
        Buffer.BlockCopy(thresholdParam, 0, paramToSend, idParam.Length, thresholdParam.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_LIMITADOR_THRESHOLD_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        idParam = Nothing
        thresholdParam = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Output 1 to num_salidas and gain -100 to 0, sent as the raw byte; a newer call for the same
    ''' output replaces a queued one.
    ''' </summary>
    Public Function foSetGainTone(ByVal id As Byte, ByVal gain As SByte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim idParam(0) As Byte
        Dim gainParam(0) As SByte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'Check Gain
        If gain < MIN_GAIN Or gain > MAX_GAIN Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'SalidaID
        idParam(0) = id

        'Gain
        gainParam(0) = gain


        ReDim paramToSend(idParam.Length + gainParam.Length - 1)
        Buffer.BlockCopy(idParam, 0, paramToSend, 0, idParam.Length)
        Buffer.BlockCopy(gainParam, 0, paramToSend, idParam.Length, gainParam.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_TONO_GAIN_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        idParam = Nothing
        gainParam = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Same checks and encoding as foSetGainTone, under the output-gain code.
    ''' </summary>
    Public Function foSetOutputGain(ByVal id As Byte, ByVal gain As SByte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim idParam(0) As Byte
        Dim gainParam(0) As SByte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'Check Gain
        If gain < MIN_GAIN Or gain > MAX_GAIN Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'SalidaID
        idParam(0) = id

        'Gain
        gainParam(0) = gain

        ReDim paramToSend(idParam.Length + gainParam.Length - 1)
        Buffer.BlockCopy(idParam, 0, paramToSend, 0, idParam.Length)
        Buffer.BlockCopy(gainParam, 0, paramToSend, idParam.Length, gainParam.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_OUTPUT_GAIN_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        idParam = Nothing
        gainParam = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Unlike the other channel setters, id 0 passes; the upper limit is 4 and the live count for
    ''' the chosen direction. The action must be 1 to 3. A queued frame for the same id and
    ''' direction is replaced.
    ''' </summary>
    Public Function foSetPresets(ByVal id As Byte, ByVal e_s As Boolean, ByVal action As Byte) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim paramId(0) As Byte
        Dim paramIO(0) As Byte
        Dim paramAction(0) As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 0 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If e_s Then
                If id > ZES22_Info.Data.num_entradas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            Else
                If id > ZES22_Info.Data.num_salidas Then
                    Ret.Add(ZES22_ERR_PARAM, "state")
                    Return Ret
                End If
            End If
        End If


        'Check action
        If action < 1 Or action > 3 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'CanalID
        paramId(0) = id

        'e_s
        paramIO(0) = myCByte(e_s)

        'action
        paramAction(0) = action

        ReDim paramToSend(paramId.Length + paramIO.Length + paramAction.Length - 1)
        Buffer.BlockCopy(paramId, 0, paramToSend, 0, paramId.Length)
        Buffer.BlockCopy(paramIO, 0, paramToSend, paramId.Length, paramIO.Length)
        Buffer.BlockCopy(paramAction, 0, paramToSend, paramId.Length + paramIO.Length, paramAction.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_PRESET_CANAL_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel_E_S(ComandoOut)

        paramAction = Nothing
        paramId = Nothing
        paramIO = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function
    ''' <summary>
    ''' Output 1 to num_salidas; replaces a queued limiter-enable frame for the same output.
    ''' </summary>
    Public Function foSetEnableLimiter(ByVal id As Byte, ByVal enable As Boolean) As Collection
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOut() As Byte
        Dim param_id(0) As Byte
        Dim param_enable(0) As Byte
        Dim paramToSend() As Byte


        'Check ID
        If id < 1 Or id > 4 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        Else
            If id > ZES22_Info.Data.num_salidas Then
                Ret.Add(ZES22_ERR_PARAM, "state")
                Return Ret
            End If
        End If

        'SalidaID
        param_id(0) = id

        'Enable
        param_enable(0) = myCByte(enable)

        ReDim paramToSend(param_id.Length + param_enable.Length - 1)
        Buffer.BlockCopy(param_id, 0, paramToSend, 0, param_id.Length)
        Buffer.BlockCopy(param_enable, 0, paramToSend, param_id.Length, param_enable.Length)
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_LIMITADOR_ENABLE_ADAU, UDP_SET, paramToSend)
        add_Command_ZES22_Channel(ComandoOut)

        param_id = Nothing
        param_enable = Nothing
        paramToSend = Nothing
        ComandoOut = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret

    End Function
#End Region

#Region "Micros ACSI"
    ''' <summary>
    ''' Sends one flag byte. add_Command_ZES22_Channel compares byte 6, which here is the flag
    ''' itself. Only an older frame with the same flag is removed, so an on followed by an off both
    ''' go out.
    ''' </summary>
    Public Function foSetACSIModeEnable(ByVal enable As Boolean)
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxEnableACSI() As Byte = {myCByte(enable)}

        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ACSI_MODE_ENABLE, UDP_SET, auxEnableACSI)
        add_Command_ZES22_Channel(ComandoOUT)

        auxEnableACSI = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Address 1 to 8 and a flag. add_Command_ZES22_Channel compares the address byte, so a newer
    ''' call for the same address replaces a queued one.
    ''' </summary>
    Public Function foSetACSIDevReqResponse(ByVal addr As Byte, ByVal word As Boolean)
        On Error Resume Next
        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim auxParam(1) As Byte

        If addr < 1 Or addr > 8 Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        auxParam(0) = addr
        auxParam(1) = myCByte(word)

        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ACSI_WORD_REQ_RESPONSE, UDP_SET, auxParam)
        add_Command_ZES22_Channel(ComandoOUT)

        auxParam = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Builds a 16-bit mask from the flags and sends it big-endian: emg with amsg gives &amp;H02 Or
    ''' &amp;H10 = &amp;H12, sent as 00 12. The queue compares byte 6, the high byte, which is 0 for
    ''' every combination, so a newer status replaces any queued one.
    ''' </summary>
    Public Function foSetACSISysStatus(ByVal emg As Boolean, ByVal flt As Boolean, ByVal fltPower As Boolean, ByVal emsg As Boolean, ByVal amsg As Boolean)
        On Error Resume Next

        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim systemStatus As UInt16 = 0
        Dim paramSystemStatus() As Byte

        If emg Then
            systemStatus = systemStatus Or MIC_SYS_STATUS_FLAGS.EMG
        End If

        If flt Then
            systemStatus = systemStatus Or MIC_SYS_STATUS_FLAGS.FLT
        End If

        If fltPower Then
            systemStatus = systemStatus Or MIC_SYS_STATUS_FLAGS.FLT_PWR
        End If

        If emsg Then
            systemStatus = systemStatus Or MIC_SYS_STATUS_FLAGS.EMSG
        End If

        If amsg Then
            systemStatus = systemStatus Or MIC_SYS_STATUS_FLAGS.AMSG
        End If

        paramSystemStatus = BitConverter.GetBytes(systemStatus)
        Array.Reverse(paramSystemStatus)

        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ACSI_SYSTEM_STATUS, UDP_SET, paramSystemStatus)
        add_Command_ZES22_Channel(ComandoOUT)

        paramSystemStatus = Nothing
        ComandoOUT = Nothing

        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret
    End Function

    ''' <summary>
    ''' Needs the unit marked connected (state 3 otherwise) and firmware newer than 1.0.6 by
    ''' fiGetNumericFwVersion, that is above 10006 (state 2 otherwise). A Version still Nothing
    ''' scores 0 and is refused. The byte is sent as given.
    ''' </summary>
    Public Function foSetCobranetConductorPriority(ByVal newValue As Byte)
        Dim Ret As Collection = New Collection

        If Not (Sinc_Connect) Then
            Ret.Add(3, "state")

        ElseIf fiGetNumericFwVersion(ZES22_Info.Data.Version) <= fiGetNumericFwVersion("1.0.6") Then
            Ret.Add(ZES22_ERR_PARAM, "state")

        Else


            Dim ComandoOUT() As Byte
            Dim auxParamNewValue() As Byte = {newValue}


            ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_CONDUCTOR_PRIORITY, UDP_SET, auxParamNewValue)
            add_Command_ZES22_Channel(ComandoOUT)

            auxParamNewValue = Nothing
            ComandoOUT = Nothing

            Ret.Add(ZES22_ERR_OK, "state")

        End If

        Return Ret
    End Function

    ''' <summary>
    ''' Decodes a GET_MICS_INFO reply. An 8-byte block header must have type MIC_CONNECTION_INFO;
    ''' the device count and status version follow, then one sector per device. Status sectors
    ''' update Mics.devices in arrival order, and events fire only when every sector was a status
    ''' sector.
    ''' </summary>
    Private Sub procesa_ZES22_Mics_Info(ByVal Comando() As Byte)
        Dim cmdPtr As UInt16 = 8
        Dim zoneGroup As UInt16
        Dim secSize As UInt16 = 0
        Dim goodCmds As UInt16 = 0
        Dim devicesEnumerated As UInt16 = 0

        Dim devUid As UInt32
        Dim devType As UInt16
        Dim devAddr As UInt16
        Dim fwVerStr As String = String.Empty
        Dim statusVer As UInt16
        Dim statusWord As UInt32
        Dim fltWord As UInt32
        Dim operationId As UInt16
        Dim allZones As Boolean
        Dim actZonesWord As UInt16
        Dim zonesSelection() As UInt16
        Dim actualZone As UInt16

        Dim prevTalkRequest As Boolean
        Dim prevVapOpRequest As Boolean
        Dim prevEvRequest As Boolean
        Dim prevGotWord As Boolean


        Dim talkRequestsListTmp() As Integer = {}
        Dim evRequestsListTmp() As Integer = {}
        Dim vapRequestsListTmp() As Integer = {}
        Dim gotWordsListTmp() As Integer = {}

        ' Waits up to 100 ms. If foGetMicObject holds the semaphore longer, the reply is dropped;
        ' because Mics.statusVer stays unchanged, the next GET_INFO reply requests the data again.
        If Not (micsInfoAccessSemaphore.WaitOne(TIMEOUT)) Then Exit Sub

        Try
            ' Array.Reverse in place turns each big-endian field into the order BitConverter reads
            ' on a little-endian host. This alters the array, which is the copy made in
            ' procesa_ZES22_Sinc_Command.
            Array.Reverse(Comando, cmdPtr, 2) 'Microphone info command type
            Dim micsInfoCmdType As UInt16 = BitConverter.ToUInt16(Comando, cmdPtr)
            cmdPtr += 2
            Array.Reverse(Comando, cmdPtr, 2) ' Command size
            secSize = BitConverter.ToUInt16(Comando, cmdPtr)
            cmdPtr += 2
            ' The pointer is now 16: device count at 16-17, status version at 18-19, then 16
            ' reserved bytes, so the first sector starts at 36.
            cmdPtr += 4 'Command CheckSum y RFU

            If micsInfoCmdType <> MIC_CMD_TYPES.MIC_CONNECTION_INFO Then
                Comando = Nothing
                Exit Sub
            End If

            Array.Reverse(Comando, cmdPtr, 2) 'device count
            devicesEnumerated = BitConverter.ToUInt16(Comando, cmdPtr)
            cmdPtr += 2
            Array.Reverse(Comando, cmdPtr, 2) 'statusVer
            statusVer = BitConverter.ToUInt16(Comando, cmdPtr)
            cmdPtr += 2
            cmdPtr += 16 'RFU

            ' Resized only when the count changes. ReDim Preserve keeps existing entries, so the
            ' edge tests below compare against the previous flags. A count of 0 gives an empty
            ' array (0 To -1), and the sector loop does not run.
            If ZES22_Info.Mics.devicesCount <> devicesEnumerated Then
                ReDim Preserve ZES22_Info.Mics.devices(0 To (devicesEnumerated - 1))
                ZES22_Info.Mics.devicesCount = devicesEnumerated
            End If

            ' Each sector opens with an 8-byte header. Sectors of another type are skipped by
            ' their size field; a status sector's body is walked field by field and its size field
            ' is not used.
            For secIndex As UInt16 = 1 To devicesEnumerated
                Array.Reverse(Comando, cmdPtr, 2) 'Sector type
                micsInfoCmdType = BitConverter.ToUInt16(Comando, cmdPtr)
                cmdPtr += 2
                Array.Reverse(Comando, cmdPtr, 2) 'Sector size
                secSize = BitConverter.ToUInt16(Comando, cmdPtr)
                cmdPtr += 2
                cmdPtr += 4 'Sector CheckSum y RFU

                If micsInfoCmdType <> MIC_CMD_TYPES.MIC_STATUS Then
                    cmdPtr += secSize
                    Continue For

                End If

                ' A status sector body is 72 bytes. In order: UID 4, type 2, address 2, firmware
                ' text 8, reserved 16, a skipped 2-byte field, status word 4, operation id 2,
                ' fault word 4, reserved 8, zone-group word 2, reserved 1, all-zones byte 1 and 16
                ' zone bytes.
                Array.Reverse(Comando, cmdPtr, 4) 'Device UID
                devUid = BitConverter.ToUInt32(Comando, cmdPtr)
                cmdPtr += 4
                Array.Reverse(Comando, cmdPtr, 2) 'Device Type
                devType = BitConverter.ToUInt16(Comando, cmdPtr)
                cmdPtr += 2
                Array.Reverse(Comando, cmdPtr, 2) 'devAddr
                devAddr = BitConverter.ToUInt16(Comando, cmdPtr)
                cmdPtr += 2
                fwVerStr = System.Text.Encoding.ASCII.GetString(Comando, cmdPtr, 8) ' FW Ver
                cmdPtr += 8
                cmdPtr += 16 'rfu

                Array.Reverse(Comando, cmdPtr, 2) ' tailbeat
                BitConverter.ToUInt16(Comando, cmdPtr)
                cmdPtr += 2

                Array.Reverse(Comando, cmdPtr, 4) 'Status word
                statusWord = BitConverter.ToUInt32(Comando, cmdPtr)
                cmdPtr += 4
                Array.Reverse(Comando, cmdPtr, 2) 'Operation ID
                operationId = BitConverter.ToUInt16(Comando, cmdPtr)
                cmdPtr += 2
                Array.Reverse(Comando, cmdPtr, 4) 'Fault Flags
                fltWord = BitConverter.ToUInt32(Comando, cmdPtr)
                cmdPtr += 4

                cmdPtr += 8 'RFU
                Array.Reverse(Comando, cmdPtr, 2) ' Zones selection
                actZonesWord = BitConverter.ToUInt16(Comando, cmdPtr)
                cmdPtr += 2

                cmdPtr += 1 ' RFU

                ' Array.Reverse over one byte changes nothing; ToBoolean reads any nonzero byte as
                ' True.
                Array.Reverse(Comando, cmdPtr, 1) 'all zones
                allZones = BitConverter.ToBoolean(Comando, cmdPtr)
                cmdPtr += 1

                ReDim zonesSelection(-1)

                ' All 16 zone bytes are consumed whatever the group word says. Bits count only in
                ' groups whose bit is set, and zone = 1 + group × 8 + bit. With bit 2 set in the
                ' group word and a zone byte of &H05 for group 2, zones 17 and 19 are added.
                For zoneGroup = 0 To 15
                    If (actZonesWord And (1 << zoneGroup)) <> 0 Then
                        actualZone = 1 + zoneGroup * 8
                        For I = 0 To 7
                            If (Comando(cmdPtr) And (1 << I)) <> 0 Then
                                ReDim Preserve zonesSelection(0 To zonesSelection.Length)
                                zonesSelection(zonesSelection.Length - 1) = actualZone
                            End If
                            actualZone += 1
                        Next
                    End If

                    cmdPtr += 1
                Next

                ' goodCmds counts status sectors and is also the 1-based device slot, so status
                ' sectors fill devices in the order they arrive.
                goodCmds += 1

                With ZES22_Info.Mics.devices(goodCmds - 1)
                    ' Previous flags are saved before they are overwritten so that edges can be
                    ' detected.
                    prevTalkRequest = .talkRequest
                    prevVapOpRequest = .vapOpRequest
                    prevEvRequest = .evRequest
                    prevGotWord = .gotWord
                    .connected = True
                    .deviceUid = devUid
                    .deviceType = devType
                    .deviceAddr = devAddr
                    .fwVer = fwVerStr
                    .statusVer = CUShort(statusWord)
                    .fltFlags = fltWord
                    .talkRequest = (statusWord And MIC_DEV_STATUS_FLAGS.TALK_REQ) <> 0
                    .evRequest = (statusWord And MIC_DEV_STATUS_FLAGS.EVENT_REQ) <> 0
                    .vapOpRequest = (statusWord And MIC_DEV_STATUS_FLAGS.VAP_REQ) <> 0
                    .gotWord = (statusWord And MIC_DEV_STATUS_FLAGS.WORD) <> 0
                    .sysEmg = (statusWord And MIC_DEV_STATUS_FLAGS.SYS_EMG) <> 0
                    .sysFlt = (statusWord And MIC_DEV_STATUS_FLAGS.SYS_FLT) <> 0
                    .allZones = allZones
                    .operationId = operationId
                    ReDim .zonesSelection(0 To zonesSelection.Length - 1)
                    Array.Copy(zonesSelection, .zonesSelection, zonesSelection.Length)

                    ' Talk, event and VAP requests are reported on their rising edge, the word
                    ' flag on its falling edge. The lists hold 1-based slots, hence t - 1 below.
                    If Not (prevTalkRequest) And .talkRequest Then
                        ReDim Preserve talkRequestsListTmp(talkRequestsListTmp.Length)
                        talkRequestsListTmp(talkRequestsListTmp.Length - 1) = goodCmds
                    End If

                    If Not (prevEvRequest) And .evRequest Then
                        ReDim Preserve evRequestsListTmp(evRequestsListTmp.Length)
                        evRequestsListTmp(evRequestsListTmp.Length - 1) = goodCmds
                    End If

                    If Not (prevVapOpRequest) And .vapOpRequest Then
                        ReDim Preserve vapRequestsListTmp(vapRequestsListTmp.Length)
                        vapRequestsListTmp(vapRequestsListTmp.Length - 1) = goodCmds
                    End If

                    If prevGotWord And Not (.gotWord) Then
                        ReDim Preserve gotWordsListTmp(gotWordsListTmp.Length)
                        gotWordsListTmp(gotWordsListTmp.Length - 1) = goodCmds
                    End If
                End With
            Next

            ' Events are raised and statusVer stored only when every enumerated sector was a
            ' status sector. Otherwise statusVer stays old and the next GET_INFO asks again.
            If goodCmds = devicesEnumerated Then
                If ZES22_Info.Mics.statusVer <> statusVer Then
                    ZES22_Info.Mics.statusVer = statusVer
                    RaiseEvent evMicStatusChanged()
                End If

                ' Events are raised while micsInfoAccessSemaphore is held, so a handler that calls
                ' foGetMicObject waits up to 100 ms and then gets a default structure. The
                ' structure is passed by value, but its zonesSelection array is the one stored in
                ' devices.
                For Each t In talkRequestsListTmp
                    RaiseEvent evMicTalkRequest(ZES22_Info.Mics.devices(t - 1))
                Next

                For Each t In evRequestsListTmp
                    RaiseEvent evMicEventRequest(ZES22_Info.Mics.devices(t - 1))
                Next

                For Each t In vapRequestsListTmp
                    RaiseEvent evMicVapOpRequest(ZES22_Info.Mics.devices(t - 1))
                Next

                For Each t In gotWordsListTmp
                    RaiseEvent evMicWordFinished(ZES22_Info.Mics.devices(t - 1))
                Next
            End If

        Catch ex As Exception

        Finally
            ' Released in Finally, so a malformed reply, whose exception is swallowed above, does
            ' not lock out later replies or foGetMicObject.
            micsInfoAccessSemaphore.Release()
        End Try
    End Sub

    Public Event evMicStatusChanged()
    Public Event evMicTalkRequest(ByVal micObj As sMIC_STATUS)
    Public Event evMicEventRequest(ByVal micObj As sMIC_STATUS)
    Public Event evMicVapOpRequest(ByVal micObj As sMIC_STATUS)
    Public Event evMicWordFinished(ByVal micObj As sMIC_STATUS)

    ''' <summary>
    ''' acsiModeEnabled and sysStatusFlags come from GET_INFO replies; statusVer, devicesCount and
    ''' devices come from GET_MICS_INFO replies. devicesCount is reset to 0 when a GET_INFO reply
    ''' reports no devices.
    ''' </summary>
    <Serializable()> Public Structure sZES22_MICS
        Dim acsiModeEnabled As Boolean
        Dim statusVer As UInt32
        Dim sysStatusFlags As UInt16
        Dim devicesCount As UInt32
        Dim devices() As sMIC_STATUS
    End Structure

#End Region

    ''' <summary>
    ''' MIC_STATUS takes the value 2 implicitly.
    ''' </summary>
    Private Enum MIC_CMD_TYPES As UInt16
        MIC_CONNECTION_INFO = 1
        MIC_STATUS
    End Enum

    ''' <summary>
    ''' Masks tested against the 32-bit device status word in procesa_ZES22_Mics_Info.
    ''' </summary>
    Private Enum MIC_DEV_STATUS_FLAGS As UInt16
        TALK_REQ = &H1
        EVENT_REQ = &H2
        VAP_REQ = &H4
        WORD = &H10
        BUSY = &H20
        SYS_FLT = &H40
        SYS_EMG = &H80
    End Enum

    ''' <summary>
    ''' Bits combined by foSetACSISysStatus.
    ''' </summary>
    Public Enum MIC_SYS_STATUS_FLAGS As UInt16
        FLT = &H1
        EMG = &H2
        FLT_PWR = &H4
        EMSG = &H8
        AMSG = &H10
    End Enum

    Public Enum MIC_VAP_OPERATION_CODES As Byte
        ENTER_EMG = 250
        RESET_EMG = 249
        PLAY_EVAC = 248
        PLAY_ALERT = 247
        STOP_EVAC = 246
        STOP_ALERT = 245
    End Enum

    Public Enum MIC_DEV_TYPES
        MPS8Z = 1
        VAP = 2
    End Enum

    ''' <summary>
    ''' Status of one microphone device. Being a structure, it is copied on assignment, but
    ''' zonesSelection is an array and those copies share it; Clone is what separates them.
    ''' </summary>
    <Serializable()> Public Structure sMIC_STATUS
        Implements ICloneable

        Dim deviceUid As UInt32
        Dim deviceType As MIC_DEV_TYPES
        Dim deviceAddr As UInt16
        Dim fwVer As String
        Dim statusVer As UInt16
        Dim connected As Boolean

        Dim fltFlags As UInt32

        Dim talkRequest As Boolean
        Dim evRequest As Boolean
        Dim vapOpRequest As Boolean
        Dim operationId As UInt16
        Dim gotWord As Boolean

        Dim allZones As Boolean
        Dim sysFlt As Boolean
        Dim sysEmg As Boolean
        Dim zonesSelection() As UInt16

        ''' <summary>
        ''' copia = Me copies every field but leaves zonesSelection pointing at the same array. A
        ''' new array is then allocated and filled, so the clone's zones are independent of the
        ''' original's.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim copia As New sMIC_STATUS

            copia = Me

            If Me.zonesSelection Is Nothing Then
                copia.zonesSelection = Nothing
            Else
                ReDim copia.zonesSelection(0 To Me.zonesSelection.Length - 1)
                Array.Copy(Me.zonesSelection, copia.zonesSelection, Me.zonesSelection.Length)
            End If

            Return copia
        End Function
    End Structure

    ''' <summary>
    ''' Guards Mics.devices between the mics decoder and foGetMicObject; both wait at most TIMEOUT
    ''' ms for it.
    ''' </summary>
    Private micsInfoAccessSemaphore As New Semaphore(1, 1)

    ''' <summary>
    ''' Searches the devices linearly by address. If found, it returns a Clone of the entry; if not,
    ''' a default structure with connected False and deviceAddr = addr. If the semaphore is not
    ''' obtained within 100 ms, it returns the plain default, with deviceAddr 0.
    ''' </summary>
    Public Function foGetMicObject(ByVal addr As UInt16) As sMIC_STATUS
        Dim devIndex As Integer = 0
        Dim found As Boolean = False
        Dim Ret As sMIC_STATUS = Nothing

        If Not (micsInfoAccessSemaphore.WaitOne(TIMEOUT)) Then Return Ret

        Try
            Ret.connected = False
            Ret.deviceAddr = addr
            Ret.zonesSelection = Nothing

            For devIndex = 0 To ZES22_Info.Mics.devicesCount - 1
                If ZES22_Info.Mics.devices(devIndex).deviceAddr = addr Then
                    found = True
                    Exit For
                End If
            Next

            If found Then
                Ret = ZES22_Info.Mics.devices(devIndex).Clone()
            End If
        Catch ex As Exception
            Ret.connected = False
            Ret.deviceAddr = addr
            Ret.zonesSelection = Nothing
        Finally
            micsInfoAccessSemaphore.Release()
        End Try

        Return Ret
    End Function

    ''' <summary>
    ''' Reads devicesCount without the semaphore.
    ''' </summary>
    Public Function fiGetMicsCount() As Integer
        Return ZES22_Info.Mics.devicesCount
    End Function


    'PUBLIC FUNCTIONS
    Public Function foSetCm2Volume(ByVal input As Boolean, ByVal chNum As Byte, ByVal gain As SByte)
        ' Channel 1 to 16 and gain at least -100, with no upper check. The payload is direction
        ' flag, channel, gain byte. add_Command_ZES22_Channel_E_S compares the flag and the
        ' channel, so a newer value for the same channel and direction replaces a queued one.
        On Error Resume Next

        Dim Ret As Collection = New Collection
        Dim ComandoOUT() As Byte
        Dim paramToSend(2) As Byte

        'Check ID
        If chNum < 1 Or chNum > 16 Or gain < MIN_GAIN Then
            Ret.Add(ZES22_ERR_PARAM, "state")
            Return Ret
        End If

        'Fill paramToSend
        paramToSend(0) = myCByte(input)
        paramToSend(1) = chNum
        paramToSend(2) = myCByte(gain)

        ComandoOUT = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_COBRANET_VOLUME, UDP_SET, paramToSend)
        add_Command_ZES22_Channel_E_S(ComandoOUT)

        paramToSend = Nothing
        ComandoOUT = Nothing
        Ret.Add(ZES22_ERR_OK, "state")

        Return Ret

    End Function
    ''' <summary>
    ''' Walks the stored log until a code of 255 or 50 entries. Entries with code 4 treat the detail
    ''' byte as a bit mask, each set bit choosing a text column from 1 to 7; other codes use the
    ''' detail byte as the column. Each text is added once only, by a case-insensitive InStr check.
    ''' </summary>
    Public Function fsGetZES22Log() As String
        On Error Resume Next
        Dim i As Byte
        Dim Ev As String = ""
        Dim temp As String = ""

        For i = 0 To SIZE_LOG_ZES22 - 1
            If ZES22_Info.Data.Log(i, 0) = 255 Then Exit For

            If ZES22_Info.Data.Log(i, 0) = 4 Then
                If ZES22_Info.Data.Log(i, 1) And &H1 Then
                    temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), 1) & vbCrLf
                    If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
                End If

                If ZES22_Info.Data.Log(i, 1) And &H2 Then
                    temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), 2) & vbCrLf
                    If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
                End If

                If ZES22_Info.Data.Log(i, 1) And &H4 Then
                    temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), 3) & vbCrLf
                    If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
                End If

                If ZES22_Info.Data.Log(i, 1) And &H8 Then
                    temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), 4) & vbCrLf
                    If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
                End If

                If ZES22_Info.Data.Log(i, 1) And &H10 Then
                    temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), 5) & vbCrLf
                    If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
                End If

                If ZES22_Info.Data.Log(i, 1) And &H20 Then
                    temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), 6) & vbCrLf
                    If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
                End If

                If ZES22_Info.Data.Log(i, 1) And &H40 Then
                    temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), 7) & vbCrLf
                    If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
                End If

            Else
                temp = ZES22_STRING_ERR(ZES22_Info.Data.Log(i, 0), ZES22_Info.Data.Log(i, 1)) & vbCrLf
                If InStr(Ev, temp, vbTextCompare) = 0 Then Ev = Ev & temp
            End If
        Next
        Return Ev
    End Function
    ''' <summary>
    ''' Accepts addresses 16384 to 16634 (&amp;H4000 to &amp;H40FA). The payload is the device byte,
    ''' then the address high and low bytes, so 16400 goes out as 40 10. The value read arrives
    ''' later through receive_Data_Debug_ADAU; the return value (1 or 2) only says whether the
    ''' request was queued.
    ''' </summary>
    Public Function get_Reg_ADAU(ByVal address As UShort, ByVal disp As Byte)
        On Error Resume Next

        Dim Ret As Byte
        Dim ComandoOut() As Byte
        Dim auxRegADAU(2) As Byte

        'Check dirección
        If address < 16384 Or address > 16634 Then
            Ret = ZES22_ERR_PARAM
            get_Reg_ADAU = Ret
            Exit Function
        End If

        'Rellenamos el parámetro a enviar
        auxRegADAU(0) = disp
        auxRegADAU(1) = CByte((address >> 8) And &HFF)
        auxRegADAU(2) = CByte(address And &HFF)

        'Enviamos el comando.
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_GET_ADAU_DEBUG, UDP_GET, auxRegADAU)
        add_Command_ZES22(ComandoOut)
        auxRegADAU = Nothing
        ComandoOut = Nothing
        Ret = ZES22_ERR_OK

        get_Reg_ADAU = Ret
    End Function

    ''' <summary>
    ''' Same address range and layout as get_Reg_ADAU, plus the data byte; only an identical queued
    ''' frame is replaced.
    ''' </summary>
    Public Function set_Reg_ADAU(ByVal address As UShort, ByVal dato As Byte, ByVal Disp As Byte)
        On Error Resume Next
        Dim Ret As Byte
        Dim ComandoOut() As Byte
        Dim auxRegADAU(3) As Byte

        'Check dirección
        If address < 16384 Or address > 16634 Then
            Ret = ZES22_ERR_PARAM
            set_Reg_ADAU = Ret
            Exit Function
        End If

        'Rellenamos el parámetro a enviar
        auxRegADAU(0) = Disp
        auxRegADAU(1) = CByte((address >> 8) And &HFF)
        auxRegADAU(2) = CByte(address And &HFF)
        auxRegADAU(3) = dato

        'Enviamos el comando.
        ComandoOut = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_SET_ADAU_DEBUG, UDP_SET, auxRegADAU)
        add_Command_ZES22_If_Not_Equal(ComandoOut)
        auxRegADAU = Nothing
        ComandoOut = Nothing
        Ret = ZES22_ERR_OK

        set_Reg_ADAU = Ret
    End Function

    ''' <summary>
    ''' Blocks the caller for up to 100 ms, polling every 10 ms. If no vumeter reply has been
    ''' decoded by then, the returned structure holds the previous reply's values, or zeros before
    ''' the first one. It is returned by value, but its arrays are shared with the decoder.
    ''' </summary>
    Public Function foGetCobranetVumeters() As sCOBRANET_VUMETERS
        On Error Resume Next
        Dim Comando() As Byte
        Dim asincTimeOut As Short

        Comando = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_GET_COBRANET_VUMETERS, UDP_GET, Nothing)
        add_Command_ZES22_Channel(Comando)
        vumetros_cobranet_ok = False
        Comando = Nothing
        asincTimeOut = TIMEOUT
        ' The loop runs at most 10 times: 100 ms in steps of 10.
        While Not (vumetros_cobranet_ok) And asincTimeOut > 0
            Thread.Sleep(10)
            asincTimeOut -= 10
        End While

        Return vumetros_cobranet
    End Function

    ''' <summary>
    ''' Folds up to four parts, split on ',', '.', '-' or '_', into one integer with two decimal
    ''' digits per part: "1.0.6" gives ((1×100)+0)×100+6 = 10006, and "1.0.7" gives 10007. Parts
    ''' that do not parse as a Byte count as 0. More than four parts give 0, and parts above 99
    ''' carry into the next place.
    ''' </summary>
    Public Shared Function fiGetNumericFwVersion(ByVal fwVer As String) As Integer
        Dim aux As Integer = 0

        If fwVer Is Nothing Then Return 0

        Dim verLst = fwVer.Split(","c, "."c, "-"c, "_"c)
        Dim verNum As Byte

        If verLst.Length > 4 Then Return 0


        For I = 0 To verLst.Length - 1
            If Byte.TryParse(verLst(I), verNum) Then
                aux += verNum
            End If

            If I < verLst.Length - 1 Then
                aux *= 100
            End If
        Next


        Return aux
    End Function
#Region "ON_EVENT"
    ''' <summary>
    ''' Validates a datagram against the outstanding request and, if it passes, completes that
    ''' request. The Static flag drops a datagram that arrives while another is being checked; if
    ''' that was the awaited reply, tmrTimeOut resends the request.
    ''' </summary>
    Private Sub sckSinc_DataArrival(ByVal bytesTotal As UShort)
        Static occupied As Boolean
        Dim comando As Byte()
        On Error Resume Next

        If bytesTotal = 0 Then Exit Sub
        If occupied Then Exit Sub

        occupied = True
        ReDim comando(0 To bytesTotal - 1)
        sckSinc.GetData(comando)
        ' Fewer than 8 bytes cannot hold the reply header, and with no request in flight there is
        ' nothing to match against.
        If comando.Length < 8 Or ZES22_COMANDO.Comando Is Nothing Then
            comando = Nothing
            occupied = False
            Exit Sub
        End If

        ' Bytes 0-1 are the big-endian payload size and the header is 8 bytes. A reply with size
        ' 00 00 must be exactly 8 bytes long; one with 00 40 must be exactly 72.
        If comando.Length <> (comando(0) * 256 + comando(1) + 8) Then
            comando = Nothing
            occupied = False
            Exit Sub
        End If

        ' The command code and byte 4 must echo the request. A late reply to an earlier, already
        ' abandoned request fails here unless it had the same code and byte 4.
        If comando(2) <> ZES22_COMANDO.Comando(2) Or comando(3) <> ZES22_COMANDO.Comando(3) Then
            comando = Nothing
            occupied = False
            Exit Sub
        End If

        If comando(4) <> ZES22_COMANDO.Comando(4) Then
            comando = Nothing
            occupied = False
            Exit Sub
        End If

        If (comando(4) <> UDP_GET) And (comando(4) <> UDP_SET) And (comando(4) <> UDP_SET_CFG) Then
            comando = Nothing
            occupied = False
            Exit Sub
        End If

        ' Replies to SET requests must carry &H4F, &H4B in bytes 6 and 7. For GET replies,
        ' procesa_ZES22_Info and procesa_ZES22_ADAU_Debug test these bytes themselves.
        If (comando(4) = UDP_SET Or comando(4) = UDP_SET_CFG) Then
            If ((comando(6) <> &H4F) Or (comando(7) <> &H4B)) Then
                occupied = False
                comando = Nothing
                Exit Sub
            End If
        End If

        ' A SET reply 00 00 FF DB 02 76 4F 4B passes: (0+0+255+219+2+79+75) Mod 256 = 118 = &H76,
        ' the byte at index 5.
        If Not (check_ZES22_CheckSum(comando)) Then
            occupied = False
            comando = Nothing
            Exit Sub
        End If

        ' Any accepted reply counts as proof of life. The disconnection countdown and the retry
        ' timer stop, and the unit is marked connected before the payload is decoded.
        If tmrInfoDesconexion.Enabled Then tmrInfoDesconexion.Stop()
        tmrTimeOut.Stop()
        ZES22_CONECTADO = True
        ' Only GET replies carry data to decode. Clearing the request afterwards lets the worker
        ' send the next queued frame.
        If ZES22_COMANDO.Comando(4) = UDP_GET Then procesa_ZES22_Sinc_Command(comando)
        clear_ZES22_COMMAND()
        comando = Nothing
        occupied = False
        Exit Sub

    End Sub
    ''' <summary>
    ''' Fires every 100 ms once send_Command_ZES22 has started it. While a request is in flight, it
    ''' resends the same frame up to 13 times. On the next tick it gives up: it stops itself, frees
    ''' the slot so the queue moves on, and starts the disconnection countdown.
    ''' </summary>
    Private Sub OnTimedEvent_tmrTimeOut()
        On Error Resume Next
        Static Occupied As Boolean = False

        If Occupied Then Exit Sub

        Occupied = True
        If ZES22_COMANDO.Busy Then
            If ZES22_COMANDO.nIntentos > MAX_REINTENTOS Then
                tmrTimeOut.Stop()
                clear_ZES22_COMMAND()
                If Not (tmrInfoDesconexion.Enabled) Then tmrInfoDesconexion.Start()
            Else
                ZES22_COMANDO.nIntentos += 1
                sckSinc.SendData(ZES22_COMANDO.Comando)
                Occupied = False
                Exit Sub
            End If
        End If
        Occupied = False
    End Sub
    ''' <summary>
    ''' Only queues a GET_INFO request. add_Command_ZES22 removes a GET_INFO still waiting, so a
    ''' slow link never accumulates more than one waiting.
    ''' </summary>
    Private Sub OnTimedEvent_tmrRefresco()
        Static Occupied As Boolean = False
        On Error Resume Next

        If Occupied Then Exit Sub
        Occupied = True
        If ZES22_REFRESCANDO Then ZES22_Refresh_Info()

        Occupied = False
    End Sub
    ''' <summary>
    ''' Fires 1300 ms after retries run out unless a valid reply stopped it; it marks the unit
    ''' disconnected once and stops.
    ''' </summary>
    Private Sub OnTimedEvent_tmrInfoDesconexion()
        Static Occupied As Boolean = False
        On Error Resume Next

        If Occupied Then Exit Sub
        Occupied = True
        tmrInfoDesconexion.Stop()
        ZES22_CONECTADO = False
        Occupied = False
    End Sub
#End Region

    ''' <summary>
    ''' Works on a copy because the decoders reverse bytes in place. Bytes 3 and 2 are swapped into
    ''' Modo so they compare with BitConverter.GetBytes of the code, which puts the low byte first
    ''' on a little-endian host: code &amp;H4E48 arrives as 4E 48, and Modo is 48 4E.
    ''' </summary>
    Private Sub procesa_ZES22_Sinc_Command(ByVal comando() As Byte)
        Dim comandoCopia As Byte()
        Dim Modo() As Byte
        On Error Resume Next

        ReDim comandoCopia(0 To comando.Length - 1)
        ReDim Modo(1)
        Buffer.BlockCopy(comando, 0, comandoCopia, 0, comando.Length)
        Modo(0) = comandoCopia(3)
        Modo(1) = comandoCopia(2)

        If compare_Byte_Array(BitConverter.GetBytes(ZES22_COMMAND_GET_INFO), Modo) Then
            procesa_ZES22_Info(comandoCopia)
        ElseIf compare_Byte_Array(BitConverter.GetBytes(ZES22_COMMAND_GET_MICS_INFO), Modo) Then
            procesa_ZES22_Mics_Info(comandoCopia)
        ElseIf compare_Byte_Array(BitConverter.GetBytes(ZES22_COMMAND_GET_ADAU_DEBUG), Modo) Then
            procesa_ZES22_ADAU_Debug(comandoCopia)
        ElseIf compare_Byte_Array(BitConverter.GetBytes(ZES22_COMMAND_GET_COBRANET_VUMETERS), Modo) Then
            procesa_ZES22_Cobranet_Vumeters(comandoCopia)
        End If
        Modo = Nothing
    End Sub

    ''' <summary>
    ''' Decodes a GET_INFO reply in a fixed order from offset 8 onward, only if bytes 6 and 7 are
    ''' &amp;H4F, &amp;H4B. Each field's position depends on every field before it, so inserting or
    ''' resizing a read shifts all later ones. The firmware version gates the optional blocks, and
    ''' the tail is read only as far as the reply is long. Under On Error Resume Next, a read past
    ''' the end is skipped and leaves the old value.
    ''' </summary>
    Private Sub procesa_ZES22_Info(ByVal Comando() As Byte)
        Dim n As UInt16
        Dim n1 As UInt16
        Dim bundleAddr As UInt16
        Dim BK(3) As Byte
        Dim nPtr As UInt16
        Dim GPIO_MASK As UInt16
        On Error Resume Next

        'Check Checksum
        nPtr = 8

        'Inicializaciones
        GPIO_MASK = 0

        'Checks
        If Comando(6) <> &H4F Then
            Comando = Nothing
            Exit Sub
        End If

        If Comando(7) <> &H4B Then
            Comando = Nothing
            Exit Sub
        End If

        ' The first 136 payload bytes, offsets 8 to 143, are routing: 8 for TX bundles, 16 for RX
        ' bundles, 32 and 64 for the submaps and 16 for the output table.
        For n = 0 To 3
            ' Each address is high byte first, so 03 E8 gives 1000.
            bundleAddr = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            ZES22_Info.Cobranet.usCM2_TxBundle(n) = bundleAddr
            nPtr += 2
        Next

        For n = 0 To 7
            bundleAddr = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            ZES22_Info.Cobranet.usCM2_RxBundle(n) = bundleAddr
            nPtr += 2
        Next

        For n = 0 To 3
            For n1 = 0 To 7
                ZES22_Info.Cobranet.ucCM2_TxSubMap(n, n1) = Comando(nPtr)
                nPtr += 1
            Next
        Next

        For n = 0 To 7
            For n1 = 0 To 7
                ZES22_Info.Cobranet.ucCM2_RxSubMap(n, n1) = Comando(nPtr)
                nPtr += 1
            Next
        Next

        For n = 0 To 15
            ZES22_Info.Cobranet.ucCM2_Salida(n) = Comando(nPtr)
            nPtr += 1
        Next

        ' A Byte assigned to a Boolean is True when nonzero; nPtr then skips one more byte.
        ZES22_Info.Prio.cobranet_prio_TX_habilitada = Comando(nPtr)
        nPtr += 2

        'Número de arranques
        ZES22_Info.Data.nArranques = CUInt(Comando(nPtr) * 16777216.0 + Comando(nPtr + 1) * 65536.0 + Comando(nPtr + 2) * 256.0 + Comando(nPtr + 3))
        ' The four bytes just read are a big-endian 32-bit count: 00 00 01 02 gives 258.
        nPtr += 4

        'Lenguaje
        ZES22_Info.Data.lenguaje_ES = Comando(nPtr)
        nPtr += 2

        'Uarts
        ZES22_Info.Serial.uart_usSerialMode(0) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ZES22_Info.Serial.uart_usSerialMode(1) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ZES22_Info.Serial.uart_usSerialMode(2) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ZES22_Info.Serial.uart_ucSerialSpeed(0) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucSerialSpeed(1) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucSerialSpeed(2) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucFlowHigh(0) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucFlowHigh(1) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucFlowHigh(2) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucFlowLow(0) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucFlowLow(1) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.uart_ucFlowLow(2) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Serial.rs232_485 = CBool(Comando(nPtr))
        nPtr += 1

        ZES22_Info.Data.vlan_Datos = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ZES22_Info.Data.vlan_Audio = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ' These two counts bound the channel ids of most setters and decide whether a preset file
        ' can be loaded.
        ZES22_Info.Data.num_entradas = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.num_salidas = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.hay_SD = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.hay_CobraNet = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.phantom(0) = CBool(Comando(nPtr))
        nPtr += 1

        ZES22_Info.Data.phantom(1) = CBool(Comando(nPtr))
        nPtr += 1

        ZES22_Info.Data.phantom(2) = CBool(Comando(nPtr))
        nPtr += 1

        ZES22_Info.Data.phantom(3) = CBool(Comando(nPtr))
        nPtr += 1

        ZES22_Info.Data.ext_gpio(0) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ZES22_Info.Data.ext_gpio(1) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ZES22_Info.Data.ext_gpio(2) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        ZES22_Info.Prio.ent_man_nivel_activacion = Comando(nPtr)
        nPtr += 2

        ZES22_Info.Prio.address_bundle_TX_prio = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        nPtr += 2

        'LOGS
        For n = 0 To SIZE_LOG_ZES22 - 1
            ' Fifty code/detail pairs, 100 bytes, read as they are; fsGetZES22Log interprets them.
            ZES22_Info.Data.Log(n, 0) = Comando(nPtr)
            nPtr += 1
            ZES22_Info.Data.Log(n, 1) = Comando(nPtr)
            nPtr += 1
        Next n

        ZES22_Info.Data.posLog = Comando(nPtr)
        nPtr += 1

        ' myCSByte maps bytes above 127 to negative values: 246 becomes -10.
        ZES22_Info.Prio.gainPrio = myCSByte(Comando(nPtr))
        nPtr += 1


        'Mute 1,2,3 y 4
        ZES22_Info.Data.Mute(0) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.Mute(1) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.Mute(2) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.Mute(3) = Comando(nPtr)
        nPtr += 1

        ' One byte between the mute and boost blocks is skipped.
        nPtr += 1

        ZES22_Info.Data.boost(0) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.boost(1) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.boost(2) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.boost(3) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.att(0) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.att(1) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.att(2) = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.att(3) = Comando(nPtr)
        nPtr += 1

        nPtr += 1 ' RFU

        'cUserName
        nPtr += 28 ' RFU

        'Fill Network Info
        For n = 0 To 5
            ' The MAC (6 bytes), then IP, mask, gateway and DNS (4 each) follow the 29 bytes
            ' skipped above.
            ZES22_Info.Network.ucOurMAC(n) = Comando(nPtr)
            nPtr += 1
        Next
        For n = 0 To 3
            ZES22_Info.Network.ucOurIP(n) = Comando(nPtr)
            nPtr += 1
        Next
        For n = 0 To 3
            ZES22_Info.Network.ucNetMask(n) = Comando(nPtr)
            nPtr += 1
        Next
        For n = 0 To 3
            ZES22_Info.Network.ucDefGW(n) = Comando(nPtr)
            nPtr += 1
        Next
        For n = 0 To 3
            ZES22_Info.Network.ucDNS_server(n) = Comando(nPtr)
            nPtr += 1
        Next

        ZES22_Info.Network.ucOurIPS = ZES22_Info.Network.ucOurIP(0) & "." & ZES22_Info.Network.ucOurIP(1) & "." & ZES22_Info.Network.ucOurIP(2) & "." & ZES22_Info.Network.ucOurIP(3)

        ZES22_Info.Network.ucNetMaskS = ZES22_Info.Network.ucNetMask(0) & "." & ZES22_Info.Network.ucNetMask(1) & "." & ZES22_Info.Network.ucNetMask(2) & "." & ZES22_Info.Network.ucNetMask(3)

        ZES22_Info.Network.ucDefGWS = ZES22_Info.Network.ucDefGW(0) & "." & ZES22_Info.Network.ucDefGW(1) & "." & ZES22_Info.Network.ucDefGW(2) & "." & ZES22_Info.Network.ucDefGW(3)

        ZES22_Info.Network.ucDNS_serverS = ZES22_Info.Network.ucDNS_server(0) & "." & ZES22_Info.Network.ucDNS_server(1) & "." & ZES22_Info.Network.ucDNS_server(2) & "." & ZES22_Info.Network.ucDNS_server(3)

        ' Hex2 pads each byte to two hex digits, giving 0A-00-1B rather than A-0-1B.
        ZES22_Info.Network.ucOurMACS = Hex2(ZES22_Info.Network.ucOurMAC(0)) & "-" & Hex2(ZES22_Info.Network.ucOurMAC(1)) & "-" & Hex2(ZES22_Info.Network.ucOurMAC(2)) & "-" & Hex2(ZES22_Info.Network.ucOurMAC(3)) & "-" & Hex2(ZES22_Info.Network.ucOurMAC(4)) & "-" & Hex2(ZES22_Info.Network.ucOurMAC(5))


        ' Two reserved bytes precede two 8-byte text fields.
        nPtr += 2 'RFU

        ' Characters are appended until a zero byte or 8 characters; nPtr advances by 8 either
        ' way.
        ZES22_Info.Data.cUserName = ""
        For n = 0 To 7
            If Comando(nPtr + n) <> 0 Then
                ZES22_Info.Data.cUserName &= Chr(Comando(nPtr + n))
            Else
                Exit For
            End If
        Next n
        nPtr += 8

        'Fill Information
        ZES22_Info.Data.cUserPass = ""
        For n = 0 To 7
            If Comando(nPtr + n) <> 0 Then
                ZES22_Info.Data.cUserPass &= Chr(Comando(nPtr + n))
            Else
                Exit For
            End If
        Next n
        nPtr += 8

        'Error Inputs
        For n = 0 To NUM_ZES22_ERR - 1
            ZES22_Info.Data.Errores(n) = Comando(nPtr)
            nPtr += 1
        Next n

        'Versión
        ZES22_Info.Data.Version = Chr(Comando(nPtr)) & Chr(Comando(nPtr + 1)) & Chr(Comando(nPtr + 2)) & Chr(Comando(nPtr + 3)) & Chr(Comando(nPtr + 4))
        ' The version is the 5 characters just read, and one more byte is skipped. This text is
        ' what fiGetNumericFwVersion and the scans below compare.
        nPtr += 6

        'Temperaturas
        ZES22_Info.Data.NTC_Temp = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.NTC_Temp1 = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.NTC_Temp2 = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.NTC_Fan = Comando(nPtr)
        nPtr += 1

        'GPIO
        ZES22_Info.Data.read_GPIO = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
        ' read_GPIO carries the live levels; ext_gpio(0) to ext_gpio(2), read earlier, carry the
        ' direction, level and state words.
        nPtr += 2

        ' For each pin, the mask picks its bit from the four words. With ext_gpio(0) = &H0002,
        ' GPIO 1 (bit 1) has config_gpio True and GPIO 9 (bit 0) False.
        For n = 0 To 15
            Select Case n
                Case 0
                    GPIO_MASK = GPIO_1
                Case 1
                    GPIO_MASK = GPIO_2
                Case 2
                    GPIO_MASK = GPIO_3
                Case 3
                    GPIO_MASK = GPIO_4
                Case 4
                    GPIO_MASK = GPIO_5
                Case 5
                    GPIO_MASK = GPIO_6
                Case 6
                    GPIO_MASK = GPIO_7
                Case 7
                    GPIO_MASK = GPIO_8
                Case 8
                    GPIO_MASK = GPIO_9
                Case 9
                    GPIO_MASK = GPIO_10
                Case 10
                    GPIO_MASK = GPIO_11
                Case 11
                    GPIO_MASK = GPIO_12
                Case 12
                    GPIO_MASK = GPIO_13
                Case 13
                    GPIO_MASK = GPIO_14
                Case 14
                    GPIO_MASK = GPIO_15
                Case 15
                    GPIO_MASK = GPIO_16
            End Select

            ZES22_Info.Data.config_gpio(n) = (ZES22_Info.Data.ext_gpio(0) And GPIO_MASK)
            ZES22_Info.Data.level_gpio(n) = (ZES22_Info.Data.ext_gpio(1) And GPIO_MASK)
            ZES22_Info.Data.state_gpio(n) = (ZES22_Info.Data.ext_gpio(2) And GPIO_MASK)
            ZES22_Info.Data.value_gpio(n) = (ZES22_Info.Data.read_GPIO And GPIO_MASK)
            ' For a pin whose config flag is False, the value comes from the state word instead of
            ' the live reading.
            If Not (ZES22_Info.Data.config_gpio(n)) Then
                ZES22_Info.Data.value_gpio(n) = ZES22_Info.Data.state_gpio(n)
            End If
            ' A pin is active when its value equals the configured level, so a pin set to level
            ' False reads as active when its value is also False.
            If ZES22_Info.Data.level_gpio(n) = ZES22_Info.Data.value_gpio(n) Then
                ZES22_Info.Data.active_gpio(n) = True
            Else
                ZES22_Info.Data.active_gpio(n) = False
            End If
        Next n


        ZES22_Info.Prio.Activa = Comando(nPtr)
        nPtr += 1

        ZES22_Info.Data.MAN_24V = Comando(nPtr)
        nPtr += 1

        ' 64 reserved bytes precede the per-channel blocks.
        nPtr += &H40 'RFU

        'Vumetros
        For n = 0 To 3
            ' Each input block is 55 bytes: five 16-bit vumeter timings, gain, equalizer enable, 7
            ' bands of 6 bytes (boost, frequency, Q/slope, gain) and the preset flag.
            ZES22_Info.Input(n).pHoldVumPeak = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Input(n).pDecayVumPeak = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Input(n).pTcVumRms = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Input(n).pHoldVumRms = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Input(n).pDecayVumRms = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Input(n).pGain = myCSByte(Comando(nPtr))
            nPtr += 1
            ZES22_Info.Input(n).equalizer.pEnableEq = Comando(nPtr)
            nPtr += 1

            For n1 = 0 To 6
                ZES22_Info.Input(n).equalizer.pBoost(n1) = myCSByte(Comando(nPtr))
                nPtr += 1
                ZES22_Info.Input(n).equalizer.pFrec(n1) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
                nPtr += 2
                ZES22_Info.Input(n).equalizer.pQSlope(n1) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
                nPtr += 2
                ZES22_Info.Input(n).equalizer.pGain(n1) = myCSByte(Comando(nPtr))
                nPtr += 1
            Next

            ZES22_Info.Input(n).pExistPreset = Comando(nPtr)
            nPtr += 1
        Next

        ' Each output block is 70 bytes; here pDecayVumRms is a single byte, whereas the input
        ' blocks use two.
        For n = 0 To 3
            ZES22_Info.Output(n).pGain = myCSByte(Comando(nPtr))
            nPtr += 1
            ZES22_Info.Output(n).equalizer.pEnableEq = Comando(nPtr)
            nPtr += 1

            For n1 = 0 To 6
                ZES22_Info.Output(n).equalizer.pBoost(n1) = myCSByte(Comando(nPtr))
                nPtr += 1
                ZES22_Info.Output(n).equalizer.pFrec(n1) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
                nPtr += 2
                ZES22_Info.Output(n).equalizer.pQSlope(n1) = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
                nPtr += 2
                ZES22_Info.Output(n).equalizer.pGain(n1) = myCSByte(Comando(nPtr))
                nPtr += 1
            Next

            ZES22_Info.Output(n).pEnableLim = Comando(nPtr)
            nPtr += 1
            ZES22_Info.Output(n).pTcLim = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Output(n).pDecayLim = Comando(nPtr)
            nPtr += 1
            ZES22_Info.Output(n).pThressHoldLim = myCSByte(Comando(nPtr))
            nPtr += 1
            ZES22_Info.Output(n).pEnableTono = Comando(nPtr)
            nPtr += 1
            ZES22_Info.Output(n).pFrecTono = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Output(n).pMixerTono = myCSByte(Comando(nPtr))
            nPtr += 1
            ZES22_Info.Output(n).pMixerNormal = myCSByte(Comando(nPtr))
            nPtr += 1
            ' Two bytes are read as unsigned, then converted to signed: FF 9C is 65436, which
            ' myCShort turns into -100.
            ZES22_Info.Output(n).pGainLine = myCShort(CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1)))
            nPtr += 2
            ZES22_Info.Output(n).pEnableFiltro = Comando(nPtr)
            nPtr += 1
            ZES22_Info.Output(n).pFrecFiltro = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Output(n).pGainFiltro = myCSByte(Comando(nPtr))
            nPtr += 1
            ZES22_Info.Output(n).pHoldVumPeak = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Output(n).pDecayVumPeak = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Output(n).pTcVumRms = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Output(n).pHoldVumRms = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2
            ZES22_Info.Output(n).pDecayVumRms = Comando(nPtr)
            nPtr += 1
            ZES22_Info.Output(n).pExistPreset = Comando(nPtr)
            nPtr += 1
        Next

        'Sensores de Vcc
        BK(3) = Comando(nPtr)
        nPtr += 1
        BK(2) = Comando(nPtr)
        nPtr += 1
        BK(1) = Comando(nPtr)
        nPtr += 1
        BK(0) = Comando(nPtr)
        nPtr += 1
        ' BK was filled from index 3 down, so BitConverter, reading the low byte first on a
        ' little-endian host, sees the big-endian float. The result is rounded to 3 decimals.
        ZES22_Info.Data.SENSE_24vI = Math.Round(BitConverter.ToSingle(BK, 0), 3)

        BK(3) = Comando(nPtr)
        nPtr += 1
        BK(2) = Comando(nPtr)
        nPtr += 1
        BK(1) = Comando(nPtr)
        nPtr += 1
        BK(0) = Comando(nPtr)
        nPtr += 1
        ZES22_Info.Data.SENSE_24vV = Math.Round(BitConverter.ToSingle(BK, 0), 3)

        'Peak Vumeter Control
        ZES22_Info.Data.Vumetro_Peak(0) = myCSByte(Comando(nPtr))
        ' Four channel peaks, then the priority peak, each a signed byte; the RMS values follow in
        ' the same order.
        nPtr += 1
        ZES22_Info.Data.Vumetro_Peak(1) = myCSByte(Comando(nPtr))
        nPtr += 1
        ZES22_Info.Data.Vumetro_Peak(2) = myCSByte(Comando(nPtr))
        nPtr += 1
        ZES22_Info.Data.Vumetro_Peak(3) = myCSByte(Comando(nPtr))
        nPtr += 1
        ZES22_Info.Prio.vumetro_prio_peak = myCSByte(Comando(nPtr))
        nPtr += 1

        'RMS
        ZES22_Info.Data.Vumetro_RMS(0) = myCSByte(Comando(nPtr))
        nPtr += 1
        ZES22_Info.Data.Vumetro_RMS(1) = myCSByte(Comando(nPtr))
        nPtr += 1
        ZES22_Info.Data.Vumetro_RMS(2) = myCSByte(Comando(nPtr))
        nPtr += 1
        ZES22_Info.Data.Vumetro_RMS(3) = myCSByte(Comando(nPtr))
        nPtr += 1
        ZES22_Info.Prio.vumetro_prio_rms = myCSByte(Comando(nPtr))
        nPtr += 1

        'SENSE_24V_State
        ZES22_Info.Data.SENSE_24V_State = Comando(nPtr)
        nPtr += 1

        'Prios Varios si tiene fw menor a 1.0.3
        Dim deviceVersion, minVersion As UInt64
        Dim ChBuf() As Char
        Dim Zi As Integer

        deviceVersion = 0
        minVersion = 0

        ' Versions are scanned into numbers: each digit multiplies by 10 and adds, each '.'
        ' multiplies by 100. "1.0.3" gives 1, 100, 1000, 100000 and finally 1000003. A device at
        ' "1.0.5" gives 1000005, which is not less, so the RX priority fields are read. This scale
        ' differs from fiGetNumericFwVersion's.
        ChBuf = ZES22_Info.Data.Version.Trim.ToCharArray

        For Zi = 0 To ChBuf.Length - 1
            If (ChBuf(Zi) >= "0") And (ChBuf(Zi) <= "9") Then
                deviceVersion *= 10
                deviceVersion += Asc(ChBuf(Zi)) - &H30
            ElseIf ChBuf(Zi) = "." Then
                deviceVersion *= 100
            End If
        Next

        ChBuf = "1.0.3".ToCharArray

        For Zi = 0 To ChBuf.Length - 1
            If (ChBuf(Zi) >= "0") And (ChBuf(Zi) <= "9") Then
                minVersion *= 10
                minVersion += Asc(ChBuf(Zi)) - &H30
            ElseIf ChBuf(Zi) = "." Then
                minVersion *= 100
            End If
        Next

        ' These 6 bytes exist only for firmware 1.0.3 or later. For older firmware nPtr stays
        ' here, so the reads that follow still line up.
        If deviceVersion >= minVersion Then
            ZES22_Info.Prio.cobranet_prio_RX_habilitada = Comando(nPtr)
            nPtr += 1

            ZES22_Info.Prio.address_bundle_RX_prio = CUShort(Comando(nPtr) * 256 + Comando(nPtr + 1))
            nPtr += 2

            ZES22_Info.Prio.submap_RX_prio = Comando(nPtr)
            nPtr += 1

            ZES22_Info.Prio.submap_TX_prio = Comando(nPtr)
            nPtr += 1

            ZES22_Info.Prio.cobranet_prio_RX_running = Comando(nPtr)
            nPtr += 1

            ZES22_Info.Prio.local_prio_first = Comando(nPtr)
            nPtr += 1
        Else
            ZES22_Info.Prio.cobranet_prio_RX_habilitada = False
            ZES22_Info.Prio.address_bundle_RX_prio = 0
            ZES22_Info.Prio.submap_RX_prio = 0
            ZES22_Info.Prio.submap_TX_prio = 0
            ZES22_Info.Prio.cobranet_prio_RX_running = False
            ZES22_Info.Prio.local_prio_first = False
        End If

        ChBuf = ZES22_Info.Data.Version.Trim.ToCharArray
        ' deviceVersion still holds the device version from the scan above. Only minVersion is
        ' recomputed, for "1.0.4" (1000004).
        ChBuf = "1.0.4".ToCharArray
        minVersion = 0
        For Zi = 0 To ChBuf.Length - 1
            If (ChBuf(Zi) >= "0") And (ChBuf(Zi) <= "9") Then
                minVersion *= 10
                minVersion += Asc(ChBuf(Zi)) - &H30
            ElseIf ChBuf(Zi) = "." Then
                minVersion *= 100
            End If
        Next

        'Redimensionamos los vectores necesarios en caso de leer un fw antiguo o reseteado
        If ZES22_Info.Cobranet.scCM2_inputGain Is Nothing Then ReDim ZES22_Info.Cobranet.scCM2_inputGain(15)
        If ZES22_Info.Cobranet.scCM2_outputGain Is Nothing Then ReDim ZES22_Info.Cobranet.scCM2_outputGain(15)

        ' Guarantees 16 gains in each array, whatever earlier state left, because both loops below
        ' run to Length - 1 and together read exactly 32 bytes.
        If ZES22_Info.Cobranet.scCM2_inputGain.Length <> 16 Then ReDim ZES22_Info.Cobranet.scCM2_inputGain(15)
        If ZES22_Info.Cobranet.scCM2_outputGain.Length <> 16 Then ReDim ZES22_Info.Cobranet.scCM2_outputGain(15)
        If deviceVersion >= minVersion Then

            ' For firmware 1.0.4 or later: a 7-byte ASCII bootloader version, then 16 input gains
            ' and 16 output gains, 39 bytes in all.
            bootloader_version = System.Text.Encoding.ASCII.GetString(Comando, nPtr, 7)
            nPtr += 7

            ' obtenemos el valor de la ganancia local
            For i As UInt16 = 0 To ZES22_Info.Cobranet.scCM2_inputGain.Length - 1
                ZES22_Info.Cobranet.scCM2_inputGain(i) = myCSByte(Comando(nPtr))
                nPtr += 1
            Next
            ' obtenemos el valor de la ganancia del cobranet
            For i As UInt16 = 0 To ZES22_Info.Cobranet.scCM2_outputGain.Length - 1
                ZES22_Info.Cobranet.scCM2_outputGain(i) = myCSByte(Comando(nPtr))
                nPtr += 1
            Next
        Else
            For i As UInt16 = 0 To ZES22_Info.Cobranet.scCM2_inputGain.Length - 1
                ZES22_Info.Cobranet.scCM2_inputGain(i) = 0
                ZES22_Info.Cobranet.scCM2_outputGain(i) = 0
            Next
        End If

        ' The tail fields are optional. Each group is read only if the reply is long enough, so
        ' shorter replies decode without shifting.
        If (nPtr + 3) <= Comando.Length Then
            ZES22_Info.Mics.acsiModeEnabled = Comando(nPtr)
            nPtr += 1
            Array.Reverse(Comando, nPtr, 2)
            ZES22_Info.Mics.sysStatusFlags = BitConverter.ToUInt16(Comando, nPtr)
            nPtr += 2
        Else
            ZES22_Info.Mics.acsiModeEnabled = Nothing
            ZES22_Info.Mics.sysStatusFlags = Nothing
        End If

        Dim micsStatusVerTmp As UInt16
        Dim devicesCountTmp As UInt16

        ' Twenty bytes: device count, status version and 16 reserved.
        If (nPtr + (2 + 2 + 16)) <= Comando.Length Then
            Array.Reverse(Comando, nPtr, 2)
            devicesCountTmp = BitConverter.ToUInt16(Comando, nPtr)
            nPtr += 2


            Array.Reverse(Comando, nPtr, 2)
            micsStatusVerTmp = BitConverter.ToUInt16(Comando, nPtr)
            nPtr += 2


            nPtr += 16

        Else
            devicesCountTmp = 0
            micsStatusVerTmp = 0
        End If

        ' If no devices are reported, the list is cleared once, and evMicStatusChanged is raised
        ' only if something was there. If devices are present with a new status version, a
        ' GET_MICS_INFO is queued. Its decoder updates statusVer, so the request repeats on each
        ' GET_INFO until a full decode succeeds.
        If devicesCountTmp = 0 Then
            If (ZES22_Info.Mics.devicesCount <> 0) Or ZES22_Info.Mics.statusVer <> 0 Then

                ZES22_Info.Mics.statusVer = 0
                ZES22_Info.Mics.devicesCount = 0
                ReDim ZES22_Info.Mics.devices(-1)

                RaiseEvent evMicStatusChanged()
            End If
        ElseIf micsStatusVerTmp <> ZES22_Info.Mics.statusVer Then
            ZES22_Refresh_Mics_Info()
        End If


        ' The byte is read only when one remains and the firmware is above 1.0.6 (10006);
        ' otherwise conductorPriority is set to &H20.
        If (nPtr + 1 <= Comando.Length And fiGetNumericFwVersion(Info.Data.Version) > fiGetNumericFwVersion("1.0.6")) Then
            ZES22_Info.Cobranet.conductorPriority = Comando(nPtr)
            nPtr += 1
        Else
            ZES22_Info.Cobranet.conductorPriority = &H20
        End If


        Comando = Nothing
    End Sub

    ''' <summary>
    ''' Raises the debug event with the first payload byte, but only for replies carrying &amp;H4F,
    ''' &amp;H4B in bytes 6 and 7.
    ''' </summary>
    Private Sub procesa_ZES22_ADAU_Debug(ByVal Comando() As Byte)
        On Error Resume Next
        If Comando(6) <> &H4F Then Exit Sub
        If Comando(7) <> &H4B Then Exit Sub
        RaiseEvent receive_Data_Debug_ADAU(Comando(8))
    End Sub

    ''' <summary>
    ''' Needs at least 64 payload bytes after the 8-byte header. Shorter replies are ignored and the
    ''' flag stays False, so foGetCobranetVumeters times out. The payload is four blocks of 16
    ''' signed bytes: input peak, input RMS, output peak, output RMS.
    ''' </summary>
    Private Sub procesa_ZES22_Cobranet_Vumeters(ByVal Comando() As Byte)
        Dim cmdPtr As UInt16 = 8
        Dim n As UInt16
        If Comando.Length - cmdPtr < 64 Then Exit Sub
        'Fill Command
        For n = 0 To 15
            vumetros_cobranet.inputPeak(n) = myCSByte(Comando(cmdPtr))
            cmdPtr += 1
        Next
        For n = 0 To 15
            vumetros_cobranet.inputRMS(n) = myCSByte(Comando(cmdPtr))
            cmdPtr += 1
        Next
        For n = 0 To 15
            vumetros_cobranet.outputPeak(n) = myCSByte(Comando(cmdPtr))
            cmdPtr += 1
        Next
        For n = 0 To 15
            vumetros_cobranet.outputRMS(n) = myCSByte(Comando(cmdPtr))
            cmdPtr += 1
        Next
        vumetros_cobranet_ok = True
    End Sub

#Region "GESTOR_COMANDOS"
    ''' <summary>
    ''' Takes the oldest frame only when no request is in flight. Under the queue semaphore, it
    ''' copies the frame into ZES22_COMANDO, removes it from the queue, sends it and starts the
    ''' retry timer. Otherwise it sleeps 15 ms, which together with Main's 1 ms sleep sets the
    ''' polling rate.
    ''' </summary>
    Private Sub send_Command_ZES22()
        Dim Occupied As Boolean = False
        On Error Resume Next
        If Occupied Then Exit Sub
        Occupied = True

        If ZES22_COMANDO.Busy = False And list_Command_ZES22.Count > 0 Then
            Semaforo_Lista_ZES22.WaitOne()

            ZES22_COMANDO.Busy = True
            ' A copy is kept, rather than the queued array, so resends and reply matching use
            ' exactly the bytes sent.
            ReDim ZES22_COMANDO.Comando(list_Command_ZES22.Item(1).Length - 1)
            Buffer.BlockCopy(list_Command_ZES22.Item(1), 0, ZES22_COMANDO.Comando, 0, list_Command_ZES22.Item(1).Length)
            list_Command_ZES22.Remove(1)
            sckSinc.SendData(ZES22_COMANDO.Comando)
            tmrTimeOut.Start()

            Semaforo_Lista_ZES22.Release()
        Else
            Thread.Sleep(15)
        End If

        Occupied = False

    End Sub

    ''' <summary>
    ''' The frame is always 00 00 00 00 01 01 (size 0, code 0, byte 4 = 1, checksum 1), since config
    ''' mode affects only SET frames.
    ''' </summary>
    Private Sub ZES22_Refresh_Info()
        Dim Comando() As Byte
        On Error Resume Next
        Comando = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_GET_INFO, UDP_GET, Nothing)
        add_Command_ZES22(Comando)
        Comando = Nothing
    End Sub
    ''' <summary>
    ''' Queued by procesa_ZES22_Info when the reported microphone status version changes;
    ''' add_Command_ZES22 keeps at most one waiting.
    ''' </summary>
    Private Sub ZES22_Refresh_Mics_Info()
        Dim Comando() As Byte
        On Error Resume Next
        Comando = convert_Command_To_ZES22_Protocol(ZES22_COMMAND_GET_MICS_INFO, UDP_GET, Nothing)
        add_Command_ZES22(Comando)
        Comando = Nothing
    End Sub

    ''' <summary>
    ''' Body of the worker thread. Dispose aborts the thread, and the resulting ThreadAbortException
    ''' ends the loop; so does Hebra no longer naming this thread, where the abort never arrives.
    ''' Any other exception is swallowed so one failed send does not stop the queue.
    ''' </summary>
    Private Sub Main()
        Dim Stop_hebra As Boolean = False

        While Not (Stop_hebra) And Hebra Is Thread.CurrentThread
            Try
                ' The 1 ms sleep keeps the loop from spinning between sends.
                Thread.Sleep(1)
                send_Command_ZES22()

            Catch ex As ThreadAbortException
                Stop_hebra = True
            Catch ex As Exception

            End Try
        End While

    End Sub

    ''' <summary>
    ''' Byte-by-byte equality: False if either array is Nothing or the lengths differ. A For loop
    ''' that finishes without Exit For leaves n equal to Length, which is how a full match is
    ''' detected.
    ''' </summary>
    Private Function compare_Byte_Array(ByVal array1() As Byte, ByVal array2() As Byte) As Boolean
        Dim n As Integer
        On Error Resume Next

        If (array1 Is Nothing) Or (array2 Is Nothing) Then
            compare_Byte_Array = False
            Exit Function
        End If
        If array1.Length <> array2.Length Then
            compare_Byte_Array = False
            Exit Function
        End If
        For n = 0 To array1.Length - 1
            If array1(n) <> array2(n) Then Exit For
        Next
        If n = array1.Length Then
            compare_Byte_Array = True
        Else
            compare_Byte_Array = False
        End If
    End Function

    ''' <summary>
    ''' Frees the in-flight slot. The reply handler then has nothing to match, and
    ''' send_Command_ZES22 may take the next frame.
    ''' </summary>
    Private Sub clear_ZES22_COMMAND()
        On Error Resume Next

        ZES22_COMANDO.Comando = Nothing
        ZES22_COMANDO.Busy = False
        ZES22_COMANDO.nIntentos = 0
    End Sub
    ''' <summary>
    ''' Builds a request frame: size (2 bytes, big-endian), code (2 bytes, big-endian), byte 4 from
    ''' RW, checksum, then the payload. The checksum is the sum of the five header bytes and every
    ''' payload byte, Mod 256. A reset, for example, is 00 00 FF FE 02 FF, since (255+254+2) Mod 256
    ''' = 255.
    ''' </summary>
    Friend Function convert_Command_To_ZES22_Protocol(ByVal Command As UInt16, ByVal RW As Byte, ByVal Param() As Byte) As Byte()
        Dim tempFull() As Byte
        Dim SizeByteArray() As Byte
        Dim CommandByteArray() As Byte
        Dim temp_Header(5) As Byte
        Dim Comando As sZES22_Protocolo
        Dim Dato As UInt64
        Dim n As Integer
        On Error Resume Next

        Comando.Size = 0
        If Not (Param Is Nothing) Then Comando.Size += Param.Length
        ' In config mode, with firmware above 1.0.6, SET frames are built with UDP_SET_CFG. Before
        ' the first GET_INFO reply, Version is Nothing and SET stays SET.
        If (RW = UDP_SET) And connected_in_config_mode Then
            If Not (ZES22_Info.Data.Version Is Nothing) Then
                If fiGetNumericFwVersion(ZES22_Info.Data.Version) > fiGetNumericFwVersion("1.0.6") Then
                    RW = UDP_SET_CFG
                End If
            End If
        End If

        Comando.Command = Command

        Comando.RW = RW

        'Create CommandByteArray
        CommandByteArray = BitConverter.GetBytes(Command)
        ' GetBytes gives the low byte first on a little-endian host; Reverse puts the high byte
        ' first, as the frame needs.
        Array.Reverse(CommandByteArray)

        'Create SizeByteArray
        SizeByteArray = BitConverter.GetBytes(Comando.Size)
        Array.Reverse(SizeByteArray)


        Dato = SizeByteArray(0)
        Dato += SizeByteArray(1)
        Dato += CommandByteArray(0)
        Dato += CommandByteArray(1)
        Dato += Comando.RW

        'Copiamos la cabecera
        If Not (Param Is Nothing) Then
            Comando.Data = Param

            For n = 0 To Param.Length - 1
                Dato += Comando.Data(n)
            Next
        End If

        'ObtenemosCheckSum
        Dato = Dato Mod 256
        ' Dato is a UInt64, so the sum cannot overflow for any realistic payload length before the
        ' Mod.
        Comando.CheckSum = CByte(Dato)

        'Preparamos el protocolo
        temp_Header(0) = SizeByteArray(0)
        temp_Header(1) = SizeByteArray(1)
        temp_Header(2) = CommandByteArray(0)
        temp_Header(3) = CommandByteArray(1)
        temp_Header(4) = Comando.RW
        temp_Header(5) = Comando.CheckSum

        'Juntamos la Cabecera con el Data Array
        If Not (Param Is Nothing) Then
            ' With a payload, the frame is the header plus the payload; without one, it is the
            ' 6-byte header alone.
            ReDim tempFull(temp_Header.Length + Param.Length - 1)
            Buffer.BlockCopy(temp_Header, 0, tempFull, 0, temp_Header.Length)
            Buffer.BlockCopy(Comando.Data, 0, tempFull, temp_Header.Length, Comando.Data.Length)
            convert_Command_To_ZES22_Protocol = tempFull
            tempFull = Nothing
        Else
            convert_Command_To_ZES22_Protocol = temp_Header
        End If

        temp_Header = Nothing
        Comando = Nothing
        CommandByteArray = Nothing
        SizeByteArray = Nothing
    End Function

    ''' <summary>
    ''' Replaces rather than adds. Walking from the newest entry back, it removes an identical frame
    ''' and remembers its place, and also removes every other frame with the same code. The new
    ''' frame goes into the remembered place if there was one, otherwise at the end, so a repeated
    ''' request keeps its turn and only the latest value per code remains.
    ''' </summary>
    Private Sub add_Command_ZES22(ByVal command() As Byte)
        Dim iBase As Integer
        Dim iTotal As Integer
        Dim i As Integer
        Dim pos_insert_command As Integer
        On Error GoTo ErrorInternalEventHandler

        Semaforo_Lista_ZES22.WaitOne()

        pos_insert_command = 0
        'Get base and total number of elements in list
        iBase = 1
        iTotal = list_Command_ZES22.Count

        If iTotal > 0 Then
            For i = iTotal To iBase Step -1
                ' Walking backwards keeps the indexes of unvisited entries valid while entries are
                ' removed; pos_insert_command keeps the position of the newest identical frame.
                If compare_Byte_Array(list_Command_ZES22.Item(i), command) Then
                    list_Command_ZES22.Remove(i)
                    If pos_insert_command = 0 Then pos_insert_command = i
                ElseIf (list_Command_ZES22.Item(i)(2) = command(2)) And (list_Command_ZES22.Item(i)(3) = command(3)) Then
                    list_Command_ZES22.Remove(i)
                End If
            Next
        End If

ErrorInternalEventHandler:
        ' Reached by falling through and also on any error, so the frame is always added and the
        ' semaphore always released. If removals left the list shorter than the remembered
        ' position, the frame is appended.
        If (pos_insert_command <> 0) And (list_Command_ZES22.Count >= pos_insert_command) Then
            list_Command_ZES22.Add(command, , pos_insert_command)
        Else
            list_Command_ZES22.Add(command)
        End If

        Semaforo_Lista_ZES22.Release()
    End Sub
    ''' <summary>
    ''' Removes only identical queued frames and keeps the newest one's place. Frames with the same
    ''' code but other bytes stay, so every distinct change is sent.
    ''' </summary>
    Private Sub add_Command_ZES22_If_Not_Equal(ByVal command() As Byte)
        Dim iBase As Integer
        Dim iTotal As Integer
        Dim i As Integer
        Dim pos_insert_command As Integer
        On Error GoTo ErrorInternalEventHandler

        Semaforo_Lista_ZES22.WaitOne()

        pos_insert_command = 0
        'Get base and total number of elements in list
        iBase = 1
        iTotal = list_Command_ZES22.Count

        If iTotal > 0 Then
            For i = iTotal To iBase Step -1
                If compare_Byte_Array(list_Command_ZES22.Item(i), command) Then
                    list_Command_ZES22.Remove(i)
                    If pos_insert_command = 0 Then pos_insert_command = i
                End If
            Next
        End If

ErrorInternalEventHandler:

        If (pos_insert_command <> 0) And (list_Command_ZES22.Count >= pos_insert_command) Then
            list_Command_ZES22.Add(command, , pos_insert_command)
        Else
            list_Command_ZES22.Add(command)
        End If

        Semaforo_Lista_ZES22.Release()
    End Sub

    ''' <summary>
    ''' Besides identical frames, it removes older 9-byte frames whose code and three payload bytes
    ''' match the new one. Bytes 4 and 5 are not compared, so a frame that differs only in byte 4
    ''' and the checksum is also replaced.
    ''' </summary>
    Private Sub add_Command_ZES22_Gain(ByVal command() As Byte)
        Dim iBase As Integer
        Dim iTotal As Integer
        Dim i As Integer
        Dim pos_insert_command As Integer
        On Error GoTo ErrorInternalEventHandler

        Semaforo_Lista_ZES22.WaitOne()

        pos_insert_command = 0
        'Get base and total number of elements in list
        iBase = 1
        iTotal = list_Command_ZES22.Count

        If iTotal > 0 Then
            For i = iTotal To iBase Step -1
                If compare_Byte_Array(list_Command_ZES22.Item(i), command) Then
                    list_Command_ZES22.Remove(i)
                    If pos_insert_command = 0 Then pos_insert_command = i
                ElseIf (CType(list_Command_ZES22.Item(i), Byte()).Length = 9) Then
                    If (list_Command_ZES22.Item(i)(2) = command(2)) And (list_Command_ZES22.Item(i)(3) = command(3)) And
                       (list_Command_ZES22.Item(i)(6) = command(6)) And (list_Command_ZES22.Item(i)(7) = command(7)) And
                       (list_Command_ZES22.Item(i)(8) = command(8)) Then
                        list_Command_ZES22.Remove(i)
                    End If
                End If
            Next
        End If

ErrorInternalEventHandler:

        If (pos_insert_command <> 0) And (list_Command_ZES22.Count >= pos_insert_command) Then
            list_Command_ZES22.Add(command, , pos_insert_command)
        Else
            list_Command_ZES22.Add(command)
        End If

        Semaforo_Lista_ZES22.Release()
    End Sub


    ''' <summary>
    ''' Besides identical frames, it removes older frames longer than the bare header that share the
    ''' code and the first payload byte (the channel id for most callers). Only the newest setting
    ''' per channel stays queued.
    ''' </summary>
    Private Sub add_Command_ZES22_Channel(ByVal command() As Byte)
        Dim iBase As Integer
        Dim iTotal As Integer
        Dim i As Integer
        Dim pos_insert_command As Integer
        On Error GoTo ErrorInternalEventHandler

        Semaforo_Lista_ZES22.WaitOne()

        pos_insert_command = 0
        'Get base and total number of elements in list
        iBase = 1
        iTotal = list_Command_ZES22.Count

        If iTotal > 0 Then
            For i = iTotal To iBase Step -1
                If compare_Byte_Array(list_Command_ZES22.Item(i), command) Then
                    list_Command_ZES22.Remove(i)
                    If pos_insert_command = 0 Then pos_insert_command = i
                ElseIf (CType(list_Command_ZES22.Item(i), Byte()).Length > 6) Then
                    If (list_Command_ZES22.Item(i)(2) = command(2)) And (list_Command_ZES22.Item(i)(3) = command(3)) And
                       (list_Command_ZES22.Item(i)(6) = command(6)) Then
                        list_Command_ZES22.Remove(i)
                    End If
                End If
            Next
        End If

ErrorInternalEventHandler:

        If (pos_insert_command <> 0) And (list_Command_ZES22.Count >= pos_insert_command) Then
            list_Command_ZES22.Add(command, , pos_insert_command)
        Else
            list_Command_ZES22.Add(command)
        End If

        Semaforo_Lista_ZES22.Release()
    End Sub

    ''' <summary>
    ''' Same scheme, keyed on the code plus payload bytes 0 to 2 (frame bytes 6 to 8);
    ''' foSetEqualizer uses it with id, direction and band there.
    ''' </summary>
    Private Sub add_Command_ZES22_Channel_E_S_Band(ByVal command() As Byte)
        Dim iBase As Integer
        Dim iTotal As Integer
        Dim i As Integer
        Dim pos_insert_command As Integer
        On Error GoTo ErrorInternalEventHandler

        Semaforo_Lista_ZES22.WaitOne()

        pos_insert_command = 0
        'Get base and total number of elements in list
        iBase = 1
        iTotal = list_Command_ZES22.Count

        If iTotal > 0 Then
            For i = iTotal To iBase Step -1
                If compare_Byte_Array(list_Command_ZES22.Item(i), command) Then
                    list_Command_ZES22.Remove(i)
                    If pos_insert_command = 0 Then pos_insert_command = i
                ElseIf (CType(list_Command_ZES22.Item(i), Byte()).Length > 8) Then
                    If (list_Command_ZES22.Item(i)(2) = command(2)) And (list_Command_ZES22.Item(i)(3) = command(3)) And
                       (list_Command_ZES22.Item(i)(6) = command(6)) And (list_Command_ZES22.Item(i)(7) = command(7)) And
                       (list_Command_ZES22.Item(i)(8) = command(8)) Then
                        list_Command_ZES22.Remove(i)
                    End If
                End If
            Next
        End If

ErrorInternalEventHandler:

        If (pos_insert_command <> 0) And (list_Command_ZES22.Count >= pos_insert_command) Then
            list_Command_ZES22.Add(command, , pos_insert_command)
        Else
            list_Command_ZES22.Add(command)
        End If

        Semaforo_Lista_ZES22.Release()
    End Sub
    ''' <summary>
    ''' Same scheme, keyed on the code plus payload bytes 0 and 1 (frame bytes 6 and 7): id and
    ''' direction, or direction and channel for foSetCm2Volume.
    ''' </summary>
    Private Sub add_Command_ZES22_Channel_E_S(ByVal command() As Byte)
        Dim iBase As Integer
        Dim iTotal As Integer
        Dim i As Integer
        Dim pos_insert_command As Integer
        On Error GoTo ErrorInternalEventHandler

        Semaforo_Lista_ZES22.WaitOne()

        pos_insert_command = 0
        'Get base and total number of elements in list
        iBase = 1
        iTotal = list_Command_ZES22.Count

        If iTotal > 0 Then
            For i = iTotal To iBase Step -1
                If compare_Byte_Array(list_Command_ZES22.Item(i), command) Then
                    list_Command_ZES22.Remove(i)
                    If pos_insert_command = 0 Then pos_insert_command = i
                ElseIf (CType(list_Command_ZES22.Item(i), Byte()).Length > 7) Then
                    If (list_Command_ZES22.Item(i)(2) = command(2)) And (list_Command_ZES22.Item(i)(3) = command(3)) And
                       (list_Command_ZES22.Item(i)(6) = command(6)) And (list_Command_ZES22.Item(i)(7) = command(7)) Then
                        list_Command_ZES22.Remove(i)
                    End If
                End If
            Next
        End If

ErrorInternalEventHandler:

        If (pos_insert_command <> 0) And (list_Command_ZES22.Count >= pos_insert_command) Then
            list_Command_ZES22.Add(command, , pos_insert_command)
        Else
            list_Command_ZES22.Add(command)
        End If

        Semaforo_Lista_ZES22.Release()
    End Sub

    ''' <summary>
    ''' Checks a reply frame, whose header is 8 bytes. The byte at index 5 must equal, Mod 256, the
    ''' sum of bytes 0 to 4, bytes 6 and 7, and the size-many payload bytes from index 8.
    ''' </summary>
    Friend Shared Function check_ZES22_CheckSum(ByVal Command() As Byte) As Boolean
        Dim iSize As UInt16
        Dim CheckSum_original As Byte
        Dim TotalSumBytes As Long
        On Error Resume Next

        iSize = 0

        CheckSum_original = Command(5)
        iSize = (Command(0) * 256) + Command(1)
        TotalSumBytes = Command(0)
        TotalSumBytes += Command(1)
        TotalSumBytes += Command(2)
        TotalSumBytes += Command(3)
        TotalSumBytes += Command(4)
        TotalSumBytes += Command(6)
        TotalSumBytes += Command(7)
        If Not (iSize = 0) Then
            For n As UInt16 = 0 To iSize - 1
                TotalSumBytes += Command(8 + n)
            Next
        End If
        If CheckSum_original = (TotalSumBytes Mod 256) Then
            check_ZES22_CheckSum = True
        Else
            check_ZES22_CheckSum = False
        End If
    End Function
#End Region

#Region "HELPER_FUNCTIONS"

    ''' <summary>
    ''' True becomes 1 and False 0, the flag encoding every setter uses.
    ''' </summary>
    Private Function myCByte(ByVal a As Boolean) As Byte
        On Error Resume Next
        If a Then
            myCByte = 1
        Else
            myCByte = 0
        End If
    End Function

    ''' <summary>
    ''' Returns the two's-complement byte of a signed value: -3 becomes 253, 5 stays 5.
    ''' </summary>
    Private Function myCByte(ByVal a As SByte) As Byte
        On Error Resume Next
        If a < 0 Then
            myCByte = 256 + a
        Else
            myCByte = a
        End If
    End Function

    ''' <summary>
    ''' Same conversion for 16 bits: -1 becomes 65535.
    ''' </summary>
    Private Function myCUShort(ByVal a As Short) As UShort
        On Error Resume Next
        If a < 0 Then
            myCUShort = 65536 + a
        Else
            myCUShort = a
        End If
    End Function
    ''' <summary>
    ''' Inverse of myCByte(SByte): bytes above 127 become negative, so 253 becomes -3.
    ''' </summary>
    Private Function myCSByte(ByVal a As Byte) As SByte
        On Error Resume Next
        If a > (256 \ 2 - 1) Then
            myCSByte = a - 256
        Else
            myCSByte = a
        End If
    End Function
    ''' <summary>
    ''' Inverse for 16 bits: 65436 becomes -100.
    ''' </summary>
    Private Function myCShort(ByVal a As UShort) As Short
        On Error Resume Next
        If a > (65536 \ 2 - 1) Then
            myCShort = a - 65536
        Else
            myCShort = a
        End If
    End Function
    ''' <summary>
    ''' Reads 4 bytes at Offset as a big-endian 32-bit value, so 00 00 01 02 gives 258. Returns 0
    ''' when the array is Nothing or too short.
    ''' </summary>
    Private Function bytesToUInt32(ByVal Array() As Byte, ByVal Offset As Integer) As UInt32
        Dim TempArray(3) As Byte
        On Error Resume Next
        bytesToUInt32 = 0

        If Array Is Nothing Then Exit Function
        If Array.Length < Offset + 4 Then Exit Function

        Buffer.BlockCopy(Array, Offset, TempArray, 0, 4)
        System.Array.Reverse(TempArray)
        bytesToUInt32 = BitConverter.ToUInt32(TempArray, 0)
        TempArray = Nothing
    End Function

    ''' <summary>
    ''' Reads two big-endian bytes through ToInt16, so the result is signed: FF FF gives -1. Returns
    ''' 0 when the array is Nothing or too short.
    ''' </summary>
    Private Function bytesToUInt16(ByVal Array() As Byte, ByVal Offset As Integer) As Short
        Dim TempArray(1) As Byte
        On Error Resume Next
        bytesToUInt16 = 0
        If Array Is Nothing Then Exit Function
        If Array.Length < Offset + 2 Then Exit Function

        Buffer.BlockCopy(Array, Offset, TempArray, 0, 2)
        System.Array.Reverse(TempArray)
        bytesToUInt16 = BitConverter.ToInt16(TempArray, 0)
        TempArray = Nothing
    End Function

    ''' <summary>
    ''' Big-endian signed 16-bit read: FF 9C gives -100. Returns 0 when the array is Nothing or too
    ''' short.
    ''' </summary>
    Private Function bytesToInt16(ByVal Array() As Byte, ByVal Offset As Integer) As Short
        Dim TempArray(1) As Byte
        On Error Resume Next
        bytesToInt16 = 0
        If Array Is Nothing Then Exit Function
        If Array.Length < Offset + 2 Then Exit Function

        Buffer.BlockCopy(Array, Offset, TempArray, 0, 2)
        System.Array.Reverse(TempArray)
        bytesToInt16 = BitConverter.ToInt16(TempArray, 0)
        TempArray = Nothing
    End Function
    ''' <summary>
    ''' Reads a big-endian float and returns it as a whole number through CUInt, which rounds halves
    ''' to even: 3.7 gives 4 and 2.5 gives 2. Returns 0 when the array is Nothing or too short.
    ''' </summary>
    Private Function bytesToSingle(ByVal Array() As Byte, ByVal Offset As Integer) As Single
        Dim TempArray(3) As Byte
        Dim xE As UInt32 = 0

        On Error Resume Next

        If Array Is Nothing Then Return CSng(xE)
        If Array.Length < Offset + 4 Then Return CSng(xE)

        Buffer.BlockCopy(Array, Offset, TempArray, 0, 4)
        System.Array.Reverse(TempArray)
        xE = CUInt(BitConverter.ToSingle(TempArray, 0))
        TempArray = Nothing

        Return CSng(xE)
    End Function
    ''' <summary>
    ''' Returns the UTF-8 bytes of the string.
    ''' </summary>
    Private Function StrToByteArray(ByVal str As String) As Byte()
        On Error Resume Next
        Dim encoding As New System.Text.UTF8Encoding()
        Return encoding.GetBytes(str)
    End Function
    ''' <summary>
    ''' Pads Hex's output to two digits: 10 gives "0A", 255 gives "FF".
    ''' </summary>
    Private Function Hex2(ByVal n As Byte) As String
        On Error Resume Next
        Dim st As String
        st = Hex(n)
        If st.Length = 1 Then st = "0" & st
        Hex2 = st
    End Function
#End Region
End Class
