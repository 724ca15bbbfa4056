Partial Class frmPF4
    Inherits MyBaseForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einheiten")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Differenzdruck")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$PT100")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Analog Ausgänge")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais")
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.ProtokollErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SerienummerÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.cmbUnitPressure2 = New System.Windows.Forms.ComboBox
        Me.txtPressureConst = New System.Windows.Forms.TextBox
        Me.PropertiesBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblAddressData = New System.Windows.Forms.Label
        Me.llChangeAddress = New System.Windows.Forms.LinkLabel
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel
        Me.lblProtectionData = New System.Windows.Forms.Label
        Me.pnlProbe = New System.Windows.Forms.Panel
        Me.pnlProbeAnalog = New System.Windows.Forms.Panel
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.txbUnit1 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.tbAnalogInScaleHigh = New System.Windows.Forms.TextBox
        Me.tbAnalogInScaleLow = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblAnalogInType2 = New System.Windows.Forms.Label
        Me.lblAnalogInType = New System.Windows.Forms.Label
        Me.tbAnalogInRangeHigh = New System.Windows.Forms.TextBox
        Me.tbAnalogInRangeLow = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.cbAutoADCUnit = New System.Windows.Forms.CheckBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.llProbe1Digital = New System.Windows.Forms.LinkLabel
        Me.lblProbeAnalog = New System.Windows.Forms.Label
        Me.pnlProbeHC2 = New System.Windows.Forms.Panel
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cbCalc1 = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblCalc = New System.Windows.Forms.Label
        Me.lblCalcUnit1 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtProbeName = New System.Windows.Forms.TextBox
        Me.lblProbeName = New System.Windows.Forms.Label
        Me.lblLowAlert = New System.Windows.Forms.Label
        Me.lblHighAlert = New System.Windows.Forms.Label
        Me.lblHysterese = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.ckbAlertCalc = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ckbAlertTemp = New System.Windows.Forms.CheckBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.ckbAlertHumi = New System.Windows.Forms.CheckBox
        Me.txtCalcHysterese = New System.Windows.Forms.TextBox
        Me.txtTempHysterese = New System.Windows.Forms.TextBox
        Me.txtHumiHysterese = New System.Windows.Forms.TextBox
        Me.txtCalcHigh = New System.Windows.Forms.TextBox
        Me.txtTempHigh = New System.Windows.Forms.TextBox
        Me.txtHumiHigh = New System.Windows.Forms.TextBox
        Me.txtCalcLow = New System.Windows.Forms.TextBox
        Me.txtTempLow = New System.Windows.Forms.TextBox
        Me.txtHumiLow = New System.Windows.Forms.TextBox
        Me.lblProbeSerialData = New System.Windows.Forms.Label
        Me.ProbeBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblProbeSerial = New System.Windows.Forms.Label
        Me.lblProbeVersionData = New System.Windows.Forms.Label
        Me.llProbe1Analog = New System.Windows.Forms.LinkLabel
        Me.lblProbeDig = New System.Windows.Forms.Label
        Me.lblNoProbe1 = New System.Windows.Forms.Label
        Me.pnlLanguage = New System.Windows.Forms.Panel
        Me.txtUnitHumi = New System.Windows.Forms.TextBox
        Me.cmbUnitTemperature2 = New System.Windows.Forms.ComboBox
        Me.llUnitMetric = New System.Windows.Forms.LinkLabel
        Me.llUnitEnglish = New System.Windows.Forms.LinkLabel
        Me.lblDensityWeigthUnit = New System.Windows.Forms.Label
        Me.lblDensityVolUnit = New System.Windows.Forms.Label
        Me.lblEnthalpyUnit = New System.Windows.Forms.Label
        Me.lblPressureUnit = New System.Windows.Forms.Label
        Me.lblTempUnit = New System.Windows.Forms.Label
        Me.lblHumiUnit = New System.Windows.Forms.Label
        Me.cmbUnitConcentration = New System.Windows.Forms.ComboBox
        Me.cmbUnitAbsHumi = New System.Windows.Forms.ComboBox
        Me.cmbUnitEnthalpie = New System.Windows.Forms.ComboBox
        Me.cmbUnitPressure3 = New System.Windows.Forms.ComboBox
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.pnlPt100 = New System.Windows.Forms.Panel
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.cmbUnitTemperature = New System.Windows.Forms.ComboBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.pnlDisplay = New System.Windows.Forms.Panel
        Me.cbLine3 = New System.Windows.Forms.ComboBox
        Me.cbLine2 = New System.Windows.Forms.ComboBox
        Me.cbLine1 = New System.Windows.Forms.ComboBox
        Me.lblSelectedLanguage = New System.Windows.Forms.Label
        Me.StatusInfoBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.cbBacklight = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbContrast = New System.Windows.Forms.TrackBar
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.LLbl1kLanguage = New System.Windows.Forms.LinkLabel
        Me.lbl1klanquage = New System.Windows.Forms.Label
        Me.lblBacklight = New System.Windows.Forms.Label
        Me.llContrast = New System.Windows.Forms.LinkLabel
        Me.lblContrast = New System.Windows.Forms.Label
        Me.ckbMenuEnable = New System.Windows.Forms.CheckBox
        Me.ckbTrend = New System.Windows.Forms.CheckBox
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.pnlSystem = New System.Windows.Forms.Panel
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblFWUpdID = New System.Windows.Forms.Label
        Me.lblFWUpdDate = New System.Windows.Forms.Label
        Me.lblHWVersionData = New System.Windows.Forms.Label
        Me.MFGBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblHWVersion = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblFdaId = New System.Windows.Forms.Label
        Me.lblFdaDate = New System.Windows.Forms.Label
        Me.lblDeviceID = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblDeviceSerialData = New System.Windows.Forms.Label
        Me.MeasureBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblDeviceVersionData = New System.Windows.Forms.Label
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblSensorRangeValue = New System.Windows.Forms.Label
        Me.lblSensorRange = New System.Windows.Forms.Label
        Me.lblProbeInputValue = New System.Windows.Forms.Label
        Me.lblProbeInput = New System.Windows.Forms.Label
        Me.lblDeviceNameData = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblDeviceInfo = New System.Windows.Forms.Label
        Me.pnlPressure = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbUnitPressure = New System.Windows.Forms.ComboBox
        Me.tbFilterValue = New System.Windows.Forms.TextBox
        Me.lblFilterTime = New System.Windows.Forms.Label
        Me.lblFilterTau = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.pnlRelais = New System.Windows.Forms.Panel
        Me.cbAlarmSource = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.dtpOffTimeout = New System.Windows.Forms.DateTimePicker
        Me.dtpOnDelay = New System.Windows.Forms.DateTimePicker
        Me.llRelaisOff = New System.Windows.Forms.LinkLabel
        Me.llRelaisOn = New System.Windows.Forms.LinkLabel
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.lblOnDelay = New System.Windows.Forms.Label
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlAnalog = New System.Windows.Forms.Panel
        Me.cbEndstufe = New System.Windows.Forms.ComboBox
        Me.lblEndstufe = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblOutRange2 = New System.Windows.Forms.Label
        Me.lblOutSelect2 = New System.Windows.Forms.Label
        Me.txtHigh2 = New System.Windows.Forms.TextBox
        Me.txtLow2 = New System.Windows.Forms.TextBox
        Me.cbOut2 = New System.Windows.Forms.ComboBox
        Me.lblOutRange1 = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.lblOutSelect1 = New System.Windows.Forms.Label
        Me.txtHigh1 = New System.Windows.Forms.TextBox
        Me.txtLow1 = New System.Windows.Forms.TextBox
        Me.cbOut1 = New System.Windows.Forms.ComboBox
        Me.lblAnalog = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmWriteProtect = New System.Windows.Forms.ToolStripMenuItem
        Me.cmFullProtect = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.btAdopt = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        CType(Me.PropertiesBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProbe.SuspendLayout()
        Me.pnlProbeAnalog.SuspendLayout()
        Me.pnlProbeHC2.SuspendLayout()
        CType(Me.ProbeBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLanguage.SuspendLayout()
        Me.pnlPt100.SuspendLayout()
        Me.pnlDisplay.SuspendLayout()
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSystem.SuspendLayout()
        CType(Me.MFGBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasureBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPressure.SuspendLayout()
        Me.pnlRelais.SuspendLayout()
        Me.pnlAnalog.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmExtras, Me.tsmHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(674, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSaveAs, Me.ToolStripMenuItem1, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(52, 20)
        Me.tsmFile.Tag = "10"
        Me.tsmFile.Text = "$Datei"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(163, 22)
        Me.tsmOpen.Tag = "11"
        Me.tsmOpen.Text = "$Oeffnen"
        '
        'tsmSaveAs
        '
        Me.tsmSaveAs.Name = "tsmSaveAs"
        Me.tsmSaveAs.Size = New System.Drawing.Size(163, 22)
        Me.tsmSaveAs.Tag = "12"
        Me.tsmSaveAs.Text = "$Speichern unter"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(163, 22)
        Me.tsmClose.Tag = "13"
        Me.tsmClose.Text = "$Schliessen"
        '
        'tsmExtras
        '
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUpdate, Me.ProtokollErstellenToolStripMenuItem, Me.SerienummerÄndernToolStripMenuItem})
        Me.tsmExtras.Name = "tsmExtras"
        Me.tsmExtras.Size = New System.Drawing.Size(55, 20)
        Me.tsmExtras.Tag = "15"
        Me.tsmExtras.Text = "$Extras"
        '
        'tsmUpdate
        '
        Me.tsmUpdate.Name = "tsmUpdate"
        Me.tsmUpdate.Size = New System.Drawing.Size(191, 22)
        Me.tsmUpdate.Tag = "16"
        Me.tsmUpdate.Text = "$Firmware update"
        '
        'ProtokollErstellenToolStripMenuItem
        '
        Me.ProtokollErstellenToolStripMenuItem.Name = "ProtokollErstellenToolStripMenuItem"
        Me.ProtokollErstellenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ProtokollErstellenToolStripMenuItem.Tag = "17"
        Me.ProtokollErstellenToolStripMenuItem.Text = "$Protokoll erstellen"
        '
        'SerienummerÄndernToolStripMenuItem
        '
        Me.SerienummerÄndernToolStripMenuItem.Name = "SerienummerÄndernToolStripMenuItem"
        Me.SerienummerÄndernToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SerienummerÄndernToolStripMenuItem.Text = "$Serienummer ändern"
        Me.SerienummerÄndernToolStripMenuItem.Visible = False
        '
        'tsmHelp
        '
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.ToolStripMenuItem2, Me.mnuAbout})
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(50, 20)
        Me.tsmHelp.Tag = "20"
        Me.tsmHelp.Text = "$Hilfe"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(133, 22)
        Me.mnuHelp.Tag = "21"
        Me.mnuHelp.Text = "$Hilfe"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(130, 6)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(133, 22)
        Me.mnuAbout.Tag = "22"
        Me.mnuAbout.Text = "$über HW4"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pbProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(674, 54)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 49)
        Me.lblStatus.Text = "$Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pbProgress
        '
        Me.pbProgress.AutoSize = False
        Me.pbProgress.ForeColor = System.Drawing.Color.Blue
        Me.pbProgress.Margin = New System.Windows.Forms.Padding(4, 35, 1, 3)
        Me.pbProgress.Maximum = 1000
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(120, 16)
        Me.pbProgress.Value = 400
        Me.pbProgress.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlLanguage)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSettings)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProbe)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPt100)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDisplay)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSystem)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressure)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlRelais)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAnalog)
        Me.SplitContainer1.Size = New System.Drawing.Size(674, 300)
        Me.SplitContainer1.SplitterDistance = 160
        Me.SplitContainer1.TabIndex = 2
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "pnlSystem"
        TreeNode1.Tag = "30"
        TreeNode1.Text = "$System Info"
        TreeNode2.Name = "pnlSettings"
        TreeNode2.Tag = "35"
        TreeNode2.Text = "$Einstellungen"
        TreeNode3.Name = "pnlLanguage"
        TreeNode3.Tag = "31"
        TreeNode3.Text = "$Einheiten"
        TreeNode4.Name = "pnlPressure"
        TreeNode4.Tag = "300"
        TreeNode4.Text = "$Differenzdruck"
        TreeNode5.Name = "pnlPt100"
        TreeNode5.Tag = "330"
        TreeNode5.Text = "$PT100"
        TreeNode6.Name = "pnlProbe"
        TreeNode6.Tag = "408"
        TreeNode6.Text = "$Fühler"
        TreeNode7.Name = "pnlAnalog"
        TreeNode7.Tag = "33"
        TreeNode7.Text = "$Analog Ausgänge"
        TreeNode8.Name = "pnlDisplay"
        TreeNode8.Tag = "34"
        TreeNode8.Text = "$Display"
        TreeNode9.Name = "pnlRelais"
        TreeNode9.Tag = "350"
        TreeNode9.Text = "$Relais"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.cmbUnitPressure2)
        Me.pnlSettings.Controls.Add(Me.txtPressureConst)
        Me.pnlSettings.Controls.Add(Me.Label1)
        Me.pnlSettings.Controls.Add(Me.txtDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.Label9)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.lblAddress)
        Me.pnlSettings.Controls.Add(Me.lblAddressData)
        Me.pnlSettings.Controls.Add(Me.llChangeAddress)
        Me.pnlSettings.Controls.Add(Me.lblDeviceLock)
        Me.pnlSettings.Controls.Add(Me.llChangeProtection)
        Me.pnlSettings.Controls.Add(Me.lblProtectionData)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSettings.ForeColor = System.Drawing.Color.Navy
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 225
        '
        'cmbUnitPressure2
        '
        Me.cmbUnitPressure2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure2.FormattingEnabled = True
        Me.cmbUnitPressure2.Location = New System.Drawing.Point(315, 91)
        Me.cmbUnitPressure2.Name = "cmbUnitPressure2"
        Me.cmbUnitPressure2.Size = New System.Drawing.Size(95, 24)
        Me.cmbUnitPressure2.TabIndex = 234
        '
        'txtPressureConst
        '
        Me.txtPressureConst.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "PressureConst", True))
        Me.txtPressureConst.Location = New System.Drawing.Point(194, 92)
        Me.txtPressureConst.MaxLength = 8
        Me.txtPressureConst.Name = "txtPressureConst"
        Me.txtPressureConst.Size = New System.Drawing.Size(115, 22)
        Me.txtPressureConst.TabIndex = 232
        '
        'PropertiesBinding
        '
        Me.PropertiesBinding.DataSource = GetType(IxlaVia.PF4.DeviceProperties)
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(12, 95)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 16)
        Me.Label1.TabIndex = 233
        Me.Label1.Tag = "154"
        Me.Label1.Text = "$Druck Konstante"
        '
        'txtDeviceDescription
        '
        Me.txtDeviceDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Description", True))
        Me.txtDeviceDescription.Location = New System.Drawing.Point(194, 64)
        Me.txtDeviceDescription.MaxLength = 12
        Me.txtDeviceDescription.Name = "txtDeviceDescription"
        Me.txtDeviceDescription.Size = New System.Drawing.Size(216, 22)
        Me.txtDeviceDescription.TabIndex = 229
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(3, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(480, 24)
        Me.Label9.TabIndex = 231
        Me.Label9.Tag = "35"
        Me.Label9.Text = "$Einstellungen"
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(12, 67)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(185, 16)
        Me.lblDeviceDescription.TabIndex = 230
        Me.lblDeviceDescription.Tag = "43"
        Me.lblDeviceDescription.Text = "$Benutzer Text"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Navy
        Me.lblAddress.Location = New System.Drawing.Point(12, 133)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(164, 16)
        Me.lblAddress.TabIndex = 65
        Me.lblAddress.Tag = "44"
        Me.lblAddress.Text = "$Netzwerkadresse"
        Me.lblAddress.Visible = False
        '
        'lblAddressData
        '
        Me.lblAddressData.BackColor = System.Drawing.Color.Transparent
        Me.lblAddressData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressData.ForeColor = System.Drawing.Color.Navy
        Me.lblAddressData.Location = New System.Drawing.Point(196, 133)
        Me.lblAddressData.Name = "lblAddressData"
        Me.lblAddressData.Size = New System.Drawing.Size(56, 18)
        Me.lblAddressData.TabIndex = 5
        Me.lblAddressData.Text = "0"
        Me.lblAddressData.Visible = False
        '
        'llChangeAddress
        '
        Me.llChangeAddress.BackColor = System.Drawing.Color.Transparent
        Me.llChangeAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeAddress.Location = New System.Drawing.Point(317, 133)
        Me.llChangeAddress.Name = "llChangeAddress"
        Me.llChangeAddress.Size = New System.Drawing.Size(198, 16)
        Me.llChangeAddress.TabIndex = 6
        Me.llChangeAddress.TabStop = True
        Me.llChangeAddress.Tag = "46"
        Me.llChangeAddress.Text = "$ändern"
        Me.llChangeAddress.Visible = False
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(12, 157)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(164, 16)
        Me.lblDeviceLock.TabIndex = 73
        Me.lblDeviceLock.Tag = "45"
        Me.lblDeviceLock.Text = "$Schreibschutz"
        '
        'llChangeProtection
        '
        Me.llChangeProtection.BackColor = System.Drawing.Color.Transparent
        Me.llChangeProtection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeProtection.Location = New System.Drawing.Point(317, 157)
        Me.llChangeProtection.Name = "llChangeProtection"
        Me.llChangeProtection.Size = New System.Drawing.Size(198, 16)
        Me.llChangeProtection.TabIndex = 77
        Me.llChangeProtection.TabStop = True
        Me.llChangeProtection.Tag = "46"
        Me.llChangeProtection.Text = "$ändern"
        '
        'lblProtectionData
        '
        Me.lblProtectionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProtectionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtectionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProtectionData.Location = New System.Drawing.Point(196, 157)
        Me.lblProtectionData.Name = "lblProtectionData"
        Me.lblProtectionData.Size = New System.Drawing.Size(96, 18)
        Me.lblProtectionData.TabIndex = 78
        Me.lblProtectionData.Text = "?"
        '
        'pnlProbe
        '
        Me.pnlProbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProbe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProbe.Controls.Add(Me.pnlProbeAnalog)
        Me.pnlProbe.Controls.Add(Me.pnlProbeHC2)
        Me.pnlProbe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbe.Name = "pnlProbe"
        Me.pnlProbe.Size = New System.Drawing.Size(510, 300)
        Me.pnlProbe.TabIndex = 237
        '
        'pnlProbeAnalog
        '
        Me.pnlProbeAnalog.BackColor = System.Drawing.Color.Transparent
        Me.pnlProbeAnalog.Controls.Add(Me.TextBox10)
        Me.pnlProbeAnalog.Controls.Add(Me.txbUnit1)
        Me.pnlProbeAnalog.Controls.Add(Me.Label32)
        Me.pnlProbeAnalog.Controls.Add(Me.tbAnalogInScaleHigh)
        Me.pnlProbeAnalog.Controls.Add(Me.tbAnalogInScaleLow)
        Me.pnlProbeAnalog.Controls.Add(Me.Label33)
        Me.pnlProbeAnalog.Controls.Add(Me.lblAnalogInType2)
        Me.pnlProbeAnalog.Controls.Add(Me.lblAnalogInType)
        Me.pnlProbeAnalog.Controls.Add(Me.tbAnalogInRangeHigh)
        Me.pnlProbeAnalog.Controls.Add(Me.tbAnalogInRangeLow)
        Me.pnlProbeAnalog.Controls.Add(Me.Label35)
        Me.pnlProbeAnalog.Controls.Add(Me.TextBox18)
        Me.pnlProbeAnalog.Controls.Add(Me.Label37)
        Me.pnlProbeAnalog.Controls.Add(Me.Label38)
        Me.pnlProbeAnalog.Controls.Add(Me.Label39)
        Me.pnlProbeAnalog.Controls.Add(Me.Label40)
        Me.pnlProbeAnalog.Controls.Add(Me.CheckBox11)
        Me.pnlProbeAnalog.Controls.Add(Me.cbAutoADCUnit)
        Me.pnlProbeAnalog.Controls.Add(Me.CheckBox12)
        Me.pnlProbeAnalog.Controls.Add(Me.TextBox19)
        Me.pnlProbeAnalog.Controls.Add(Me.TextBox20)
        Me.pnlProbeAnalog.Controls.Add(Me.TextBox21)
        Me.pnlProbeAnalog.Controls.Add(Me.llProbe1Digital)
        Me.pnlProbeAnalog.Controls.Add(Me.lblProbeAnalog)
        Me.pnlProbeAnalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbeAnalog.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbeAnalog.Name = "pnlProbeAnalog"
        Me.pnlProbeAnalog.Size = New System.Drawing.Size(506, 296)
        Me.pnlProbeAnalog.TabIndex = 278
        '
        'TextBox10
        '
        Me.TextBox10.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValueADC", True))
        Me.TextBox10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(181, 243)
        Me.TextBox10.MaxLength = 6
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(56, 22)
        Me.TextBox10.TabIndex = 300
        Me.TextBox10.Text = "0"
        '
        'txbUnit1
        '
        Me.txbUnit1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "ADCUnit", True))
        Me.txbUnit1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbUnit1.Location = New System.Drawing.Point(181, 148)
        Me.txbUnit1.MaxLength = 4
        Me.txbUnit1.Name = "txbUnit1"
        Me.txbUnit1.Size = New System.Drawing.Size(56, 22)
        Me.txbUnit1.TabIndex = 299
        Me.txbUnit1.Text = "ab"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(12, 152)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(166, 16)
        Me.Label32.TabIndex = 298
        Me.Label32.Tag = "614"
        Me.Label32.Text = "$Einheit"
        '
        'tbAnalogInScaleHigh
        '
        Me.tbAnalogInScaleHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "ADCScaleHigh", True))
        Me.tbAnalogInScaleHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbAnalogInScaleHigh.Location = New System.Drawing.Point(261, 124)
        Me.tbAnalogInScaleHigh.MaxLength = 6
        Me.tbAnalogInScaleHigh.Name = "tbAnalogInScaleHigh"
        Me.tbAnalogInScaleHigh.Size = New System.Drawing.Size(56, 22)
        Me.tbAnalogInScaleHigh.TabIndex = 296
        Me.tbAnalogInScaleHigh.Text = "1000"
        '
        'tbAnalogInScaleLow
        '
        Me.tbAnalogInScaleLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "ADCScaleLow", True))
        Me.tbAnalogInScaleLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbAnalogInScaleLow.Location = New System.Drawing.Point(181, 124)
        Me.tbAnalogInScaleLow.MaxLength = 6
        Me.tbAnalogInScaleLow.Name = "tbAnalogInScaleLow"
        Me.tbAnalogInScaleLow.Size = New System.Drawing.Size(56, 22)
        Me.tbAnalogInScaleLow.TabIndex = 295
        Me.tbAnalogInScaleLow.Text = "0"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(12, 128)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(166, 16)
        Me.Label33.TabIndex = 294
        Me.Label33.Tag = "613"
        Me.Label33.Text = "$Messbereich"
        '
        'lblAnalogInType2
        '
        Me.lblAnalogInType2.BackColor = System.Drawing.Color.Transparent
        Me.lblAnalogInType2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalogInType2.ForeColor = System.Drawing.Color.Navy
        Me.lblAnalogInType2.Location = New System.Drawing.Point(239, 246)
        Me.lblAnalogInType2.Name = "lblAnalogInType2"
        Me.lblAnalogInType2.Size = New System.Drawing.Size(62, 16)
        Me.lblAnalogInType2.TabIndex = 293
        Me.lblAnalogInType2.Tag = "611"
        Me.lblAnalogInType2.Text = "$mV"
        '
        'lblAnalogInType
        '
        Me.lblAnalogInType.BackColor = System.Drawing.Color.Transparent
        Me.lblAnalogInType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalogInType.ForeColor = System.Drawing.Color.Navy
        Me.lblAnalogInType.Location = New System.Drawing.Point(317, 104)
        Me.lblAnalogInType.Name = "lblAnalogInType"
        Me.lblAnalogInType.Size = New System.Drawing.Size(62, 16)
        Me.lblAnalogInType.TabIndex = 293
        Me.lblAnalogInType.Tag = "611"
        Me.lblAnalogInType.Text = "$mV"
        '
        'tbAnalogInRangeHigh
        '
        Me.tbAnalogInRangeHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "ADCRangeHigh", True))
        Me.tbAnalogInRangeHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbAnalogInRangeHigh.Location = New System.Drawing.Point(261, 100)
        Me.tbAnalogInRangeHigh.MaxLength = 6
        Me.tbAnalogInRangeHigh.Name = "tbAnalogInRangeHigh"
        Me.tbAnalogInRangeHigh.Size = New System.Drawing.Size(56, 22)
        Me.tbAnalogInRangeHigh.TabIndex = 292
        Me.tbAnalogInRangeHigh.Text = "1000"
        '
        'tbAnalogInRangeLow
        '
        Me.tbAnalogInRangeLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "ADCRangeLow", True))
        Me.tbAnalogInRangeLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbAnalogInRangeLow.Location = New System.Drawing.Point(181, 100)
        Me.tbAnalogInRangeLow.MaxLength = 6
        Me.tbAnalogInRangeLow.Name = "tbAnalogInRangeLow"
        Me.tbAnalogInRangeLow.Size = New System.Drawing.Size(56, 22)
        Me.tbAnalogInRangeLow.TabIndex = 291
        Me.tbAnalogInRangeLow.Text = "0"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(12, 104)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(166, 16)
        Me.Label35.TabIndex = 290
        Me.Label35.Tag = "610"
        Me.Label35.Text = "$Eingangsbereich"
        '
        'TextBox18
        '
        Me.TextBox18.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DescriptionADC", True))
        Me.TextBox18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox18.Location = New System.Drawing.Point(181, 64)
        Me.TextBox18.MaxLength = 12
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(216, 22)
        Me.TextBox18.TabIndex = 279
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Navy
        Me.Label37.Location = New System.Drawing.Point(11, 67)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(166, 16)
        Me.Label37.TabIndex = 287
        Me.Label37.Tag = "331"
        Me.Label37.Text = "$Beschreibung"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Navy
        Me.Label38.Location = New System.Drawing.Point(181, 203)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 16)
        Me.Label38.TabIndex = 286
        Me.Label38.Tag = "158"
        Me.Label38.Text = "$Lo-Alarm"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Navy
        Me.Label39.Location = New System.Drawing.Point(261, 203)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(78, 16)
        Me.Label39.TabIndex = 285
        Me.Label39.Tag = "159"
        Me.Label39.Text = "$Hi-Alarm"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Navy
        Me.Label40.Location = New System.Drawing.Point(341, 203)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(95, 16)
        Me.Label40.TabIndex = 284
        Me.Label40.Tag = "160"
        Me.Label40.Text = "$Hysterese"
        '
        'CheckBox11
        '
        Me.CheckBox11.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox11.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValueADCEnable", True))
        Me.CheckBox11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox11.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox11.Location = New System.Drawing.Point(14, 243)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(325, 20)
        Me.CheckBox11.TabIndex = 288
        Me.CheckBox11.Tag = "616"
        Me.CheckBox11.Text = "$Festwert verwenden:"
        Me.CheckBox11.UseVisualStyleBackColor = False
        '
        'cbAutoADCUnit
        '
        Me.cbAutoADCUnit.BackColor = System.Drawing.Color.Transparent
        Me.cbAutoADCUnit.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "ADCUnitAuto", True))
        Me.cbAutoADCUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAutoADCUnit.ForeColor = System.Drawing.Color.Navy
        Me.cbAutoADCUnit.Location = New System.Drawing.Point(261, 153)
        Me.cbAutoADCUnit.Name = "cbAutoADCUnit"
        Me.cbAutoADCUnit.Size = New System.Drawing.Size(161, 20)
        Me.cbAutoADCUnit.TabIndex = 280
        Me.cbAutoADCUnit.Tag = "000615"
        Me.cbAutoADCUnit.Text = "$automatisch"
        Me.cbAutoADCUnit.UseVisualStyleBackColor = False
        '
        'CheckBox12
        '
        Me.CheckBox12.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox12.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "AlarmADCEnable", True))
        Me.CheckBox12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox12.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox12.Location = New System.Drawing.Point(14, 219)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(161, 20)
        Me.CheckBox12.TabIndex = 280
        Me.CheckBox12.Tag = "306"
        Me.CheckBox12.Text = "$Alarm"
        Me.CheckBox12.UseVisualStyleBackColor = False
        '
        'TextBox19
        '
        Me.TextBox19.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmADCHy", True))
        Me.TextBox19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(341, 219)
        Me.TextBox19.MaxLength = 6
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(56, 22)
        Me.TextBox19.TabIndex = 283
        Me.TextBox19.Text = "0"
        '
        'TextBox20
        '
        Me.TextBox20.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmADCHi", True))
        Me.TextBox20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(261, 219)
        Me.TextBox20.MaxLength = 6
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(56, 22)
        Me.TextBox20.TabIndex = 282
        Me.TextBox20.Text = "0"
        '
        'TextBox21
        '
        Me.TextBox21.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmADCLo", True))
        Me.TextBox21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox21.Location = New System.Drawing.Point(181, 219)
        Me.TextBox21.MaxLength = 6
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(56, 22)
        Me.TextBox21.TabIndex = 281
        Me.TextBox21.Text = "0"
        '
        'llProbe1Digital
        '
        Me.llProbe1Digital.BackColor = System.Drawing.Color.Transparent
        Me.llProbe1Digital.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llProbe1Digital.Location = New System.Drawing.Point(230, 17)
        Me.llProbe1Digital.Name = "llProbe1Digital"
        Me.llProbe1Digital.Size = New System.Drawing.Size(264, 16)
        Me.llProbe1Digital.TabIndex = 278
        Me.llProbe1Digital.TabStop = True
        Me.llProbe1Digital.Tag = "608"
        Me.llProbe1Digital.Text = "$Digtal Fühler"
        Me.llProbe1Digital.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProbeAnalog
        '
        Me.lblProbeAnalog.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeAnalog.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeAnalog.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeAnalog.Location = New System.Drawing.Point(3, 15)
        Me.lblProbeAnalog.Name = "lblProbeAnalog"
        Me.lblProbeAnalog.Size = New System.Drawing.Size(480, 24)
        Me.lblProbeAnalog.TabIndex = 277
        Me.lblProbeAnalog.Tag = "609"
        Me.lblProbeAnalog.Text = "$Fühler 1  (Analog)"
        '
        'pnlProbeHC2
        '
        Me.pnlProbeHC2.BackColor = System.Drawing.Color.Transparent
        Me.pnlProbeHC2.Controls.Add(Me.CheckBox4)
        Me.pnlProbeHC2.Controls.Add(Me.Label15)
        Me.pnlProbeHC2.Controls.Add(Me.cbCalc1)
        Me.pnlProbeHC2.Controls.Add(Me.Label26)
        Me.pnlProbeHC2.Controls.Add(Me.lblCalc)
        Me.pnlProbeHC2.Controls.Add(Me.lblCalcUnit1)
        Me.pnlProbeHC2.Controls.Add(Me.Label31)
        Me.pnlProbeHC2.Controls.Add(Me.txtProbeName)
        Me.pnlProbeHC2.Controls.Add(Me.lblProbeName)
        Me.pnlProbeHC2.Controls.Add(Me.lblLowAlert)
        Me.pnlProbeHC2.Controls.Add(Me.lblHighAlert)
        Me.pnlProbeHC2.Controls.Add(Me.lblHysterese)
        Me.pnlProbeHC2.Controls.Add(Me.CheckBox2)
        Me.pnlProbeHC2.Controls.Add(Me.ckbAlertCalc)
        Me.pnlProbeHC2.Controls.Add(Me.CheckBox1)
        Me.pnlProbeHC2.Controls.Add(Me.TextBox1)
        Me.pnlProbeHC2.Controls.Add(Me.ckbAlertTemp)
        Me.pnlProbeHC2.Controls.Add(Me.TextBox2)
        Me.pnlProbeHC2.Controls.Add(Me.ckbAlertHumi)
        Me.pnlProbeHC2.Controls.Add(Me.txtCalcHysterese)
        Me.pnlProbeHC2.Controls.Add(Me.txtTempHysterese)
        Me.pnlProbeHC2.Controls.Add(Me.txtHumiHysterese)
        Me.pnlProbeHC2.Controls.Add(Me.txtCalcHigh)
        Me.pnlProbeHC2.Controls.Add(Me.txtTempHigh)
        Me.pnlProbeHC2.Controls.Add(Me.txtHumiHigh)
        Me.pnlProbeHC2.Controls.Add(Me.txtCalcLow)
        Me.pnlProbeHC2.Controls.Add(Me.txtTempLow)
        Me.pnlProbeHC2.Controls.Add(Me.txtHumiLow)
        Me.pnlProbeHC2.Controls.Add(Me.lblProbeSerialData)
        Me.pnlProbeHC2.Controls.Add(Me.lblProbeSerial)
        Me.pnlProbeHC2.Controls.Add(Me.lblProbeVersionData)
        Me.pnlProbeHC2.Controls.Add(Me.llProbe1Analog)
        Me.pnlProbeHC2.Controls.Add(Me.lblProbeDig)
        Me.pnlProbeHC2.Controls.Add(Me.lblNoProbe1)
        Me.pnlProbeHC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbeHC2.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbeHC2.Name = "pnlProbeHC2"
        Me.pnlProbeHC2.Size = New System.Drawing.Size(506, 296)
        Me.pnlProbeHC2.TabIndex = 0
        '
        'CheckBox4
        '
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValueIfNoProbe", True))
        Me.CheckBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox4.Location = New System.Drawing.Point(14, 267)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(489, 20)
        Me.CheckBox4.TabIndex = 275
        Me.CheckBox4.Tag = "145"
        Me.CheckBox4.Text = "$Festwert ausgeben wenn kein Fühler angeschlossen"
        Me.CheckBox4.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "UnitHumiString", True))
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(416, 140)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 16)
        Me.Label15.TabIndex = 265
        Me.Label15.Tag = ""
        Me.Label15.Text = "rH"
        '
        'cbCalc1
        '
        Me.cbCalc1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc1.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbCalc1.ItemHeight = 14
        Me.cbCalc1.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbCalc1.Location = New System.Drawing.Point(181, 89)
        Me.cbCalc1.MaxDropDownItems = 13
        Me.cbCalc1.Name = "cbCalc1"
        Me.cbCalc1.Size = New System.Drawing.Size(216, 22)
        Me.cbCalc1.TabIndex = 273
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Navy
        Me.Label26.Location = New System.Drawing.Point(403, 140)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(18, 16)
        Me.Label26.TabIndex = 268
        Me.Label26.Tag = ""
        Me.Label26.Text = "%"
        '
        'lblCalc
        '
        Me.lblCalc.BackColor = System.Drawing.Color.Transparent
        Me.lblCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc.ForeColor = System.Drawing.Color.Navy
        Me.lblCalc.Location = New System.Drawing.Point(11, 91)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(166, 16)
        Me.lblCalc.TabIndex = 274
        Me.lblCalc.Tag = "157"
        Me.lblCalc.Text = "$Berechnung"
        '
        'lblCalcUnit1
        '
        Me.lblCalcUnit1.BackColor = System.Drawing.Color.Transparent
        Me.lblCalcUnit1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalcUnit1.ForeColor = System.Drawing.Color.Navy
        Me.lblCalcUnit1.Location = New System.Drawing.Point(403, 188)
        Me.lblCalcUnit1.Name = "lblCalcUnit1"
        Me.lblCalcUnit1.Size = New System.Drawing.Size(62, 16)
        Me.lblCalcUnit1.TabIndex = 267
        Me.lblCalcUnit1.Tag = ""
        Me.lblCalcUnit1.Text = "$°C"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "TempUnitString", True))
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Location = New System.Drawing.Point(403, 164)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(62, 16)
        Me.Label31.TabIndex = 266
        Me.Label31.Tag = ""
        Me.Label31.Text = "$°C"
        '
        'txtProbeName
        '
        Me.txtProbeName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DescriptionHC2", True))
        Me.txtProbeName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeName.Location = New System.Drawing.Point(181, 64)
        Me.txtProbeName.MaxLength = 12
        Me.txtProbeName.Name = "txtProbeName"
        Me.txtProbeName.Size = New System.Drawing.Size(216, 22)
        Me.txtProbeName.TabIndex = 244
        '
        'lblProbeName
        '
        Me.lblProbeName.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeName.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeName.Location = New System.Drawing.Point(11, 67)
        Me.lblProbeName.Name = "lblProbeName"
        Me.lblProbeName.Size = New System.Drawing.Size(166, 16)
        Me.lblProbeName.TabIndex = 263
        Me.lblProbeName.Tag = "331"
        Me.lblProbeName.Text = "$Beschreibung"
        '
        'lblLowAlert
        '
        Me.lblLowAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblLowAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblLowAlert.Location = New System.Drawing.Point(181, 121)
        Me.lblLowAlert.Name = "lblLowAlert"
        Me.lblLowAlert.Size = New System.Drawing.Size(78, 16)
        Me.lblLowAlert.TabIndex = 262
        Me.lblLowAlert.Tag = "158"
        Me.lblLowAlert.Text = "$Lo-Alarm"
        '
        'lblHighAlert
        '
        Me.lblHighAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblHighAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblHighAlert.Location = New System.Drawing.Point(261, 121)
        Me.lblHighAlert.Name = "lblHighAlert"
        Me.lblHighAlert.Size = New System.Drawing.Size(78, 16)
        Me.lblHighAlert.TabIndex = 261
        Me.lblHighAlert.Tag = "159"
        Me.lblHighAlert.Text = "$Hi-Alarm"
        '
        'lblHysterese
        '
        Me.lblHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblHysterese.Location = New System.Drawing.Point(341, 121)
        Me.lblHysterese.Name = "lblHysterese"
        Me.lblHysterese.Size = New System.Drawing.Size(95, 16)
        Me.lblHysterese.TabIndex = 260
        Me.lblHysterese.Tag = "160"
        Me.lblHysterese.Text = "$Hysterese"
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValue2Enable", True))
        Me.CheckBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox2.Location = New System.Drawing.Point(14, 243)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(325, 20)
        Me.CheckBox2.TabIndex = 272
        Me.CheckBox2.Tag = "142"
        Me.CheckBox2.Text = "$Festwert für Temperatur verwenden"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'ckbAlertCalc
        '
        Me.ckbAlertCalc.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertCalc.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm3Enable", True))
        Me.ckbAlertCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertCalc.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertCalc.Location = New System.Drawing.Point(14, 185)
        Me.ckbAlertCalc.Name = "ckbAlertCalc"
        Me.ckbAlertCalc.Size = New System.Drawing.Size(161, 20)
        Me.ckbAlertCalc.TabIndex = 253
        Me.ckbAlertCalc.Tag = "157"
        Me.ckbAlertCalc.Text = "$Berechnung"
        Me.ckbAlertCalc.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValue1Enable", True))
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox1.Location = New System.Drawing.Point(14, 219)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(325, 20)
        Me.CheckBox1.TabIndex = 271
        Me.CheckBox1.Tag = "141"
        Me.CheckBox1.Text = "$Festwert für Feuchte verwenden"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValue2", True))
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(341, 242)
        Me.TextBox1.MaxLength = 6
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(56, 22)
        Me.TextBox1.TabIndex = 270
        Me.TextBox1.Text = "23"
        '
        'ckbAlertTemp
        '
        Me.ckbAlertTemp.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertTemp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm2Enable", True))
        Me.ckbAlertTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertTemp.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertTemp.Location = New System.Drawing.Point(14, 161)
        Me.ckbAlertTemp.Name = "ckbAlertTemp"
        Me.ckbAlertTemp.Size = New System.Drawing.Size(161, 20)
        Me.ckbAlertTemp.TabIndex = 249
        Me.ckbAlertTemp.Tag = "156"
        Me.ckbAlertTemp.Text = "$Temperatur"
        Me.ckbAlertTemp.UseVisualStyleBackColor = False
        '
        'TextBox2
        '
        Me.TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValue1", True))
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(341, 218)
        Me.TextBox2.MaxLength = 6
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(56, 22)
        Me.TextBox2.TabIndex = 269
        Me.TextBox2.Text = "35"
        '
        'ckbAlertHumi
        '
        Me.ckbAlertHumi.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertHumi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm1Enable", True))
        Me.ckbAlertHumi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertHumi.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertHumi.Location = New System.Drawing.Point(14, 137)
        Me.ckbAlertHumi.Name = "ckbAlertHumi"
        Me.ckbAlertHumi.Size = New System.Drawing.Size(161, 20)
        Me.ckbAlertHumi.TabIndex = 245
        Me.ckbAlertHumi.Tag = "155"
        Me.ckbAlertHumi.Text = "$Feuchte"
        Me.ckbAlertHumi.UseVisualStyleBackColor = False
        '
        'txtCalcHysterese
        '
        Me.txtCalcHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Hy", True))
        Me.txtCalcHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHysterese.Location = New System.Drawing.Point(341, 185)
        Me.txtCalcHysterese.MaxLength = 4
        Me.txtCalcHysterese.Name = "txtCalcHysterese"
        Me.txtCalcHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHysterese.TabIndex = 256
        Me.txtCalcHysterese.Text = "0"
        '
        'txtTempHysterese
        '
        Me.txtTempHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Hy", True))
        Me.txtTempHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHysterese.Location = New System.Drawing.Point(341, 161)
        Me.txtTempHysterese.MaxLength = 4
        Me.txtTempHysterese.Name = "txtTempHysterese"
        Me.txtTempHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHysterese.TabIndex = 252
        Me.txtTempHysterese.Text = "0"
        '
        'txtHumiHysterese
        '
        Me.txtHumiHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm1Hy", True))
        Me.txtHumiHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHysterese.Location = New System.Drawing.Point(341, 137)
        Me.txtHumiHysterese.MaxLength = 4
        Me.txtHumiHysterese.Name = "txtHumiHysterese"
        Me.txtHumiHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHysterese.TabIndex = 248
        Me.txtHumiHysterese.Text = "0"
        '
        'txtCalcHigh
        '
        Me.txtCalcHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Hi", True))
        Me.txtCalcHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHigh.Location = New System.Drawing.Point(261, 185)
        Me.txtCalcHigh.MaxLength = 6
        Me.txtCalcHigh.Name = "txtCalcHigh"
        Me.txtCalcHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHigh.TabIndex = 255
        Me.txtCalcHigh.Text = "0"
        '
        'txtTempHigh
        '
        Me.txtTempHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Hi", True))
        Me.txtTempHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHigh.Location = New System.Drawing.Point(261, 161)
        Me.txtTempHigh.MaxLength = 6
        Me.txtTempHigh.Name = "txtTempHigh"
        Me.txtTempHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHigh.TabIndex = 251
        Me.txtTempHigh.Text = "0"
        '
        'txtHumiHigh
        '
        Me.txtHumiHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm1Hi", True))
        Me.txtHumiHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHigh.Location = New System.Drawing.Point(261, 137)
        Me.txtHumiHigh.MaxLength = 6
        Me.txtHumiHigh.Name = "txtHumiHigh"
        Me.txtHumiHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHigh.TabIndex = 247
        Me.txtHumiHigh.Text = "0"
        '
        'txtCalcLow
        '
        Me.txtCalcLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Low", True))
        Me.txtCalcLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcLow.Location = New System.Drawing.Point(181, 185)
        Me.txtCalcLow.MaxLength = 6
        Me.txtCalcLow.Name = "txtCalcLow"
        Me.txtCalcLow.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcLow.TabIndex = 254
        Me.txtCalcLow.Text = "0"
        '
        'txtTempLow
        '
        Me.txtTempLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Low", True))
        Me.txtTempLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempLow.Location = New System.Drawing.Point(181, 161)
        Me.txtTempLow.MaxLength = 6
        Me.txtTempLow.Name = "txtTempLow"
        Me.txtTempLow.Size = New System.Drawing.Size(56, 22)
        Me.txtTempLow.TabIndex = 250
        Me.txtTempLow.Text = "0"
        '
        'txtHumiLow
        '
        Me.txtHumiLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm1Low", True))
        Me.txtHumiLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiLow.Location = New System.Drawing.Point(181, 137)
        Me.txtHumiLow.MaxLength = 6
        Me.txtHumiLow.Name = "txtHumiLow"
        Me.txtHumiLow.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiLow.TabIndex = 246
        Me.txtHumiLow.Text = "0"
        '
        'lblProbeSerialData
        '
        Me.lblProbeSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeSerialData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBinding, "ProbeSerialnumber", True))
        Me.lblProbeSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeSerialData.Location = New System.Drawing.Point(178, 43)
        Me.lblProbeSerialData.Name = "lblProbeSerialData"
        Me.lblProbeSerialData.Size = New System.Drawing.Size(89, 16)
        Me.lblProbeSerialData.TabIndex = 258
        Me.lblProbeSerialData.Text = "0000000000"
        '
        'ProbeBinding
        '
        Me.ProbeBinding.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement.ProbeData)
        '
        'lblProbeSerial
        '
        Me.lblProbeSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeSerial.Location = New System.Drawing.Point(11, 43)
        Me.lblProbeSerial.Name = "lblProbeSerial"
        Me.lblProbeSerial.Size = New System.Drawing.Size(166, 16)
        Me.lblProbeSerial.TabIndex = 257
        Me.lblProbeSerial.Tag = "602"
        Me.lblProbeSerial.Text = "$Serienummer"
        '
        'lblProbeVersionData
        '
        Me.lblProbeVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeVersionData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBinding, "ProbeVersion", True))
        Me.lblProbeVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeVersionData.Location = New System.Drawing.Point(273, 43)
        Me.lblProbeVersionData.Name = "lblProbeVersionData"
        Me.lblProbeVersionData.Size = New System.Drawing.Size(60, 16)
        Me.lblProbeVersionData.TabIndex = 259
        Me.lblProbeVersionData.Text = "V0.0"
        '
        'llProbe1Analog
        '
        Me.llProbe1Analog.BackColor = System.Drawing.Color.Transparent
        Me.llProbe1Analog.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llProbe1Analog.Location = New System.Drawing.Point(230, 17)
        Me.llProbe1Analog.Name = "llProbe1Analog"
        Me.llProbe1Analog.Size = New System.Drawing.Size(264, 16)
        Me.llProbe1Analog.TabIndex = 276
        Me.llProbe1Analog.TabStop = True
        Me.llProbe1Analog.Tag = "601"
        Me.llProbe1Analog.Text = "$Analog Fühler"
        Me.llProbe1Analog.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProbeDig
        '
        Me.lblProbeDig.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeDig.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeDig.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeDig.Location = New System.Drawing.Point(3, 15)
        Me.lblProbeDig.Name = "lblProbeDig"
        Me.lblProbeDig.Size = New System.Drawing.Size(480, 24)
        Me.lblProbeDig.TabIndex = 264
        Me.lblProbeDig.Tag = "600"
        Me.lblProbeDig.Text = "$Fühler 1  (Digital)"
        '
        'lblNoProbe1
        '
        Me.lblNoProbe1.BackColor = System.Drawing.Color.Transparent
        Me.lblNoProbe1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoProbe1.ForeColor = System.Drawing.Color.Navy
        Me.lblNoProbe1.Location = New System.Drawing.Point(178, 43)
        Me.lblNoProbe1.Name = "lblNoProbe1"
        Me.lblNoProbe1.Size = New System.Drawing.Size(325, 16)
        Me.lblNoProbe1.TabIndex = 277
        Me.lblNoProbe1.Tag = "607"
        Me.lblNoProbe1.Text = "$Kein Fühler angeshlossen"
        Me.lblNoProbe1.Visible = False
        '
        'pnlLanguage
        '
        Me.pnlLanguage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlLanguage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLanguage.Controls.Add(Me.txtUnitHumi)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitTemperature2)
        Me.pnlLanguage.Controls.Add(Me.llUnitMetric)
        Me.pnlLanguage.Controls.Add(Me.llUnitEnglish)
        Me.pnlLanguage.Controls.Add(Me.lblDensityWeigthUnit)
        Me.pnlLanguage.Controls.Add(Me.lblDensityVolUnit)
        Me.pnlLanguage.Controls.Add(Me.lblEnthalpyUnit)
        Me.pnlLanguage.Controls.Add(Me.lblPressureUnit)
        Me.pnlLanguage.Controls.Add(Me.lblTempUnit)
        Me.pnlLanguage.Controls.Add(Me.lblHumiUnit)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitConcentration)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitAbsHumi)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitEnthalpie)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitPressure3)
        Me.pnlLanguage.Controls.Add(Me.lblLanguage)
        Me.pnlLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLanguage.Location = New System.Drawing.Point(0, 0)
        Me.pnlLanguage.Name = "pnlLanguage"
        Me.pnlLanguage.Size = New System.Drawing.Size(510, 300)
        Me.pnlLanguage.TabIndex = 237
        '
        'txtUnitHumi
        '
        Me.txtUnitHumi.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "UnitHumiString", True))
        Me.txtUnitHumi.Location = New System.Drawing.Point(197, 81)
        Me.txtUnitHumi.MaxLength = 2
        Me.txtUnitHumi.Name = "txtUnitHumi"
        Me.txtUnitHumi.Size = New System.Drawing.Size(104, 20)
        Me.txtUnitHumi.TabIndex = 121
        '
        'cmbUnitTemperature2
        '
        Me.cmbUnitTemperature2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature2.Location = New System.Drawing.Point(197, 105)
        Me.cmbUnitTemperature2.Name = "cmbUnitTemperature2"
        Me.cmbUnitTemperature2.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitTemperature2.TabIndex = 120
        '
        'llUnitMetric
        '
        Me.llUnitMetric.BackColor = System.Drawing.Color.Transparent
        Me.llUnitMetric.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llUnitMetric.Location = New System.Drawing.Point(358, 65)
        Me.llUnitMetric.Name = "llUnitMetric"
        Me.llUnitMetric.Size = New System.Drawing.Size(142, 18)
        Me.llUnitMetric.TabIndex = 107
        Me.llUnitMetric.TabStop = True
        Me.llUnitMetric.Tag = "133"
        Me.llUnitMetric.Text = "xMetrisch"
        '
        'llUnitEnglish
        '
        Me.llUnitEnglish.BackColor = System.Drawing.Color.Transparent
        Me.llUnitEnglish.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llUnitEnglish.Location = New System.Drawing.Point(358, 81)
        Me.llUnitEnglish.Name = "llUnitEnglish"
        Me.llUnitEnglish.Size = New System.Drawing.Size(142, 18)
        Me.llUnitEnglish.TabIndex = 108
        Me.llUnitEnglish.TabStop = True
        Me.llUnitEnglish.Tag = "134"
        Me.llUnitEnglish.Text = "xEnglish"
        '
        'lblDensityWeigthUnit
        '
        Me.lblDensityWeigthUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblDensityWeigthUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDensityWeigthUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblDensityWeigthUnit.Location = New System.Drawing.Point(12, 205)
        Me.lblDensityWeigthUnit.Name = "lblDensityWeigthUnit"
        Me.lblDensityWeigthUnit.Size = New System.Drawing.Size(181, 18)
        Me.lblDensityWeigthUnit.TabIndex = 119
        Me.lblDensityWeigthUnit.Tag = "140"
        Me.lblDensityWeigthUnit.Text = "$Dichte pro Gewicht"
        '
        'lblDensityVolUnit
        '
        Me.lblDensityVolUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblDensityVolUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDensityVolUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblDensityVolUnit.Location = New System.Drawing.Point(12, 181)
        Me.lblDensityVolUnit.Name = "lblDensityVolUnit"
        Me.lblDensityVolUnit.Size = New System.Drawing.Size(181, 18)
        Me.lblDensityVolUnit.TabIndex = 118
        Me.lblDensityVolUnit.Tag = "139"
        Me.lblDensityVolUnit.Text = "$Dichte pro Volumen"
        '
        'lblEnthalpyUnit
        '
        Me.lblEnthalpyUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblEnthalpyUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnthalpyUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblEnthalpyUnit.Location = New System.Drawing.Point(12, 157)
        Me.lblEnthalpyUnit.Name = "lblEnthalpyUnit"
        Me.lblEnthalpyUnit.Size = New System.Drawing.Size(181, 18)
        Me.lblEnthalpyUnit.TabIndex = 117
        Me.lblEnthalpyUnit.Tag = "138"
        Me.lblEnthalpyUnit.Text = "$Enthapie"
        '
        'lblPressureUnit
        '
        Me.lblPressureUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureUnit.Location = New System.Drawing.Point(12, 133)
        Me.lblPressureUnit.Name = "lblPressureUnit"
        Me.lblPressureUnit.Size = New System.Drawing.Size(181, 18)
        Me.lblPressureUnit.TabIndex = 116
        Me.lblPressureUnit.Tag = "137"
        Me.lblPressureUnit.Text = "$Druck"
        '
        'lblTempUnit
        '
        Me.lblTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblTempUnit.Location = New System.Drawing.Point(12, 109)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(181, 18)
        Me.lblTempUnit.TabIndex = 115
        Me.lblTempUnit.Tag = "136"
        Me.lblTempUnit.Text = "$Temperatur"
        '
        'lblHumiUnit
        '
        Me.lblHumiUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiUnit.Location = New System.Drawing.Point(12, 85)
        Me.lblHumiUnit.Name = "lblHumiUnit"
        Me.lblHumiUnit.Size = New System.Drawing.Size(181, 18)
        Me.lblHumiUnit.TabIndex = 114
        Me.lblHumiUnit.Tag = "135"
        Me.lblHumiUnit.Text = "$Feuchte"
        '
        'cmbUnitConcentration
        '
        Me.cmbUnitConcentration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitConcentration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitConcentration.Items.AddRange(New Object() {"g/m3", "gr/ft2"})
        Me.cmbUnitConcentration.Location = New System.Drawing.Point(197, 177)
        Me.cmbUnitConcentration.Name = "cmbUnitConcentration"
        Me.cmbUnitConcentration.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitConcentration.TabIndex = 111
        '
        'cmbUnitAbsHumi
        '
        Me.cmbUnitAbsHumi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitAbsHumi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitAbsHumi.Items.AddRange(New Object() {"g/kg", "gr/lb"})
        Me.cmbUnitAbsHumi.Location = New System.Drawing.Point(197, 201)
        Me.cmbUnitAbsHumi.Name = "cmbUnitAbsHumi"
        Me.cmbUnitAbsHumi.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitAbsHumi.TabIndex = 112
        '
        'cmbUnitEnthalpie
        '
        Me.cmbUnitEnthalpie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitEnthalpie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitEnthalpie.Items.AddRange(New Object() {"kJ/kg", "BTU/lb"})
        Me.cmbUnitEnthalpie.Location = New System.Drawing.Point(197, 153)
        Me.cmbUnitEnthalpie.Name = "cmbUnitEnthalpie"
        Me.cmbUnitEnthalpie.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitEnthalpie.TabIndex = 110
        '
        'cmbUnitPressure3
        '
        Me.cmbUnitPressure3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitPressure3.Items.AddRange(New Object() {"hPa", "inch HG", "PSI"})
        Me.cmbUnitPressure3.Location = New System.Drawing.Point(197, 129)
        Me.cmbUnitPressure3.Name = "cmbUnitPressure3"
        Me.cmbUnitPressure3.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitPressure3.TabIndex = 109
        '
        'lblLanguage
        '
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.ForeColor = System.Drawing.Color.Navy
        Me.lblLanguage.Location = New System.Drawing.Point(3, 15)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(480, 24)
        Me.lblLanguage.TabIndex = 113
        Me.lblLanguage.Tag = "31"
        Me.lblLanguage.Text = "$Einheiten"
        '
        'pnlPt100
        '
        Me.pnlPt100.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPt100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPt100.Controls.Add(Me.TextBox16)
        Me.pnlPt100.Controls.Add(Me.cmbUnitTemperature)
        Me.pnlPt100.Controls.Add(Me.TextBox13)
        Me.pnlPt100.Controls.Add(Me.Label18)
        Me.pnlPt100.Controls.Add(Me.TextBox12)
        Me.pnlPt100.Controls.Add(Me.Label21)
        Me.pnlPt100.Controls.Add(Me.Label22)
        Me.pnlPt100.Controls.Add(Me.Label23)
        Me.pnlPt100.Controls.Add(Me.Label24)
        Me.pnlPt100.Controls.Add(Me.Label25)
        Me.pnlPt100.Controls.Add(Me.CheckBox7)
        Me.pnlPt100.Controls.Add(Me.TextBox14)
        Me.pnlPt100.Controls.Add(Me.TextBox15)
        Me.pnlPt100.Controls.Add(Me.CheckBox8)
        Me.pnlPt100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPt100.Location = New System.Drawing.Point(0, 0)
        Me.pnlPt100.Name = "pnlPt100"
        Me.pnlPt100.Size = New System.Drawing.Size(510, 300)
        Me.pnlPt100.TabIndex = 236
        '
        'TextBox16
        '
        Me.TextBox16.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmTLo", True))
        Me.TextBox16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16.Location = New System.Drawing.Point(155, 228)
        Me.TextBox16.MaxLength = 6
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(56, 22)
        Me.TextBox16.TabIndex = 194
        Me.TextBox16.Text = "0"
        '
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature.Items.AddRange(New Object() {"hPa", "inch HG", "PSI"})
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(155, 76)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(216, 22)
        Me.cmbUnitTemperature.TabIndex = 234
        '
        'TextBox13
        '
        Me.TextBox13.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DescriptionPT100", True))
        Me.TextBox13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(155, 48)
        Me.TextBox13.MaxLength = 12
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(216, 22)
        Me.TextBox13.TabIndex = 192
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(12, 79)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(145, 18)
        Me.Label18.TabIndex = 235
        Me.Label18.Tag = "332"
        Me.Label18.Text = "$Einheit"
        '
        'TextBox12
        '
        Me.TextBox12.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValueT", True))
        Me.TextBox12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(155, 104)
        Me.TextBox12.MaxLength = 5
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(66, 22)
        Me.TextBox12.TabIndex = 228
        Me.TextBox12.Text = "35"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Navy
        Me.Label21.Location = New System.Drawing.Point(3, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(480, 24)
        Me.Label21.TabIndex = 201
        Me.Label21.Tag = "330"
        Me.Label21.Text = "$PT100"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(11, 51)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(146, 16)
        Me.Label22.TabIndex = 200
        Me.Label22.Tag = "331"
        Me.Label22.Text = "$Beschreibung"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Navy
        Me.Label23.Location = New System.Drawing.Point(155, 212)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(78, 16)
        Me.Label23.TabIndex = 199
        Me.Label23.Tag = "158"
        Me.Label23.Text = "$Lo-Alarm"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Navy
        Me.Label24.Location = New System.Drawing.Point(235, 212)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(78, 16)
        Me.Label24.TabIndex = 198
        Me.Label24.Tag = "159"
        Me.Label24.Text = "$Hi-Alarm"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(315, 212)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(95, 16)
        Me.Label25.TabIndex = 197
        Me.Label25.Tag = "160"
        Me.Label25.Text = "$Hysterese"
        '
        'CheckBox7
        '
        Me.CheckBox7.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox7.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "AlarmTEnable", True))
        Me.CheckBox7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox7.Location = New System.Drawing.Point(14, 228)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(143, 20)
        Me.CheckBox7.TabIndex = 193
        Me.CheckBox7.Tag = "306"
        Me.CheckBox7.Text = "$Alarm"
        Me.CheckBox7.UseVisualStyleBackColor = False
        '
        'TextBox14
        '
        Me.TextBox14.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmTHy", True))
        Me.TextBox14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(315, 228)
        Me.TextBox14.MaxLength = 4
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(56, 22)
        Me.TextBox14.TabIndex = 196
        Me.TextBox14.Text = "0"
        '
        'TextBox15
        '
        Me.TextBox15.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmTHi", True))
        Me.TextBox15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(235, 228)
        Me.TextBox15.MaxLength = 6
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(56, 22)
        Me.TextBox15.TabIndex = 195
        Me.TextBox15.Text = "0"
        '
        'CheckBox8
        '
        Me.CheckBox8.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox8.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValueTEnable", True))
        Me.CheckBox8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox8.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox8.Location = New System.Drawing.Point(14, 105)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(143, 20)
        Me.CheckBox8.TabIndex = 229
        Me.CheckBox8.Tag = "333"
        Me.CheckBox8.Text = "$Festwert"
        Me.CheckBox8.UseVisualStyleBackColor = False
        '
        'pnlDisplay
        '
        Me.pnlDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplay.Controls.Add(Me.cbLine3)
        Me.pnlDisplay.Controls.Add(Me.cbLine2)
        Me.pnlDisplay.Controls.Add(Me.cbLine1)
        Me.pnlDisplay.Controls.Add(Me.lblSelectedLanguage)
        Me.pnlDisplay.Controls.Add(Me.cbBacklight)
        Me.pnlDisplay.Controls.Add(Me.Label2)
        Me.pnlDisplay.Controls.Add(Me.tbContrast)
        Me.pnlDisplay.Controls.Add(Me.Label20)
        Me.pnlDisplay.Controls.Add(Me.Label19)
        Me.pnlDisplay.Controls.Add(Me.LLbl1kLanguage)
        Me.pnlDisplay.Controls.Add(Me.lbl1klanquage)
        Me.pnlDisplay.Controls.Add(Me.lblBacklight)
        Me.pnlDisplay.Controls.Add(Me.llContrast)
        Me.pnlDisplay.Controls.Add(Me.lblContrast)
        Me.pnlDisplay.Controls.Add(Me.ckbMenuEnable)
        Me.pnlDisplay.Controls.Add(Me.ckbTrend)
        Me.pnlDisplay.Controls.Add(Me.lblDisplay)
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplay.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(510, 300)
        Me.pnlDisplay.TabIndex = 44
        '
        'cbLine3
        '
        Me.cbLine3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLine3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLine3.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbLine3.Location = New System.Drawing.Point(152, 131)
        Me.cbLine3.Name = "cbLine3"
        Me.cbLine3.Size = New System.Drawing.Size(185, 23)
        Me.cbLine3.TabIndex = 192
        '
        'cbLine2
        '
        Me.cbLine2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLine2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLine2.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbLine2.Location = New System.Drawing.Point(152, 104)
        Me.cbLine2.Name = "cbLine2"
        Me.cbLine2.Size = New System.Drawing.Size(185, 23)
        Me.cbLine2.TabIndex = 192
        '
        'cbLine1
        '
        Me.cbLine1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLine1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLine1.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbLine1.Location = New System.Drawing.Point(152, 76)
        Me.cbLine1.Name = "cbLine1"
        Me.cbLine1.Size = New System.Drawing.Size(185, 23)
        Me.cbLine1.TabIndex = 190
        '
        'lblSelectedLanguage
        '
        Me.lblSelectedLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedLanguage.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "Language", True))
        Me.lblSelectedLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedLanguage.ForeColor = System.Drawing.Color.Navy
        Me.lblSelectedLanguage.Location = New System.Drawing.Point(150, 50)
        Me.lblSelectedLanguage.Name = "lblSelectedLanguage"
        Me.lblSelectedLanguage.Size = New System.Drawing.Size(187, 20)
        Me.lblSelectedLanguage.TabIndex = 189
        Me.lblSelectedLanguage.Text = "$Deutsch"
        Me.lblSelectedLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusInfoBinding
        '
        Me.StatusInfoBinding.DataSource = GetType(IxlaVia.HF5.DeviceStatusInfo)
        '
        'cbBacklight
        '
        Me.cbBacklight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBacklight.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBacklight.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbBacklight.Location = New System.Drawing.Point(152, 160)
        Me.cbBacklight.Name = "cbBacklight"
        Me.cbBacklight.Size = New System.Drawing.Size(185, 23)
        Me.cbBacklight.TabIndex = 185
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(12, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 16)
        Me.Label2.TabIndex = 193
        Me.Label2.Tag = "404"
        Me.Label2.Text = "$Zeile 3"
        '
        'tbContrast
        '
        Me.tbContrast.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbContrast.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "Kontrast", True))
        Me.tbContrast.LargeChange = 10
        Me.tbContrast.Location = New System.Drawing.Point(154, 190)
        Me.tbContrast.Maximum = 50
        Me.tbContrast.Name = "tbContrast"
        Me.tbContrast.Size = New System.Drawing.Size(181, 45)
        Me.tbContrast.TabIndex = 34
        Me.tbContrast.TickFrequency = 10
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(12, 105)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(147, 16)
        Me.Label20.TabIndex = 193
        Me.Label20.Tag = "401"
        Me.Label20.Text = "$Zeile 2"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(12, 77)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(147, 16)
        Me.Label19.TabIndex = 191
        Me.Label19.Tag = "400"
        Me.Label19.Text = "$Zeile 1"
        '
        'LLbl1kLanguage
        '
        Me.LLbl1kLanguage.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kLanguage.Location = New System.Drawing.Point(338, 52)
        Me.LLbl1kLanguage.Name = "LLbl1kLanguage"
        Me.LLbl1kLanguage.Size = New System.Drawing.Size(167, 18)
        Me.LLbl1kLanguage.TabIndex = 188
        Me.LLbl1kLanguage.TabStop = True
        Me.LLbl1kLanguage.Tag = "131"
        Me.LLbl1kLanguage.Text = "xSprachdatei laden"
        '
        'lbl1klanquage
        '
        Me.lbl1klanquage.BackColor = System.Drawing.Color.Transparent
        Me.lbl1klanquage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1klanquage.ForeColor = System.Drawing.Color.Navy
        Me.lbl1klanquage.Location = New System.Drawing.Point(12, 50)
        Me.lbl1klanquage.Name = "lbl1klanquage"
        Me.lbl1klanquage.Size = New System.Drawing.Size(138, 20)
        Me.lbl1klanquage.TabIndex = 187
        Me.lbl1klanquage.Tag = "130"
        Me.lbl1klanquage.Text = "$Sprache"
        Me.lbl1klanquage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBacklight
        '
        Me.lblBacklight.BackColor = System.Drawing.Color.Transparent
        Me.lblBacklight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBacklight.ForeColor = System.Drawing.Color.Navy
        Me.lblBacklight.Location = New System.Drawing.Point(12, 161)
        Me.lblBacklight.Name = "lblBacklight"
        Me.lblBacklight.Size = New System.Drawing.Size(147, 16)
        Me.lblBacklight.TabIndex = 186
        Me.lblBacklight.Tag = "184"
        Me.lblBacklight.Text = "$Backlight"
        '
        'llContrast
        '
        Me.llContrast.BackColor = System.Drawing.Color.Transparent
        Me.llContrast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llContrast.Location = New System.Drawing.Point(340, 193)
        Me.llContrast.Name = "llContrast"
        Me.llContrast.Size = New System.Drawing.Size(163, 18)
        Me.llContrast.TabIndex = 77
        Me.llContrast.TabStop = True
        Me.llContrast.Tag = "186"
        Me.llContrast.Text = "$aktualisieren"
        '
        'lblContrast
        '
        Me.lblContrast.BackColor = System.Drawing.Color.Transparent
        Me.lblContrast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContrast.ForeColor = System.Drawing.Color.Navy
        Me.lblContrast.Location = New System.Drawing.Point(12, 192)
        Me.lblContrast.Name = "lblContrast"
        Me.lblContrast.Size = New System.Drawing.Size(147, 16)
        Me.lblContrast.TabIndex = 76
        Me.lblContrast.Tag = "185"
        Me.lblContrast.Text = "$Kontrast"
        '
        'ckbMenuEnable
        '
        Me.ckbMenuEnable.BackColor = System.Drawing.Color.Transparent
        Me.ckbMenuEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "MenuEnable", True))
        Me.ckbMenuEnable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMenuEnable.ForeColor = System.Drawing.Color.Navy
        Me.ckbMenuEnable.Location = New System.Drawing.Point(14, 266)
        Me.ckbMenuEnable.Name = "ckbMenuEnable"
        Me.ckbMenuEnable.Size = New System.Drawing.Size(486, 20)
        Me.ckbMenuEnable.TabIndex = 29
        Me.ckbMenuEnable.Tag = "181"
        Me.ckbMenuEnable.Text = "$Menu anzeigen"
        Me.ckbMenuEnable.UseVisualStyleBackColor = False
        '
        'ckbTrend
        '
        Me.ckbTrend.BackColor = System.Drawing.Color.Transparent
        Me.ckbTrend.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "TrendEnable", True))
        Me.ckbTrend.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbTrend.ForeColor = System.Drawing.Color.Navy
        Me.ckbTrend.Location = New System.Drawing.Point(14, 246)
        Me.ckbTrend.Name = "ckbTrend"
        Me.ckbTrend.Size = New System.Drawing.Size(486, 20)
        Me.ckbTrend.TabIndex = 4
        Me.ckbTrend.Tag = "180"
        Me.ckbTrend.Text = "$Trend anzeigen"
        Me.ckbTrend.UseVisualStyleBackColor = False
        '
        'lblDisplay
        '
        Me.lblDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblDisplay.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplay.ForeColor = System.Drawing.Color.Navy
        Me.lblDisplay.Location = New System.Drawing.Point(3, 15)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(480, 24)
        Me.lblDisplay.TabIndex = 28
        Me.lblDisplay.Tag = "34"
        Me.lblDisplay.Text = "$Display"
        '
        'pnlSystem
        '
        Me.pnlSystem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSystem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSystem.Controls.Add(Me.Label45)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdID)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdDate)
        Me.pnlSystem.Controls.Add(Me.lblHWVersionData)
        Me.pnlSystem.Controls.Add(Me.lblHWVersion)
        Me.pnlSystem.Controls.Add(Me.Label36)
        Me.pnlSystem.Controls.Add(Me.lblFdaId)
        Me.pnlSystem.Controls.Add(Me.lblFdaDate)
        Me.pnlSystem.Controls.Add(Me.lblDeviceID)
        Me.pnlSystem.Controls.Add(Me.Label28)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerialData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersionData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerial)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersion)
        Me.pnlSystem.Controls.Add(Me.lblSensorRangeValue)
        Me.pnlSystem.Controls.Add(Me.lblSensorRange)
        Me.pnlSystem.Controls.Add(Me.lblProbeInputValue)
        Me.pnlSystem.Controls.Add(Me.lblProbeInput)
        Me.pnlSystem.Controls.Add(Me.lblDeviceNameData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceName)
        Me.pnlSystem.Controls.Add(Me.lblDeviceInfo)
        Me.pnlSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSystem.ForeColor = System.Drawing.Color.Navy
        Me.pnlSystem.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystem.Name = "pnlSystem"
        Me.pnlSystem.Size = New System.Drawing.Size(510, 300)
        Me.pnlSystem.TabIndex = 34
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Navy
        Me.Label45.Location = New System.Drawing.Point(13, 248)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(164, 16)
        Me.Label45.TabIndex = 123
        Me.Label45.Tag = "66"
        Me.Label45.Text = "$Firmware Update"
        '
        'lblFWUpdID
        '
        Me.lblFWUpdID.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdID.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdID.Location = New System.Drawing.Point(318, 248)
        Me.lblFWUpdID.Name = "lblFWUpdID"
        Me.lblFWUpdID.Size = New System.Drawing.Size(115, 16)
        Me.lblFWUpdID.TabIndex = 122
        Me.lblFWUpdID.Text = "00002138"
        '
        'lblFWUpdDate
        '
        Me.lblFWUpdDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdDate.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdDate.Location = New System.Drawing.Point(178, 248)
        Me.lblFWUpdDate.Name = "lblFWUpdDate"
        Me.lblFWUpdDate.Size = New System.Drawing.Size(142, 16)
        Me.lblFWUpdDate.TabIndex = 121
        Me.lblFWUpdDate.Text = "01.12.2007 16:38"
        '
        'lblHWVersionData
        '
        Me.lblHWVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblHWVersionData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MFGBinding, "HWVersion", True))
        Me.lblHWVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersionData.Location = New System.Drawing.Point(178, 152)
        Me.lblHWVersionData.Name = "lblHWVersionData"
        Me.lblHWVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblHWVersionData.TabIndex = 117
        Me.lblHWVersionData.Text = "???"
        '
        'MFGBinding
        '
        Me.MFGBinding.DataSource = GetType(IxlaVia.PF4.DeviceMFG)
        '
        'lblHWVersion
        '
        Me.lblHWVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblHWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersion.Location = New System.Drawing.Point(13, 152)
        Me.lblHWVersion.Name = "lblHWVersion"
        Me.lblHWVersion.Size = New System.Drawing.Size(164, 16)
        Me.lblHWVersion.TabIndex = 118
        Me.lblHWVersion.Tag = "48"
        Me.lblHWVersion.Text = "$Hardware Release"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(13, 224)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(164, 16)
        Me.Label36.TabIndex = 116
        Me.Label36.Tag = "65"
        Me.Label36.Text = "$Programmierdatum"
        '
        'lblFdaId
        '
        Me.lblFdaId.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaId.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaId.Location = New System.Drawing.Point(318, 224)
        Me.lblFdaId.Name = "lblFdaId"
        Me.lblFdaId.Size = New System.Drawing.Size(115, 18)
        Me.lblFdaId.TabIndex = 115
        Me.lblFdaId.Text = "00002138"
        '
        'lblFdaDate
        '
        Me.lblFdaDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaDate.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaDate.Location = New System.Drawing.Point(178, 224)
        Me.lblFdaDate.Name = "lblFdaDate"
        Me.lblFdaDate.Size = New System.Drawing.Size(142, 18)
        Me.lblFdaDate.TabIndex = 114
        Me.lblFdaDate.Text = "01.12.2007 16:38"
        '
        'lblDeviceID
        '
        Me.lblDeviceID.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MFGBinding, "ProdIDString", True))
        Me.lblDeviceID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceID.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceID.Location = New System.Drawing.Point(178, 200)
        Me.lblDeviceID.Name = "lblDeviceID"
        Me.lblDeviceID.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceID.TabIndex = 83
        Me.lblDeviceID.Text = "???"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Navy
        Me.Label28.Location = New System.Drawing.Point(13, 200)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(164, 16)
        Me.Label28.TabIndex = 84
        Me.Label28.Tag = "49"
        Me.Label28.Text = "$RPC"
        '
        'lblDeviceSerialData
        '
        Me.lblDeviceSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerialData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MeasureBinding, "Serialnumber", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, """0"""))
        Me.lblDeviceSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerialData.Location = New System.Drawing.Point(178, 176)
        Me.lblDeviceSerialData.Name = "lblDeviceSerialData"
        Me.lblDeviceSerialData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceSerialData.TabIndex = 3
        Me.lblDeviceSerialData.Text = "???"
        '
        'MeasureBinding
        '
        Me.MeasureBinding.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement)
        '
        'lblDeviceVersionData
        '
        Me.lblDeviceVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersionData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MeasureBinding, "Version", True))
        Me.lblDeviceVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersionData.Location = New System.Drawing.Point(178, 128)
        Me.lblDeviceVersionData.Name = "lblDeviceVersionData"
        Me.lblDeviceVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceVersionData.TabIndex = 2
        Me.lblDeviceVersionData.Text = "???"
        '
        'lblDeviceSerial
        '
        Me.lblDeviceSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerial.Location = New System.Drawing.Point(13, 176)
        Me.lblDeviceSerial.Name = "lblDeviceSerial"
        Me.lblDeviceSerial.Size = New System.Drawing.Size(164, 16)
        Me.lblDeviceSerial.TabIndex = 57
        Me.lblDeviceSerial.Tag = "42"
        Me.lblDeviceSerial.Text = "$Serienummer"
        '
        'lblDeviceVersion
        '
        Me.lblDeviceVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersion.Location = New System.Drawing.Point(13, 128)
        Me.lblDeviceVersion.Name = "lblDeviceVersion"
        Me.lblDeviceVersion.Size = New System.Drawing.Size(164, 16)
        Me.lblDeviceVersion.TabIndex = 56
        Me.lblDeviceVersion.Tag = "41"
        Me.lblDeviceVersion.Text = "$Software Release"
        '
        'lblSensorRangeValue
        '
        Me.lblSensorRangeValue.BackColor = System.Drawing.Color.Transparent
        Me.lblSensorRangeValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensorRangeValue.ForeColor = System.Drawing.Color.Navy
        Me.lblSensorRangeValue.Location = New System.Drawing.Point(178, 104)
        Me.lblSensorRangeValue.Name = "lblSensorRangeValue"
        Me.lblSensorRangeValue.Size = New System.Drawing.Size(328, 18)
        Me.lblSensorRangeValue.TabIndex = 1
        Me.lblSensorRangeValue.Text = "???"
        '
        'lblSensorRange
        '
        Me.lblSensorRange.BackColor = System.Drawing.Color.Transparent
        Me.lblSensorRange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensorRange.ForeColor = System.Drawing.Color.Navy
        Me.lblSensorRange.Location = New System.Drawing.Point(11, 104)
        Me.lblSensorRange.Name = "lblSensorRange"
        Me.lblSensorRange.Size = New System.Drawing.Size(164, 16)
        Me.lblSensorRange.TabIndex = 54
        Me.lblSensorRange.Tag = "660"
        Me.lblSensorRange.Text = "$Sensorbereich"
        '
        'lblProbeInputValue
        '
        Me.lblProbeInputValue.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeInputValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeInputValue.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeInputValue.Location = New System.Drawing.Point(178, 80)
        Me.lblProbeInputValue.Name = "lblProbeInputValue"
        Me.lblProbeInputValue.Size = New System.Drawing.Size(328, 18)
        Me.lblProbeInputValue.TabIndex = 1
        Me.lblProbeInputValue.Text = "???"
        '
        'lblProbeInput
        '
        Me.lblProbeInput.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeInput.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeInput.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeInput.Location = New System.Drawing.Point(12, 80)
        Me.lblProbeInput.Name = "lblProbeInput"
        Me.lblProbeInput.Size = New System.Drawing.Size(164, 16)
        Me.lblProbeInput.TabIndex = 54
        Me.lblProbeInput.Tag = "650"
        Me.lblProbeInput.Text = "$Fühlereingang"
        '
        'lblDeviceNameData
        '
        Me.lblDeviceNameData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceNameData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MFGBinding, "DeviceName", True))
        Me.lblDeviceNameData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNameData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceNameData.Location = New System.Drawing.Point(178, 56)
        Me.lblDeviceNameData.Name = "lblDeviceNameData"
        Me.lblDeviceNameData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceNameData.TabIndex = 1
        Me.lblDeviceNameData.Text = "???"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceName.Location = New System.Drawing.Point(12, 56)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(164, 16)
        Me.lblDeviceName.TabIndex = 54
        Me.lblDeviceName.Tag = "40"
        Me.lblDeviceName.Text = "$Geräte Name"
        '
        'lblDeviceInfo
        '
        Me.lblDeviceInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceInfo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceInfo.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceInfo.Location = New System.Drawing.Point(3, 15)
        Me.lblDeviceInfo.Name = "lblDeviceInfo"
        Me.lblDeviceInfo.Size = New System.Drawing.Size(480, 24)
        Me.lblDeviceInfo.TabIndex = 53
        Me.lblDeviceInfo.Tag = "30"
        Me.lblDeviceInfo.Text = "$System Info"
        '
        'pnlPressure
        '
        Me.pnlPressure.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressure.Controls.Add(Me.Label10)
        Me.pnlPressure.Controls.Add(Me.Label17)
        Me.pnlPressure.Controls.Add(Me.cmbUnitPressure)
        Me.pnlPressure.Controls.Add(Me.tbFilterValue)
        Me.pnlPressure.Controls.Add(Me.lblFilterTime)
        Me.pnlPressure.Controls.Add(Me.lblFilterTau)
        Me.pnlPressure.Controls.Add(Me.Label5)
        Me.pnlPressure.Controls.Add(Me.Label4)
        Me.pnlPressure.Controls.Add(Me.Label16)
        Me.pnlPressure.Controls.Add(Me.TextBox7)
        Me.pnlPressure.Controls.Add(Me.Label8)
        Me.pnlPressure.Controls.Add(Me.TextBox3)
        Me.pnlPressure.Controls.Add(Me.Label11)
        Me.pnlPressure.Controls.Add(Me.Label12)
        Me.pnlPressure.Controls.Add(Me.Label13)
        Me.pnlPressure.Controls.Add(Me.Label14)
        Me.pnlPressure.Controls.Add(Me.CheckBox5)
        Me.pnlPressure.Controls.Add(Me.TextBox4)
        Me.pnlPressure.Controls.Add(Me.TextBox5)
        Me.pnlPressure.Controls.Add(Me.TextBox6)
        Me.pnlPressure.Controls.Add(Me.CheckBox6)
        Me.pnlPressure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressure.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressure.Name = "pnlPressure"
        Me.pnlPressure.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressure.TabIndex = 198
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(227, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 16)
        Me.Label10.TabIndex = 236
        Me.Label10.Tag = ""
        Me.Label10.Text = "[0..13]"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(12, 79)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(127, 18)
        Me.Label17.TabIndex = 235
        Me.Label17.Tag = "302"
        Me.Label17.Text = "$Einheit"
        '
        'cmbUnitPressure
        '
        Me.cmbUnitPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitPressure.Items.AddRange(New Object() {"hPa", "inch HG", "PSI"})
        Me.cmbUnitPressure.Location = New System.Drawing.Point(155, 76)
        Me.cmbUnitPressure.Name = "cmbUnitPressure"
        Me.cmbUnitPressure.Size = New System.Drawing.Size(216, 22)
        Me.cmbUnitPressure.TabIndex = 234
        '
        'tbFilterValue
        '
        Me.tbFilterValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DPressureFilter", True))
        Me.tbFilterValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbFilterValue.Location = New System.Drawing.Point(155, 119)
        Me.tbFilterValue.MaxLength = 12
        Me.tbFilterValue.Name = "tbFilterValue"
        Me.tbFilterValue.Size = New System.Drawing.Size(66, 22)
        Me.tbFilterValue.TabIndex = 232
        '
        'lblFilterTime
        '
        Me.lblFilterTime.BackColor = System.Drawing.Color.Transparent
        Me.lblFilterTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterTime.ForeColor = System.Drawing.Color.Navy
        Me.lblFilterTime.Location = New System.Drawing.Point(152, 170)
        Me.lblFilterTime.Name = "lblFilterTime"
        Me.lblFilterTime.Size = New System.Drawing.Size(70, 16)
        Me.lblFilterTime.TabIndex = 233
        Me.lblFilterTime.Tag = ""
        Me.lblFilterTime.Text = "$1.8s"
        '
        'lblFilterTau
        '
        Me.lblFilterTau.BackColor = System.Drawing.Color.Transparent
        Me.lblFilterTau.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterTau.ForeColor = System.Drawing.Color.Navy
        Me.lblFilterTau.Location = New System.Drawing.Point(152, 146)
        Me.lblFilterTau.Name = "lblFilterTau"
        Me.lblFilterTau.Size = New System.Drawing.Size(70, 16)
        Me.lblFilterTau.TabIndex = 233
        Me.lblFilterTau.Tag = ""
        Me.lblFilterTau.Text = "$0.4s"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(11, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 233
        Me.Label5.Tag = "407"
        Me.Label5.Text = "$FilterTime"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(11, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 233
        Me.Label4.Tag = "406"
        Me.Label4.Text = "$FilterTau"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(11, 122)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 16)
        Me.Label16.TabIndex = 233
        Me.Label16.Tag = "304"
        Me.Label16.Text = "$Filter"
        '
        'TextBox7
        '
        Me.TextBox7.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValueP", True))
        Me.TextBox7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(154, 214)
        Me.TextBox7.MaxLength = 5
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(66, 22)
        Me.TextBox7.TabIndex = 228
        Me.TextBox7.Text = "35"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(3, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(480, 24)
        Me.Label8.TabIndex = 201
        Me.Label8.Tag = "300"
        Me.Label8.Text = "$Differenz Druck"
        '
        'TextBox3
        '
        Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DescriptionPressure", True))
        Me.TextBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(155, 48)
        Me.TextBox3.MaxLength = 12
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(216, 22)
        Me.TextBox3.TabIndex = 192
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(11, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 16)
        Me.Label11.TabIndex = 200
        Me.Label11.Tag = "301"
        Me.Label11.Text = "$Beschreibung"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(155, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 16)
        Me.Label12.TabIndex = 199
        Me.Label12.Tag = "158"
        Me.Label12.Text = "$Lo-Alarm"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(235, 240)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 16)
        Me.Label13.TabIndex = 198
        Me.Label13.Tag = "159"
        Me.Label13.Text = "$Hi-Alarm"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(315, 240)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 16)
        Me.Label14.TabIndex = 197
        Me.Label14.Tag = "160"
        Me.Label14.Text = "$Hysterese"
        '
        'CheckBox5
        '
        Me.CheckBox5.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "AlarmPEnable", True))
        Me.CheckBox5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox5.Location = New System.Drawing.Point(14, 256)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(122, 20)
        Me.CheckBox5.TabIndex = 193
        Me.CheckBox5.Tag = "306"
        Me.CheckBox5.Text = "$Alarm"
        Me.CheckBox5.UseVisualStyleBackColor = False
        '
        'TextBox4
        '
        Me.TextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmPHy", True))
        Me.TextBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(315, 256)
        Me.TextBox4.MaxLength = 4
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(56, 22)
        Me.TextBox4.TabIndex = 196
        Me.TextBox4.Text = "0"
        '
        'TextBox5
        '
        Me.TextBox5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmPHi", True))
        Me.TextBox5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(235, 256)
        Me.TextBox5.MaxLength = 6
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(56, 22)
        Me.TextBox5.TabIndex = 195
        Me.TextBox5.Text = "0"
        '
        'TextBox6
        '
        Me.TextBox6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "AlarmPLo", True))
        Me.TextBox6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(155, 256)
        Me.TextBox6.MaxLength = 6
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(56, 22)
        Me.TextBox6.TabIndex = 194
        Me.TextBox6.Text = "0"
        '
        'CheckBox6
        '
        Me.CheckBox6.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox6.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValuePEnable", True))
        Me.CheckBox6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox6.Location = New System.Drawing.Point(13, 215)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(177, 20)
        Me.CheckBox6.TabIndex = 229
        Me.CheckBox6.Tag = "305"
        Me.CheckBox6.Text = "$Festwert"
        Me.CheckBox6.UseVisualStyleBackColor = False
        '
        'pnlRelais
        '
        Me.pnlRelais.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais.Controls.Add(Me.cbAlarmSource)
        Me.pnlRelais.Controls.Add(Me.Label30)
        Me.pnlRelais.Controls.Add(Me.Label27)
        Me.pnlRelais.Controls.Add(Me.dtpOffTimeout)
        Me.pnlRelais.Controls.Add(Me.dtpOnDelay)
        Me.pnlRelais.Controls.Add(Me.llRelaisOff)
        Me.pnlRelais.Controls.Add(Me.llRelaisOn)
        Me.pnlRelais.Controls.Add(Me.CheckBox14)
        Me.pnlRelais.Controls.Add(Me.lblOnDelay)
        Me.pnlRelais.Controls.Add(Me.CheckBox9)
        Me.pnlRelais.Controls.Add(Me.Label29)
        Me.pnlRelais.Controls.Add(Me.Label3)
        Me.pnlRelais.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais.Name = "pnlRelais"
        Me.pnlRelais.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais.TabIndex = 241
        '
        'cbAlarmSource
        '
        Me.cbAlarmSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlarmSource.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAlarmSource.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbAlarmSource.Location = New System.Drawing.Point(123, 73)
        Me.cbAlarmSource.Name = "cbAlarmSource"
        Me.cbAlarmSource.Size = New System.Drawing.Size(172, 23)
        Me.cbAlarmSource.TabIndex = 235
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Navy
        Me.Label30.Location = New System.Drawing.Point(10, 171)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(480, 24)
        Me.Label30.TabIndex = 234
        Me.Label30.Tag = "356"
        Me.Label30.Text = "$Ausschalten"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Navy
        Me.Label27.Location = New System.Drawing.Point(3, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(480, 24)
        Me.Label27.TabIndex = 232
        Me.Label27.Tag = "350"
        Me.Label27.Text = "$Relais"
        '
        'dtpOffTimeout
        '
        Me.dtpOffTimeout.CustomFormat = "HH:mm:ss"
        Me.dtpOffTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "RelaisTimeoutAsDate", True))
        Me.dtpOffTimeout.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOffTimeout.Location = New System.Drawing.Point(227, 210)
        Me.dtpOffTimeout.Name = "dtpOffTimeout"
        Me.dtpOffTimeout.ShowUpDown = True
        Me.dtpOffTimeout.Size = New System.Drawing.Size(68, 20)
        Me.dtpOffTimeout.TabIndex = 228
        Me.dtpOffTimeout.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'dtpOnDelay
        '
        Me.dtpOnDelay.CustomFormat = "HH:mm:ss"
        Me.dtpOnDelay.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "RelaisOnDelayAsDate", True))
        Me.dtpOnDelay.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOnDelay.Location = New System.Drawing.Point(227, 107)
        Me.dtpOnDelay.Name = "dtpOnDelay"
        Me.dtpOnDelay.ShowUpDown = True
        Me.dtpOnDelay.Size = New System.Drawing.Size(68, 20)
        Me.dtpOnDelay.TabIndex = 227
        Me.dtpOnDelay.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'llRelaisOff
        '
        Me.llRelaisOff.BackColor = System.Drawing.Color.Transparent
        Me.llRelaisOff.Location = New System.Drawing.Point(13, 233)
        Me.llRelaisOff.Name = "llRelaisOff"
        Me.llRelaisOff.Size = New System.Drawing.Size(245, 18)
        Me.llRelaisOff.TabIndex = 208
        Me.llRelaisOff.TabStop = True
        Me.llRelaisOff.Tag = "359"
        Me.llRelaisOff.Text = "$Relais jetzt ausschalten"
        '
        'llRelaisOn
        '
        Me.llRelaisOn.BackColor = System.Drawing.Color.Transparent
        Me.llRelaisOn.Location = New System.Drawing.Point(13, 128)
        Me.llRelaisOn.Name = "llRelaisOn"
        Me.llRelaisOn.Size = New System.Drawing.Size(245, 18)
        Me.llRelaisOn.TabIndex = 206
        Me.llRelaisOn.TabStop = True
        Me.llRelaisOn.Tag = "355"
        Me.llRelaisOn.Text = "$Relais jetzt Einschalten"
        '
        'CheckBox14
        '
        Me.CheckBox14.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox14.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "RelaisOffWhenAlarmEnds", True))
        Me.CheckBox14.Location = New System.Drawing.Point(16, 194)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(256, 18)
        Me.CheckBox14.TabIndex = 224
        Me.CheckBox14.Tag = "357"
        Me.CheckBox14.Text = "$Ausschalten wenn Alarm beendet"
        Me.CheckBox14.UseVisualStyleBackColor = False
        '
        'lblOnDelay
        '
        Me.lblOnDelay.BackColor = System.Drawing.Color.Transparent
        Me.lblOnDelay.Location = New System.Drawing.Point(13, 108)
        Me.lblOnDelay.Name = "lblOnDelay"
        Me.lblOnDelay.Size = New System.Drawing.Size(263, 18)
        Me.lblOnDelay.TabIndex = 207
        Me.lblOnDelay.Tag = "354"
        Me.lblOnDelay.Text = "$Einschaltverzögerung [hh:mm:ss]"
        '
        'CheckBox9
        '
        Me.CheckBox9.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox9.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "RelaisOffAfterTimeout", True))
        Me.CheckBox9.Location = New System.Drawing.Point(16, 211)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(260, 18)
        Me.CheckBox9.TabIndex = 226
        Me.CheckBox9.Tag = "358"
        Me.CheckBox9.Text = "$Maximale Ein-Dauer [hh:mm:ss]"
        Me.CheckBox9.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        Me.Label29.Location = New System.Drawing.Point(11, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(480, 24)
        Me.Label29.TabIndex = 233
        Me.Label29.Tag = "351"
        Me.Label29.Text = "$Einschalten"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(14, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 16)
        Me.Label3.TabIndex = 236
        Me.Label3.Tag = "405"
        Me.Label3.Text = "$Alarm Quelle"
        '
        'pnlAnalog
        '
        Me.pnlAnalog.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlAnalog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAnalog.Controls.Add(Me.cbEndstufe)
        Me.pnlAnalog.Controls.Add(Me.lblEndstufe)
        Me.pnlAnalog.Controls.Add(Me.Label7)
        Me.pnlAnalog.Controls.Add(Me.lblOutRange2)
        Me.pnlAnalog.Controls.Add(Me.lblOutSelect2)
        Me.pnlAnalog.Controls.Add(Me.txtHigh2)
        Me.pnlAnalog.Controls.Add(Me.txtLow2)
        Me.pnlAnalog.Controls.Add(Me.cbOut2)
        Me.pnlAnalog.Controls.Add(Me.lblOutRange1)
        Me.pnlAnalog.Controls.Add(Me.lblType)
        Me.pnlAnalog.Controls.Add(Me.lblOutSelect1)
        Me.pnlAnalog.Controls.Add(Me.txtHigh1)
        Me.pnlAnalog.Controls.Add(Me.txtLow1)
        Me.pnlAnalog.Controls.Add(Me.cbOut1)
        Me.pnlAnalog.Controls.Add(Me.lblAnalog)
        Me.pnlAnalog.Controls.Add(Me.Label6)
        Me.pnlAnalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAnalog.Location = New System.Drawing.Point(0, 0)
        Me.pnlAnalog.Name = "pnlAnalog"
        Me.pnlAnalog.Size = New System.Drawing.Size(510, 300)
        Me.pnlAnalog.TabIndex = 167
        '
        'cbEndstufe
        '
        Me.cbEndstufe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEndstufe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEndstufe.Location = New System.Drawing.Point(181, 48)
        Me.cbEndstufe.Name = "cbEndstufe"
        Me.cbEndstufe.Size = New System.Drawing.Size(200, 24)
        Me.cbEndstufe.TabIndex = 212
        '
        'lblEndstufe
        '
        Me.lblEndstufe.BackColor = System.Drawing.Color.Transparent
        Me.lblEndstufe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndstufe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndstufe.ForeColor = System.Drawing.Color.Navy
        Me.lblEndstufe.Location = New System.Drawing.Point(14, 52)
        Me.lblEndstufe.Name = "lblEndstufe"
        Me.lblEndstufe.Size = New System.Drawing.Size(162, 16)
        Me.lblEndstufe.TabIndex = 211
        Me.lblEndstufe.Tag = "170"
        Me.lblEndstufe.Text = "$Endstufe"
        Me.lblEndstufe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(14, 185)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(365, 16)
        Me.Label7.TabIndex = 209
        Me.Label7.Tag = "176"
        Me.Label7.Text = "$Ausgang 2"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutRange2
        '
        Me.lblOutRange2.BackColor = System.Drawing.Color.Transparent
        Me.lblOutRange2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutRange2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutRange2.ForeColor = System.Drawing.Color.Navy
        Me.lblOutRange2.Location = New System.Drawing.Point(14, 233)
        Me.lblOutRange2.Name = "lblOutRange2"
        Me.lblOutRange2.Size = New System.Drawing.Size(164, 16)
        Me.lblOutRange2.TabIndex = 205
        Me.lblOutRange2.Tag = "173"
        Me.lblOutRange2.Text = "$Ausgangsbereich"
        Me.lblOutRange2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutSelect2
        '
        Me.lblOutSelect2.BackColor = System.Drawing.Color.Transparent
        Me.lblOutSelect2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutSelect2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSelect2.ForeColor = System.Drawing.Color.Navy
        Me.lblOutSelect2.Location = New System.Drawing.Point(14, 209)
        Me.lblOutSelect2.Name = "lblOutSelect2"
        Me.lblOutSelect2.Size = New System.Drawing.Size(164, 16)
        Me.lblOutSelect2.TabIndex = 204
        Me.lblOutSelect2.Tag = "172"
        Me.lblOutSelect2.Text = "$Messgrösse wählen:"
        Me.lblOutSelect2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHigh2
        '
        Me.txtHigh2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Out2Hi", True))
        Me.txtHigh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHigh2.Location = New System.Drawing.Point(230, 232)
        Me.txtHigh2.MaxLength = 5
        Me.txtHigh2.Name = "txtHigh2"
        Me.txtHigh2.Size = New System.Drawing.Size(40, 22)
        Me.txtHigh2.TabIndex = 203
        Me.txtHigh2.Text = "100"
        '
        'txtLow2
        '
        Me.txtLow2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Out2Low", True))
        Me.txtLow2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLow2.Location = New System.Drawing.Point(182, 232)
        Me.txtLow2.MaxLength = 5
        Me.txtLow2.Name = "txtLow2"
        Me.txtLow2.Size = New System.Drawing.Size(40, 22)
        Me.txtLow2.TabIndex = 202
        Me.txtLow2.Text = "0"
        '
        'cbOut2
        '
        Me.cbOut2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOut2.Items.AddRange(New Object() {"$Fühler 1", "$Fühler 2", "$Fühler 3", "$Fühler 4", "$Formel Interpreter"})
        Me.cbOut2.Location = New System.Drawing.Point(182, 206)
        Me.cbOut2.Name = "cbOut2"
        Me.cbOut2.Size = New System.Drawing.Size(200, 24)
        Me.cbOut2.TabIndex = 201
        '
        'lblOutRange1
        '
        Me.lblOutRange1.BackColor = System.Drawing.Color.Transparent
        Me.lblOutRange1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutRange1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutRange1.ForeColor = System.Drawing.Color.Navy
        Me.lblOutRange1.Location = New System.Drawing.Point(14, 143)
        Me.lblOutRange1.Name = "lblOutRange1"
        Me.lblOutRange1.Size = New System.Drawing.Size(164, 16)
        Me.lblOutRange1.TabIndex = 198
        Me.lblOutRange1.Tag = "173"
        Me.lblOutRange1.Text = "$Ausgangsbereich"
        Me.lblOutRange1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "Endstufe", True))
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.ForeColor = System.Drawing.Color.Navy
        Me.lblType.Location = New System.Drawing.Point(179, 50)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(119, 20)
        Me.lblType.TabIndex = 197
        Me.lblType.Text = "$0..1V"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOutSelect1
        '
        Me.lblOutSelect1.BackColor = System.Drawing.Color.Transparent
        Me.lblOutSelect1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutSelect1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSelect1.ForeColor = System.Drawing.Color.Navy
        Me.lblOutSelect1.Location = New System.Drawing.Point(14, 119)
        Me.lblOutSelect1.Name = "lblOutSelect1"
        Me.lblOutSelect1.Size = New System.Drawing.Size(164, 16)
        Me.lblOutSelect1.TabIndex = 195
        Me.lblOutSelect1.Tag = "172"
        Me.lblOutSelect1.Text = "$Messgrösse wählen:"
        Me.lblOutSelect1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHigh1
        '
        Me.txtHigh1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Out1Hi", True))
        Me.txtHigh1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHigh1.Location = New System.Drawing.Point(230, 141)
        Me.txtHigh1.MaxLength = 5
        Me.txtHigh1.Name = "txtHigh1"
        Me.txtHigh1.Size = New System.Drawing.Size(40, 22)
        Me.txtHigh1.TabIndex = 194
        Me.txtHigh1.Text = "100"
        '
        'txtLow1
        '
        Me.txtLow1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Out1Low", True))
        Me.txtLow1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLow1.Location = New System.Drawing.Point(182, 141)
        Me.txtLow1.MaxLength = 5
        Me.txtLow1.Name = "txtLow1"
        Me.txtLow1.Size = New System.Drawing.Size(40, 22)
        Me.txtLow1.TabIndex = 193
        Me.txtLow1.Text = "0"
        '
        'cbOut1
        '
        Me.cbOut1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOut1.Location = New System.Drawing.Point(182, 115)
        Me.cbOut1.Name = "cbOut1"
        Me.cbOut1.Size = New System.Drawing.Size(200, 24)
        Me.cbOut1.TabIndex = 192
        '
        'lblAnalog
        '
        Me.lblAnalog.BackColor = System.Drawing.Color.Transparent
        Me.lblAnalog.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalog.ForeColor = System.Drawing.Color.Navy
        Me.lblAnalog.Location = New System.Drawing.Point(3, 15)
        Me.lblAnalog.Name = "lblAnalog"
        Me.lblAnalog.Size = New System.Drawing.Size(288, 24)
        Me.lblAnalog.TabIndex = 191
        Me.lblAnalog.Tag = "33"
        Me.lblAnalog.Text = "$Analog Ausgang"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(14, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(365, 16)
        Me.Label6.TabIndex = 208
        Me.Label6.Tag = "175"
        Me.Label6.Text = "$Ausgang 1"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 103
        Me.btnCancel.Tag = "3"
        Me.btnCancel.Text = "$Cancel"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmWriteProtect, Me.cmFullProtect})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(182, 48)
        '
        'cmWriteProtect
        '
        Me.cmWriteProtect.Name = "cmWriteProtect"
        Me.cmWriteProtect.Size = New System.Drawing.Size(181, 22)
        Me.cmWriteProtect.Text = "$Schreibschutz"
        '
        'cmFullProtect
        '
        Me.cmFullProtect.Name = "cmFullProtect"
        Me.cmFullProtect.Size = New System.Drawing.Size(181, 22)
        Me.cmFullProtect.Text = "$Schreib/Leseschutz"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(361, 342)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 105
        Me.btnOK.Tag = "2"
        Me.btnOK.Text = "$OK"
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 105
        Me.btAdopt.Tag = "661"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmPF4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btAdopt)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmPF4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$PF4"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        CType(Me.PropertiesBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProbe.ResumeLayout(False)
        Me.pnlProbeAnalog.ResumeLayout(False)
        Me.pnlProbeAnalog.PerformLayout()
        Me.pnlProbeHC2.ResumeLayout(False)
        Me.pnlProbeHC2.PerformLayout()
        CType(Me.ProbeBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLanguage.ResumeLayout(False)
        Me.pnlLanguage.PerformLayout()
        Me.pnlPt100.ResumeLayout(False)
        Me.pnlPt100.PerformLayout()
        Me.pnlDisplay.ResumeLayout(False)
        Me.pnlDisplay.PerformLayout()
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbContrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSystem.ResumeLayout(False)
        CType(Me.MFGBinding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasureBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPressure.ResumeLayout(False)
        Me.pnlPressure.PerformLayout()
        Me.pnlRelais.ResumeLayout(False)
        Me.pnlAnalog.ResumeLayout(False)
        Me.pnlAnalog.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
