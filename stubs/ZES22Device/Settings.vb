' Stands in for the ZES22 unit, a device that is not to be had here: the settings it keeps, with
' its factory values. A preset (SET_PRESET_CANAL) is a copy of a Settings object.
''' <summary>One input or output channel. Phantom, Boost and Attenuator serve inputs; Mute and the
''' limiter, tone, mixer, line gain and filter serve outputs.</summary>
<Serializable()> Public Class Channel
    Public Gain As SByte
    Public EqEnabled As Boolean
    Public EqBoost(6) As SByte
    Public EqFreq() As UShort = {63, 160, 400, 1000, 2500, 6300, 16000}
    Public EqQ() As UShort = {141, 141, 141, 141, 141, 141, 141}
    Public PresetStored As Boolean
    Public Phantom As Boolean
    Public Boost As Boolean
    Public Attenuator As Boolean
    Public Mute As Boolean
    Public LimiterEnabled As Boolean
    Public LimiterTc As UShort = 100
    Public LimiterDecay As Byte = 10
    Public LimiterThreshold As SByte
    Public ToneEnabled As Boolean
    Public ToneFreq As UShort = 1000
    Public ToneGain As SByte = -20
    Public MixerGain As SByte
    Public LineGain As Short
    Public FilterEnabled As Boolean
    Public FilterFreq As UShort = 80
    Public FilterGain As SByte
End Class

<Serializable()> Public Class Settings
    Public Input(3) As Channel
    Public Output(3) As Channel
    ''' <summary>Source of each of the 16 outputs (SET_OUTPUT), 0 for none.</summary>
    Public Routing(15) As Byte
    Public TxBundle(3) As UShort
    Public RxBundle(7) As UShort
    Public TxSubmap(3, 7) As Byte
    Public RxSubmap(7, 7) As Byte
    Public TxPrioEnabled As Boolean
    Public TxPrioBundle As UShort
    Public TxPrioSubmap As Byte
    Public RxPrioEnabled As Boolean
    Public RxPrioBundle As UShort
    Public RxPrioSubmap As Byte
    Public LocalPrioFirst As Boolean
    Public PrioGain As SByte
    Public PrioActiveHigh As Boolean
    Public Man24V As Boolean
    Public Rs232 As Boolean
    Public VlanData As UShort = 1
    Public VlanAudio As UShort = 2
    Public Spanish As Boolean
    Public SdEnabled As Boolean = True
    Public CobranetEnabled As Boolean = True
    ''' <summary>GPIO words in the unit's bit order: input lines, active levels, output states.</summary>
    Public GpioInput As UShort
    Public GpioLevel As UShort
    Public GpioOutput As UShort
    Public CobranetInputGain(15) As SByte
    Public CobranetOutputGain(15) As SByte
    Public ConductorPriority As Byte = &H20
    Public AcsiMode As Boolean
    Public SysStatus As UShort

    Public Sub New()
        For i As Integer = 0 To 3
            Input(i) = New Channel()
            Output(i) = New Channel()
        Next
    End Sub

    Public Function Copy() As Settings
        Dim m As New IO.MemoryStream()
        Dim f As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        f.Serialize(m, Me)
        m.Position = 0
        Return CType(f.Deserialize(m), Settings)
    End Function
End Class

''' <summary>One ACSI mic station; its address is its index + 1.</summary>
Public Class Station
    Public TalkRequest As Boolean
    Public EventRequest As Boolean
    Public VapRequest As Boolean
    Public GotWord As Boolean
    Public OperationId As UShort
End Class
