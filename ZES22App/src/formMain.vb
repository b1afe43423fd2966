' Holds state for a Windows Forms window: public INI file, section and key names that other code
' can read through formMain, a private UDP port and debug switch, untyped lists grouping controls
' and shapes, and mode and language fields.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Threading
Imports MELDAREL.Device

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class formMain
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents rbOperatorMode As System.Windows.Forms.RadioButton
    Friend WithEvents rbConfigMode As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Being WithEvents, any Handles clauses for this timer follow whichever Timer instance is
    ''' assigned to the field.
    ''' </summary>
    Friend WithEvents TimerVolSender As System.Windows.Forms.Timer

    '*************************************************************************************
    Public Const INI_FILENAME As String = "config.ini"
    Public Const INI_SECTION As String = "APPCONFIG"
    Public Const INI_KEY_MODEL As String = "model"
    Public Const INI_KEY_ICON As String = "icon"
    Public Const INI_KEY_IP As String = "ip"
    Public Const INI_KEY_LANGUAGE As String = "lang"
    Public Const INI_KEY_CONTROL_MODE As String = "control"

    Private Const CONNECTION_UDP_PORT As Integer = 60000


    ''' <summary>
    ''' As a Const, this False value is fixed at compile time, so changing it needs a rebuild.
    ''' </summary>
    Private Const ENABLE_DEBUG_CONNECTION_MODE As Boolean = False


    '*************************************************************************************
    Private cobranetExtraForm As formCobranetExtraConfig
    ''' <summary>
    ''' ArrayList items come back as Object and must be cast to their control types; every list
    ''' stays Nothing until assigned.
    ''' </summary>
    Private rbEntradas As ArrayList
    Private chkSalidas As ArrayList
    Private labelsPhyIn As ArrayList
    Private labelsPhyOut As ArrayList

    Private panelsCobranetInputs As ArrayList
    Private labelsCobranetInputs As ArrayList
    Private panelsCobranetOutputs As ArrayList
    Private labelsCobranetOutputs As ArrayList
    Private txtSimpleCnInBundles As ArrayList
    Private txtSimpleCnInChannels As ArrayList
    Private txtSimpleCnOutBundles As ArrayList
    Private txtSimpleCnOutChannels As ArrayList
    Private lineasSimpleMode As ArrayList

    Private advMatrixInputLabels As ArrayList
    Private advMatrixInputsRb As ArrayList
    Private advMatrixOutputsChk As ArrayList
    Private advMatrixLines As ArrayList

    Private RectangleShapes As ArrayList
    Private controlAvanzado As Boolean
    Private currLang As String
    Private volDelayedSend As Integer()
    Private WithEvents micForm As formSingleMic


End Class
