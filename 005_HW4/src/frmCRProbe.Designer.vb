Partial Class frmCRP
    Inherits MyBaseForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Systeminfo")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einheiten")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Differenzdruck")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Zeilen")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display", New System.Windows.Forms.TreeNode() {TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Input 1")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Input 2")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Digital", New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Input 1")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Input 2")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Output1")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Output2")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Output3")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Output4")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Analog", New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16})
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 1")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 2")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 3")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 4")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 5")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 6")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais", New System.Windows.Forms.TreeNode() {TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23})
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Ethernet")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Maintenance")
        Me.DeviceMFGBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DeviceMeasurementBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DevicePropertiesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DeviceFDAInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.scMain = New System.Windows.Forms.SplitContainer()
        Me.tvNavigation = New System.Windows.Forms.TreeView()
        Me.pnlDigIn2 = New System.Windows.Forms.Panel()
        Me.tlpDigIn2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.tbDig2Desc = New System.Windows.Forms.TextBox()
        Me.tbDig2DescLow = New System.Windows.Forms.TextBox()
        Me.tbDig2DescHigh = New System.Windows.Forms.TextBox()
        Me.cbDig2AlarmEnable = New System.Windows.Forms.CheckBox()
        Me.cbDig2FixEnable = New System.Windows.Forms.CheckBox()
        Me.cbDig2AlarmValue = New System.Windows.Forms.ComboBox()
        Me.cbDig2FixValue = New System.Windows.Forms.ComboBox()
        Me.pnlDigIn1 = New System.Windows.Forms.Panel()
        Me.tlpDigIn1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.tbDig1Desc = New System.Windows.Forms.TextBox()
        Me.tbDig1DescLow = New System.Windows.Forms.TextBox()
        Me.tbDig1DescHigh = New System.Windows.Forms.TextBox()
        Me.cbDig1AlarmEnable = New System.Windows.Forms.CheckBox()
        Me.cbDig1FixEnable = New System.Windows.Forms.CheckBox()
        Me.cbDig1AlarmValue = New System.Windows.Forms.ComboBox()
        Me.cbDig1FixValue = New System.Windows.Forms.ComboBox()
        Me.pnlDisplay = New System.Windows.Forms.Panel()
        Me.tlpDisplay = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.btDispPixColor = New System.Windows.Forms.Button()
        Me.tbDispBrightness = New System.Windows.Forms.TrackBar()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.btDispBackColor = New System.Windows.Forms.Button()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.btDispPixAlarmColor = New System.Windows.Forms.Button()
        Me.pnlProbe = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.lblProbeDescVers = New System.Windows.Forms.Label()
        Me.cbProbeAlarmHumiEnable = New System.Windows.Forms.CheckBox()
        Me.cbProbeAlarmTempEnable = New System.Windows.Forms.CheckBox()
        Me.cbProbeAlarmCalcEnable = New System.Windows.Forms.CheckBox()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.lblProbeHumiUnit = New System.Windows.Forms.Label()
        Me.lblProbeTempUnit = New System.Windows.Forms.Label()
        Me.cbProbeFixedHumiEnable = New System.Windows.Forms.CheckBox()
        Me.cbProbeFixedTempEnable = New System.Windows.Forms.CheckBox()
        Me.cbProbeFixedCalcEnable = New System.Windows.Forms.CheckBox()
        Me.tbProbeHumiLowAlarm = New System.Windows.Forms.TextBox()
        Me.tbProbeHumiHighAlarm = New System.Windows.Forms.TextBox()
        Me.tbProbeHumiHysterse = New System.Windows.Forms.TextBox()
        Me.tbProbeTempLowAlarm = New System.Windows.Forms.TextBox()
        Me.tbProbeTempHighAlarm = New System.Windows.Forms.TextBox()
        Me.tbProbeTempHysterse = New System.Windows.Forms.TextBox()
        Me.tbProbeDescription = New System.Windows.Forms.TextBox()
        Me.tbProbeCalcLowAlarm = New System.Windows.Forms.TextBox()
        Me.tbProbeCalcHighAlarm = New System.Windows.Forms.TextBox()
        Me.tbProbeCalcHysterse = New System.Windows.Forms.TextBox()
        Me.tbProbeHumiFix = New System.Windows.Forms.TextBox()
        Me.tbProbeTempFix = New System.Windows.Forms.TextBox()
        Me.tbProbeCalcFix = New System.Windows.Forms.TextBox()
        Me.pnlDiffPressure = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDiffPressFilter = New System.Windows.Forms.TextBox()
        Me.lblMessungen = New System.Windows.Forms.Label()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDiffPressFix = New System.Windows.Forms.TextBox()
        Me.cbValveZeroAdjust = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbValveZeroRepeat = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.pnlUnits = New System.Windows.Forms.Panel()
        Me.tlpUnits = New System.Windows.Forms.TableLayoutPanel()
        Me.cbCalculationSelect = New System.Windows.Forms.ComboBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.cbDiffPressureUnit = New System.Windows.Forms.ComboBox()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cbTempUnit = New System.Windows.Forms.ComboBox()
        Me.cbAmbiPressureUnit = New System.Windows.Forms.ComboBox()
        Me.tbHumiUnit = New System.Windows.Forms.TextBox()
        Me.pnlCalcUnit = New System.Windows.Forms.Panel()
        Me.lblCalcUnit = New System.Windows.Forms.Label()
        Me.cbCalcUnitSelect = New System.Windows.Forms.ComboBox()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblChangeKeyLock = New System.Windows.Forms.LinkLabel()
        Me.lblKeyLock = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.lblNetAddress = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblWriteProtect = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.llChangeNetAddress = New System.Windows.Forms.LinkLabel()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.tbDevDescription = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.cbModbusMode = New System.Windows.Forms.ComboBox()
        Me.pnlSystemInfo = New System.Windows.Forms.Panel()
        Me.tlpSystemInfo = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSysInfoTitle = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me.lblSWVersion = New System.Windows.Forms.Label()
        Me.lblHWVersion = New System.Windows.Forms.Label()
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.lblRPC = New System.Windows.Forms.Label()
        Me.lblProgDate = New System.Windows.Forms.Label()
        Me.lblFirmwareUpdateDate = New System.Windows.Forms.Label()
        Me.lblFirmwareUpdateID = New System.Windows.Forms.Label()
        Me.lblProgDateID = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblSensorRange = New System.Windows.Forms.Label()
        Me.pnlAIn1 = New System.Windows.Forms.Panel()
        Me.tlpAIn1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.tbAIn1Desc = New System.Windows.Forms.TextBox()
        Me.cbAIn1AlarmEnable = New System.Windows.Forms.CheckBox()
        Me.cbAIn1FixValueEnable = New System.Windows.Forms.CheckBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn1InputRangeLow = New System.Windows.Forms.TextBox()
        Me.tbAIn1InputRangeHigh = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.lblAIn1Unit = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn1MeasureRangeLow = New System.Windows.Forms.TextBox()
        Me.tbAIn1MeasureRangeHigh = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn1Unit = New System.Windows.Forms.TextBox()
        Me.cbAIn1UnitAuto = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn1AlarmLow = New System.Windows.Forms.TextBox()
        Me.tbAIn1AlarmHigh = New System.Windows.Forms.TextBox()
        Me.tbAIn1AlarmHy = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn1FixValue = New System.Windows.Forms.TextBox()
        Me.cbAIn1Type = New System.Windows.Forms.ComboBox()
        Me.pnlRelais6 = New System.Windows.Forms.Panel()
        Me.tlpRelais6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.tbRel6Desc = New System.Windows.Forms.TextBox()
        Me.cbRel6Source = New System.Windows.Forms.ComboBox()
        Me.tbRel6Delay = New System.Windows.Forms.TextBox()
        Me.tbRel6Timeout = New System.Windows.Forms.TextBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.cbRel6OffAlarmEnd = New System.Windows.Forms.CheckBox()
        Me.cbRel6OffTimeout = New System.Windows.Forms.CheckBox()
        Me.llSetRelais6 = New System.Windows.Forms.LinkLabel()
        Me.llResetRelais6 = New System.Windows.Forms.LinkLabel()
        Me.cbRel6OffManual = New System.Windows.Forms.CheckBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.pnlRelais5 = New System.Windows.Forms.Panel()
        Me.tlpRelais5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.tbRel5Desc = New System.Windows.Forms.TextBox()
        Me.cbRel5Source = New System.Windows.Forms.ComboBox()
        Me.tbRel5Delay = New System.Windows.Forms.TextBox()
        Me.tbRel5Timeout = New System.Windows.Forms.TextBox()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.cbRel5OffAlarmEnd = New System.Windows.Forms.CheckBox()
        Me.cbRel5OffTimeout = New System.Windows.Forms.CheckBox()
        Me.llSetRelais5 = New System.Windows.Forms.LinkLabel()
        Me.llResetRelais5 = New System.Windows.Forms.LinkLabel()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.cbRel5OffManual = New System.Windows.Forms.CheckBox()
        Me.pnlRelais4 = New System.Windows.Forms.Panel()
        Me.tlpRelais4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.tbRel4Desc = New System.Windows.Forms.TextBox()
        Me.cbRel4Source = New System.Windows.Forms.ComboBox()
        Me.tbRel4Delay = New System.Windows.Forms.TextBox()
        Me.tbRel4Timeout = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.cbRel4OffAlarmEnd = New System.Windows.Forms.CheckBox()
        Me.cbRel4OffTimeout = New System.Windows.Forms.CheckBox()
        Me.llSetRelais4 = New System.Windows.Forms.LinkLabel()
        Me.llResetRelais4 = New System.Windows.Forms.LinkLabel()
        Me.cbRel4OffManual = New System.Windows.Forms.CheckBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.pnlRelais3 = New System.Windows.Forms.Panel()
        Me.tlpRelais3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.tbRel3Desc = New System.Windows.Forms.TextBox()
        Me.cbRel3Source = New System.Windows.Forms.ComboBox()
        Me.tbRel3Delay = New System.Windows.Forms.TextBox()
        Me.tbRel3Timeout = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.cbRel3OffAlarmEnd = New System.Windows.Forms.CheckBox()
        Me.cbRel3OffTimeout = New System.Windows.Forms.CheckBox()
        Me.llSetRelais3 = New System.Windows.Forms.LinkLabel()
        Me.llResetRelais3 = New System.Windows.Forms.LinkLabel()
        Me.cbRel3OffManual = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.pnlRelais2 = New System.Windows.Forms.Panel()
        Me.tlpRelais2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.tbRel2Desc = New System.Windows.Forms.TextBox()
        Me.cbRel2Source = New System.Windows.Forms.ComboBox()
        Me.tbRel2Delay = New System.Windows.Forms.TextBox()
        Me.tbRel2Timeout = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.cbRel2OffAlarmEnd = New System.Windows.Forms.CheckBox()
        Me.cbRel2OffTimeout = New System.Windows.Forms.CheckBox()
        Me.llSetRelais2 = New System.Windows.Forms.LinkLabel()
        Me.llResetRelais2 = New System.Windows.Forms.LinkLabel()
        Me.cbRel2OffManual = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.pnlRelais1 = New System.Windows.Forms.Panel()
        Me.tlpRelais1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.tbRel1Desc = New System.Windows.Forms.TextBox()
        Me.cbRel1Source = New System.Windows.Forms.ComboBox()
        Me.tbRel1Delay = New System.Windows.Forms.TextBox()
        Me.tbRel1Timeout = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cbRel1OffAlarmEnd = New System.Windows.Forms.CheckBox()
        Me.cbRel1OffTimeout = New System.Windows.Forms.CheckBox()
        Me.llSetRelais1 = New System.Windows.Forms.LinkLabel()
        Me.llResetRelais1 = New System.Windows.Forms.LinkLabel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cbRel1OffManual = New System.Windows.Forms.CheckBox()
        Me.pnlValves = New System.Windows.Forms.Panel()
        Me.tlpValves = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlAIn2 = New System.Windows.Forms.Panel()
        Me.tlpAIn2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.tbAIn2Desc = New System.Windows.Forms.TextBox()
        Me.cbAIn2AlarmEnable = New System.Windows.Forms.CheckBox()
        Me.cbAIn2FixValueEnable = New System.Windows.Forms.CheckBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn2InputRangeLow = New System.Windows.Forms.TextBox()
        Me.tbAIn2InputRangeHigh = New System.Windows.Forms.TextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.lblAIn2Unit = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn2MeasureRangeLow = New System.Windows.Forms.TextBox()
        Me.tbAIn2MeasureRangeHigh = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn2Unit = New System.Windows.Forms.TextBox()
        Me.cbAIn2UnitAuto = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn2AlarmLow = New System.Windows.Forms.TextBox()
        Me.tbAIn2AlarmHigh = New System.Windows.Forms.TextBox()
        Me.tbAIn2AlarmHy = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbAIn2FixValue = New System.Windows.Forms.TextBox()
        Me.cbAIn2Type = New System.Windows.Forms.ComboBox()
        Me.pnlOut1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.lblOut1Load = New System.Windows.Forms.Label()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbOut1Low = New System.Windows.Forms.TextBox()
        Me.tbOut1High = New System.Windows.Forms.TextBox()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.cbOut1Select = New System.Windows.Forms.ComboBox()
        Me.cbOut1Range = New System.Windows.Forms.ComboBox()
        Me.tlpOut1Load = New System.Windows.Forms.TableLayoutPanel()
        Me.tbOut1Load = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlOut2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.lblOut2Load = New System.Windows.Forms.Label()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.cbOut2Select = New System.Windows.Forms.ComboBox()
        Me.cbOut2Range = New System.Windows.Forms.ComboBox()
        Me.tlpOut2Load = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.pnlOut3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.lblOut3Load = New System.Windows.Forms.Label()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.cbOut3Select = New System.Windows.Forms.ComboBox()
        Me.cbOut3Range = New System.Windows.Forms.ComboBox()
        Me.tlpOut3Load = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.pnlOut4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.lblOut4Load = New System.Windows.Forms.Label()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.cbOut4Select = New System.Windows.Forms.ComboBox()
        Me.cbOut4Range = New System.Windows.Forms.ComboBox()
        Me.tlpOut4Load = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pnlMaintenance = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblMaintenanceStatus = New System.Windows.Forms.Label()
        Me.llEnableDisableMaintenance = New System.Windows.Forms.LinkLabel()
        Me.pnlEthernet = New System.Windows.Forms.Panel()
        Me.tlpEthernet = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlIPHolder3 = New System.Windows.Forms.Panel()
        Me.ipacGateway = New IPAddressControlLib.IPAddressControl()
        Me.pnlIPHolder2 = New System.Windows.Forms.Panel()
        Me.ipacSubnet = New IPAddressControlLib.IPAddressControl()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Gate = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblMAC = New System.Windows.Forms.Label()
        Me.pnlIPHolder1 = New System.Windows.Forms.Panel()
        Me.ipacIP = New IPAddressControlLib.IPAddressControl()
        Me.lblEthernetInfoTitle = New System.Windows.Forms.Label()
        Me.pnlDisplayRows = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.cbDispLine1 = New System.Windows.Forms.ComboBox()
        Me.cbDispLine2 = New System.Windows.Forms.ComboBox()
        Me.cbDispLine3 = New System.Windows.Forms.ComboBox()
        Me.cbDispLine4 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbDispLine51 = New System.Windows.Forms.ComboBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.cbDispLine52 = New System.Windows.Forms.ComboBox()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tslblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbStatus = New System.Windows.Forms.ToolStripProgressBar()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernUnternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SchliessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirmwareUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtokollErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ÜberHW4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrUpateUi = New System.Windows.Forms.Timer(Me.components)
        Me.btAdopt = New System.Windows.Forms.Button()
        CType(Me.DeviceMFGBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceMeasurementBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DevicePropertiesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceFDAInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.pnlDigIn2.SuspendLayout()
        Me.tlpDigIn2.SuspendLayout()
        Me.pnlDigIn1.SuspendLayout()
        Me.tlpDigIn1.SuspendLayout()
        Me.pnlDisplay.SuspendLayout()
        Me.tlpDisplay.SuspendLayout()
        CType(Me.tbDispBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProbe.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.pnlDiffPressure.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.pnlUnits.SuspendLayout()
        Me.tlpUnits.SuspendLayout()
        Me.pnlCalcUnit.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlSystemInfo.SuspendLayout()
        Me.tlpSystemInfo.SuspendLayout()
        Me.pnlAIn1.SuspendLayout()
        Me.tlpAIn1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.pnlRelais6.SuspendLayout()
        Me.tlpRelais6.SuspendLayout()
        Me.pnlRelais5.SuspendLayout()
        Me.tlpRelais5.SuspendLayout()
        Me.pnlRelais4.SuspendLayout()
        Me.tlpRelais4.SuspendLayout()
        Me.pnlRelais3.SuspendLayout()
        Me.tlpRelais3.SuspendLayout()
        Me.pnlRelais2.SuspendLayout()
        Me.tlpRelais2.SuspendLayout()
        Me.pnlRelais1.SuspendLayout()
        Me.tlpRelais1.SuspendLayout()
        Me.pnlValves.SuspendLayout()
        Me.tlpValves.SuspendLayout()
        Me.pnlAIn2.SuspendLayout()
        Me.tlpAIn2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.pnlOut1.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.tlpOut1Load.SuspendLayout()
        Me.pnlOut2.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.tlpOut2Load.SuspendLayout()
        Me.pnlOut3.SuspendLayout()
        Me.TableLayoutPanel27.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        Me.tlpOut3Load.SuspendLayout()
        Me.pnlOut4.SuspendLayout()
        Me.TableLayoutPanel29.SuspendLayout()
        Me.TableLayoutPanel30.SuspendLayout()
        Me.tlpOut4Load.SuspendLayout()
        Me.pnlMaintenance.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.pnlEthernet.SuspendLayout()
        Me.tlpEthernet.SuspendLayout()
        Me.pnlIPHolder3.SuspendLayout()
        Me.pnlIPHolder2.SuspendLayout()
        Me.pnlIPHolder1.SuspendLayout()
        Me.pnlDisplayRows.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.msMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'DeviceMFGBindingSource
        '
        Me.DeviceMFGBindingSource.DataSource = GetType(IxlaVia.CRP.DeviceMFG)
        '
        'DeviceMeasurementBindingSource
        '
        Me.DeviceMeasurementBindingSource.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement)
        '
        'DevicePropertiesBindingSource
        '
        Me.DevicePropertiesBindingSource.DataSource = GetType(IxlaVia.CRP.DeviceProperties)
        '
        'DeviceFDAInfoBindingSource
        '
        Me.DeviceFDAInfoBindingSource.DataSource = GetType(IxlaVia.CRP.DeviceFDAInfo)
        '
        'scMain
        '
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scMain.IsSplitterFixed = True
        Me.scMain.Location = New System.Drawing.Point(0, 24)
        Me.scMain.Name = "scMain"
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.tvNavigation)
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.pnlDiffPressure)
        Me.scMain.Panel2.Controls.Add(Me.pnlDigIn2)
        Me.scMain.Panel2.Controls.Add(Me.pnlDigIn1)
        Me.scMain.Panel2.Controls.Add(Me.pnlDisplay)
        Me.scMain.Panel2.Controls.Add(Me.pnlProbe)
        Me.scMain.Panel2.Controls.Add(Me.pnlUnits)
        Me.scMain.Panel2.Controls.Add(Me.pnlSettings)
        Me.scMain.Panel2.Controls.Add(Me.pnlSystemInfo)
        Me.scMain.Panel2.Controls.Add(Me.pnlAIn1)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais6)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais5)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais4)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais3)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais2)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais1)
        Me.scMain.Panel2.Controls.Add(Me.pnlValves)
        Me.scMain.Panel2.Controls.Add(Me.pnlAIn2)
        Me.scMain.Panel2.Controls.Add(Me.pnlOut1)
        Me.scMain.Panel2.Controls.Add(Me.pnlOut2)
        Me.scMain.Panel2.Controls.Add(Me.pnlOut3)
        Me.scMain.Panel2.Controls.Add(Me.pnlOut4)
        Me.scMain.Panel2.Controls.Add(Me.pnlMaintenance)
        Me.scMain.Panel2.Controls.Add(Me.pnlEthernet)
        Me.scMain.Panel2.Controls.Add(Me.pnlDisplayRows)
        Me.scMain.Size = New System.Drawing.Size(674, 300)
        Me.scMain.SplitterDistance = 160
        Me.scMain.TabIndex = 108
        '
        'tvNavigation
        '
        Me.tvNavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvNavigation.HideSelection = False
        Me.tvNavigation.Location = New System.Drawing.Point(0, 0)
        Me.tvNavigation.Name = "tvNavigation"
        TreeNode1.Name = "pnlSystemInfo"
        TreeNode1.Tag = "40"
        TreeNode1.Text = "$Systeminfo"
        TreeNode2.Name = "pnlSettings"
        TreeNode2.Tag = "62"
        TreeNode2.Text = "$Einstellungen"
        TreeNode3.Name = "pnlUnits"
        TreeNode3.Tag = "41"
        TreeNode3.Text = "$Einheiten"
        TreeNode4.Name = "pnlDiffPressure"
        TreeNode4.Tag = "64"
        TreeNode4.Text = "$Differenzdruck"
        TreeNode5.Name = "pnlProbe"
        TreeNode5.Tag = "63"
        TreeNode5.Text = "$Fühler"
        TreeNode6.Name = "pnlDisplayRows"
        TreeNode6.Tag = "43"
        TreeNode6.Text = "$Zeilen"
        TreeNode7.Name = "pnlDisplay"
        TreeNode7.Tag = "42"
        TreeNode7.Text = "$Display"
        TreeNode8.Name = "pnlDigIn1"
        TreeNode8.Tag = "45"
        TreeNode8.Text = "$Input 1"
        TreeNode9.Name = "pnlDigIn2"
        TreeNode9.Tag = "46"
        TreeNode9.Text = "$Input 2"
        TreeNode10.Name = "pnlDigIn"
        TreeNode10.Tag = "44"
        TreeNode10.Text = "$Digital"
        TreeNode11.Name = "pnlAIn1"
        TreeNode11.Tag = "45"
        TreeNode11.Text = "$Input 1"
        TreeNode12.Name = "pnlAIn2"
        TreeNode12.Tag = "46"
        TreeNode12.Text = "$Input 2"
        TreeNode13.Name = "pnlOut1"
        TreeNode13.Tag = "65"
        TreeNode13.Text = "$Output1"
        TreeNode14.Name = "pnlOut2"
        TreeNode14.Tag = "66"
        TreeNode14.Text = "$Output2"
        TreeNode15.Name = "pnlOut3"
        TreeNode15.Tag = "67"
        TreeNode15.Text = "$Output3"
        TreeNode16.Name = "pnlOut4"
        TreeNode16.Tag = "68"
        TreeNode16.Text = "$Output4"
        TreeNode17.Name = "pnlAIn"
        TreeNode17.Tag = "47"
        TreeNode17.Text = "$Analog"
        TreeNode18.Name = "pnlRelais1"
        TreeNode18.Tag = "49"
        TreeNode18.Text = "$Relais 1"
        TreeNode19.Name = "pnlRelais2"
        TreeNode19.Tag = "50"
        TreeNode19.Text = "$Relais 2"
        TreeNode20.Name = "pnlRelais3"
        TreeNode20.Tag = "51"
        TreeNode20.Text = "$Relais 3"
        TreeNode21.Name = "pnlRelais4"
        TreeNode21.Tag = "52"
        TreeNode21.Text = "$Relais 4"
        TreeNode22.Name = "pnlRelais5"
        TreeNode22.Tag = "53"
        TreeNode22.Text = "$Relais 5"
        TreeNode23.Name = "pnlRelais6"
        TreeNode23.Tag = "54"
        TreeNode23.Text = "$Relais 6"
        TreeNode24.Name = "pnlRelais"
        TreeNode24.Tag = "48"
        TreeNode24.Text = "$Relais"
        TreeNode25.Name = "pnlEthernet"
        TreeNode25.Tag = "57"
        TreeNode25.Text = "$Ethernet"
        TreeNode26.Name = "pnlMaintenance"
        TreeNode26.Tag = "73"
        TreeNode26.Text = "$Maintenance"
        Me.tvNavigation.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode7, TreeNode10, TreeNode17, TreeNode24, TreeNode25, TreeNode26})
        Me.tvNavigation.Size = New System.Drawing.Size(160, 300)
        Me.tvNavigation.TabIndex = 1
        '
        'pnlDigIn2
        '
        Me.pnlDigIn2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDigIn2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDigIn2.Controls.Add(Me.tlpDigIn2)
        Me.pnlDigIn2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDigIn2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlDigIn2.ForeColor = System.Drawing.Color.Navy
        Me.pnlDigIn2.Location = New System.Drawing.Point(0, 0)
        Me.pnlDigIn2.Name = "pnlDigIn2"
        Me.pnlDigIn2.Size = New System.Drawing.Size(510, 300)
        Me.pnlDigIn2.TabIndex = 110
        '
        'tlpDigIn2
        '
        Me.tlpDigIn2.BackColor = System.Drawing.Color.Transparent
        Me.tlpDigIn2.ColumnCount = 4
        Me.tlpDigIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn2.Controls.Add(Me.Label54, 0, 0)
        Me.tlpDigIn2.Controls.Add(Me.Label55, 0, 2)
        Me.tlpDigIn2.Controls.Add(Me.Label56, 0, 4)
        Me.tlpDigIn2.Controls.Add(Me.Label58, 0, 5)
        Me.tlpDigIn2.Controls.Add(Me.Label59, 0, 7)
        Me.tlpDigIn2.Controls.Add(Me.Label60, 0, 8)
        Me.tlpDigIn2.Controls.Add(Me.tbDig2Desc, 1, 2)
        Me.tlpDigIn2.Controls.Add(Me.tbDig2DescLow, 1, 7)
        Me.tlpDigIn2.Controls.Add(Me.tbDig2DescHigh, 1, 8)
        Me.tlpDigIn2.Controls.Add(Me.cbDig2AlarmEnable, 1, 4)
        Me.tlpDigIn2.Controls.Add(Me.cbDig2FixEnable, 1, 5)
        Me.tlpDigIn2.Controls.Add(Me.cbDig2AlarmValue, 2, 4)
        Me.tlpDigIn2.Controls.Add(Me.cbDig2FixValue, 2, 5)
        Me.tlpDigIn2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDigIn2.Location = New System.Drawing.Point(0, 0)
        Me.tlpDigIn2.Name = "tlpDigIn2"
        Me.tlpDigIn2.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpDigIn2.RowCount = 10
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpDigIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDigIn2.Size = New System.Drawing.Size(506, 296)
        Me.tlpDigIn2.TabIndex = 0
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label54.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label54.Location = New System.Drawing.Point(13, 10)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(150, 25)
        Me.Label54.TabIndex = 0
        Me.Label54.Tag = "61"
        Me.Label54.Text = "$Digital Input 2"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label55.Location = New System.Drawing.Point(13, 47)
        Me.Label55.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(150, 24)
        Me.Label55.TabIndex = 1
        Me.Label55.Tag = "500"
        Me.Label55.Text = "$Beschreibung"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label56.Location = New System.Drawing.Point(13, 83)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(150, 24)
        Me.Label56.TabIndex = 1
        Me.Label56.Tag = "502"
        Me.Label56.Text = "$Alarm"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label58.Location = New System.Drawing.Point(13, 107)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(150, 24)
        Me.Label58.TabIndex = 1
        Me.Label58.Tag = "503"
        Me.Label58.Text = "$Festwert"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label59.Location = New System.Drawing.Point(13, 143)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(150, 24)
        Me.Label59.TabIndex = 1
        Me.Label59.Tag = "504"
        Me.Label59.Text = "$Text Low"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label60.Location = New System.Drawing.Point(13, 167)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(150, 24)
        Me.Label60.TabIndex = 1
        Me.Label60.Tag = "505"
        Me.Label60.Text = "$Text High"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDig2Desc
        '
        Me.tlpDigIn2.SetColumnSpan(Me.tbDig2Desc, 2)
        Me.tbDig2Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionDigitalIn2", True))
        Me.tbDig2Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDig2Desc.Location = New System.Drawing.Point(169, 48)
        Me.tbDig2Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbDig2Desc.MaxLength = 12
        Me.tbDig2Desc.MinimumSize = New System.Drawing.Size(200, 4)
        Me.tbDig2Desc.Name = "tbDig2Desc"
        Me.tbDig2Desc.Size = New System.Drawing.Size(200, 22)
        Me.tbDig2Desc.TabIndex = 2
        '
        'tbDig2DescLow
        '
        Me.tlpDigIn2.SetColumnSpan(Me.tbDig2DescLow, 2)
        Me.tbDig2DescLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionDigitalIn2Low", True))
        Me.tbDig2DescLow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDig2DescLow.Location = New System.Drawing.Point(169, 144)
        Me.tbDig2DescLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbDig2DescLow.MaxLength = 20
        Me.tbDig2DescLow.Name = "tbDig2DescLow"
        Me.tbDig2DescLow.Size = New System.Drawing.Size(200, 22)
        Me.tbDig2DescLow.TabIndex = 2
        '
        'tbDig2DescHigh
        '
        Me.tlpDigIn2.SetColumnSpan(Me.tbDig2DescHigh, 2)
        Me.tbDig2DescHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionDigitalIn2High", True))
        Me.tbDig2DescHigh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDig2DescHigh.Location = New System.Drawing.Point(169, 168)
        Me.tbDig2DescHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbDig2DescHigh.MaxLength = 20
        Me.tbDig2DescHigh.Name = "tbDig2DescHigh"
        Me.tbDig2DescHigh.Size = New System.Drawing.Size(200, 22)
        Me.tbDig2DescHigh.TabIndex = 2
        '
        'cbDig2AlarmEnable
        '
        Me.cbDig2AlarmEnable.AutoSize = True
        Me.cbDig2AlarmEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AlarmDigitalIn2Enable", True))
        Me.cbDig2AlarmEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDig2AlarmEnable.Location = New System.Drawing.Point(169, 86)
        Me.cbDig2AlarmEnable.Name = "cbDig2AlarmEnable"
        Me.cbDig2AlarmEnable.Size = New System.Drawing.Size(15, 18)
        Me.cbDig2AlarmEnable.TabIndex = 3
        Me.cbDig2AlarmEnable.UseVisualStyleBackColor = True
        '
        'cbDig2FixEnable
        '
        Me.cbDig2FixEnable.AutoSize = True
        Me.cbDig2FixEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValueDigitalIn2Enable", True))
        Me.cbDig2FixEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDig2FixEnable.Location = New System.Drawing.Point(169, 110)
        Me.cbDig2FixEnable.Name = "cbDig2FixEnable"
        Me.cbDig2FixEnable.Size = New System.Drawing.Size(15, 18)
        Me.cbDig2FixEnable.TabIndex = 3
        Me.cbDig2FixEnable.UseVisualStyleBackColor = True
        '
        'cbDig2AlarmValue
        '
        Me.cbDig2AlarmValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbDig2AlarmValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDig2AlarmValue.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDig2AlarmValue.FormattingEnabled = True
        Me.cbDig2AlarmValue.Location = New System.Drawing.Point(190, 84)
        Me.cbDig2AlarmValue.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDig2AlarmValue.Name = "cbDig2AlarmValue"
        Me.cbDig2AlarmValue.Size = New System.Drawing.Size(100, 23)
        Me.cbDig2AlarmValue.TabIndex = 4
        '
        'cbDig2FixValue
        '
        Me.cbDig2FixValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbDig2FixValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDig2FixValue.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDig2FixValue.FormattingEnabled = True
        Me.cbDig2FixValue.Location = New System.Drawing.Point(190, 108)
        Me.cbDig2FixValue.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDig2FixValue.Name = "cbDig2FixValue"
        Me.cbDig2FixValue.Size = New System.Drawing.Size(100, 23)
        Me.cbDig2FixValue.TabIndex = 4
        '
        'pnlDigIn1
        '
        Me.pnlDigIn1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDigIn1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDigIn1.Controls.Add(Me.tlpDigIn1)
        Me.pnlDigIn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDigIn1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlDigIn1.ForeColor = System.Drawing.Color.Navy
        Me.pnlDigIn1.Location = New System.Drawing.Point(0, 0)
        Me.pnlDigIn1.Name = "pnlDigIn1"
        Me.pnlDigIn1.Size = New System.Drawing.Size(510, 300)
        Me.pnlDigIn1.TabIndex = 109
        '
        'tlpDigIn1
        '
        Me.tlpDigIn1.BackColor = System.Drawing.Color.Transparent
        Me.tlpDigIn1.ColumnCount = 4
        Me.tlpDigIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDigIn1.Controls.Add(Me.Label42, 0, 0)
        Me.tlpDigIn1.Controls.Add(Me.Label44, 0, 2)
        Me.tlpDigIn1.Controls.Add(Me.Label50, 0, 4)
        Me.tlpDigIn1.Controls.Add(Me.Label49, 0, 5)
        Me.tlpDigIn1.Controls.Add(Me.Label52, 0, 7)
        Me.tlpDigIn1.Controls.Add(Me.Label53, 0, 8)
        Me.tlpDigIn1.Controls.Add(Me.tbDig1Desc, 1, 2)
        Me.tlpDigIn1.Controls.Add(Me.tbDig1DescLow, 1, 7)
        Me.tlpDigIn1.Controls.Add(Me.tbDig1DescHigh, 1, 8)
        Me.tlpDigIn1.Controls.Add(Me.cbDig1AlarmEnable, 1, 4)
        Me.tlpDigIn1.Controls.Add(Me.cbDig1FixEnable, 1, 5)
        Me.tlpDigIn1.Controls.Add(Me.cbDig1AlarmValue, 2, 4)
        Me.tlpDigIn1.Controls.Add(Me.cbDig1FixValue, 2, 5)
        Me.tlpDigIn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDigIn1.Location = New System.Drawing.Point(0, 0)
        Me.tlpDigIn1.Name = "tlpDigIn1"
        Me.tlpDigIn1.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpDigIn1.RowCount = 10
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpDigIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDigIn1.Size = New System.Drawing.Size(506, 296)
        Me.tlpDigIn1.TabIndex = 0
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label42.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.Location = New System.Drawing.Point(13, 10)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(150, 25)
        Me.Label42.TabIndex = 0
        Me.Label42.Tag = "60"
        Me.Label42.Text = "$Digital Input 1"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label44.Location = New System.Drawing.Point(13, 47)
        Me.Label44.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(150, 24)
        Me.Label44.TabIndex = 1
        Me.Label44.Tag = "500"
        Me.Label44.Text = "$Beschreibung"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label50.Location = New System.Drawing.Point(13, 83)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(150, 24)
        Me.Label50.TabIndex = 1
        Me.Label50.Tag = "502"
        Me.Label50.Text = "$Alarm"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label49.Location = New System.Drawing.Point(13, 107)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(150, 24)
        Me.Label49.TabIndex = 1
        Me.Label49.Tag = "503"
        Me.Label49.Text = "$Festwert"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label52.Location = New System.Drawing.Point(13, 143)
        Me.Label52.Name = "Label52"
        Call Me.InitializeComponentPart2()
        Call Me.InitializeComponentPart3()
        Call Me.InitializeComponentPart4()
        Call Me.InitializeComponentPart5()
        Call Me.InitializeComponentPart6()
        Call Me.InitializeComponentPart7()

    End Sub
End Class
