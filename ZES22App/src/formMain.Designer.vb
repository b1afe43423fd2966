Partial Class formMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainerTop = New System.Windows.Forms.SplitContainer()
        Me.GroupBoxInfo = New System.Windows.Forms.GroupBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblclave = New System.Windows.Forms.Label()
        Me.lblFan = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lblNTC2 = New System.Windows.Forms.Label()
        Me.lblNTC1 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblUsuario = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lstIncidencias = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.panelAcciones = New System.Windows.Forms.Panel()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.btnCargarPreset = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.btnGuardarPreset = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btnCargarFabrica = New System.Windows.Forms.Button()
        Me.btnCargaDefault = New System.Windows.Forms.Button()
        Me.btnGuardarDefault = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelMELDARELDiscoverTool = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.btnDiscoverTool = New System.Windows.Forms.Button()
        Me.btnLanguage = New System.Windows.Forms.Button()
        Me.GroupBoxConexion = New System.Windows.Forms.GroupBox()
        Me.rbOperatorMode = New System.Windows.Forms.RadioButton()
        Me.rbConfigMode = New System.Windows.Forms.RadioButton()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.lblLink = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageAudio = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbControlSencillo = New System.Windows.Forms.RadioButton()
        Me.rbControlAvanzado = New System.Windows.Forms.RadioButton()
        Me.panelCobranetOut3 = New System.Windows.Forms.Panel()
        Me.labelCobranetOut3 = New System.Windows.Forms.Label()
        Me.txtSimpleCnOutChannel3 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnOutBundle3 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.panelCobranetOut4 = New System.Windows.Forms.Panel()
        Me.labelCobranetOut4 = New System.Windows.Forms.Label()
        Me.txtSimpleCnOutChannel4 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnOutBundle4 = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.panelCobranetOut1 = New System.Windows.Forms.Panel()
        Me.labelCobranetOut1 = New System.Windows.Forms.Label()
        Me.txtSimpleCnOutChannel1 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnOutBundle1 = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.panelCobranetOut2 = New System.Windows.Forms.Panel()
        Me.labelCobranetOut2 = New System.Windows.Forms.Label()
        Me.txtSimpleCnOutChannel2 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnOutBundle2 = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.GroupBoxCNSalidas = New System.Windows.Forms.GroupBox()
        Me.rbOutputSlot4 = New System.Windows.Forms.RadioButton()
        Me.rbOutputSlot3 = New System.Windows.Forms.RadioButton()
        Me.rbOutputSlot2 = New System.Windows.Forms.RadioButton()
        Me.rbOutputSlot1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgCobranetAdvOutputs = New System.Windows.Forms.DataGridView()
        Me.colCobranetOutputBundle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCobranetOutputCh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCobranetOutputSubmap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBoxCNEntradas = New System.Windows.Forms.GroupBox()
        Me.dgCobranetAdvInputs = New System.Windows.Forms.DataGridView()
        Me.colCobranetInputId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCobranetInputBundle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCobranetInputChannel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBoxEntrada = New System.Windows.Forms.GroupBox()
        Me.rbEntrada4 = New System.Windows.Forms.RadioButton()
        Me.rbEntrada3 = New System.Windows.Forms.RadioButton()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.checkBoost = New System.Windows.Forms.CheckBox()
        Me.checkAtenuador = New System.Windows.Forms.CheckBox()
        Me.checkPhantom = New System.Windows.Forms.CheckBox()
        Me.lblInputVumPeak = New System.Windows.Forms.Label()
        Me.chkEqInputEnable = New System.Windows.Forms.CheckBox()
        Me.lblGainInput = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudEqInputQ_Slope = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudEqInputFreq = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.nudEqInputBoost = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudEqInputBand = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tkbGainInput = New System.Windows.Forms.TrackBar()
        Me.rbEntrada2 = New System.Windows.Forms.RadioButton()
        Me.rbEntrada1 = New System.Windows.Forms.RadioButton()
        Me.labelNoEntradas = New System.Windows.Forms.Label()
        Me.panelCobranetIn1 = New System.Windows.Forms.Panel()
        Me.labelCobranetIn1 = New System.Windows.Forms.Label()
        Me.txtSimpleCnInChannel1 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnInBundle1 = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.panelCobranetIn4 = New System.Windows.Forms.Panel()
        Me.labelCobranetIn4 = New System.Windows.Forms.Label()
        Me.txtSimpleCnInChannel4 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnInBundle4 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBoxModelo = New System.Windows.Forms.GroupBox()
        Me.checkACSIMode = New System.Windows.Forms.CheckBox()
        Me.rb04 = New System.Windows.Forms.RadioButton()
        Me.rb13 = New System.Windows.Forms.RadioButton()
        Me.rb22 = New System.Windows.Forms.RadioButton()
        Me.rb31 = New System.Windows.Forms.RadioButton()
        Me.rb40 = New System.Windows.Forms.RadioButton()
        Me.ShapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShapeACSI2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShapeACSI1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.panelCobranetIn3 = New System.Windows.Forms.Panel()
        Me.labelCobranetIn3 = New System.Windows.Forms.Label()
        Me.txtSimpleCnInChannel3 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnInBundle3 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBoxMatriz = New System.Windows.Forms.GroupBox()
        Me.panelMatrixAdvanced = New System.Windows.Forms.Panel()
        Me.cbMatrixAdvOut12 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut11 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut10 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut9 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut8 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut7 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut6 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut5 = New System.Windows.Forms.CheckBox()
        Me.labelMatrixAdvIn9 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn10 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn11 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn12 = New System.Windows.Forms.Label()
        Me.rbMatrixAdvIn9 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn12 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn10 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn11 = New System.Windows.Forms.RadioButton()
        Me.labelMatrixAdvIn5 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn6 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn7 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn8 = New System.Windows.Forms.Label()
        Me.rbMatrixAdvIn5 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn8 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn6 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn7 = New System.Windows.Forms.RadioButton()
        Me.cbMatrixAdvOut4 = New System.Windows.Forms.CheckBox()
        Me.labelMatrixAdvIn1 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn2 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn3 = New System.Windows.Forms.Label()
        Me.labelMatrixAdvIn4 = New System.Windows.Forms.Label()
        Me.cbMatrixAdvOut3 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut2 = New System.Windows.Forms.CheckBox()
        Me.cbMatrixAdvOut1 = New System.Windows.Forms.CheckBox()
        Me.rbMatrixAdvIn1 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn4 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn2 = New System.Windows.Forms.RadioButton()
        Me.rbMatrixAdvIn3 = New System.Windows.Forms.RadioButton()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineMatrixAdv10 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv9 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv11 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv12 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineMatrixAdv2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.panelMatrixSimple = New System.Windows.Forms.Panel()
        Me.labelIN1 = New System.Windows.Forms.Label()
        Me.labelIN2 = New System.Windows.Forms.Label()
        Me.labelIN3 = New System.Windows.Forms.Label()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape8 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.L4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.L3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.L2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.L1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.rbIN1 = New System.Windows.Forms.RadioButton()
        Me.rbIN4 = New System.Windows.Forms.RadioButton()
        Me.rbIN2 = New System.Windows.Forms.RadioButton()
        Me.rbIN3 = New System.Windows.Forms.RadioButton()
        Me.labelIN4 = New System.Windows.Forms.Label()
        Me.labelPhyOut1 = New System.Windows.Forms.Label()
        Me.labelPhyOut4 = New System.Windows.Forms.Label()
        Me.labelPhyOut3 = New System.Windows.Forms.Label()
        Me.labelPhyOut2 = New System.Windows.Forms.Label()
        Me.chkOUT4 = New System.Windows.Forms.CheckBox()
        Me.chkOUT3 = New System.Windows.Forms.CheckBox()
        Me.chkOUT2 = New System.Windows.Forms.CheckBox()
        Me.chkOUT1 = New System.Windows.Forms.CheckBox()
        Me.panelCobranetIn2 = New System.Windows.Forms.Panel()
        Me.labelCobranetIn2 = New System.Windows.Forms.Label()
        Me.txtSimpleCnInChannel2 = New System.Windows.Forms.TextBox()
        Me.txtSimpleCnInBundle2 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.GroupBoxSalida = New System.Windows.Forms.GroupBox()
        Me.lblOutputVumPeak = New System.Windows.Forms.Label()
        Me.lblGainLinearInput = New System.Windows.Forms.Label()
        Me.lblGainFilter = New System.Windows.Forms.Label()
        Me.lblGainTone = New System.Windows.Forms.Label()
        Me.rbSalida4 = New System.Windows.Forms.RadioButton()
        Me.rbSalida3 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkFiltroEnable = New System.Windows.Forms.CheckBox()
        Me.chkTonoEnable = New System.Windows.Forms.CheckBox()
        Me.chkLimiterEnable = New System.Windows.Forms.CheckBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkEqOutputEnable = New System.Windows.Forms.CheckBox()
        Me.chkMuteOutput = New System.Windows.Forms.CheckBox()
        Me.lblGainOutput = New System.Windows.Forms.Label()
        Me.nudEqOutputQ_Slope = New System.Windows.Forms.NumericUpDown()
        Me.nudEqOutputFreq = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudEqOutputBoost = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.nudEqOutputBand = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tkbGainOutput = New System.Windows.Forms.TrackBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tkbGainLinear = New System.Windows.Forms.TrackBar()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tkbGainFilter = New System.Windows.Forms.TrackBar()
        Me.nudFreqFilter = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tkbGainTone = New System.Windows.Forms.TrackBar()
        Me.nudFreqTone = New System.Windows.Forms.NumericUpDown()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.nudThresHoldLimiter = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.nudDecayLimiter = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.nudTCLimiter = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.rbSalida2 = New System.Windows.Forms.RadioButton()
        Me.rbSalida1 = New System.Windows.Forms.RadioButton()
        Me.labelNoSalidas = New System.Windows.Forms.Label()
        Me.TabPageAdvanced = New System.Windows.Forms.TabPage()
        Me.GroupBoxSerialPort = New System.Windows.Forms.GroupBox()
        Me.PanelSerialPortMode = New System.Windows.Forms.Panel()
        Me.LabelSerialACSIMode = New System.Windows.Forms.Label()
        Me.rb232 = New System.Windows.Forms.RadioButton()
        Me.rb485 = New System.Windows.Forms.RadioButton()
        Me.GroupBoxNetwork = New System.Windows.Forms.GroupBox()
        Me.btnChangeIp = New System.Windows.Forms.Button()
        Me.lblMAC = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.lblGateway = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.lblMask = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.nudVLAND = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.nudVLANA = New System.Windows.Forms.NumericUpDown()
        Me.GroupBoxGPIO = New System.Windows.Forms.GroupBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.labelGPIO12 = New System.Windows.Forms.Label()
        Me.labelGPIO10 = New System.Windows.Forms.Label()
        Me.labelGPIO9 = New System.Windows.Forms.Label()
        Me.labelGPIO16 = New System.Windows.Forms.Label()
        Me.labelGPIO15 = New System.Windows.Forms.Label()
        Me.labelGPIO14 = New System.Windows.Forms.Label()
        Me.labelGPIO13 = New System.Windows.Forms.Label()
        Me.labelGPIO11 = New System.Windows.Forms.Label()
        Me.labelGPIO4 = New System.Windows.Forms.Label()
        Me.labelGPIO2 = New System.Windows.Forms.Label()
        Me.labelGPIO1 = New System.Windows.Forms.Label()
        Me.labelGPIO8 = New System.Windows.Forms.Label()
        Me.labelGPIO7 = New System.Windows.Forms.Label()
        Me.labelGPIO6 = New System.Windows.Forms.Label()
        Me.labelGPIO5 = New System.Windows.Forms.Label()
        Me.labelGPIO3 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.nudIDGPIO = New System.Windows.Forms.NumericUpDown()
        Me.checkGPIOEnable = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.rbtActivoA0VGPIO = New System.Windows.Forms.RadioButton()
        Me.rbtActivoA5VGPIO = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbtEntradaGPIO = New System.Windows.Forms.RadioButton()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.rbtSalidaGPIO = New System.Windows.Forms.RadioButton()
        Me.GroupBoxErrores = New System.Windows.Forms.GroupBox()
        Me.chkErrExpLEDSPB = New System.Windows.Forms.CheckBox()
        Me.chkErrExpGPIOPB = New System.Windows.Forms.CheckBox()
        Me.chkErrExpESPB = New System.Windows.Forms.CheckBox()
        Me.chkErrExpCtrlPB = New System.Windows.Forms.CheckBox()
        Me.chkErrEEPROM = New System.Windows.Forms.CheckBox()
        Me.chkErrRTC = New System.Windows.Forms.CheckBox()
        Me.chkErrExpETX = New System.Windows.Forms.CheckBox()
        Me.chkErrSwitch = New System.Windows.Forms.CheckBox()
        Me.chkErrTemp2ETX = New System.Windows.Forms.CheckBox()
        Me.chkErrSobreTempETX = New System.Windows.Forms.CheckBox()
        Me.chkErrDSP2 = New System.Windows.Forms.CheckBox()
        Me.chkErrDSP1 = New System.Windows.Forms.CheckBox()
        Me.chkErrTemp1ETX = New System.Windows.Forms.CheckBox()
        Me.chkErrCobraNet = New System.Windows.Forms.CheckBox()
        Me.chkErrRAM = New System.Windows.Forms.CheckBox()
        Me.GroupBoxManiobra = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkManiobra24V = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lbl24vI = New System.Windows.Forms.Label()
        Me.lbl24vV = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lbl24VState = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btnLocalPrioFirst = New System.Windows.Forms.Button()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.lblManiobra = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.numPrioSubMapRX = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.nudAddr_bundlePrioRX = New System.Windows.Forms.NumericUpDown()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.chkEnableCobraNetRXPrio = New System.Windows.Forms.CheckBox()
        Me.numPrioSubMapTX = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudAddr_bundlePrioTX = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkEnableCobraNetTXPrio = New System.Windows.Forms.CheckBox()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lblPrioVumPeak = New System.Windows.Forms.Label()
        Me.lblManiobraCobranet = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.rbtManiobra0vPrio = New System.Windows.Forms.RadioButton()
        Me.rbtManiobra5vPrio = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblGainInputPrio = New System.Windows.Forms.Label()
        Me.tkbGainInputPrio = New System.Windows.Forms.TrackBar()
        Me.GroupBoxLOG = New System.Windows.Forms.GroupBox()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.TabPageCobranet = New System.Windows.Forms.TabPage()
        Me.LabelNoDisponible = New System.Windows.Forms.Label()
        Me.TabPageMics = New System.Windows.Forms.TabPage()
        Me.SplitContainerACSIMics = New System.Windows.Forms.SplitContainer()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.btnSendACSIStatus = New System.Windows.Forms.Button()
        Me.checkPwrFLT = New System.Windows.Forms.CheckBox()
        Me.checkSysAMSG = New System.Windows.Forms.CheckBox()
        Me.checkSysEMSG = New System.Windows.Forms.CheckBox()
        Me.checkSysFLT = New System.Windows.Forms.CheckBox()
        Me.checkSysEMG = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanelMics = New System.Windows.Forms.TableLayoutPanel()
        Me.tmrRefresco = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConectado = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tmrExitChangeModel = New System.Windows.Forms.Timer(Me.components)
        Me.TimerVolSender = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainerTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerTop.Panel1.SuspendLayout()
        Me.SplitContainerTop.Panel2.SuspendLayout()
        Me.SplitContainerTop.SuspendLayout()
        Me.GroupBoxInfo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelAcciones.SuspendLayout()
        Me.GroupBoxConexion.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageAudio.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.panelCobranetOut3.SuspendLayout()
        Me.panelCobranetOut4.SuspendLayout()
        Me.panelCobranetOut1.SuspendLayout()
        Me.panelCobranetOut2.SuspendLayout()
        Me.GroupBoxCNSalidas.SuspendLayout()
        CType(Me.dgCobranetAdvOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxCNEntradas.SuspendLayout()
        CType(Me.dgCobranetAdvInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxEntrada.SuspendLayout()
        CType(Me.nudEqInputQ_Slope, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEqInputFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEqInputBoost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEqInputBand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbGainInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelCobranetIn1.SuspendLayout()
        Me.panelCobranetIn4.SuspendLayout()
        Me.GroupBoxModelo.SuspendLayout()
        Me.panelCobranetIn3.SuspendLayout()
        Me.GroupBoxMatriz.SuspendLayout()
        Me.panelMatrixAdvanced.SuspendLayout()
        Me.panelMatrixSimple.SuspendLayout()
        Me.panelCobranetIn2.SuspendLayout()
        Me.GroupBoxSalida.SuspendLayout()
        CType(Me.nudEqOutputQ_Slope, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEqOutputFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEqOutputBoost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEqOutputBand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbGainOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbGainLinear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbGainFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFreqFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbGainTone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFreqTone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudThresHoldLimiter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDecayLimiter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTCLimiter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdvanced.SuspendLayout()
        Me.GroupBoxSerialPort.SuspendLayout()
        Me.PanelSerialPortMode.SuspendLayout()
        Me.GroupBoxNetwork.SuspendLayout()
        CType(Me.nudVLAND, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVLANA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxGPIO.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        CType(Me.nudIDGPIO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxErrores.SuspendLayout()
        Me.GroupBoxManiobra.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        CType(Me.numPrioSubMapRX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAddr_bundlePrioRX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPrioSubMapTX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAddr_bundlePrioTX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbGainInputPrio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxLOG.SuspendLayout()
        Me.TabPageCobranet.SuspendLayout()
        Me.TabPageMics.SuspendLayout()
        CType(Me.SplitContainerACSIMics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerACSIMics.Panel1.SuspendLayout()
        Me.SplitContainerACSIMics.Panel2.SuspendLayout()
        Me.SplitContainerACSIMics.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerTop
        '
        Me.SplitContainerTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.SplitContainerTop, "SplitContainerTop")
        Me.SplitContainerTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerTop.Name = "SplitContainerTop"
        '
        'SplitContainerTop.Panel1
        '
        Me.SplitContainerTop.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainerTop.Panel1.Controls.Add(Me.GroupBoxInfo)
        Me.SplitContainerTop.Panel1.Controls.Add(Me.lstIncidencias)
        Me.SplitContainerTop.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainerTop.Panel1.Controls.Add(Me.GroupBoxConexion)
        '
        'SplitContainerTop.Panel2
        '
        Me.SplitContainerTop.Panel2.Controls.Add(Me.TabControl1)
        '
        'GroupBoxInfo
        '
        Me.GroupBoxInfo.Controls.Add(Me.Label42)
        Me.GroupBoxInfo.Controls.Add(Me.lblclave)
        Me.GroupBoxInfo.Controls.Add(Me.lblFan)
        Me.GroupBoxInfo.Controls.Add(Me.Label35)
        Me.GroupBoxInfo.Controls.Add(Me.Label51)
        Me.GroupBoxInfo.Controls.Add(Me.Label54)
        Me.GroupBoxInfo.Controls.Add(Me.lblNTC2)
        Me.GroupBoxInfo.Controls.Add(Me.lblNTC1)
        Me.GroupBoxInfo.Controls.Add(Me.lblVersion)
        Me.GroupBoxInfo.Controls.Add(Me.lblUsuario)
        Me.GroupBoxInfo.Controls.Add(Me.Label44)
        Me.GroupBoxInfo.Controls.Add(Me.Label47)
        resources.ApplyResources(Me.GroupBoxInfo, "GroupBoxInfo")
        Me.GroupBoxInfo.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxInfo.Name = "GroupBoxInfo"
        Me.GroupBoxInfo.TabStop = False
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'lblclave
        '
        resources.ApplyResources(Me.lblclave, "lblclave")
        Me.lblclave.Name = "lblclave"
        '
        'lblFan
        '
        resources.ApplyResources(Me.lblFan, "lblFan")
        Me.lblFan.Name = "lblFan"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'lblNTC2
        '
        resources.ApplyResources(Me.lblNTC2, "lblNTC2")
        Me.lblNTC2.Name = "lblNTC2"
        '
        'lblNTC1
        '
        resources.ApplyResources(Me.lblNTC1, "lblNTC1")
        Me.lblNTC1.Name = "lblNTC1"
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Name = "lblVersion"
        '
        'lblUsuario
        '
        resources.ApplyResources(Me.lblUsuario, "lblUsuario")
        Me.lblUsuario.Name = "lblUsuario"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'lstIncidencias
        '
        Me.lstIncidencias.BackColor = System.Drawing.Color.White
        Me.lstIncidencias.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lstIncidencias, "lstIncidencias")
        Me.lstIncidencias.ForeColor = System.Drawing.Color.Black
        Me.lstIncidencias.FormattingEnabled = True
        Me.lstIncidencias.Name = "lstIncidencias"
        Me.lstIncidencias.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.panelAcciones)
        Me.GroupBox1.Controls.Add(Me.LabelMELDARELDiscoverTool)
        Me.GroupBox1.Controls.Add(Me.Label74)
        Me.GroupBox1.Controls.Add(Me.btnDiscoverTool)
        Me.GroupBox1.Controls.Add(Me.btnLanguage)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'panelAcciones
        '
        Me.panelAcciones.Controls.Add(Me.Label52)
        Me.panelAcciones.Controls.Add(Me.btnCargarPreset)
        Me.panelAcciones.Controls.Add(Me.Label41)
        Me.panelAcciones.Controls.Add(Me.btnGuardarPreset)
        Me.panelAcciones.Controls.Add(Me.Label6)
        Me.panelAcciones.Controls.Add(Me.btnReset)
        Me.panelAcciones.Controls.Add(Me.Label5)
        Me.panelAcciones.Controls.Add(Me.Label33)
        Me.panelAcciones.Controls.Add(Me.btnCargarFabrica)
        Me.panelAcciones.Controls.Add(Me.btnCargaDefault)
        Me.panelAcciones.Controls.Add(Me.btnGuardarDefault)
        Me.panelAcciones.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.panelAcciones, "panelAcciones")
        Me.panelAcciones.Name = "panelAcciones"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'btnCargarPreset
        '
        resources.ApplyResources(Me.btnCargarPreset, "btnCargarPreset")
        Me.btnCargarPreset.Name = "btnCargarPreset"
        Me.btnCargarPreset.TabStop = False
        Me.btnCargarPreset.UseVisualStyleBackColor = True
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'btnGuardarPreset
        '
        resources.ApplyResources(Me.btnGuardarPreset, "btnGuardarPreset")
        Me.btnGuardarPreset.Name = "btnGuardarPreset"
        Me.btnGuardarPreset.TabStop = False
        Me.btnGuardarPreset.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'btnReset
        '
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.Name = "btnReset"
        Me.btnReset.TabStop = False
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'btnCargarFabrica
        '
        resources.ApplyResources(Me.btnCargarFabrica, "btnCargarFabrica")
        Me.btnCargarFabrica.Name = "btnCargarFabrica"
        Me.btnCargarFabrica.TabStop = False
        Me.btnCargarFabrica.UseVisualStyleBackColor = True
        '
        'btnCargaDefault
        '
        resources.ApplyResources(Me.btnCargaDefault, "btnCargaDefault")
        Me.btnCargaDefault.Name = "btnCargaDefault"
        Me.btnCargaDefault.TabStop = False
        Me.btnCargaDefault.UseVisualStyleBackColor = True
        '
        'btnGuardarDefault
        '
        resources.ApplyResources(Me.btnGuardarDefault, "btnGuardarDefault")
        Me.btnGuardarDefault.Name = "btnGuardarDefault"
        Me.btnGuardarDefault.TabStop = False
        Me.btnGuardarDefault.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'LabelMELDARELDiscoverTool
        '
        resources.ApplyResources(Me.LabelMELDARELDiscoverTool, "LabelMELDARELDiscoverTool")
        Me.LabelMELDARELDiscoverTool.Name = "LabelMELDARELDiscoverTool"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'btnDiscoverTool
        '
        resources.ApplyResources(Me.btnDiscoverTool, "btnDiscoverTool")
        Me.btnDiscoverTool.Name = "btnDiscoverTool"
        Me.btnDiscoverTool.TabStop = False
        Me.btnDiscoverTool.UseVisualStyleBackColor = True
        '
        'btnLanguage
        '
        resources.ApplyResources(Me.btnLanguage, "btnLanguage")
        Me.btnLanguage.Name = "btnLanguage"
        Me.btnLanguage.TabStop = False
        Me.btnLanguage.UseVisualStyleBackColor = True
        '
        'GroupBoxConexion
        '
        Me.GroupBoxConexion.Controls.Add(Me.rbOperatorMode)
        Me.GroupBoxConexion.Controls.Add(Me.rbConfigMode)
        Me.GroupBoxConexion.Controls.Add(Me.txtIP)
        Me.GroupBoxConexion.Controls.Add(Me.btnConnect)
        Me.GroupBoxConexion.Controls.Add(Me.lblLink)
        resources.ApplyResources(Me.GroupBoxConexion, "GroupBoxConexion")
        Me.GroupBoxConexion.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxConexion.Name = "GroupBoxConexion"
        Me.GroupBoxConexion.TabStop = False
        '
        'rbOperatorMode
        '
        resources.ApplyResources(Me.rbOperatorMode, "rbOperatorMode")
        Me.rbOperatorMode.BackColor = System.Drawing.SystemColors.Control
        Me.rbOperatorMode.Name = "rbOperatorMode"
        Me.rbOperatorMode.UseVisualStyleBackColor = False
        '
        'rbConfigMode
        '
        resources.ApplyResources(Me.rbConfigMode, "rbConfigMode")
        Me.rbConfigMode.Checked = True
        Me.rbConfigMode.Name = "rbConfigMode"
        Me.rbConfigMode.TabStop = True
        Me.rbConfigMode.UseVisualStyleBackColor = True
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.Color.White
        Me.txtIP.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtIP, "txtIP")
        Me.txtIP.Name = "txtIP"
        '
        'btnConnect
        '
        Me.btnConnect.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.btnConnect, "btnConnect")
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.TabStop = False
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'lblLink
        '
        Me.lblLink.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.lblLink, "lblLink")
        Me.lblLink.ForeColor = System.Drawing.Color.Red
        Me.lblLink.Name = "lblLink"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPageAudio)
        Me.TabControl1.Controls.Add(Me.TabPageAdvanced)
        Me.TabControl1.Controls.Add(Me.TabPageCobranet)
        Me.TabControl1.Controls.Add(Me.TabPageMics)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabStop = False
        '
        'TabPageAudio
        '
        Me.TabPageAudio.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.TabPageAudio, "TabPageAudio")
        Me.TabPageAudio.Controls.Add(Me.GroupBox3)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetOut3)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetOut4)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetOut1)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetOut2)
        Me.TabPageAudio.Controls.Add(Me.GroupBoxCNSalidas)
        Me.TabPageAudio.Controls.Add(Me.GroupBoxCNEntradas)
        Me.TabPageAudio.Controls.Add(Me.GroupBoxEntrada)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetIn1)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetIn4)
        Me.TabPageAudio.Controls.Add(Me.GroupBoxModelo)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetIn3)
        Me.TabPageAudio.Controls.Add(Me.GroupBoxMatriz)
        Me.TabPageAudio.Controls.Add(Me.panelCobranetIn2)
        Me.TabPageAudio.Controls.Add(Me.GroupBoxSalida)
        Me.TabPageAudio.ForeColor = System.Drawing.Color.Black
        Me.TabPageAudio.Name = "TabPageAudio"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbControlSencillo)
        Me.GroupBox3.Controls.Add(Me.rbControlAvanzado)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'rbControlSencillo
        '
        resources.ApplyResources(Me.rbControlSencillo, "rbControlSencillo")
        Me.rbControlSencillo.Checked = True
        Me.rbControlSencillo.ForeColor = System.Drawing.Color.Black
        Me.rbControlSencillo.Name = "rbControlSencillo"
        Me.rbControlSencillo.TabStop = True
        Me.rbControlSencillo.UseVisualStyleBackColor = True
        '
        'rbControlAvanzado
        '
        resources.ApplyResources(Me.rbControlAvanzado, "rbControlAvanzado")
        Me.rbControlAvanzado.ForeColor = System.Drawing.Color.Black
        Me.rbControlAvanzado.Name = "rbControlAvanzado"
        Me.rbControlAvanzado.UseVisualStyleBackColor = True
        '
        'panelCobranetOut3
        '
        Me.panelCobranetOut3.Controls.Add(Me.labelCobranetOut3)
        Me.panelCobranetOut3.Controls.Add(Me.txtSimpleCnOutChannel3)
        Me.panelCobranetOut3.Controls.Add(Me.txtSimpleCnOutBundle3)
        Me.panelCobranetOut3.Controls.Add(Me.Label79)
        Me.panelCobranetOut3.Controls.Add(Me.Label77)
        resources.ApplyResources(Me.panelCobranetOut3, "panelCobranetOut3")
        Me.panelCobranetOut3.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetOut3.Name = "panelCobranetOut3"
        Me.panelCobranetOut3.TabStop = True
        '
        'labelCobranetOut3
        '
        resources.ApplyResources(Me.labelCobranetOut3, "labelCobranetOut3")
        Me.labelCobranetOut3.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetOut3.Name = "labelCobranetOut3"
        '
        'txtSimpleCnOutChannel3
        '
        Me.txtSimpleCnOutChannel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutChannel3, "txtSimpleCnOutChannel3")
        Me.txtSimpleCnOutChannel3.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutChannel3.Name = "txtSimpleCnOutChannel3"
        '
        'txtSimpleCnOutBundle3
        '
        Me.txtSimpleCnOutBundle3.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutBundle3, "txtSimpleCnOutBundle3")
        Me.txtSimpleCnOutBundle3.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutBundle3.Name = "txtSimpleCnOutBundle3"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Name = "Label79"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Name = "Label77"
        '
        'panelCobranetOut4
        '
        Me.panelCobranetOut4.Controls.Add(Me.labelCobranetOut4)
        Me.panelCobranetOut4.Controls.Add(Me.txtSimpleCnOutChannel4)
        Me.panelCobranetOut4.Controls.Add(Me.txtSimpleCnOutBundle4)
        Me.panelCobranetOut4.Controls.Add(Me.Label82)
        Me.panelCobranetOut4.Controls.Add(Me.Label80)
        resources.ApplyResources(Me.panelCobranetOut4, "panelCobranetOut4")
        Me.panelCobranetOut4.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetOut4.Name = "panelCobranetOut4"
        Me.panelCobranetOut4.TabStop = True
        '
        'labelCobranetOut4
        '
        resources.ApplyResources(Me.labelCobranetOut4, "labelCobranetOut4")
        Me.labelCobranetOut4.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetOut4.Name = "labelCobranetOut4"
        '
        'txtSimpleCnOutChannel4
        '
        Me.txtSimpleCnOutChannel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutChannel4, "txtSimpleCnOutChannel4")
        Me.txtSimpleCnOutChannel4.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutChannel4.Name = "txtSimpleCnOutChannel4"
        '
        'txtSimpleCnOutBundle4
        '
        Me.txtSimpleCnOutBundle4.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutBundle4, "txtSimpleCnOutBundle4")
        Me.txtSimpleCnOutBundle4.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutBundle4.Name = "txtSimpleCnOutBundle4"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.ForeColor = System.Drawing.Color.Black
        Me.Label82.Name = "Label82"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Name = "Label80"
        '
        'panelCobranetOut1
        '
        Me.panelCobranetOut1.Controls.Add(Me.labelCobranetOut1)
        Me.panelCobranetOut1.Controls.Add(Me.txtSimpleCnOutChannel1)
        Me.panelCobranetOut1.Controls.Add(Me.txtSimpleCnOutBundle1)
        Me.panelCobranetOut1.Controls.Add(Me.Label89)
        Me.panelCobranetOut1.Controls.Add(Me.Label83)
        resources.ApplyResources(Me.panelCobranetOut1, "panelCobranetOut1")
        Me.panelCobranetOut1.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetOut1.Name = "panelCobranetOut1"
        Me.panelCobranetOut1.TabStop = True
        '
        'labelCobranetOut1
        '
        resources.ApplyResources(Me.labelCobranetOut1, "labelCobranetOut1")
        Me.labelCobranetOut1.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetOut1.Name = "labelCobranetOut1"
        '
        'txtSimpleCnOutChannel1
        '
        Me.txtSimpleCnOutChannel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutChannel1, "txtSimpleCnOutChannel1")
        Me.txtSimpleCnOutChannel1.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutChannel1.Name = "txtSimpleCnOutChannel1"
        '
        'txtSimpleCnOutBundle1
        '
        Me.txtSimpleCnOutBundle1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutBundle1, "txtSimpleCnOutBundle1")
        Me.txtSimpleCnOutBundle1.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutBundle1.Name = "txtSimpleCnOutBundle1"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Name = "Label89"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Name = "Label83"
        '
        'panelCobranetOut2
        '
        Me.panelCobranetOut2.Controls.Add(Me.labelCobranetOut2)
        Me.panelCobranetOut2.Controls.Add(Me.txtSimpleCnOutChannel2)
        Me.panelCobranetOut2.Controls.Add(Me.txtSimpleCnOutBundle2)
        Me.panelCobranetOut2.Controls.Add(Me.Label76)
        Me.panelCobranetOut2.Controls.Add(Me.Label72)
        resources.ApplyResources(Me.panelCobranetOut2, "panelCobranetOut2")
        Me.panelCobranetOut2.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetOut2.Name = "panelCobranetOut2"
        Me.panelCobranetOut2.TabStop = True
        '
        'labelCobranetOut2
        '
        resources.ApplyResources(Me.labelCobranetOut2, "labelCobranetOut2")
        Me.labelCobranetOut2.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetOut2.Name = "labelCobranetOut2"
        '
        'txtSimpleCnOutChannel2
        '
        Me.txtSimpleCnOutChannel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutChannel2, "txtSimpleCnOutChannel2")
        Me.txtSimpleCnOutChannel2.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutChannel2.Name = "txtSimpleCnOutChannel2"
        '
        'txtSimpleCnOutBundle2
        '
        Me.txtSimpleCnOutBundle2.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnOutBundle2, "txtSimpleCnOutBundle2")
        Me.txtSimpleCnOutBundle2.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnOutBundle2.Name = "txtSimpleCnOutBundle2"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Name = "Label76"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Name = "Label72"
        '
        'GroupBoxCNSalidas
        '
        Me.GroupBoxCNSalidas.Controls.Add(Me.rbOutputSlot4)
        Me.GroupBoxCNSalidas.Controls.Add(Me.rbOutputSlot3)
        Me.GroupBoxCNSalidas.Controls.Add(Me.rbOutputSlot2)
        Me.GroupBoxCNSalidas.Controls.Add(Me.rbOutputSlot1)
        Me.GroupBoxCNSalidas.Controls.Add(Me.Label3)
        Me.GroupBoxCNSalidas.Controls.Add(Me.dgCobranetAdvOutputs)
        resources.ApplyResources(Me.GroupBoxCNSalidas, "GroupBoxCNSalidas")
        Me.GroupBoxCNSalidas.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxCNSalidas.Name = "GroupBoxCNSalidas"
        Me.GroupBoxCNSalidas.TabStop = False
        '
        'rbOutputSlot4
        '
        resources.ApplyResources(Me.rbOutputSlot4, "rbOutputSlot4")
        Me.rbOutputSlot4.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbOutputSlot4.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbOutputSlot4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbOutputSlot4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbOutputSlot4.ForeColor = System.Drawing.Color.Black
        Me.rbOutputSlot4.Name = "rbOutputSlot4"
        Me.rbOutputSlot4.UseVisualStyleBackColor = True
        '
        'rbOutputSlot3
        '
        resources.ApplyResources(Me.rbOutputSlot3, "rbOutputSlot3")
        Me.rbOutputSlot3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbOutputSlot3.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbOutputSlot3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbOutputSlot3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbOutputSlot3.ForeColor = System.Drawing.Color.Black
        Me.rbOutputSlot3.Name = "rbOutputSlot3"
        Me.rbOutputSlot3.UseVisualStyleBackColor = True
        '
        'rbOutputSlot2
        '
        resources.ApplyResources(Me.rbOutputSlot2, "rbOutputSlot2")
        Me.rbOutputSlot2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbOutputSlot2.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbOutputSlot2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbOutputSlot2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbOutputSlot2.ForeColor = System.Drawing.Color.Black
        Me.rbOutputSlot2.Name = "rbOutputSlot2"
        Me.rbOutputSlot2.UseVisualStyleBackColor = True
        '
        'rbOutputSlot1
        '
        resources.ApplyResources(Me.rbOutputSlot1, "rbOutputSlot1")
        Me.rbOutputSlot1.Checked = True
        Me.rbOutputSlot1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbOutputSlot1.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbOutputSlot1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbOutputSlot1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbOutputSlot1.ForeColor = System.Drawing.Color.Black
        Me.rbOutputSlot1.Name = "rbOutputSlot1"
        Me.rbOutputSlot1.TabStop = True
        Me.rbOutputSlot1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'dgCobranetAdvOutputs
        '
        Me.dgCobranetAdvOutputs.AllowUserToAddRows = False
        Me.dgCobranetAdvOutputs.AllowUserToDeleteRows = False
        Me.dgCobranetAdvOutputs.AllowUserToResizeColumns = False
        Me.dgCobranetAdvOutputs.AllowUserToResizeRows = False
        Me.dgCobranetAdvOutputs.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgCobranetAdvOutputs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgCobranetAdvOutputs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgCobranetAdvOutputs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgCobranetAdvOutputs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCobranetAdvOutputs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCobranetOutputBundle, Me.colCobranetOutputCh, Me.colCobranetOutputSubmap})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgCobranetAdvOutputs.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgCobranetAdvOutputs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgCobranetAdvOutputs.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.dgCobranetAdvOutputs, "dgCobranetAdvOutputs")
        Me.dgCobranetAdvOutputs.MultiSelect = False
        Me.dgCobranetAdvOutputs.Name = "dgCobranetAdvOutputs"
        Me.dgCobranetAdvOutputs.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgCobranetAdvOutputs.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgCobranetAdvOutputs.RowHeadersVisible = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.dgCobranetAdvOutputs.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgCobranetAdvOutputs.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.dgCobranetAdvOutputs.RowTemplate.Height = 16
        Me.dgCobranetAdvOutputs.ShowEditingIcon = False
        Me.dgCobranetAdvOutputs.TabStop = False
        '
        'colCobranetOutputBundle
        '
        resources.ApplyResources(Me.colCobranetOutputBundle, "colCobranetOutputBundle")
        Me.colCobranetOutputBundle.MaxInputLength = 5
        Me.colCobranetOutputBundle.Name = "colCobranetOutputBundle"
        '
        'colCobranetOutputCh
        '
        resources.ApplyResources(Me.colCobranetOutputCh, "colCobranetOutputCh")
        Me.colCobranetOutputCh.MaxInputLength = 1
        Me.colCobranetOutputCh.Name = "colCobranetOutputCh"
        Me.colCobranetOutputCh.ReadOnly = True
        Me.colCobranetOutputCh.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCobranetOutputCh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCobranetOutputSubmap
        '
        resources.ApplyResources(Me.colCobranetOutputSubmap, "colCobranetOutputSubmap")
        Me.colCobranetOutputSubmap.MaxInputLength = 32
        Me.colCobranetOutputSubmap.Name = "colCobranetOutputSubmap"
        Me.colCobranetOutputSubmap.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCobranetOutputSubmap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBoxCNEntradas
        '
        Me.GroupBoxCNEntradas.Controls.Add(Me.dgCobranetAdvInputs)
        resources.ApplyResources(Me.GroupBoxCNEntradas, "GroupBoxCNEntradas")
        Me.GroupBoxCNEntradas.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxCNEntradas.Name = "GroupBoxCNEntradas"
        Me.GroupBoxCNEntradas.TabStop = False
        '
        'dgCobranetAdvInputs
        '
        Me.dgCobranetAdvInputs.AllowUserToAddRows = False
        Me.dgCobranetAdvInputs.AllowUserToDeleteRows = False
        Me.dgCobranetAdvInputs.AllowUserToResizeColumns = False
        Me.dgCobranetAdvInputs.AllowUserToResizeRows = False
        Me.dgCobranetAdvInputs.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgCobranetAdvInputs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgCobranetAdvInputs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgCobranetAdvInputs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgCobranetAdvInputs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCobranetAdvInputs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCobranetInputId, Me.colCobranetInputBundle, Me.colCobranetInputChannel})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgCobranetAdvInputs.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgCobranetAdvInputs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgCobranetAdvInputs.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.dgCobranetAdvInputs, "dgCobranetAdvInputs")
        Me.dgCobranetAdvInputs.MultiSelect = False
        Me.dgCobranetAdvInputs.Name = "dgCobranetAdvInputs"
        Me.dgCobranetAdvInputs.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgCobranetAdvInputs.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgCobranetAdvInputs.RowHeadersVisible = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.dgCobranetAdvInputs.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgCobranetAdvInputs.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.dgCobranetAdvInputs.RowTemplate.Height = 16
        Me.dgCobranetAdvInputs.ShowEditingIcon = False
        Me.dgCobranetAdvInputs.TabStop = False
        '
        'colCobranetInputId
        '
        resources.ApplyResources(Me.colCobranetInputId, "colCobranetInputId")
        Me.colCobranetInputId.MaxInputLength = 32
        Me.colCobranetInputId.Name = "colCobranetInputId"
        Me.colCobranetInputId.ReadOnly = True
        Me.colCobranetInputId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCobranetInputBundle
        '
        resources.ApplyResources(Me.colCobranetInputBundle, "colCobranetInputBundle")
        Me.colCobranetInputBundle.MaxInputLength = 5
        Me.colCobranetInputBundle.Name = "colCobranetInputBundle"
        Me.colCobranetInputBundle.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCobranetInputBundle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCobranetInputChannel
        '
        resources.ApplyResources(Me.colCobranetInputChannel, "colCobranetInputChannel")
        Me.colCobranetInputChannel.MaxInputLength = 1
        Me.colCobranetInputChannel.Name = "colCobranetInputChannel"
        Me.colCobranetInputChannel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCobranetInputChannel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBoxEntrada
        '
        Me.GroupBoxEntrada.Controls.Add(Me.rbEntrada4)
        Me.GroupBoxEntrada.Controls.Add(Me.rbEntrada3)
        Me.GroupBoxEntrada.Controls.Add(Me.Label43)
        Me.GroupBoxEntrada.Controls.Add(Me.checkBoost)
        Me.GroupBoxEntrada.Controls.Add(Me.checkAtenuador)
        Me.GroupBoxEntrada.Controls.Add(Me.checkPhantom)
        Me.GroupBoxEntrada.Controls.Add(Me.lblInputVumPeak)
        Me.GroupBoxEntrada.Controls.Add(Me.chkEqInputEnable)
        Me.GroupBoxEntrada.Controls.Add(Me.lblGainInput)
        Me.GroupBoxEntrada.Controls.Add(Me.Label14)
        Me.GroupBoxEntrada.Controls.Add(Me.nudEqInputQ_Slope)
        Me.GroupBoxEntrada.Controls.Add(Me.Label13)
        Me.GroupBoxEntrada.Controls.Add(Me.nudEqInputFreq)
        Me.GroupBoxEntrada.Controls.Add(Me.Label12)
        Me.GroupBoxEntrada.Controls.Add(Me.nudEqInputBoost)
        Me.GroupBoxEntrada.Controls.Add(Me.Label11)
        Me.GroupBoxEntrada.Controls.Add(Me.nudEqInputBand)
        Me.GroupBoxEntrada.Controls.Add(Me.Label7)
        Me.GroupBoxEntrada.Controls.Add(Me.tkbGainInput)
        Me.GroupBoxEntrada.Controls.Add(Me.rbEntrada2)
        Me.GroupBoxEntrada.Controls.Add(Me.rbEntrada1)
        Me.GroupBoxEntrada.Controls.Add(Me.labelNoEntradas)
        resources.ApplyResources(Me.GroupBoxEntrada, "GroupBoxEntrada")
        Me.GroupBoxEntrada.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxEntrada.Name = "GroupBoxEntrada"
        Me.GroupBoxEntrada.TabStop = False
        '
        'rbEntrada4
        '
        resources.ApplyResources(Me.rbEntrada4, "rbEntrada4")
        Me.rbEntrada4.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbEntrada4.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbEntrada4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbEntrada4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbEntrada4.ForeColor = System.Drawing.Color.Black
        Me.rbEntrada4.Name = "rbEntrada4"
        Me.rbEntrada4.UseVisualStyleBackColor = True
        '
        'rbEntrada3
        '
        resources.ApplyResources(Me.rbEntrada3, "rbEntrada3")
        Me.rbEntrada3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbEntrada3.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbEntrada3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbEntrada3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbEntrada3.ForeColor = System.Drawing.Color.Black
        Me.rbEntrada3.Name = "rbEntrada3"
        Me.rbEntrada3.UseVisualStyleBackColor = True
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Name = "Label43"
        '
        'checkBoost
        '
        resources.ApplyResources(Me.checkBoost, "checkBoost")
        Me.checkBoost.ForeColor = System.Drawing.Color.Black
        Me.checkBoost.Name = "checkBoost"
        Me.checkBoost.TabStop = False
        Me.checkBoost.UseVisualStyleBackColor = True
        '
        'checkAtenuador
        '
        resources.ApplyResources(Me.checkAtenuador, "checkAtenuador")
        Me.checkAtenuador.ForeColor = System.Drawing.Color.Black
        Me.checkAtenuador.Name = "checkAtenuador"
        Me.checkAtenuador.TabStop = False
        Me.checkAtenuador.UseVisualStyleBackColor = True
        '
        'checkPhantom
        '
        resources.ApplyResources(Me.checkPhantom, "checkPhantom")
        Me.checkPhantom.ForeColor = System.Drawing.Color.Black
        Me.checkPhantom.Name = "checkPhantom"
        Me.checkPhantom.TabStop = False
        Me.checkPhantom.UseVisualStyleBackColor = True
        '
        'lblInputVumPeak
        '
        resources.ApplyResources(Me.lblInputVumPeak, "lblInputVumPeak")
        Me.lblInputVumPeak.ForeColor = System.Drawing.Color.Black
        Me.lblInputVumPeak.Name = "lblInputVumPeak"
        '
        'chkEqInputEnable
        '
        resources.ApplyResources(Me.chkEqInputEnable, "chkEqInputEnable")
        Me.chkEqInputEnable.ForeColor = System.Drawing.Color.Black
        Me.chkEqInputEnable.Name = "chkEqInputEnable"
        Me.chkEqInputEnable.TabStop = False
        Me.chkEqInputEnable.UseVisualStyleBackColor = True
        '
        'lblGainInput
        '
        resources.ApplyResources(Me.lblGainInput, "lblGainInput")
        Me.lblGainInput.ForeColor = System.Drawing.Color.Black
        Me.lblGainInput.Name = "lblGainInput"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'nudEqInputQ_Slope
        '
        resources.ApplyResources(Me.nudEqInputQ_Slope, "nudEqInputQ_Slope")
        Me.nudEqInputQ_Slope.ForeColor = System.Drawing.Color.Black
        Me.nudEqInputQ_Slope.Maximum = New Decimal(New Integer() {5100, 0, 0, 0})
        Me.nudEqInputQ_Slope.Name = "nudEqInputQ_Slope"
        Me.nudEqInputQ_Slope.Value = New Decimal(New Integer() {141, 0, 0, 0})
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'nudEqInputFreq
        '
        resources.ApplyResources(Me.nudEqInputFreq, "nudEqInputFreq")
        Me.nudEqInputFreq.ForeColor = System.Drawing.Color.Black
        Me.nudEqInputFreq.Maximum = New Decimal(New Integer() {24000, 0, 0, 0})
        Me.nudEqInputFreq.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudEqInputFreq.Name = "nudEqInputFreq"
        Me.nudEqInputFreq.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'nudEqInputBoost
        '
        resources.ApplyResources(Me.nudEqInputBoost, "nudEqInputBoost")
        Me.nudEqInputBoost.ForeColor = System.Drawing.Color.Black
        Me.nudEqInputBoost.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudEqInputBoost.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.nudEqInputBoost.Name = "nudEqInputBoost"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'nudEqInputBand
        '
        resources.ApplyResources(Me.nudEqInputBand, "nudEqInputBand")
        Me.nudEqInputBand.ForeColor = System.Drawing.Color.Black
        Me.nudEqInputBand.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.nudEqInputBand.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEqInputBand.Name = "nudEqInputBand"
        Me.nudEqInputBand.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'tkbGainInput
        '
        resources.ApplyResources(Me.tkbGainInput, "tkbGainInput")
        Me.tkbGainInput.Maximum = 0
        Me.tkbGainInput.Minimum = -100
        Me.tkbGainInput.Name = "tkbGainInput"
        Me.tkbGainInput.TabStop = False
        '
        'rbEntrada2
        '
        resources.ApplyResources(Me.rbEntrada2, "rbEntrada2")
        Me.rbEntrada2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbEntrada2.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbEntrada2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbEntrada2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbEntrada2.ForeColor = System.Drawing.Color.Black
        Me.rbEntrada2.Name = "rbEntrada2"
        Me.rbEntrada2.UseVisualStyleBackColor = True
        '
        'rbEntrada1
        '
        resources.ApplyResources(Me.rbEntrada1, "rbEntrada1")
        Me.rbEntrada1.Checked = True
        Me.rbEntrada1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbEntrada1.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbEntrada1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbEntrada1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbEntrada1.ForeColor = System.Drawing.Color.Black
        Me.rbEntrada1.Name = "rbEntrada1"
        Me.rbEntrada1.TabStop = True
        Me.rbEntrada1.UseVisualStyleBackColor = True
        '
        'labelNoEntradas
        '
        resources.ApplyResources(Me.labelNoEntradas, "labelNoEntradas")
        Me.labelNoEntradas.ForeColor = System.Drawing.Color.Black
        Me.labelNoEntradas.Name = "labelNoEntradas"
        '
        'panelCobranetIn1
        '
        Me.panelCobranetIn1.Controls.Add(Me.labelCobranetIn1)
        Me.panelCobranetIn1.Controls.Add(Me.txtSimpleCnInChannel1)
        Me.panelCobranetIn1.Controls.Add(Me.txtSimpleCnInBundle1)
        Me.panelCobranetIn1.Controls.Add(Me.Label71)
        Me.panelCobranetIn1.Controls.Add(Me.Label70)
        resources.ApplyResources(Me.panelCobranetIn1, "panelCobranetIn1")
        Me.panelCobranetIn1.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetIn1.Name = "panelCobranetIn1"
        Me.panelCobranetIn1.TabStop = True
        '
        'labelCobranetIn1
        '
        resources.ApplyResources(Me.labelCobranetIn1, "labelCobranetIn1")
        Me.labelCobranetIn1.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetIn1.Name = "labelCobranetIn1"
        '
        'txtSimpleCnInChannel1
        '
        Me.txtSimpleCnInChannel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInChannel1, "txtSimpleCnInChannel1")
        Me.txtSimpleCnInChannel1.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInChannel1.Name = "txtSimpleCnInChannel1"
        '
        'txtSimpleCnInBundle1
        '
        Me.txtSimpleCnInBundle1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInBundle1, "txtSimpleCnInBundle1")
        Me.txtSimpleCnInBundle1.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInBundle1.Name = "txtSimpleCnInBundle1"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.ForeColor = System.Drawing.Color.Black
        Me.Label71.Name = "Label71"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Name = "Label70"
        '
        'panelCobranetIn4
        '
        Me.panelCobranetIn4.Controls.Add(Me.labelCobranetIn4)
        Me.panelCobranetIn4.Controls.Add(Me.txtSimpleCnInChannel4)
        Me.panelCobranetIn4.Controls.Add(Me.txtSimpleCnInBundle4)
        Me.panelCobranetIn4.Controls.Add(Me.Label1)
        Me.panelCobranetIn4.Controls.Add(Me.Label20)
        resources.ApplyResources(Me.panelCobranetIn4, "panelCobranetIn4")
        Me.panelCobranetIn4.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetIn4.Name = "panelCobranetIn4"
        Me.panelCobranetIn4.TabStop = True
        '
        'labelCobranetIn4
        '
        resources.ApplyResources(Me.labelCobranetIn4, "labelCobranetIn4")
        Me.labelCobranetIn4.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetIn4.Name = "labelCobranetIn4"
        '
        'txtSimpleCnInChannel4
        '
        Me.txtSimpleCnInChannel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInChannel4, "txtSimpleCnInChannel4")
        Me.txtSimpleCnInChannel4.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInChannel4.Name = "txtSimpleCnInChannel4"
        '
        'txtSimpleCnInBundle4
        '
        Me.txtSimpleCnInBundle4.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInBundle4, "txtSimpleCnInBundle4")
        Me.txtSimpleCnInBundle4.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInBundle4.Name = "txtSimpleCnInBundle4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Name = "Label20"
        '
        'GroupBoxModelo
        '
        Me.GroupBoxModelo.Controls.Add(Me.checkACSIMode)
        Me.GroupBoxModelo.Controls.Add(Me.rb04)
        Me.GroupBoxModelo.Controls.Add(Me.rb13)
        Me.GroupBoxModelo.Controls.Add(Me.rb22)
        Me.GroupBoxModelo.Controls.Add(Me.rb31)
        Me.GroupBoxModelo.Controls.Add(Me.rb40)
        Me.GroupBoxModelo.Controls.Add(Me.ShapeContainer4)
        resources.ApplyResources(Me.GroupBoxModelo, "GroupBoxModelo")
        Me.GroupBoxModelo.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxModelo.Name = "GroupBoxModelo"
        Me.GroupBoxModelo.TabStop = False
        '
        'checkACSIMode
        '
        resources.ApplyResources(Me.checkACSIMode, "checkACSIMode")
        Me.checkACSIMode.ForeColor = System.Drawing.Color.Black
        Me.checkACSIMode.Name = "checkACSIMode"
        Me.checkACSIMode.UseVisualStyleBackColor = True
        '
        'rb04
        '
        resources.ApplyResources(Me.rb04, "rb04")
        Me.rb04.ForeColor = System.Drawing.Color.Black
        Me.rb04.Name = "rb04"
        Me.rb04.UseVisualStyleBackColor = True
        '
        'rb13
        '
        resources.ApplyResources(Me.rb13, "rb13")
        Me.rb13.ForeColor = System.Drawing.Color.Black
        Me.rb13.Name = "rb13"
        Me.rb13.UseVisualStyleBackColor = True
        '
        'rb22
        '
        resources.ApplyResources(Me.rb22, "rb22")
        Me.rb22.Checked = True
        Me.rb22.ForeColor = System.Drawing.Color.Black
        Me.rb22.Name = "rb22"
        Me.rb22.TabStop = True
        Me.rb22.UseVisualStyleBackColor = True
        '
        'rb31
        '
        resources.ApplyResources(Me.rb31, "rb31")
        Me.rb31.ForeColor = System.Drawing.Color.Black
        Me.rb31.Name = "rb31"
        Me.rb31.UseVisualStyleBackColor = True
        '
        'rb40
        '
        resources.ApplyResources(Me.rb40, "rb40")
        Me.rb40.ForeColor = System.Drawing.Color.Black
        Me.rb40.Name = "rb40"
        Me.rb40.UseVisualStyleBackColor = True
        '
        'ShapeContainer4
        '
        resources.ApplyResources(Me.ShapeContainer4, "ShapeContainer4")
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShapeACSI2, Me.LineShapeACSI1})
        Me.ShapeContainer4.TabStop = False
        '
        'LineShapeACSI2
        '
        resources.ApplyResources(Me.LineShapeACSI2, "LineShapeACSI2")
        Me.LineShapeACSI2.Name = "LineShapeACSI2"
        '
        'LineShapeACSI1
        '
        resources.ApplyResources(Me.LineShapeACSI1, "LineShapeACSI1")
        Me.LineShapeACSI1.Name = "LineShapeACSI1"
        '
        'panelCobranetIn3
        '
        Me.panelCobranetIn3.Controls.Add(Me.labelCobranetIn3)
        Me.panelCobranetIn3.Controls.Add(Me.txtSimpleCnInChannel3)
        Me.panelCobranetIn3.Controls.Add(Me.txtSimpleCnInBundle3)
        Me.panelCobranetIn3.Controls.Add(Me.Label32)
        Me.panelCobranetIn3.Controls.Add(Me.Label28)
        resources.ApplyResources(Me.panelCobranetIn3, "panelCobranetIn3")
        Me.panelCobranetIn3.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetIn3.Name = "panelCobranetIn3"
        Me.panelCobranetIn3.TabStop = True
        '
        'labelCobranetIn3
        '
        resources.ApplyResources(Me.labelCobranetIn3, "labelCobranetIn3")
        Me.labelCobranetIn3.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetIn3.Name = "labelCobranetIn3"
        '
        'txtSimpleCnInChannel3
        '
        Me.txtSimpleCnInChannel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInChannel3, "txtSimpleCnInChannel3")
        Me.txtSimpleCnInChannel3.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInChannel3.Name = "txtSimpleCnInChannel3"
        '
        'txtSimpleCnInBundle3
        '
        Me.txtSimpleCnInBundle3.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInBundle3, "txtSimpleCnInBundle3")
        Me.txtSimpleCnInBundle3.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInBundle3.Name = "txtSimpleCnInBundle3"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Name = "Label32"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Name = "Label28"
        '
        'GroupBoxMatriz
        '
        Me.GroupBoxMatriz.Controls.Add(Me.panelMatrixAdvanced)
        Me.GroupBoxMatriz.Controls.Add(Me.panelMatrixSimple)
        resources.ApplyResources(Me.GroupBoxMatriz, "GroupBoxMatriz")
        Me.GroupBoxMatriz.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxMatriz.Name = "GroupBoxMatriz"
        Me.GroupBoxMatriz.TabStop = False
        '
        'panelMatrixAdvanced
        '
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut12)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut11)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut10)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut9)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut8)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut7)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut6)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut5)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn9)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn10)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn11)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn12)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn9)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn12)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn10)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn11)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn5)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn6)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn7)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn8)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn5)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn8)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn6)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn7)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut4)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn1)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn2)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn3)
        Me.panelMatrixAdvanced.Controls.Add(Me.labelMatrixAdvIn4)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut3)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut2)
        Me.panelMatrixAdvanced.Controls.Add(Me.cbMatrixAdvOut1)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn1)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn4)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn2)
        Me.panelMatrixAdvanced.Controls.Add(Me.rbMatrixAdvIn3)
        Me.panelMatrixAdvanced.Controls.Add(Me.ShapeContainer1)
        resources.ApplyResources(Me.panelMatrixAdvanced, "panelMatrixAdvanced")
        Me.panelMatrixAdvanced.Name = "panelMatrixAdvanced"
        '
        'cbMatrixAdvOut12
        '
        resources.ApplyResources(Me.cbMatrixAdvOut12, "cbMatrixAdvOut12")
        Me.cbMatrixAdvOut12.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut12.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut12.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut12.Name = "cbMatrixAdvOut12"
        Me.cbMatrixAdvOut12.TabStop = False
        Me.cbMatrixAdvOut12.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut11
        '
        resources.ApplyResources(Me.cbMatrixAdvOut11, "cbMatrixAdvOut11")
        Me.cbMatrixAdvOut11.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut11.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut11.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut11.Name = "cbMatrixAdvOut11"
        Me.cbMatrixAdvOut11.TabStop = False
        Me.cbMatrixAdvOut11.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut10
        '
        resources.ApplyResources(Me.cbMatrixAdvOut10, "cbMatrixAdvOut10")
        Me.cbMatrixAdvOut10.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut10.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut10.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut10.Name = "cbMatrixAdvOut10"
        Me.cbMatrixAdvOut10.TabStop = False
        Me.cbMatrixAdvOut10.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut9
        '
        resources.ApplyResources(Me.cbMatrixAdvOut9, "cbMatrixAdvOut9")
        Me.cbMatrixAdvOut9.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut9.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut9.Name = "cbMatrixAdvOut9"
        Me.cbMatrixAdvOut9.TabStop = False
        Me.cbMatrixAdvOut9.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut8
        '
        resources.ApplyResources(Me.cbMatrixAdvOut8, "cbMatrixAdvOut8")
        Me.cbMatrixAdvOut8.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut8.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut8.Name = "cbMatrixAdvOut8"
        Me.cbMatrixAdvOut8.TabStop = False
        Me.cbMatrixAdvOut8.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut7
        '
        resources.ApplyResources(Me.cbMatrixAdvOut7, "cbMatrixAdvOut7")
        Me.cbMatrixAdvOut7.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut7.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut7.Name = "cbMatrixAdvOut7"
        Me.cbMatrixAdvOut7.TabStop = False
        Me.cbMatrixAdvOut7.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut6
        '
        resources.ApplyResources(Me.cbMatrixAdvOut6, "cbMatrixAdvOut6")
        Me.cbMatrixAdvOut6.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut6.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut6.Name = "cbMatrixAdvOut6"
        Me.cbMatrixAdvOut6.TabStop = False
        Me.cbMatrixAdvOut6.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut5
        '
        resources.ApplyResources(Me.cbMatrixAdvOut5, "cbMatrixAdvOut5")
        Me.cbMatrixAdvOut5.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut5.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut5.Name = "cbMatrixAdvOut5"
        Me.cbMatrixAdvOut5.TabStop = False
        Me.cbMatrixAdvOut5.UseVisualStyleBackColor = False
        '
        'labelMatrixAdvIn9
        '
        resources.ApplyResources(Me.labelMatrixAdvIn9, "labelMatrixAdvIn9")
        Me.labelMatrixAdvIn9.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn9.Name = "labelMatrixAdvIn9"
        '
        'labelMatrixAdvIn10
        '
        resources.ApplyResources(Me.labelMatrixAdvIn10, "labelMatrixAdvIn10")
        Me.labelMatrixAdvIn10.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn10.Name = "labelMatrixAdvIn10"
        '
        'labelMatrixAdvIn11
        '
        resources.ApplyResources(Me.labelMatrixAdvIn11, "labelMatrixAdvIn11")
        Me.labelMatrixAdvIn11.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn11.Name = "labelMatrixAdvIn11"
        '
        'labelMatrixAdvIn12
        '
        resources.ApplyResources(Me.labelMatrixAdvIn12, "labelMatrixAdvIn12")
        Me.labelMatrixAdvIn12.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn12.Name = "labelMatrixAdvIn12"
        '
        'rbMatrixAdvIn9
        '
        Me.rbMatrixAdvIn9.Checked = True
        Me.rbMatrixAdvIn9.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn9.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn9, "rbMatrixAdvIn9")
        Me.rbMatrixAdvIn9.Name = "rbMatrixAdvIn9"
        Me.rbMatrixAdvIn9.TabStop = True
        Me.rbMatrixAdvIn9.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn12
        '
        Me.rbMatrixAdvIn12.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn12.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn12.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn12, "rbMatrixAdvIn12")
        Me.rbMatrixAdvIn12.Name = "rbMatrixAdvIn12"
        Me.rbMatrixAdvIn12.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn10
        '
        Me.rbMatrixAdvIn10.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn10.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn10.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn10, "rbMatrixAdvIn10")
        Me.rbMatrixAdvIn10.Name = "rbMatrixAdvIn10"
        Me.rbMatrixAdvIn10.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn11
        '
        Me.rbMatrixAdvIn11.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn11.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn11.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn11, "rbMatrixAdvIn11")
        Me.rbMatrixAdvIn11.Name = "rbMatrixAdvIn11"
        Me.rbMatrixAdvIn11.UseVisualStyleBackColor = False
        '
        'labelMatrixAdvIn5
        '
        resources.ApplyResources(Me.labelMatrixAdvIn5, "labelMatrixAdvIn5")
        Me.labelMatrixAdvIn5.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn5.Name = "labelMatrixAdvIn5"
        '
        'labelMatrixAdvIn6
        '
        resources.ApplyResources(Me.labelMatrixAdvIn6, "labelMatrixAdvIn6")
        Me.labelMatrixAdvIn6.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn6.Name = "labelMatrixAdvIn6"
        '
        'labelMatrixAdvIn7
        '
        resources.ApplyResources(Me.labelMatrixAdvIn7, "labelMatrixAdvIn7")
        Me.labelMatrixAdvIn7.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn7.Name = "labelMatrixAdvIn7"
        '
        'labelMatrixAdvIn8
        '
        resources.ApplyResources(Me.labelMatrixAdvIn8, "labelMatrixAdvIn8")
        Me.labelMatrixAdvIn8.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn8.Name = "labelMatrixAdvIn8"
        '
        'rbMatrixAdvIn5
        '
        Me.rbMatrixAdvIn5.Checked = True
        Me.rbMatrixAdvIn5.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn5.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn5, "rbMatrixAdvIn5")
        Me.rbMatrixAdvIn5.Name = "rbMatrixAdvIn5"
        Me.rbMatrixAdvIn5.TabStop = True
        Me.rbMatrixAdvIn5.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn8
        '
        Me.rbMatrixAdvIn8.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn8.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn8, "rbMatrixAdvIn8")
        Me.rbMatrixAdvIn8.Name = "rbMatrixAdvIn8"
        Me.rbMatrixAdvIn8.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn6
        '
        Me.rbMatrixAdvIn6.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn6.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn6, "rbMatrixAdvIn6")
        Me.rbMatrixAdvIn6.Name = "rbMatrixAdvIn6"
        Me.rbMatrixAdvIn6.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn7
        '
        Me.rbMatrixAdvIn7.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn7.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn7, "rbMatrixAdvIn7")
        Me.rbMatrixAdvIn7.Name = "rbMatrixAdvIn7"
        Me.rbMatrixAdvIn7.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut4
        '
        resources.ApplyResources(Me.cbMatrixAdvOut4, "cbMatrixAdvOut4")
        Me.cbMatrixAdvOut4.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut4.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut4.Name = "cbMatrixAdvOut4"
        Me.cbMatrixAdvOut4.TabStop = False
        Me.cbMatrixAdvOut4.UseVisualStyleBackColor = False
        '
        'labelMatrixAdvIn1
        '
        resources.ApplyResources(Me.labelMatrixAdvIn1, "labelMatrixAdvIn1")
        Me.labelMatrixAdvIn1.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn1.Name = "labelMatrixAdvIn1"
        '
        'labelMatrixAdvIn2
        '
        resources.ApplyResources(Me.labelMatrixAdvIn2, "labelMatrixAdvIn2")
        Me.labelMatrixAdvIn2.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn2.Name = "labelMatrixAdvIn2"
        '
        'labelMatrixAdvIn3
        '
        resources.ApplyResources(Me.labelMatrixAdvIn3, "labelMatrixAdvIn3")
        Me.labelMatrixAdvIn3.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn3.Name = "labelMatrixAdvIn3"
        '
        'labelMatrixAdvIn4
        '
        resources.ApplyResources(Me.labelMatrixAdvIn4, "labelMatrixAdvIn4")
        Me.labelMatrixAdvIn4.ForeColor = System.Drawing.Color.Black
        Me.labelMatrixAdvIn4.Name = "labelMatrixAdvIn4"
        '
        'cbMatrixAdvOut3
        '
        resources.ApplyResources(Me.cbMatrixAdvOut3, "cbMatrixAdvOut3")
        Me.cbMatrixAdvOut3.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut3.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut3.Name = "cbMatrixAdvOut3"
        Me.cbMatrixAdvOut3.TabStop = False
        Me.cbMatrixAdvOut3.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut2
        '
        resources.ApplyResources(Me.cbMatrixAdvOut2, "cbMatrixAdvOut2")
        Me.cbMatrixAdvOut2.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut2.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut2.Name = "cbMatrixAdvOut2"
        Me.cbMatrixAdvOut2.TabStop = False
        Me.cbMatrixAdvOut2.UseVisualStyleBackColor = False
        '
        'cbMatrixAdvOut1
        '
        resources.ApplyResources(Me.cbMatrixAdvOut1, "cbMatrixAdvOut1")
        Me.cbMatrixAdvOut1.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.cbMatrixAdvOut1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cbMatrixAdvOut1.ForeColor = System.Drawing.Color.Black
        Me.cbMatrixAdvOut1.Name = "cbMatrixAdvOut1"
        Me.cbMatrixAdvOut1.TabStop = False
        Me.cbMatrixAdvOut1.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn1
        '
        Me.rbMatrixAdvIn1.Checked = True
        Me.rbMatrixAdvIn1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn1, "rbMatrixAdvIn1")
        Me.rbMatrixAdvIn1.Name = "rbMatrixAdvIn1"
        Me.rbMatrixAdvIn1.TabStop = True
        Me.rbMatrixAdvIn1.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn4
        '
        Me.rbMatrixAdvIn4.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn4, "rbMatrixAdvIn4")
        Me.rbMatrixAdvIn4.Name = "rbMatrixAdvIn4"
        Me.rbMatrixAdvIn4.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn2
        '
        Me.rbMatrixAdvIn2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn2, "rbMatrixAdvIn2")
        Me.rbMatrixAdvIn2.Name = "rbMatrixAdvIn2"
        Me.rbMatrixAdvIn2.UseVisualStyleBackColor = False
        '
        'rbMatrixAdvIn3
        '
        Me.rbMatrixAdvIn3.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbMatrixAdvIn3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbMatrixAdvIn3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbMatrixAdvIn3, "rbMatrixAdvIn3")
        Me.rbMatrixAdvIn3.Name = "rbMatrixAdvIn3"
        Me.rbMatrixAdvIn3.UseVisualStyleBackColor = False
        '
        'ShapeContainer1
        '
        resources.ApplyResources(Me.ShapeContainer1, "ShapeContainer1")
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineMatrixAdv10, Me.LineMatrixAdv9, Me.LineMatrixAdv11, Me.LineMatrixAdv12, Me.LineMatrixAdv6, Me.LineMatrixAdv5, Me.LineMatrixAdv7, Me.LineMatrixAdv8, Me.LineMatrixAdv4, Me.LineMatrixAdv3, Me.LineMatrixAdv1, Me.LineMatrixAdv2})
        Me.ShapeContainer1.TabStop = False
        '
        'LineMatrixAdv10
        '
        resources.ApplyResources(Me.LineMatrixAdv10, "LineMatrixAdv10")
        Me.LineMatrixAdv10.Name = "LineMatrixAdv10"
        '
        'LineMatrixAdv9
        '
        resources.ApplyResources(Me.LineMatrixAdv9, "LineMatrixAdv9")
        Me.LineMatrixAdv9.Name = "LineMatrixAdv9"
        '
        'LineMatrixAdv11
        '
        resources.ApplyResources(Me.LineMatrixAdv11, "LineMatrixAdv11")
        Me.LineMatrixAdv11.Name = "LineMatrixAdv11"
        '
        'LineMatrixAdv12
        '
        resources.ApplyResources(Me.LineMatrixAdv12, "LineMatrixAdv12")
        Me.LineMatrixAdv12.Name = "LineMatrixAdv12"
        '
        'LineMatrixAdv6
        '
        resources.ApplyResources(Me.LineMatrixAdv6, "LineMatrixAdv6")
        Me.LineMatrixAdv6.Name = "LineMatrixAdv6"
        '
        'LineMatrixAdv5
        '
        resources.ApplyResources(Me.LineMatrixAdv5, "LineMatrixAdv5")
        Me.LineMatrixAdv5.Name = "LineMatrixAdv5"
        '
        'LineMatrixAdv7
        '
        resources.ApplyResources(Me.LineMatrixAdv7, "LineMatrixAdv7")
        Me.LineMatrixAdv7.Name = "LineMatrixAdv7"
        '
        'LineMatrixAdv8
        '
        resources.ApplyResources(Me.LineMatrixAdv8, "LineMatrixAdv8")
        Me.LineMatrixAdv8.Name = "LineMatrixAdv8"
        '
        'LineMatrixAdv4
        '
        resources.ApplyResources(Me.LineMatrixAdv4, "LineMatrixAdv4")
        Me.LineMatrixAdv4.Name = "LineMatrixAdv4"
        '
        'LineMatrixAdv3
        '
        resources.ApplyResources(Me.LineMatrixAdv3, "LineMatrixAdv3")
        Me.LineMatrixAdv3.Name = "LineMatrixAdv3"
        '
        'LineMatrixAdv1
        '
        resources.ApplyResources(Me.LineMatrixAdv1, "LineMatrixAdv1")
        Me.LineMatrixAdv1.Name = "LineMatrixAdv1"
        '
        'LineMatrixAdv2
        '
        resources.ApplyResources(Me.LineMatrixAdv2, "LineMatrixAdv2")
        Me.LineMatrixAdv2.Name = "LineMatrixAdv2"
        '
        'panelMatrixSimple
        '
        Me.panelMatrixSimple.Controls.Add(Me.labelIN1)
        Me.panelMatrixSimple.Controls.Add(Me.labelIN2)
        Me.panelMatrixSimple.Controls.Add(Me.labelIN3)
        Me.panelMatrixSimple.Controls.Add(Me.ShapeContainer3)
        Me.panelMatrixSimple.Controls.Add(Me.rbIN1)
        Me.panelMatrixSimple.Controls.Add(Me.rbIN4)
        Me.panelMatrixSimple.Controls.Add(Me.rbIN2)
        Me.panelMatrixSimple.Controls.Add(Me.rbIN3)
        Me.panelMatrixSimple.Controls.Add(Me.labelIN4)
        Me.panelMatrixSimple.Controls.Add(Me.labelPhyOut1)
        Me.panelMatrixSimple.Controls.Add(Me.labelPhyOut4)
        Me.panelMatrixSimple.Controls.Add(Me.labelPhyOut3)
        Me.panelMatrixSimple.Controls.Add(Me.labelPhyOut2)
        Me.panelMatrixSimple.Controls.Add(Me.chkOUT4)
        Me.panelMatrixSimple.Controls.Add(Me.chkOUT3)
        Me.panelMatrixSimple.Controls.Add(Me.chkOUT2)
        Me.panelMatrixSimple.Controls.Add(Me.chkOUT1)
        resources.ApplyResources(Me.panelMatrixSimple, "panelMatrixSimple")
        Me.panelMatrixSimple.Name = "panelMatrixSimple"
        '
        'labelIN1
        '
        resources.ApplyResources(Me.labelIN1, "labelIN1")
        Me.labelIN1.ForeColor = System.Drawing.Color.Navy
        Me.labelIN1.Name = "labelIN1"
        '
        'labelIN2
        '
        resources.ApplyResources(Me.labelIN2, "labelIN2")
        Me.labelIN2.ForeColor = System.Drawing.Color.Navy
        Me.labelIN2.Name = "labelIN2"
        '
        'labelIN3
        '
        resources.ApplyResources(Me.labelIN3, "labelIN3")
        Me.labelIN3.ForeColor = System.Drawing.Color.Navy
        Me.labelIN3.Name = "labelIN3"
        '
        'ShapeContainer3
        '
        resources.ApplyResources(Me.ShapeContainer3, "ShapeContainer3")
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape8, Me.RectangleShape7, Me.RectangleShape6, Me.RectangleShape5, Me.RectangleShape4, Me.RectangleShape3, Me.RectangleShape2, Me.RectangleShape1, Me.L4, Me.L3, Me.L2, Me.L1})
        Me.ShapeContainer3.TabStop = False
        '
        'RectangleShape8
        '
        resources.ApplyResources(Me.RectangleShape8, "RectangleShape8")
        Me.RectangleShape8.Name = "RectangleShape8"
        '
        'RectangleShape7
        '
        resources.ApplyResources(Me.RectangleShape7, "RectangleShape7")
        Me.RectangleShape7.Name = "RectangleShape7"
        '
        'RectangleShape6
        '
        resources.ApplyResources(Me.RectangleShape6, "RectangleShape6")
        Me.RectangleShape6.Name = "RectangleShape6"
        '
        'RectangleShape5
        '
        resources.ApplyResources(Me.RectangleShape5, "RectangleShape5")
        Me.RectangleShape5.Name = "RectangleShape5"
        '
        'RectangleShape4
        '
        resources.ApplyResources(Me.RectangleShape4, "RectangleShape4")
        Me.RectangleShape4.Name = "RectangleShape4"
        '
        'RectangleShape3
        '
        resources.ApplyResources(Me.RectangleShape3, "RectangleShape3")
        Me.RectangleShape3.Name = "RectangleShape3"
        '
        'RectangleShape2
        '
        resources.ApplyResources(Me.RectangleShape2, "RectangleShape2")
        Me.RectangleShape2.Name = "RectangleShape2"
        '
        'RectangleShape1
        '
        resources.ApplyResources(Me.RectangleShape1, "RectangleShape1")
        Me.RectangleShape1.Name = "RectangleShape1"
        '
        'L4
        '
        resources.ApplyResources(Me.L4, "L4")
        Me.L4.Name = "L4"
        '
        'L3
        '
        resources.ApplyResources(Me.L3, "L3")
        Me.L3.Name = "L3"
        '
        'L2
        '
        resources.ApplyResources(Me.L2, "L2")
        Me.L2.Name = "L2"
        '
        'L1
        '
        resources.ApplyResources(Me.L1, "L1")
        Me.L1.Name = "L1"
        '
        'rbIN1
        '
        Me.rbIN1.Checked = True
        Me.rbIN1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbIN1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbIN1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbIN1, "rbIN1")
        Me.rbIN1.Name = "rbIN1"
        Me.rbIN1.TabStop = True
        Me.rbIN1.UseVisualStyleBackColor = False
        '
        'rbIN4
        '
        Me.rbIN4.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbIN4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbIN4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbIN4, "rbIN4")
        Me.rbIN4.Name = "rbIN4"
        Me.rbIN4.UseVisualStyleBackColor = False
        '
        'rbIN2
        '
        Me.rbIN2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbIN2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbIN2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbIN2, "rbIN2")
        Me.rbIN2.Name = "rbIN2"
        Me.rbIN2.UseVisualStyleBackColor = False
        '
        'rbIN3
        '
        Me.rbIN3.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.rbIN3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Aqua
        Me.rbIN3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.rbIN3, "rbIN3")
        Me.rbIN3.Name = "rbIN3"
        Me.rbIN3.UseVisualStyleBackColor = False
        '
        'labelIN4
        '
        resources.ApplyResources(Me.labelIN4, "labelIN4")
        Me.labelIN4.ForeColor = System.Drawing.Color.Navy
        Me.labelIN4.Name = "labelIN4"
        '
        'labelPhyOut1
        '
        resources.ApplyResources(Me.labelPhyOut1, "labelPhyOut1")
        Me.labelPhyOut1.ForeColor = System.Drawing.Color.Navy
        Me.labelPhyOut1.Name = "labelPhyOut1"
        '
        'labelPhyOut4
        '
        resources.ApplyResources(Me.labelPhyOut4, "labelPhyOut4")
        Me.labelPhyOut4.ForeColor = System.Drawing.Color.Navy
        Me.labelPhyOut4.Name = "labelPhyOut4"
        '
        'labelPhyOut3
        '
        resources.ApplyResources(Me.labelPhyOut3, "labelPhyOut3")
        Me.labelPhyOut3.ForeColor = System.Drawing.Color.Navy
        Me.labelPhyOut3.Name = "labelPhyOut3"
        '
        'labelPhyOut2
        '
        resources.ApplyResources(Me.labelPhyOut2, "labelPhyOut2")
        Me.labelPhyOut2.ForeColor = System.Drawing.Color.Navy
        Me.labelPhyOut2.Name = "labelPhyOut2"
        '
        'chkOUT4
        '
        resources.ApplyResources(Me.chkOUT4, "chkOUT4")
        Me.chkOUT4.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.chkOUT4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkOUT4.ForeColor = System.Drawing.Color.Black
        Me.chkOUT4.Name = "chkOUT4"
        Me.chkOUT4.TabStop = False
        Me.chkOUT4.UseVisualStyleBackColor = False
        '
        'chkOUT3
        '
        resources.ApplyResources(Me.chkOUT3, "chkOUT3")
        Me.chkOUT3.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.chkOUT3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkOUT3.ForeColor = System.Drawing.Color.Black
        Me.chkOUT3.Name = "chkOUT3"
        Me.chkOUT3.TabStop = False
        Me.chkOUT3.UseVisualStyleBackColor = False
        '
        'chkOUT2
        '
        resources.ApplyResources(Me.chkOUT2, "chkOUT2")
        Me.chkOUT2.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.chkOUT2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkOUT2.ForeColor = System.Drawing.Color.Black
        Me.chkOUT2.Name = "chkOUT2"
        Me.chkOUT2.TabStop = False
        Me.chkOUT2.UseVisualStyleBackColor = False
        '
        'chkOUT1
        '
        resources.ApplyResources(Me.chkOUT1, "chkOUT1")
        Me.chkOUT1.FlatAppearance.CheckedBackColor = System.Drawing.Color.PeachPuff
        Me.chkOUT1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkOUT1.ForeColor = System.Drawing.Color.Black
        Me.chkOUT1.Name = "chkOUT1"
        Me.chkOUT1.TabStop = False
        Me.chkOUT1.UseVisualStyleBackColor = False
        '
        'panelCobranetIn2
        '
        Me.panelCobranetIn2.Controls.Add(Me.labelCobranetIn2)
        Me.panelCobranetIn2.Controls.Add(Me.txtSimpleCnInChannel2)
        Me.panelCobranetIn2.Controls.Add(Me.txtSimpleCnInBundle2)
        Me.panelCobranetIn2.Controls.Add(Me.Label69)
        Me.panelCobranetIn2.Controls.Add(Me.Label56)
        resources.ApplyResources(Me.panelCobranetIn2, "panelCobranetIn2")
        Me.panelCobranetIn2.ForeColor = System.Drawing.Color.Black
        Me.panelCobranetIn2.Name = "panelCobranetIn2"
        Me.panelCobranetIn2.TabStop = True
        '
        'labelCobranetIn2
        '
        resources.ApplyResources(Me.labelCobranetIn2, "labelCobranetIn2")
        Me.labelCobranetIn2.ForeColor = System.Drawing.Color.Black
        Me.labelCobranetIn2.Name = "labelCobranetIn2"
        '
        'txtSimpleCnInChannel2
        '
        Me.txtSimpleCnInChannel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInChannel2, "txtSimpleCnInChannel2")
        Me.txtSimpleCnInChannel2.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInChannel2.Name = "txtSimpleCnInChannel2"
        '
        'txtSimpleCnInBundle2
        '
        Me.txtSimpleCnInBundle2.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtSimpleCnInBundle2, "txtSimpleCnInBundle2")
        Me.txtSimpleCnInBundle2.ForeColor = System.Drawing.Color.Black
        Me.txtSimpleCnInBundle2.Name = "txtSimpleCnInBundle2"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Name = "Label69"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Name = "Label56"
        '
        'GroupBoxSalida
        '
        Me.GroupBoxSalida.Controls.Add(Me.lblOutputVumPeak)
        Me.GroupBoxSalida.Controls.Add(Me.lblGainLinearInput)
        Me.GroupBoxSalida.Controls.Add(Me.lblGainFilter)
        Me.GroupBoxSalida.Controls.Add(Me.lblGainTone)
        Me.GroupBoxSalida.Controls.Add(Me.rbSalida4)
        Me.GroupBoxSalida.Controls.Add(Me.rbSalida3)
        Me.GroupBoxSalida.Controls.Add(Me.Label31)
        Me.GroupBoxSalida.Controls.Add(Me.chkFiltroEnable)
        Me.GroupBoxSalida.Controls.Add(Me.chkTonoEnable)
        Me.GroupBoxSalida.Controls.Add(Me.chkLimiterEnable)
        Me.GroupBoxSalida.Controls.Add(Me.Label65)
        Me.GroupBoxSalida.Controls.Add(Me.Label26)
        Me.GroupBoxSalida.Controls.Add(Me.Label17)
        Me.GroupBoxSalida.Controls.Add(Me.Label19)
        Me.GroupBoxSalida.Controls.Add(Me.Label8)
        Me.GroupBoxSalida.Controls.Add(Me.Label9)
        Me.GroupBoxSalida.Controls.Add(Me.chkEqOutputEnable)
        Me.GroupBoxSalida.Controls.Add(Me.chkMuteOutput)
        Me.GroupBoxSalida.Controls.Add(Me.lblGainOutput)
        Me.GroupBoxSalida.Controls.Add(Me.nudEqOutputQ_Slope)
        Me.GroupBoxSalida.Controls.Add(Me.nudEqOutputFreq)
        Me.GroupBoxSalida.Controls.Add(Me.Label21)
        Me.GroupBoxSalida.Controls.Add(Me.nudEqOutputBoost)
        Me.GroupBoxSalida.Controls.Add(Me.Label22)
        Me.GroupBoxSalida.Controls.Add(Me.nudEqOutputBand)
        Me.GroupBoxSalida.Controls.Add(Me.Label23)
        Me.GroupBoxSalida.Controls.Add(Me.tkbGainOutput)
        Me.GroupBoxSalida.Controls.Add(Me.Label4)
        Me.GroupBoxSalida.Controls.Add(Me.tkbGainLinear)
        Me.GroupBoxSalida.Controls.Add(Me.Label39)
        Me.GroupBoxSalida.Controls.Add(Me.tkbGainFilter)
        Me.GroupBoxSalida.Controls.Add(Me.nudFreqFilter)
        Me.GroupBoxSalida.Controls.Add(Me.Label37)
        Me.GroupBoxSalida.Controls.Add(Me.Label46)
        Me.GroupBoxSalida.Controls.Add(Me.tkbGainTone)
        Me.GroupBoxSalida.Controls.Add(Me.nudFreqTone)
        Me.GroupBoxSalida.Controls.Add(Me.Label48)
        Me.GroupBoxSalida.Controls.Add(Me.nudThresHoldLimiter)
        Me.GroupBoxSalida.Controls.Add(Me.Label29)
        Me.GroupBoxSalida.Controls.Add(Me.nudDecayLimiter)
        Me.GroupBoxSalida.Controls.Add(Me.Label30)
        Me.GroupBoxSalida.Controls.Add(Me.nudTCLimiter)
        Me.GroupBoxSalida.Controls.Add(Me.Label27)
        Me.GroupBoxSalida.Controls.Add(Me.rbSalida2)
        Me.GroupBoxSalida.Controls.Add(Me.rbSalida1)
        Me.GroupBoxSalida.Controls.Add(Me.labelNoSalidas)
        resources.ApplyResources(Me.GroupBoxSalida, "GroupBoxSalida")
        Me.GroupBoxSalida.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxSalida.Name = "GroupBoxSalida"
        Me.GroupBoxSalida.TabStop = False
        '
        'lblOutputVumPeak
        '
        resources.ApplyResources(Me.lblOutputVumPeak, "lblOutputVumPeak")
        Me.lblOutputVumPeak.ForeColor = System.Drawing.Color.Black
        Me.lblOutputVumPeak.Name = "lblOutputVumPeak"
        '
        'lblGainLinearInput
        '
        resources.ApplyResources(Me.lblGainLinearInput, "lblGainLinearInput")
        Me.lblGainLinearInput.ForeColor = System.Drawing.Color.Black
        Me.lblGainLinearInput.Name = "lblGainLinearInput"
        '
        'lblGainFilter
        '
        resources.ApplyResources(Me.lblGainFilter, "lblGainFilter")
        Me.lblGainFilter.ForeColor = System.Drawing.Color.Black
        Me.lblGainFilter.Name = "lblGainFilter"
        '
        'lblGainTone
        '
        resources.ApplyResources(Me.lblGainTone, "lblGainTone")
        Me.lblGainTone.ForeColor = System.Drawing.Color.Black
        Me.lblGainTone.Name = "lblGainTone"
        '
        'rbSalida4
        '
        resources.ApplyResources(Me.rbSalida4, "rbSalida4")
        Me.rbSalida4.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbSalida4.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbSalida4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbSalida4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbSalida4.ForeColor = System.Drawing.Color.Black
        Me.rbSalida4.Name = "rbSalida4"
        Me.rbSalida4.UseVisualStyleBackColor = True
        '
        'rbSalida3
        '
        resources.ApplyResources(Me.rbSalida3, "rbSalida3")
        Me.rbSalida3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbSalida3.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbSalida3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbSalida3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbSalida3.ForeColor = System.Drawing.Color.Black
        Me.rbSalida3.Name = "rbSalida3"
        Me.rbSalida3.UseVisualStyleBackColor = True
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        '
        'chkFiltroEnable
        '
        resources.ApplyResources(Me.chkFiltroEnable, "chkFiltroEnable")
        Me.chkFiltroEnable.ForeColor = System.Drawing.Color.Black
        Me.chkFiltroEnable.Name = "chkFiltroEnable"
        Me.chkFiltroEnable.TabStop = False
        Me.chkFiltroEnable.UseVisualStyleBackColor = True
        '
        'chkTonoEnable
        '
        resources.ApplyResources(Me.chkTonoEnable, "chkTonoEnable")
        Me.chkTonoEnable.ForeColor = System.Drawing.Color.Black
        Me.chkTonoEnable.Name = "chkTonoEnable"
        Me.chkTonoEnable.TabStop = False
        Me.chkTonoEnable.UseVisualStyleBackColor = True
        '
        'chkLimiterEnable
        '
        resources.ApplyResources(Me.chkLimiterEnable, "chkLimiterEnable")
        Me.chkLimiterEnable.ForeColor = System.Drawing.Color.Black
        Me.chkLimiterEnable.Name = "chkLimiterEnable"
        Me.chkLimiterEnable.TabStop = False
        Me.chkLimiterEnable.UseVisualStyleBackColor = True
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Name = "Label65"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Name = "Label26"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'chkEqOutputEnable
        '
        resources.ApplyResources(Me.chkEqOutputEnable, "chkEqOutputEnable")
        Me.chkEqOutputEnable.ForeColor = System.Drawing.Color.Black
        Me.chkEqOutputEnable.Name = "chkEqOutputEnable"
        Me.chkEqOutputEnable.TabStop = False
        Me.chkEqOutputEnable.UseVisualStyleBackColor = True
        '
        'chkMuteOutput
        '
        resources.ApplyResources(Me.chkMuteOutput, "chkMuteOutput")
        Me.chkMuteOutput.ForeColor = System.Drawing.Color.Black
        Me.chkMuteOutput.Name = "chkMuteOutput"
        Me.chkMuteOutput.TabStop = False
        Me.chkMuteOutput.UseVisualStyleBackColor = True
        '
        'lblGainOutput
        '
        resources.ApplyResources(Me.lblGainOutput, "lblGainOutput")
        Me.lblGainOutput.ForeColor = System.Drawing.Color.Black
        Me.lblGainOutput.Name = "lblGainOutput"
        '
        'nudEqOutputQ_Slope
        '
        resources.ApplyResources(Me.nudEqOutputQ_Slope, "nudEqOutputQ_Slope")
        Me.nudEqOutputQ_Slope.ForeColor = System.Drawing.Color.Black
        Me.nudEqOutputQ_Slope.Maximum = New Decimal(New Integer() {5100, 0, 0, 0})
        Me.nudEqOutputQ_Slope.Name = "nudEqOutputQ_Slope"
        Me.nudEqOutputQ_Slope.Value = New Decimal(New Integer() {141, 0, 0, 0})
        '
        'nudEqOutputFreq
        '
        resources.ApplyResources(Me.nudEqOutputFreq, "nudEqOutputFreq")
        Me.nudEqOutputFreq.ForeColor = System.Drawing.Color.Black
        Me.nudEqOutputFreq.Maximum = New Decimal(New Integer() {24000, 0, 0, 0})
        Me.nudEqOutputFreq.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudEqOutputFreq.Name = "nudEqOutputFreq"
        Me.nudEqOutputFreq.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Name = "Label21"
        '
        'nudEqOutputBoost
        '
        resources.ApplyResources(Me.nudEqOutputBoost, "nudEqOutputBoost")
        Me.nudEqOutputBoost.ForeColor = System.Drawing.Color.Black
        Me.nudEqOutputBoost.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudEqOutputBoost.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.nudEqOutputBoost.Name = "nudEqOutputBoost"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Name = "Label22"
        '
        'nudEqOutputBand
        '
        resources.ApplyResources(Me.nudEqOutputBand, "nudEqOutputBand")
        Me.nudEqOutputBand.ForeColor = System.Drawing.Color.Black
        Me.nudEqOutputBand.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.nudEqOutputBand.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEqOutputBand.Name = "nudEqOutputBand"
        Me.nudEqOutputBand.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Name = "Label23"
        '
        'tkbGainOutput
        '
        resources.ApplyResources(Me.tkbGainOutput, "tkbGainOutput")
        Me.tkbGainOutput.Maximum = 0
        Me.tkbGainOutput.Minimum = -100
        Me.tkbGainOutput.Name = "tkbGainOutput"
        Me.tkbGainOutput.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'tkbGainLinear
        '
        resources.ApplyResources(Me.tkbGainLinear, "tkbGainLinear")
        Me.tkbGainLinear.Maximum = 1500
        Me.tkbGainLinear.Minimum = -1500
        Me.tkbGainLinear.Name = "tkbGainLinear"
        Me.tkbGainLinear.TabStop = False
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Name = "Label39"
        '
        'tkbGainFilter
        '
        resources.ApplyResources(Me.tkbGainFilter, "tkbGainFilter")
        Me.tkbGainFilter.Maximum = 15
        Me.tkbGainFilter.Minimum = -15
        Me.tkbGainFilter.Name = "tkbGainFilter"
        Me.tkbGainFilter.TabStop = False
        '
        'nudFreqFilter
        '
        resources.ApplyResources(Me.nudFreqFilter, "nudFreqFilter")
        Me.nudFreqFilter.ForeColor = System.Drawing.Color.Black
        Me.nudFreqFilter.Maximum = New Decimal(New Integer() {24000, 0, 0, 0})
        Me.nudFreqFilter.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudFreqFilter.Name = "nudFreqFilter"
        Me.nudFreqFilter.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Name = "Label37"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Name = "Label46"
        '
        'tkbGainTone
        '
        resources.ApplyResources(Me.tkbGainTone, "tkbGainTone")
        Me.tkbGainTone.Maximum = 0
        Me.tkbGainTone.Minimum = -100
        Me.tkbGainTone.Name = "tkbGainTone"
        Me.tkbGainTone.TabStop = False
        '
        'nudFreqTone
        '
        resources.ApplyResources(Me.nudFreqTone, "nudFreqTone")
        Me.nudFreqTone.ForeColor = System.Drawing.Color.Black
        Me.nudFreqTone.Maximum = New Decimal(New Integer() {24000, 0, 0, 0})
        Me.nudFreqTone.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFreqTone.Name = "nudFreqTone"
        Me.nudFreqTone.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Name = "Label48"
        '
        'nudThresHoldLimiter
        '
        resources.ApplyResources(Me.nudThresHoldLimiter, "nudThresHoldLimiter")
        Me.nudThresHoldLimiter.ForeColor = System.Drawing.Color.Black
        Me.nudThresHoldLimiter.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.nudThresHoldLimiter.Minimum = New Decimal(New Integer() {24, 0, 0, -2147483648})
        Me.nudThresHoldLimiter.Name = "nudThresHoldLimiter"
        Me.nudThresHoldLimiter.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'nudDecayLimiter
        '
        resources.ApplyResources(Me.nudDecayLimiter, "nudDecayLimiter")
        Me.nudDecayLimiter.ForeColor = System.Drawing.Color.Black
        Me.nudDecayLimiter.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nudDecayLimiter.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDecayLimiter.Name = "nudDecayLimiter"
        Me.nudDecayLimiter.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Name = "Label30"
        '
        'nudTCLimiter
        '
        resources.ApplyResources(Me.nudTCLimiter, "nudTCLimiter")
        Me.nudTCLimiter.ForeColor = System.Drawing.Color.Black
        Me.nudTCLimiter.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudTCLimiter.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTCLimiter.Name = "nudTCLimiter"
        Me.nudTCLimiter.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Name = "Label27"
        '
        'rbSalida2
        '
        resources.ApplyResources(Me.rbSalida2, "rbSalida2")
        Me.rbSalida2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbSalida2.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbSalida2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbSalida2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbSalida2.ForeColor = System.Drawing.Color.Black
        Me.rbSalida2.Name = "rbSalida2"
        Me.rbSalida2.UseVisualStyleBackColor = True
        '
        'rbSalida1
        '
        resources.ApplyResources(Me.rbSalida1, "rbSalida1")
        Me.rbSalida1.Checked = True
        Me.rbSalida1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.rbSalida1.FlatAppearance.CheckedBackColor = System.Drawing.Color.OldLace
        Me.rbSalida1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.rbSalida1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.rbSalida1.ForeColor = System.Drawing.Color.Black
        Me.rbSalida1.Name = "rbSalida1"
        Me.rbSalida1.TabStop = True
        Me.rbSalida1.UseVisualStyleBackColor = True
        '
        'labelNoSalidas
        '
        resources.ApplyResources(Me.labelNoSalidas, "labelNoSalidas")
        Me.labelNoSalidas.ForeColor = System.Drawing.Color.Black
        Me.labelNoSalidas.Name = "labelNoSalidas"
        '
        'TabPageAdvanced
        '
        Me.TabPageAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdvanced.Controls.Add(Me.GroupBoxSerialPort)
        Me.TabPageAdvanced.Controls.Add(Me.GroupBoxNetwork)
        Me.TabPageAdvanced.Controls.Add(Me.GroupBoxGPIO)
        Me.TabPageAdvanced.Controls.Add(Me.GroupBoxErrores)
        Me.TabPageAdvanced.Controls.Add(Me.GroupBoxManiobra)
        Me.TabPageAdvanced.Controls.Add(Me.GroupBoxLOG)
        Me.TabPageAdvanced.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.TabPageAdvanced, "TabPageAdvanced")
        Me.TabPageAdvanced.Name = "TabPageAdvanced"
        '
        'GroupBoxSerialPort
        '
        Me.GroupBoxSerialPort.Controls.Add(Me.PanelSerialPortMode)
        resources.ApplyResources(Me.GroupBoxSerialPort, "GroupBoxSerialPort")
        Me.GroupBoxSerialPort.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxSerialPort.Name = "GroupBoxSerialPort"
        Me.GroupBoxSerialPort.TabStop = False
        '
        'PanelSerialPortMode
        '
        Me.PanelSerialPortMode.Controls.Add(Me.LabelSerialACSIMode)
        Me.PanelSerialPortMode.Controls.Add(Me.rb232)
        Me.PanelSerialPortMode.Controls.Add(Me.rb485)
        resources.ApplyResources(Me.PanelSerialPortMode, "PanelSerialPortMode")
        Me.PanelSerialPortMode.Name = "PanelSerialPortMode"
        '
        'LabelSerialACSIMode
        '
        Me.LabelSerialACSIMode.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.LabelSerialACSIMode, "LabelSerialACSIMode")
        Me.LabelSerialACSIMode.ForeColor = System.Drawing.Color.DimGray
        Me.LabelSerialACSIMode.Name = "LabelSerialACSIMode"
        '
        'rb232
        '
        resources.ApplyResources(Me.rb232, "rb232")
        Me.rb232.ForeColor = System.Drawing.Color.Black
        Me.rb232.Name = "rb232"
        Me.rb232.UseVisualStyleBackColor = True
        '
        'rb485
        '
        resources.ApplyResources(Me.rb485, "rb485")
        Me.rb485.Checked = True
        Me.rb485.ForeColor = System.Drawing.Color.Black
        Me.rb485.Name = "rb485"
        Me.rb485.TabStop = True
        Me.rb485.UseVisualStyleBackColor = True
        '
        'GroupBoxNetwork
        '
        Me.GroupBoxNetwork.Controls.Add(Me.btnChangeIp)
        Me.GroupBoxNetwork.Controls.Add(Me.lblMAC)
        Me.GroupBoxNetwork.Controls.Add(Me.Label60)
        Me.GroupBoxNetwork.Controls.Add(Me.lblGateway)
        Me.GroupBoxNetwork.Controls.Add(Me.Label58)
        Me.GroupBoxNetwork.Controls.Add(Me.lblMask)
        Me.GroupBoxNetwork.Controls.Add(Me.Label55)
        Me.GroupBoxNetwork.Controls.Add(Me.lblIP)
        Me.GroupBoxNetwork.Controls.Add(Me.Label53)
        Me.GroupBoxNetwork.Controls.Add(Me.Label50)
        Me.GroupBoxNetwork.Controls.Add(Me.nudVLAND)
        Me.GroupBoxNetwork.Controls.Add(Me.Label49)
        Me.GroupBoxNetwork.Controls.Add(Me.nudVLANA)
        resources.ApplyResources(Me.GroupBoxNetwork, "GroupBoxNetwork")
        Me.GroupBoxNetwork.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxNetwork.Name = "GroupBoxNetwork"
        Me.GroupBoxNetwork.TabStop = False
        '
        'btnChangeIp
        '
        resources.ApplyResources(Me.btnChangeIp, "btnChangeIp")
        Me.btnChangeIp.ForeColor = System.Drawing.Color.Black
        Me.btnChangeIp.Name = "btnChangeIp"
        Me.btnChangeIp.TabStop = False
        Me.btnChangeIp.UseVisualStyleBackColor = True
        '
        'lblMAC
        '
        resources.ApplyResources(Me.lblMAC, "lblMAC")
        Me.lblMAC.ForeColor = System.Drawing.Color.Black
        Me.lblMAC.Name = "lblMAC"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Name = "Label60"
        '
        'lblGateway
        '
        resources.ApplyResources(Me.lblGateway, "lblGateway")
        Me.lblGateway.ForeColor = System.Drawing.Color.Black
        Me.lblGateway.Name = "lblGateway"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Name = "Label58"
        '
        'lblMask
        '
        resources.ApplyResources(Me.lblMask, "lblMask")
        Me.lblMask.ForeColor = System.Drawing.Color.Black
        Me.lblMask.Name = "lblMask"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Name = "Label55"
        '
        'lblIP
        '
        resources.ApplyResources(Me.lblIP, "lblIP")
        Me.lblIP.ForeColor = System.Drawing.Color.Black
        Me.lblIP.Name = "lblIP"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Name = "Label53"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Name = "Label50"
        '
        'nudVLAND
        '
        resources.ApplyResources(Me.nudVLAND, "nudVLAND")
        Me.nudVLAND.ForeColor = System.Drawing.Color.Black
        Me.nudVLAND.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudVLAND.Name = "nudVLAND"
        Me.nudVLAND.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Name = "Label49"
        '
        'nudVLANA
        '
        resources.ApplyResources(Me.nudVLANA, "nudVLANA")
        Me.nudVLANA.ForeColor = System.Drawing.Color.Black
        Me.nudVLANA.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudVLANA.Name = "nudVLANA"
        Me.nudVLANA.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'GroupBoxGPIO
        '
        Me.GroupBoxGPIO.Controls.Add(Me.GroupBox16)
        Me.GroupBoxGPIO.Controls.Add(Me.nudIDGPIO)
        Me.GroupBoxGPIO.Controls.Add(Me.checkGPIOEnable)
        Me.GroupBoxGPIO.Controls.Add(Me.Label40)
        Me.GroupBoxGPIO.Controls.Add(Me.Panel2)
        Me.GroupBoxGPIO.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.GroupBoxGPIO, "GroupBoxGPIO")
        Me.GroupBoxGPIO.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxGPIO.Name = "GroupBoxGPIO"
        Me.GroupBoxGPIO.TabStop = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label88)
        Me.GroupBox16.Controls.Add(Me.Label87)
        Me.GroupBox16.Controls.Add(Me.Label86)
        Me.GroupBox16.Controls.Add(Me.labelGPIO12)
        Me.GroupBox16.Controls.Add(Me.labelGPIO10)
        Me.GroupBox16.Controls.Add(Me.labelGPIO9)
        Me.GroupBox16.Controls.Add(Me.labelGPIO16)
        Me.GroupBox16.Controls.Add(Me.labelGPIO15)
        Me.GroupBox16.Controls.Add(Me.labelGPIO14)
        Me.GroupBox16.Controls.Add(Me.labelGPIO13)
        Me.GroupBox16.Controls.Add(Me.labelGPIO11)
        Me.GroupBox16.Controls.Add(Me.labelGPIO4)
        Me.GroupBox16.Controls.Add(Me.labelGPIO2)
        Me.GroupBox16.Controls.Add(Me.labelGPIO1)
        Me.GroupBox16.Controls.Add(Me.labelGPIO8)
        Me.GroupBox16.Controls.Add(Me.labelGPIO7)
        Me.GroupBox16.Controls.Add(Me.labelGPIO6)
        Me.GroupBox16.Controls.Add(Me.labelGPIO5)
        Me.GroupBox16.Controls.Add(Me.labelGPIO3)
        Me.GroupBox16.Controls.Add(Me.Label85)
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label88.Name = "Label88"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label87.Name = "Label87"
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label86.Name = "Label86"
        '
        'labelGPIO12
        '
        resources.ApplyResources(Me.labelGPIO12, "labelGPIO12")
        Me.labelGPIO12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO12.Name = "labelGPIO12"
        '
        'labelGPIO10
        '
        resources.ApplyResources(Me.labelGPIO10, "labelGPIO10")
        Me.labelGPIO10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO10.Name = "labelGPIO10"
        '
        'labelGPIO9
        '
        resources.ApplyResources(Me.labelGPIO9, "labelGPIO9")
        Me.labelGPIO9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO9.Name = "labelGPIO9"
        '
        'labelGPIO16
        '
        resources.ApplyResources(Me.labelGPIO16, "labelGPIO16")
        Me.labelGPIO16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO16.Name = "labelGPIO16"
        '
        'labelGPIO15
        '
        resources.ApplyResources(Me.labelGPIO15, "labelGPIO15")
        Me.labelGPIO15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO15.Name = "labelGPIO15"
        '
        'labelGPIO14
        '
        resources.ApplyResources(Me.labelGPIO14, "labelGPIO14")
        Me.labelGPIO14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO14.Name = "labelGPIO14"
        '
        'labelGPIO13
        '
        resources.ApplyResources(Me.labelGPIO13, "labelGPIO13")
        Me.labelGPIO13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO13.Name = "labelGPIO13"
        '
        'labelGPIO11
        '
        resources.ApplyResources(Me.labelGPIO11, "labelGPIO11")
        Me.labelGPIO11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO11.Name = "labelGPIO11"
        '
        'labelGPIO4
        '
        resources.ApplyResources(Me.labelGPIO4, "labelGPIO4")
        Me.labelGPIO4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO4.Name = "labelGPIO4"
        '
        'labelGPIO2
        '
        resources.ApplyResources(Me.labelGPIO2, "labelGPIO2")
        Me.labelGPIO2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO2.Name = "labelGPIO2"
        '
        'labelGPIO1
        '
        resources.ApplyResources(Me.labelGPIO1, "labelGPIO1")
        Me.labelGPIO1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO1.Name = "labelGPIO1"
        '
        'labelGPIO8
        '
        resources.ApplyResources(Me.labelGPIO8, "labelGPIO8")
        Me.labelGPIO8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO8.Name = "labelGPIO8"
        '
        'labelGPIO7
        '
        resources.ApplyResources(Me.labelGPIO7, "labelGPIO7")
        Me.labelGPIO7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO7.Name = "labelGPIO7"
        '
        'labelGPIO6
        '
        resources.ApplyResources(Me.labelGPIO6, "labelGPIO6")
        Me.labelGPIO6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO6.Name = "labelGPIO6"
        '
        'labelGPIO5
        '
        resources.ApplyResources(Me.labelGPIO5, "labelGPIO5")
        Me.labelGPIO5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO5.Name = "labelGPIO5"
        '
        'labelGPIO3
        '
        resources.ApplyResources(Me.labelGPIO3, "labelGPIO3")
        Me.labelGPIO3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelGPIO3.Name = "labelGPIO3"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label85.Name = "Label85"
        '
        'nudIDGPIO
        '
        resources.ApplyResources(Me.nudIDGPIO, "nudIDGPIO")
        Me.nudIDGPIO.ForeColor = System.Drawing.Color.Black
        Me.nudIDGPIO.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.nudIDGPIO.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudIDGPIO.Name = "nudIDGPIO"
        Me.nudIDGPIO.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'checkGPIOEnable
        '
        resources.ApplyResources(Me.checkGPIOEnable, "checkGPIOEnable")
        Me.checkGPIOEnable.ForeColor = System.Drawing.Color.Black
        Me.checkGPIOEnable.Name = "checkGPIOEnable"
        Me.checkGPIOEnable.TabStop = False
        Me.checkGPIOEnable.UseVisualStyleBackColor = True
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Name = "Label40"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label68)
        Me.Panel2.Controls.Add(Me.rbtActivoA0VGPIO)
        Me.Panel2.Controls.Add(Me.rbtActivoA5VGPIO)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Name = "Panel2"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'rbtActivoA0VGPIO
        '
        resources.ApplyResources(Me.rbtActivoA0VGPIO, "rbtActivoA0VGPIO")
        Me.rbtActivoA0VGPIO.Name = "rbtActivoA0VGPIO"
        Me.rbtActivoA0VGPIO.UseVisualStyleBackColor = True
        '
        'rbtActivoA5VGPIO
        '
        resources.ApplyResources(Me.rbtActivoA5VGPIO, "rbtActivoA5VGPIO")
        Me.rbtActivoA5VGPIO.Checked = True
        Me.rbtActivoA5VGPIO.Name = "rbtActivoA5VGPIO"
        Me.rbtActivoA5VGPIO.TabStop = True
        Me.rbtActivoA5VGPIO.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbtEntradaGPIO)
        Me.Panel1.Controls.Add(Me.Label67)
        Me.Panel1.Controls.Add(Me.rbtSalidaGPIO)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Name = "Panel1"
        '
        'rbtEntradaGPIO
        '
        resources.ApplyResources(Me.rbtEntradaGPIO, "rbtEntradaGPIO")
        Me.rbtEntradaGPIO.Checked = True
        Me.rbtEntradaGPIO.Name = "rbtEntradaGPIO"
        Me.rbtEntradaGPIO.TabStop = True
        Me.rbtEntradaGPIO.UseVisualStyleBackColor = True
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'rbtSalidaGPIO
        '
        resources.ApplyResources(Me.rbtSalidaGPIO, "rbtSalidaGPIO")
        Me.rbtSalidaGPIO.Name = "rbtSalidaGPIO"
        Me.rbtSalidaGPIO.UseVisualStyleBackColor = True
        '
        'GroupBoxErrores
        '
        Me.GroupBoxErrores.Controls.Add(Me.chkErrExpLEDSPB)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrExpGPIOPB)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrExpESPB)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrExpCtrlPB)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrEEPROM)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrRTC)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrExpETX)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrSwitch)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrTemp2ETX)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrSobreTempETX)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrDSP2)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrDSP1)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrTemp1ETX)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrCobraNet)
        Me.GroupBoxErrores.Controls.Add(Me.chkErrRAM)
        resources.ApplyResources(Me.GroupBoxErrores, "GroupBoxErrores")
        Me.GroupBoxErrores.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxErrores.Name = "GroupBoxErrores"
        Me.GroupBoxErrores.TabStop = False
        '
        'chkErrExpLEDSPB
        '
        Me.chkErrExpLEDSPB.AutoCheck = False
        resources.ApplyResources(Me.chkErrExpLEDSPB, "chkErrExpLEDSPB")
        Me.chkErrExpLEDSPB.ForeColor = System.Drawing.Color.Black
        Me.chkErrExpLEDSPB.Name = "chkErrExpLEDSPB"
        Me.chkErrExpLEDSPB.TabStop = False
        Me.chkErrExpLEDSPB.UseVisualStyleBackColor = True
        '
        'chkErrExpGPIOPB
        '
        Me.chkErrExpGPIOPB.AutoCheck = False
        resources.ApplyResources(Me.chkErrExpGPIOPB, "chkErrExpGPIOPB")
        Me.chkErrExpGPIOPB.ForeColor = System.Drawing.Color.Black
        Me.chkErrExpGPIOPB.Name = "chkErrExpGPIOPB"
        Me.chkErrExpGPIOPB.TabStop = False
        Me.chkErrExpGPIOPB.UseVisualStyleBackColor = True
        '
        'chkErrExpESPB
        '
        Me.chkErrExpESPB.AutoCheck = False
        resources.ApplyResources(Me.chkErrExpESPB, "chkErrExpESPB")
        Me.chkErrExpESPB.ForeColor = System.Drawing.Color.Black
        Me.chkErrExpESPB.Name = "chkErrExpESPB"
        Me.chkErrExpESPB.TabStop = False
        Me.chkErrExpESPB.UseVisualStyleBackColor = True
        '
        'chkErrExpCtrlPB
        '
        Me.chkErrExpCtrlPB.AutoCheck = False
        resources.ApplyResources(Me.chkErrExpCtrlPB, "chkErrExpCtrlPB")
        Me.chkErrExpCtrlPB.ForeColor = System.Drawing.Color.Black
        Me.chkErrExpCtrlPB.Name = "chkErrExpCtrlPB"
        Me.chkErrExpCtrlPB.TabStop = False
        Me.chkErrExpCtrlPB.UseVisualStyleBackColor = True
        '
        'chkErrEEPROM
        '
        Me.chkErrEEPROM.AutoCheck = False
        resources.ApplyResources(Me.chkErrEEPROM, "chkErrEEPROM")
        Me.chkErrEEPROM.ForeColor = System.Drawing.Color.Black
        Me.chkErrEEPROM.Name = "chkErrEEPROM"
        Me.chkErrEEPROM.TabStop = False
        Me.chkErrEEPROM.UseVisualStyleBackColor = True
        '
        'chkErrRTC
        '
        Me.chkErrRTC.AutoCheck = False
        resources.ApplyResources(Me.chkErrRTC, "chkErrRTC")
        Me.chkErrRTC.ForeColor = System.Drawing.Color.Black
        Me.chkErrRTC.Name = "chkErrRTC"
        Me.chkErrRTC.TabStop = False
        Me.chkErrRTC.UseVisualStyleBackColor = True
        '
        'chkErrExpETX
        '
        Me.chkErrExpETX.AutoCheck = False
        resources.ApplyResources(Me.chkErrExpETX, "chkErrExpETX")
        Me.chkErrExpETX.ForeColor = System.Drawing.Color.Black
        Me.chkErrExpETX.Name = "chkErrExpETX"
        Me.chkErrExpETX.TabStop = False
        Me.chkErrExpETX.UseVisualStyleBackColor = True
        '
        'chkErrSwitch
        '
        Me.chkErrSwitch.AutoCheck = False
        resources.ApplyResources(Me.chkErrSwitch, "chkErrSwitch")
        Me.chkErrSwitch.ForeColor = System.Drawing.Color.Black
        Me.chkErrSwitch.Name = "chkErrSwitch"
        Me.chkErrSwitch.TabStop = False
        Me.chkErrSwitch.UseVisualStyleBackColor = True
        '
        'chkErrTemp2ETX
        '
        Me.chkErrTemp2ETX.AutoCheck = False
        resources.ApplyResources(Me.chkErrTemp2ETX, "chkErrTemp2ETX")
        Me.chkErrTemp2ETX.ForeColor = System.Drawing.Color.Black
        Me.chkErrTemp2ETX.Name = "chkErrTemp2ETX"
        Me.chkErrTemp2ETX.TabStop = False
        Me.chkErrTemp2ETX.UseVisualStyleBackColor = True
        '
        'chkErrSobreTempETX
        '
        Me.chkErrSobreTempETX.AutoCheck = False
        resources.ApplyResources(Me.chkErrSobreTempETX, "chkErrSobreTempETX")
        Me.chkErrSobreTempETX.ForeColor = System.Drawing.Color.Black
        Me.chkErrSobreTempETX.Name = "chkErrSobreTempETX"
        Me.chkErrSobreTempETX.TabStop = False
        Me.chkErrSobreTempETX.UseVisualStyleBackColor = True
        '
        'chkErrDSP2
        '
        Me.chkErrDSP2.AutoCheck = False
        resources.ApplyResources(Me.chkErrDSP2, "chkErrDSP2")
        Me.chkErrDSP2.ForeColor = System.Drawing.Color.Black
        Me.chkErrDSP2.Name = "chkErrDSP2"
        Me.chkErrDSP2.TabStop = False
        Me.chkErrDSP2.UseVisualStyleBackColor = True
        '
        'chkErrDSP1
        '
        Me.chkErrDSP1.AutoCheck = False
        resources.ApplyResources(Me.chkErrDSP1, "chkErrDSP1")
        Me.chkErrDSP1.ForeColor = System.Drawing.Color.Black
        Me.chkErrDSP1.Name = "chkErrDSP1"
        Me.chkErrDSP1.TabStop = False
        Me.chkErrDSP1.UseVisualStyleBackColor = True
        '
        'chkErrTemp1ETX
        '
        Me.chkErrTemp1ETX.AutoCheck = False
        resources.ApplyResources(Me.chkErrTemp1ETX, "chkErrTemp1ETX")
        Me.chkErrTemp1ETX.ForeColor = System.Drawing.Color.Black
        Me.chkErrTemp1ETX.Name = "chkErrTemp1ETX"
        Me.chkErrTemp1ETX.TabStop = False
        Me.chkErrTemp1ETX.UseVisualStyleBackColor = True
        '
        'chkErrCobraNet
        '
        Me.chkErrCobraNet.AutoCheck = False
        resources.ApplyResources(Me.chkErrCobraNet, "chkErrCobraNet")
        Me.chkErrCobraNet.ForeColor = System.Drawing.Color.Black
        Me.chkErrCobraNet.Name = "chkErrCobraNet"
        Me.chkErrCobraNet.TabStop = False
        Me.chkErrCobraNet.UseVisualStyleBackColor = True
        '
        'chkErrRAM
        '
        Me.chkErrRAM.AutoCheck = False
        resources.ApplyResources(Me.chkErrRAM, "chkErrRAM")
        Me.chkErrRAM.ForeColor = System.Drawing.Color.Black
        Me.chkErrRAM.Name = "chkErrRAM"
        Me.chkErrRAM.TabStop = False
        Me.chkErrRAM.UseVisualStyleBackColor = True
        '
        'GroupBoxManiobra
        '
        Me.GroupBoxManiobra.Controls.Add(Me.Label61)
        Me.GroupBoxManiobra.Controls.Add(Me.GroupBox6)
        Me.GroupBoxManiobra.Controls.Add(Me.Label34)
        Me.GroupBoxManiobra.Controls.Add(Me.btnLocalPrioFirst)
        Me.GroupBoxManiobra.Controls.Add(Me.Label64)
        Me.GroupBoxManiobra.Controls.Add(Me.Label63)
        Me.GroupBoxManiobra.Controls.Add(Me.lblManiobra)
        Me.GroupBoxManiobra.Controls.Add(Me.Label62)
        Me.GroupBoxManiobra.Controls.Add(Me.Label59)
        Me.GroupBoxManiobra.Controls.Add(Me.GroupBox17)
        Me.GroupBoxManiobra.Controls.Add(Me.lblPrioVumPeak)
        Me.GroupBoxManiobra.Controls.Add(Me.lblManiobraCobranet)
        Me.GroupBoxManiobra.Controls.Add(Me.Label25)
        Me.GroupBoxManiobra.Controls.Add(Me.rbtManiobra0vPrio)
        Me.GroupBoxManiobra.Controls.Add(Me.rbtManiobra5vPrio)
        Me.GroupBoxManiobra.Controls.Add(Me.Label18)
        Me.GroupBoxManiobra.Controls.Add(Me.lblGainInputPrio)
        Me.GroupBoxManiobra.Controls.Add(Me.tkbGainInputPrio)
        resources.ApplyResources(Me.GroupBoxManiobra, "GroupBoxManiobra")
        Me.GroupBoxManiobra.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxManiobra.Name = "GroupBoxManiobra"
        Me.GroupBoxManiobra.TabStop = False
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Name = "Label61"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkManiobra24V)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.Label38)
        Me.GroupBox6.Controls.Add(Me.lbl24vI)
        Me.GroupBox6.Controls.Add(Me.lbl24vV)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.lbl24VState)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'chkManiobra24V
        '
        resources.ApplyResources(Me.chkManiobra24V, "chkManiobra24V")
        Me.chkManiobra24V.Name = "chkManiobra24V"
        Me.chkManiobra24V.TabStop = False
        Me.chkManiobra24V.UseVisualStyleBackColor = True
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'lbl24vI
        '
        resources.ApplyResources(Me.lbl24vI, "lbl24vI")
        Me.lbl24vI.Name = "lbl24vI"
        '
        'lbl24vV
        '
        resources.ApplyResources(Me.lbl24vV, "lbl24vV")
        Me.lbl24vV.Name = "lbl24vV"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'lbl24VState
        '
        resources.ApplyResources(Me.lbl24VState, "lbl24VState")
        Me.lbl24VState.Name = "lbl24VState"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'btnLocalPrioFirst
        '
        resources.ApplyResources(Me.btnLocalPrioFirst, "btnLocalPrioFirst")
        Me.btnLocalPrioFirst.ForeColor = System.Drawing.Color.Black
        Me.btnLocalPrioFirst.Name = "btnLocalPrioFirst"
        Me.btnLocalPrioFirst.TabStop = False
        Me.btnLocalPrioFirst.UseVisualStyleBackColor = True
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Name = "Label64"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Name = "Label63"
        '
        'lblManiobra
        '
        resources.ApplyResources(Me.lblManiobra, "lblManiobra")
        Me.lblManiobra.ForeColor = System.Drawing.Color.Black
        Me.lblManiobra.Name = "lblManiobra"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Name = "Label62"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Name = "Label59"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label66)
        Me.GroupBox17.Controls.Add(Me.Label45)
        Me.GroupBox17.Controls.Add(Me.numPrioSubMapRX)
        Me.GroupBox17.Controls.Add(Me.Label24)
        Me.GroupBox17.Controls.Add(Me.nudAddr_bundlePrioRX)
        Me.GroupBox17.Controls.Add(Me.Label57)
        Me.GroupBox17.Controls.Add(Me.chkEnableCobraNetRXPrio)
        Me.GroupBox17.Controls.Add(Me.numPrioSubMapTX)
        Me.GroupBox17.Controls.Add(Me.Label15)
        Me.GroupBox17.Controls.Add(Me.nudAddr_bundlePrioTX)
        Me.GroupBox17.Controls.Add(Me.Label10)
        Me.GroupBox17.Controls.Add(Me.chkEnableCobraNetTXPrio)
        Me.GroupBox17.Controls.Add(Me.ShapeContainer2)
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.ForeColor = System.Drawing.Color.Black
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'numPrioSubMapRX
        '
        resources.ApplyResources(Me.numPrioSubMapRX, "numPrioSubMapRX")
        Me.numPrioSubMapRX.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numPrioSubMapRX.Name = "numPrioSubMapRX"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'nudAddr_bundlePrioRX
        '
        resources.ApplyResources(Me.nudAddr_bundlePrioRX, "nudAddr_bundlePrioRX")
        Me.nudAddr_bundlePrioRX.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudAddr_bundlePrioRX.Name = "nudAddr_bundlePrioRX"
        Me.nudAddr_bundlePrioRX.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'chkEnableCobraNetRXPrio
        '
        resources.ApplyResources(Me.chkEnableCobraNetRXPrio, "chkEnableCobraNetRXPrio")
        Me.chkEnableCobraNetRXPrio.Name = "chkEnableCobraNetRXPrio"
        Me.chkEnableCobraNetRXPrio.TabStop = False
        Me.chkEnableCobraNetRXPrio.UseVisualStyleBackColor = True
        '
        'numPrioSubMapTX
        '
        resources.ApplyResources(Me.numPrioSubMapTX, "numPrioSubMapTX")
        Me.numPrioSubMapTX.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numPrioSubMapTX.Name = "numPrioSubMapTX"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'nudAddr_bundlePrioTX
        '
        resources.ApplyResources(Me.nudAddr_bundlePrioTX, "nudAddr_bundlePrioTX")
        Me.nudAddr_bundlePrioTX.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudAddr_bundlePrioTX.Name = "nudAddr_bundlePrioTX"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'chkEnableCobraNetTXPrio
        '
        resources.ApplyResources(Me.chkEnableCobraNetTXPrio, "chkEnableCobraNetTXPrio")
        Me.chkEnableCobraNetTXPrio.Name = "chkEnableCobraNetTXPrio"
        Me.chkEnableCobraNetTXPrio.TabStop = False
        Me.chkEnableCobraNetTXPrio.UseVisualStyleBackColor = True
        '
        'ShapeContainer2
        '
        resources.ApplyResources(Me.ShapeContainer2, "ShapeContainer2")
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2})
        Me.ShapeContainer2.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        resources.ApplyResources(Me.LineShape2, "LineShape2")
        '
        'lblPrioVumPeak
        '
        resources.ApplyResources(Me.lblPrioVumPeak, "lblPrioVumPeak")
        Me.lblPrioVumPeak.ForeColor = System.Drawing.Color.Black
        Me.lblPrioVumPeak.Name = "lblPrioVumPeak"
        '
        'lblManiobraCobranet
        '
        resources.ApplyResources(Me.lblManiobraCobranet, "lblManiobraCobranet")
        Me.lblManiobraCobranet.ForeColor = System.Drawing.Color.Black
        Me.lblManiobraCobranet.Name = "lblManiobraCobranet"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Name = "Label25"
        '
        'rbtManiobra0vPrio
        '
        resources.ApplyResources(Me.rbtManiobra0vPrio, "rbtManiobra0vPrio")
        Me.rbtManiobra0vPrio.ForeColor = System.Drawing.Color.Black
        Me.rbtManiobra0vPrio.Name = "rbtManiobra0vPrio"
        Me.rbtManiobra0vPrio.UseVisualStyleBackColor = True
        '
        'rbtManiobra5vPrio
        '
        resources.ApplyResources(Me.rbtManiobra5vPrio, "rbtManiobra5vPrio")
        Me.rbtManiobra5vPrio.Checked = True
        Me.rbtManiobra5vPrio.ForeColor = System.Drawing.Color.Black
        Me.rbtManiobra5vPrio.Name = "rbtManiobra5vPrio"
        Me.rbtManiobra5vPrio.TabStop = True
        Me.rbtManiobra5vPrio.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'lblGainInputPrio
        '
        resources.ApplyResources(Me.lblGainInputPrio, "lblGainInputPrio")
        Me.lblGainInputPrio.ForeColor = System.Drawing.Color.Black
        Me.lblGainInputPrio.Name = "lblGainInputPrio"
        '
        'tkbGainInputPrio
        '
        resources.ApplyResources(Me.tkbGainInputPrio, "tkbGainInputPrio")
        Me.tkbGainInputPrio.Maximum = 12
        Me.tkbGainInputPrio.Minimum = -100
        Me.tkbGainInputPrio.Name = "tkbGainInputPrio"
        Me.tkbGainInputPrio.TabStop = False
        '
        'GroupBoxLOG
        '
        Me.GroupBoxLOG.Controls.Add(Me.txtLog)
        resources.ApplyResources(Me.GroupBoxLOG, "GroupBoxLOG")
        Me.GroupBoxLOG.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxLOG.Name = "GroupBoxLOG"
        Me.GroupBoxLOG.TabStop = False
        '
        'txtLog
        '
        Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtLog, "txtLog")
        Me.txtLog.ForeColor = System.Drawing.Color.Black
        Me.txtLog.Name = "txtLog"
        Me.txtLog.TabStop = False
        '
        'TabPageCobranet
        '
        Me.TabPageCobranet.Controls.Add(Me.LabelNoDisponible)
        resources.ApplyResources(Me.TabPageCobranet, "TabPageCobranet")
        Me.TabPageCobranet.Name = "TabPageCobranet"
        Me.TabPageCobranet.UseVisualStyleBackColor = True
        '
        'LabelNoDisponible
        '
        resources.ApplyResources(Me.LabelNoDisponible, "LabelNoDisponible")
        Me.LabelNoDisponible.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabelNoDisponible.Name = "LabelNoDisponible"
        '
        'TabPageMics
        '
        Me.TabPageMics.Controls.Add(Me.SplitContainerACSIMics)
        resources.ApplyResources(Me.TabPageMics, "TabPageMics")
        Me.TabPageMics.Name = "TabPageMics"
        Me.TabPageMics.UseVisualStyleBackColor = True
        '
        'SplitContainerACSIMics
        '
        resources.ApplyResources(Me.SplitContainerACSIMics, "SplitContainerACSIMics")
        Me.SplitContainerACSIMics.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerACSIMics.Name = "SplitContainerACSIMics"
        '
        'SplitContainerACSIMics.Panel1
        '
        Me.SplitContainerACSIMics.Panel1.Controls.Add(Me.Label75)
        Me.SplitContainerACSIMics.Panel1.Controls.Add(Me.btnSendACSIStatus)
        Me.SplitContainerACSIMics.Panel1.Controls.Add(Me.checkPwrFLT)
        Me.SplitContainerACSIMics.Panel1.Controls.Add(Me.checkSysAMSG)
        Me.SplitContainerACSIMics.Panel1.Controls.Add(Me.checkSysEMSG)
        Me.SplitContainerACSIMics.Panel1.Controls.Add(Me.checkSysFLT)
        Me.SplitContainerACSIMics.Panel1.Controls.Add(Me.checkSysEMG)
        '
        'SplitContainerACSIMics.Panel2
        '
        Me.SplitContainerACSIMics.Panel2.Controls.Add(Me.TableLayoutPanelMics)
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'btnSendACSIStatus
        '
        resources.ApplyResources(Me.btnSendACSIStatus, "btnSendACSIStatus")
        Me.btnSendACSIStatus.Name = "btnSendACSIStatus"
        Me.btnSendACSIStatus.UseVisualStyleBackColor = True
        '
        'checkPwrFLT
        '
        resources.ApplyResources(Me.checkPwrFLT, "checkPwrFLT")
        Me.checkPwrFLT.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.checkPwrFLT.FlatAppearance.CheckedBackColor = System.Drawing.Color.Khaki
        Me.checkPwrFLT.ForeColor = System.Drawing.Color.Black
        Me.checkPwrFLT.Name = "checkPwrFLT"
        Me.checkPwrFLT.UseVisualStyleBackColor = True
        '
        'checkSysAMSG
        '
        resources.ApplyResources(Me.checkSysAMSG, "checkSysAMSG")
        Me.checkSysAMSG.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.checkSysAMSG.FlatAppearance.CheckedBackColor = System.Drawing.Color.Khaki
        Me.checkSysAMSG.ForeColor = System.Drawing.Color.Black
        Me.checkSysAMSG.Name = "checkSysAMSG"
        Me.checkSysAMSG.UseVisualStyleBackColor = True
        '
        'checkSysEMSG
        '
        resources.ApplyResources(Me.checkSysEMSG, "checkSysEMSG")
        Me.checkSysEMSG.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.checkSysEMSG.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightCoral
        Me.checkSysEMSG.ForeColor = System.Drawing.Color.Black
        Me.checkSysEMSG.Name = "checkSysEMSG"
        Me.checkSysEMSG.UseVisualStyleBackColor = True
        '
        'checkSysFLT
        '
        resources.ApplyResources(Me.checkSysFLT, "checkSysFLT")
        Me.checkSysFLT.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.checkSysFLT.FlatAppearance.CheckedBackColor = System.Drawing.Color.Khaki
        Me.checkSysFLT.ForeColor = System.Drawing.Color.Black
        Me.checkSysFLT.Name = "checkSysFLT"
        Me.checkSysFLT.UseVisualStyleBackColor = True
        '
        'checkSysEMG
        '
        resources.ApplyResources(Me.checkSysEMG, "checkSysEMG")
        Me.checkSysEMG.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.checkSysEMG.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightCoral
        Me.checkSysEMG.ForeColor = System.Drawing.Color.Black
        Me.checkSysEMG.Name = "checkSysEMG"
        Me.checkSysEMG.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelMics
        '
        resources.ApplyResources(Me.TableLayoutPanelMics, "TableLayoutPanelMics")
        Me.TableLayoutPanelMics.Name = "TableLayoutPanelMics"
        '
        'tmrRefresco
        '
        Me.tmrRefresco.Interval = 500
        '
        'tmrConectado
        '
        Me.tmrConectado.Enabled = True
        Me.tmrConectado.Interval = 1000
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'OpenFileDialog
        '
        resources.ApplyResources(Me.OpenFileDialog, "OpenFileDialog")
        '
        'tmrExitChangeModel
        '
        Me.tmrExitChangeModel.Interval = 8000
        '
        'TimerVolSender
        '
        Me.TimerVolSender.Interval = 250
        '
        'formMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.SplitContainerTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "formMain"
        Me.SplitContainerTop.Panel1.ResumeLayout(False)
        Me.SplitContainerTop.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerTop.ResumeLayout(False)
        Me.GroupBoxInfo.ResumeLayout(False)
        Me.GroupBoxInfo.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.panelAcciones.ResumeLayout(False)
        Me.panelAcciones.PerformLayout()
        Me.GroupBoxConexion.ResumeLayout(False)
        Me.GroupBoxConexion.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageAudio.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.panelCobranetOut3.ResumeLayout(False)
        Me.panelCobranetOut3.PerformLayout()
        Me.panelCobranetOut4.ResumeLayout(False)
        Me.panelCobranetOut4.PerformLayout()
        Me.panelCobranetOut1.ResumeLayout(False)
        Me.panelCobranetOut1.PerformLayout()
        Me.panelCobranetOut2.ResumeLayout(False)
        Me.panelCobranetOut2.PerformLayout()
        Me.GroupBoxCNSalidas.ResumeLayout(False)
        Me.GroupBoxCNSalidas.PerformLayout()
        CType(Me.dgCobranetAdvOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxCNEntradas.ResumeLayout(False)
        CType(Me.dgCobranetAdvInputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxEntrada.ResumeLayout(False)
        Me.GroupBoxEntrada.PerformLayout()
        CType(Me.nudEqInputQ_Slope, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqInputFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqInputBoost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqInputBand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbGainInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelCobranetIn1.ResumeLayout(False)
        Me.panelCobranetIn1.PerformLayout()
        Me.panelCobranetIn4.ResumeLayout(False)
        Me.panelCobranetIn4.PerformLayout()
        Me.GroupBoxModelo.ResumeLayout(False)
        Me.GroupBoxModelo.PerformLayout()
        Me.panelCobranetIn3.ResumeLayout(False)
        Me.panelCobranetIn3.PerformLayout()
        Me.GroupBoxMatriz.ResumeLayout(False)
        Me.panelMatrixAdvanced.ResumeLayout(False)
        Me.panelMatrixAdvanced.PerformLayout()
        Me.panelMatrixSimple.ResumeLayout(False)
        Me.panelMatrixSimple.PerformLayout()
        Me.panelCobranetIn2.ResumeLayout(False)
        Me.panelCobranetIn2.PerformLayout()
        Me.GroupBoxSalida.ResumeLayout(False)
        Me.GroupBoxSalida.PerformLayout()
        CType(Me.nudEqOutputQ_Slope, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqOutputFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqOutputBoost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEqOutputBand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbGainOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbGainLinear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbGainFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFreqFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbGainTone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFreqTone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudThresHoldLimiter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDecayLimiter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTCLimiter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdvanced.ResumeLayout(False)
        Me.GroupBoxSerialPort.ResumeLayout(False)
        Me.PanelSerialPortMode.ResumeLayout(False)
        Me.PanelSerialPortMode.PerformLayout()
        Me.GroupBoxNetwork.ResumeLayout(False)
        Me.GroupBoxNetwork.PerformLayout()
        CType(Me.nudVLAND, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVLANA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxGPIO.ResumeLayout(False)
        Me.GroupBoxGPIO.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.nudIDGPIO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBoxErrores.ResumeLayout(False)
        Me.GroupBoxErrores.PerformLayout()
        Me.GroupBoxManiobra.ResumeLayout(False)
        Me.GroupBoxManiobra.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.numPrioSubMapRX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAddr_bundlePrioRX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPrioSubMapTX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAddr_bundlePrioTX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbGainInputPrio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxLOG.ResumeLayout(False)
        Me.GroupBoxLOG.PerformLayout()
        Me.TabPageCobranet.ResumeLayout(False)
        Me.TabPageCobranet.PerformLayout()
        Me.TabPageMics.ResumeLayout(False)
        Me.SplitContainerACSIMics.Panel1.ResumeLayout(False)
        Me.SplitContainerACSIMics.Panel1.PerformLayout()
        Me.SplitContainerACSIMics.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerACSIMics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerACSIMics.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
