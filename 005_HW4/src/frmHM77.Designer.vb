Partial Class frmHM77
    Inherits MyBaseForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einheiten")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Alarme")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Analog Ausgänge")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Heizung")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Reinigung")
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUpdateRoPCB = New System.Windows.Forms.ToolStripMenuItem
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
        Me.cbHumiLimit = New System.Windows.Forms.CheckBox
        Me.PropertiesBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.llSetTime = New System.Windows.Forms.LinkLabel
        Me.LblNewResult = New System.Windows.Forms.Label
        Me.StatusInfoBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.LblNow = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPressureConst = New System.Windows.Forms.Label
        Me.cbCalc = New System.Windows.Forms.ComboBox
        Me.txtPressureConst = New System.Windows.Forms.TextBox
        Me.lblCalc = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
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
        Me.lblProtectionData = New System.Windows.Forms.Label
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.llChangeAddress = New System.Windows.Forms.LinkLabel
        Me.lblAddressData = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblDeviceSerialData = New System.Windows.Forms.Label
        Me.MeasureBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblDeviceVersionData = New System.Windows.Forms.Label
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblDeviceNameData = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblDeviceInfo = New System.Windows.Forms.Label
        Me.pnlCheck = New System.Windows.Forms.Panel
        Me.lblSensorStatusT = New System.Windows.Forms.Label
        Me.lblInfoCheck1 = New System.Windows.Forms.Label
        Me.lblSensorStatus = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label35 = New System.Windows.Forms.Label
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.pnlCheckContr = New System.Windows.Forms.Panel
        Me.Label37 = New System.Windows.Forms.Label
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.pnlProbe = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblProbe = New System.Windows.Forms.Label
        Me.lblLowAlert = New System.Windows.Forms.Label
        Me.lblHighAlert = New System.Windows.Forms.Label
        Me.lblHysterese = New System.Windows.Forms.Label
        Me.ckbAlertCalc = New System.Windows.Forms.CheckBox
        Me.ckbAlertTemp = New System.Windows.Forms.CheckBox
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
        Me.lblProbeVersion = New System.Windows.Forms.Label
        Me.lblProbeSerialData = New System.Windows.Forms.Label
        Me.ProbeBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblProbeSerial = New System.Windows.Forms.Label
        Me.lblProbeVersionData = New System.Windows.Forms.Label
        Me.pnlHeat = New System.Windows.Forms.Panel
        Me.lblHeatInfo = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ckbTrend = New System.Windows.Forms.CheckBox
        Me.pnlHeatContr = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.pnlClean = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblCleanInfo = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlLanguage = New System.Windows.Forms.Panel
        Me.txtUnitHumi = New System.Windows.Forms.TextBox
        Me.cmbUnitTemperature = New System.Windows.Forms.ComboBox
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
        Me.cmbUnitPressure = New System.Windows.Forms.ComboBox
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.pnlAnalog = New System.Windows.Forms.Panel
        Me.lblEndstufe = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblOutRange2 = New System.Windows.Forms.Label
        Me.lblOutSelect2 = New System.Windows.Forms.Label
        Me.txtHigh2 = New System.Windows.Forms.TextBox
        Me.txtLow2 = New System.Windows.Forms.TextBox
        Me.cbOut2 = New System.Windows.Forms.ComboBox
        Me.lblOutRange1 = New System.Windows.Forms.Label
        Me.lblOutSelect1 = New System.Windows.Forms.Label
        Me.txtHigh1 = New System.Windows.Forms.TextBox
        Me.txtLow1 = New System.Windows.Forms.TextBox
        Me.cbOut1 = New System.Windows.Forms.ComboBox
        Me.lblAnalog = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cbEndstufe = New System.Windows.Forms.ComboBox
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
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSystem.SuspendLayout()
        CType(Me.MFGBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasureBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCheck.SuspendLayout()
        Me.pnlCheckContr.SuspendLayout()
        Me.pnlProbe.SuspendLayout()
        CType(Me.ProbeBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeat.SuspendLayout()
        Me.pnlHeatContr.SuspendLayout()
        Me.pnlClean.SuspendLayout()
        Me.pnlLanguage.SuspendLayout()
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
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUpdate, Me.tsmUpdateRoPCB, Me.ProtokollErstellenToolStripMenuItem, Me.SerienummerÄndernToolStripMenuItem})
        Me.tsmExtras.Name = "tsmExtras"
        Me.tsmExtras.Size = New System.Drawing.Size(55, 20)
        Me.tsmExtras.Tag = "15"
        Me.tsmExtras.Text = "$Extras"
        '
        'tsmUpdate
        '
        Me.tsmUpdate.Name = "tsmUpdate"
        Me.tsmUpdate.Size = New System.Drawing.Size(208, 22)
        Me.tsmUpdate.Tag = "16"
        Me.tsmUpdate.Text = "$Firmware update"
        '
        'tsmUpdateRoPCB
        '
        Me.tsmUpdateRoPCB.Name = "tsmUpdateRoPCB"
        Me.tsmUpdateRoPCB.Size = New System.Drawing.Size(208, 22)
        Me.tsmUpdateRoPCB.Tag = "403"
        Me.tsmUpdateRoPCB.Text = "$Firmware update RoPCB"
        '
        'ProtokollErstellenToolStripMenuItem
        '
        Me.ProtokollErstellenToolStripMenuItem.Name = "ProtokollErstellenToolStripMenuItem"
        Me.ProtokollErstellenToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ProtokollErstellenToolStripMenuItem.Tag = "17"
        Me.ProtokollErstellenToolStripMenuItem.Text = "$Protokoll erstellen"
        '
        'SerienummerÄndernToolStripMenuItem
        '
        Me.SerienummerÄndernToolStripMenuItem.Name = "SerienummerÄndernToolStripMenuItem"
        Me.SerienummerÄndernToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSettings)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSystem)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlCheck)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProbe)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHeat)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlClean)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlLanguage)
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
        TreeNode4.Name = "pnlProbe"
        TreeNode4.Tag = "32"
        TreeNode4.Text = "$Alarme"
        TreeNode5.Name = "pnlAnalog"
        TreeNode5.Tag = "33"
        TreeNode5.Text = "$Analog Ausgänge"
        TreeNode6.Name = "pnlHeat"
        TreeNode6.Tag = "36"
        TreeNode6.Text = "$Heizung"
        TreeNode7.Name = "pnlClean"
        TreeNode7.Tag = "37"
        TreeNode7.Text = "$Reinigung"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.cbHumiLimit)
        Me.pnlSettings.Controls.Add(Me.llSetTime)
        Me.pnlSettings.Controls.Add(Me.LblNewResult)
        Me.pnlSettings.Controls.Add(Me.LblNow)
        Me.pnlSettings.Controls.Add(Me.Label3)
        Me.pnlSettings.Controls.Add(Me.lblPressureConst)
        Me.pnlSettings.Controls.Add(Me.cbCalc)
        Me.pnlSettings.Controls.Add(Me.txtPressureConst)
        Me.pnlSettings.Controls.Add(Me.lblCalc)
        Me.pnlSettings.Controls.Add(Me.Label9)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.txtDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.CheckBox2)
        Me.pnlSettings.Controls.Add(Me.CheckBox1)
        Me.pnlSettings.Controls.Add(Me.TextBox1)
        Me.pnlSettings.Controls.Add(Me.TextBox2)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSettings.ForeColor = System.Drawing.Color.Navy
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 225
        '
        'cbHumiLimit
        '
        Me.cbHumiLimit.BackColor = System.Drawing.Color.Transparent
        Me.cbHumiLimit.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "MeasureLimitEnable", True))
        Me.cbHumiLimit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHumiLimit.ForeColor = System.Drawing.Color.Navy
        Me.cbHumiLimit.Location = New System.Drawing.Point(14, 190)
        Me.cbHumiLimit.Name = "cbHumiLimit"
        Me.cbHumiLimit.Size = New System.Drawing.Size(279, 20)
        Me.cbHumiLimit.TabIndex = 249
        Me.cbHumiLimit.Tag = "400"
        Me.cbHumiLimit.Text = "$Begrenzen"
        Me.cbHumiLimit.UseVisualStyleBackColor = False
        '
        'PropertiesBinding
        '
        Me.PropertiesBinding.DataSource = GetType(IxlaVia.HM77.HM77Properties)
        '
        'llSetTime
        '
        Me.llSetTime.BackColor = System.Drawing.Color.Transparent
        Me.llSetTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llSetTime.Location = New System.Drawing.Point(200, 157)
        Me.llSetTime.Name = "llSetTime"
        Me.llSetTime.Size = New System.Drawing.Size(304, 18)
        Me.llSetTime.TabIndex = 247
        Me.llSetTime.TabStop = True
        Me.llSetTime.Tag = ""
        Me.llSetTime.Text = "$aktuelle PC Zeit übermitteln"
        '
        'LblNewResult
        '
        Me.LblNewResult.BackColor = System.Drawing.Color.Transparent
        Me.LblNewResult.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "DeviceTime", True))
        Me.LblNewResult.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewResult.ForeColor = System.Drawing.Color.Navy
        Me.LblNewResult.Location = New System.Drawing.Point(200, 139)
        Me.LblNewResult.Name = "LblNewResult"
        Me.LblNewResult.Size = New System.Drawing.Size(304, 18)
        Me.LblNewResult.TabIndex = 246
        Me.LblNewResult.Text = "$25.06.2003 12:33 "
        '
        'StatusInfoBinding
        '
        Me.StatusInfoBinding.DataSource = GetType(IxlaVia.HM77.HM77StatusInfo)
        '
        'LblNow
        '
        Me.LblNow.BackColor = System.Drawing.Color.Transparent
        Me.LblNow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNow.ForeColor = System.Drawing.Color.Navy
        Me.LblNow.Location = New System.Drawing.Point(12, 139)
        Me.LblNow.Name = "LblNow"
        Me.LblNow.Size = New System.Drawing.Size(185, 16)
        Me.LblNow.TabIndex = 248
        Me.LblNow.Tag = ""
        Me.LblNow.Text = "$Systemzeit Gerät"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "PressureUnitString", True))
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(270, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 16)
        Me.Label3.TabIndex = 239
        Me.Label3.Tag = ""
        Me.Label3.Text = "$hPa"
        '
        'lblPressureConst
        '
        Me.lblPressureConst.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureConst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureConst.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureConst.Location = New System.Drawing.Point(12, 115)
        Me.lblPressureConst.Name = "lblPressureConst"
        Me.lblPressureConst.Size = New System.Drawing.Size(185, 16)
        Me.lblPressureConst.TabIndex = 238
        Me.lblPressureConst.Tag = "154"
        Me.lblPressureConst.Text = "$Druck Konstante"
        '
        'cbCalc
        '
        Me.cbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbCalc.ItemHeight = 14
        Me.cbCalc.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbCalc.Location = New System.Drawing.Point(199, 88)
        Me.cbCalc.MaxDropDownItems = 11
        Me.cbCalc.Name = "cbCalc"
        Me.cbCalc.Size = New System.Drawing.Size(216, 22)
        Me.cbCalc.TabIndex = 235
        '
        'txtPressureConst
        '
        Me.txtPressureConst.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "PressureConst", True))
        Me.txtPressureConst.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtPressureConst.Location = New System.Drawing.Point(199, 112)
        Me.txtPressureConst.MaxLength = 8
        Me.txtPressureConst.Name = "txtPressureConst"
        Me.txtPressureConst.Size = New System.Drawing.Size(70, 22)
        Me.txtPressureConst.TabIndex = 236
        Me.txtPressureConst.Text = "1013.25"
        '
        'lblCalc
        '
        Me.lblCalc.BackColor = System.Drawing.Color.Transparent
        Me.lblCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc.ForeColor = System.Drawing.Color.Navy
        Me.lblCalc.Location = New System.Drawing.Point(12, 91)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(185, 16)
        Me.lblCalc.TabIndex = 237
        Me.lblCalc.Tag = "153"
        Me.lblCalc.Text = "$Berechnung"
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
        'txtDeviceDescription
        '
        Me.txtDeviceDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Description", True))
        Me.txtDeviceDescription.Location = New System.Drawing.Point(199, 64)
        Me.txtDeviceDescription.MaxLength = 30
        Me.txtDeviceDescription.Name = "txtDeviceDescription"
        Me.txtDeviceDescription.Size = New System.Drawing.Size(216, 22)
        Me.txtDeviceDescription.TabIndex = 229
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValue2Enable", True))
        Me.CheckBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox2.Location = New System.Drawing.Point(14, 238)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(279, 20)
        Me.CheckBox2.TabIndex = 228
        Me.CheckBox2.Tag = "142"
        Me.CheckBox2.Text = "$Festwert für Temperatur verwenden"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValue1Enable", True))
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox1.Location = New System.Drawing.Point(14, 214)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(279, 20)
        Me.CheckBox1.TabIndex = 227
        Me.CheckBox1.Tag = "141"
        Me.CheckBox1.Text = "$Festwert für Feuchte verwenden"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValue2", True))
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(295, 237)
        Me.TextBox1.MaxLength = 5
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(66, 22)
        Me.TextBox1.TabIndex = 226
        Me.TextBox1.Text = "23"
        '
        'TextBox2
        '
        Me.TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValue1", True))
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(295, 213)
        Me.TextBox2.MaxLength = 5
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(66, 22)
        Me.TextBox2.TabIndex = 225
        Me.TextBox2.Text = "35"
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
        Me.pnlSystem.Controls.Add(Me.lblProtectionData)
        Me.pnlSystem.Controls.Add(Me.llChangeProtection)
        Me.pnlSystem.Controls.Add(Me.lblDeviceLock)
        Me.pnlSystem.Controls.Add(Me.llChangeAddress)
        Me.pnlSystem.Controls.Add(Me.lblAddressData)
        Me.pnlSystem.Controls.Add(Me.lblAddress)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerialData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersionData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerial)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersion)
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
        Me.Label45.Location = New System.Drawing.Point(12, 200)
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
        Me.lblFWUpdID.Location = New System.Drawing.Point(317, 200)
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
        Me.lblFWUpdDate.Location = New System.Drawing.Point(178, 200)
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
        Me.lblHWVersionData.Location = New System.Drawing.Point(178, 104)
        Me.lblHWVersionData.Name = "lblHWVersionData"
        Me.lblHWVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblHWVersionData.TabIndex = 117
        Me.lblHWVersionData.Text = "???"
        '
        'MFGBinding
        '
        Me.MFGBinding.DataSource = GetType(IxlaVia.HM77.HM77MFG)
        '
        'lblHWVersion
        '
        Me.lblHWVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblHWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersion.Location = New System.Drawing.Point(12, 104)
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
        Me.Label36.Location = New System.Drawing.Point(12, 176)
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
        Me.lblFdaId.Location = New System.Drawing.Point(317, 176)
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
        Me.lblFdaDate.Location = New System.Drawing.Point(178, 176)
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
        Me.lblDeviceID.Location = New System.Drawing.Point(178, 152)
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
        Me.Label28.Location = New System.Drawing.Point(12, 152)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(164, 16)
        Me.Label28.TabIndex = 84
        Me.Label28.Tag = "49"
        Me.Label28.Text = "$RPC"
        '
        'lblProtectionData
        '
        Me.lblProtectionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProtectionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtectionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProtectionData.Location = New System.Drawing.Point(178, 256)
        Me.lblProtectionData.Name = "lblProtectionData"
        Me.lblProtectionData.Size = New System.Drawing.Size(127, 18)
        Me.lblProtectionData.TabIndex = 78
        Me.lblProtectionData.Text = "?"
        '
        'llChangeProtection
        '
        Me.llChangeProtection.BackColor = System.Drawing.Color.Transparent
        Me.llChangeProtection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeProtection.Location = New System.Drawing.Point(317, 256)
        Me.llChangeProtection.Name = "llChangeProtection"
        Me.llChangeProtection.Size = New System.Drawing.Size(198, 18)
        Me.llChangeProtection.TabIndex = 77
        Me.llChangeProtection.TabStop = True
        Me.llChangeProtection.Tag = "46"
        Me.llChangeProtection.Text = "$ändern"
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(12, 256)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(164, 16)
        Me.lblDeviceLock.TabIndex = 73
        Me.lblDeviceLock.Tag = "45"
        Me.lblDeviceLock.Text = "$Schreibschutz"
        '
        'llChangeAddress
        '
        Me.llChangeAddress.BackColor = System.Drawing.Color.Transparent
        Me.llChangeAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeAddress.Location = New System.Drawing.Point(317, 232)
        Me.llChangeAddress.Name = "llChangeAddress"
        Me.llChangeAddress.Size = New System.Drawing.Size(198, 18)
        Me.llChangeAddress.TabIndex = 6
        Me.llChangeAddress.TabStop = True
        Me.llChangeAddress.Tag = "46"
        Me.llChangeAddress.Text = "$ändern"
        '
        'lblAddressData
        '
        Me.lblAddressData.BackColor = System.Drawing.Color.Transparent
        Me.lblAddressData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressData.ForeColor = System.Drawing.Color.Navy
        Me.lblAddressData.Location = New System.Drawing.Point(178, 232)
        Me.lblAddressData.Name = "lblAddressData"
        Me.lblAddressData.Size = New System.Drawing.Size(56, 18)
        Me.lblAddressData.TabIndex = 5
        Me.lblAddressData.Text = "0"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Navy
        Me.lblAddress.Location = New System.Drawing.Point(12, 232)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(164, 16)
        Me.lblAddress.TabIndex = 65
        Me.lblAddress.Tag = "44"
        Me.lblAddress.Text = "$Netzwerkadresse"
        '
        'lblDeviceSerialData
        '
        Me.lblDeviceSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerialData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MeasureBinding, "Serialnumber", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, """0"""))
        Me.lblDeviceSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerialData.Location = New System.Drawing.Point(178, 128)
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
        Me.lblDeviceVersionData.Location = New System.Drawing.Point(178, 80)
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
        Me.lblDeviceSerial.Location = New System.Drawing.Point(12, 128)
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
        Me.lblDeviceVersion.Location = New System.Drawing.Point(12, 80)
        Me.lblDeviceVersion.Name = "lblDeviceVersion"
        Me.lblDeviceVersion.Size = New System.Drawing.Size(164, 16)
        Me.lblDeviceVersion.TabIndex = 56
        Me.lblDeviceVersion.Tag = "41"
        Me.lblDeviceVersion.Text = "$Software Release"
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
        'pnlCheck
        '
        Me.pnlCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlCheck.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCheck.Controls.Add(Me.lblSensorStatusT)
        Me.pnlCheck.Controls.Add(Me.lblInfoCheck1)
        Me.pnlCheck.Controls.Add(Me.lblSensorStatus)
        Me.pnlCheck.Controls.Add(Me.Label34)
        Me.pnlCheck.Controls.Add(Me.ComboBox3)
        Me.pnlCheck.Controls.Add(Me.DateTimePicker3)
        Me.pnlCheck.Controls.Add(Me.CheckBox20)
        Me.pnlCheck.Controls.Add(Me.ProgressBar1)
        Me.pnlCheck.Controls.Add(Me.LinkLabel2)
        Me.pnlCheck.Controls.Add(Me.Label35)
        Me.pnlCheck.Controls.Add(Me.LinkLabel3)
        Me.pnlCheck.Controls.Add(Me.pnlCheckContr)
        Me.pnlCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.pnlCheck.Location = New System.Drawing.Point(0, 0)
        Me.pnlCheck.Name = "pnlCheck"
        Me.pnlCheck.Size = New System.Drawing.Size(510, 300)
        Me.pnlCheck.TabIndex = 227
        '
        'lblSensorStatusT
        '
        Me.lblSensorStatusT.AutoSize = True
        Me.lblSensorStatusT.BackColor = System.Drawing.Color.Transparent
        Me.lblSensorStatusT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensorStatusT.ForeColor = System.Drawing.Color.Navy
        Me.lblSensorStatusT.Location = New System.Drawing.Point(180, 134)
        Me.lblSensorStatusT.Name = "lblSensorStatusT"
        Me.lblSensorStatusT.Size = New System.Drawing.Size(0, 16)
        Me.lblSensorStatusT.TabIndex = 71
        '
        'lblInfoCheck1
        '
        Me.lblInfoCheck1.AutoSize = True
        Me.lblInfoCheck1.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoCheck1.ForeColor = System.Drawing.Color.Navy
        Me.lblInfoCheck1.Location = New System.Drawing.Point(248, 74)
        Me.lblInfoCheck1.Name = "lblInfoCheck1"
        Me.lblInfoCheck1.Size = New System.Drawing.Size(0, 16)
        Me.lblInfoCheck1.TabIndex = 61
        Me.lblInfoCheck1.Tag = ""
        '
        'lblSensorStatus
        '
        Me.lblSensorStatus.AutoSize = True
        Me.lblSensorStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSensorStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensorStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblSensorStatus.Location = New System.Drawing.Point(180, 111)
        Me.lblSensorStatus.Name = "lblSensorStatus"
        Me.lblSensorStatus.Size = New System.Drawing.Size(0, 16)
        Me.lblSensorStatus.TabIndex = 54
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        Me.Label34.Location = New System.Drawing.Point(28, 75)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(69, 16)
        Me.Label34.TabIndex = 32
        Me.Label34.Tag = "323"
        Me.Label34.Text = "$Zeitpunkt"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(180, 46)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(168, 24)
        Me.ComboBox3.TabIndex = 31
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.CustomFormat = "HH:mm"
        Me.DateTimePicker3.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "CheckFistDate", True))
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Location = New System.Drawing.Point(180, 72)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.ShowUpDown = True
        Me.DateTimePicker3.Size = New System.Drawing.Size(64, 22)
        Me.DateTimePicker3.TabIndex = 30
        '
        'CheckBox20
        '
        Me.CheckBox20.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox20.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "CheckIntervalEnable", True))
        Me.CheckBox20.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox20.Location = New System.Drawing.Point(10, 48)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(165, 20)
        Me.CheckBox20.TabIndex = 29
        Me.CheckBox20.Tag = "322"
        Me.CheckBox20.Text = "$Intervall (Gut)"
        Me.CheckBox20.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(261, 114)
        Me.ProgressBar1.Maximum = 50
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 67
        Me.ProgressBar1.Value = 7
        Me.ProgressBar1.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Location = New System.Drawing.Point(7, 111)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(205, 16)
        Me.LinkLabel2.TabIndex = 52
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Tag = "328"
        Me.LinkLabel2.Text = "$Feuchte Kontrollieren"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(3, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(480, 24)
        Me.Label35.TabIndex = 28
        Me.Label35.Tag = "38"
        Me.Label35.Text = "$Sensorkontolle"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel3.Location = New System.Drawing.Point(8, 134)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(205, 16)
        Me.LinkLabel3.TabIndex = 72
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Tag = "331"
        Me.LinkLabel3.Text = "$Temp Kontrollieren"
        '
        'pnlCheckContr
        '
        Me.pnlCheckContr.BackColor = System.Drawing.Color.Transparent
        Me.pnlCheckContr.Controls.Add(Me.Label37)
        Me.pnlCheckContr.Controls.Add(Me.TextBox24)
        Me.pnlCheckContr.Controls.Add(Me.Label5)
        Me.pnlCheckContr.Controls.Add(Me.Label15)
        Me.pnlCheckContr.Controls.Add(Me.TextBox17)
        Me.pnlCheckContr.Controls.Add(Me.Label27)
        Me.pnlCheckContr.Location = New System.Drawing.Point(7, 155)
        Me.pnlCheckContr.Name = "pnlCheckContr"
        Me.pnlCheckContr.Size = New System.Drawing.Size(361, 59)
        Me.pnlCheckContr.TabIndex = 73
        Me.pnlCheckContr.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.ForeColor = System.Drawing.Color.Navy
        Me.Label37.Location = New System.Drawing.Point(1, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(68, 16)
        Me.Label37.TabIndex = 53
        Me.Label37.Tag = "321"
        Me.Label37.Text = "$Toleranz"
        '
        'TextBox24
        '
        Me.TextBox24.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "CheckToleranceT", True))
        Me.TextBox24.Location = New System.Drawing.Point(172, 31)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(30, 22)
        Me.TextBox24.TabIndex = 69
        Me.TextBox24.Text = "8.8"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HumiUnitString", True))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(202, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 16)
        Me.Label5.TabIndex = 68
        Me.Label5.Tag = ""
        Me.Label5.Text = "%rH"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(202, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 16)
        Me.Label15.TabIndex = 70
        Me.Label15.Tag = ""
        Me.Label15.Text = "°C"
        '
        'TextBox17
        '
        Me.TextBox17.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "CheckTolerance", True))
        Me.TextBox17.Location = New System.Drawing.Point(172, 6)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(30, 22)
        Me.TextBox17.TabIndex = 60
        Me.TextBox17.Text = "8.8"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.ForeColor = System.Drawing.Color.Navy
        Me.Label27.Location = New System.Drawing.Point(2, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(68, 16)
        Me.Label27.TabIndex = 59
        Me.Label27.Tag = "321"
        Me.Label27.Text = "$Toleranz"
        '
        'pnlProbe
        '
        Me.pnlProbe.AutoScroll = True
        Me.pnlProbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProbe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProbe.Controls.Add(Me.Label1)
        Me.pnlProbe.Controls.Add(Me.Label4)
        Me.pnlProbe.Controls.Add(Me.Label2)
        Me.pnlProbe.Controls.Add(Me.lblProbe)
        Me.pnlProbe.Controls.Add(Me.lblLowAlert)
        Me.pnlProbe.Controls.Add(Me.lblHighAlert)
        Me.pnlProbe.Controls.Add(Me.lblHysterese)
        Me.pnlProbe.Controls.Add(Me.ckbAlertCalc)
        Me.pnlProbe.Controls.Add(Me.ckbAlertTemp)
        Me.pnlProbe.Controls.Add(Me.ckbAlertHumi)
        Me.pnlProbe.Controls.Add(Me.txtCalcHysterese)
        Me.pnlProbe.Controls.Add(Me.txtTempHysterese)
        Me.pnlProbe.Controls.Add(Me.txtHumiHysterese)
        Me.pnlProbe.Controls.Add(Me.txtCalcHigh)
        Me.pnlProbe.Controls.Add(Me.txtTempHigh)
        Me.pnlProbe.Controls.Add(Me.txtHumiHigh)
        Me.pnlProbe.Controls.Add(Me.txtCalcLow)
        Me.pnlProbe.Controls.Add(Me.txtTempLow)
        Me.pnlProbe.Controls.Add(Me.txtHumiLow)
        Me.pnlProbe.Controls.Add(Me.lblProbeVersion)
        Me.pnlProbe.Controls.Add(Me.lblProbeSerialData)
        Me.pnlProbe.Controls.Add(Me.lblProbeSerial)
        Me.pnlProbe.Controls.Add(Me.lblProbeVersionData)
        Me.pnlProbe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbe.Name = "pnlProbe"
        Me.pnlProbe.Size = New System.Drawing.Size(510, 300)
        Me.pnlProbe.TabIndex = 166
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HumiUnitString", True))
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(361, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 192
        Me.Label1.Tag = ""
        Me.Label1.Text = "rH"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "CalcUnitString", True))
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(361, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 16)
        Me.Label4.TabIndex = 195
        Me.Label4.Tag = ""
        Me.Label4.Text = "$%rH"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "TempUnitString", True))
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(361, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 16)
        Me.Label2.TabIndex = 193
        Me.Label2.Tag = ""
        Me.Label2.Text = "$°C"
        '
        'lblProbe
        '
        Me.lblProbe.BackColor = System.Drawing.Color.Transparent
        Me.lblProbe.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbe.ForeColor = System.Drawing.Color.Navy
        Me.lblProbe.Location = New System.Drawing.Point(3, 15)
        Me.lblProbe.Name = "lblProbe"
        Me.lblProbe.Size = New System.Drawing.Size(480, 24)
        Me.lblProbe.TabIndex = 191
        Me.lblProbe.Tag = "32"
        Me.lblProbe.Text = "$Fühler"
        '
        'lblLowAlert
        '
        Me.lblLowAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblLowAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblLowAlert.Location = New System.Drawing.Point(139, 165)
        Me.lblLowAlert.Name = "lblLowAlert"
        Me.lblLowAlert.Size = New System.Drawing.Size(78, 16)
        Me.lblLowAlert.TabIndex = 188
        Me.lblLowAlert.Tag = "158"
        Me.lblLowAlert.Text = "$Lo-Alarm"
        '
        'lblHighAlert
        '
        Me.lblHighAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblHighAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblHighAlert.Location = New System.Drawing.Point(219, 165)
        Me.lblHighAlert.Name = "lblHighAlert"
        Me.lblHighAlert.Size = New System.Drawing.Size(78, 16)
        Me.lblHighAlert.TabIndex = 187
        Me.lblHighAlert.Tag = "159"
        Me.lblHighAlert.Text = "$Hi-Alarm"
        '
        'lblHysterese
        '
        Me.lblHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblHysterese.Location = New System.Drawing.Point(299, 165)
        Me.lblHysterese.Name = "lblHysterese"
        Me.lblHysterese.Size = New System.Drawing.Size(95, 16)
        Me.lblHysterese.TabIndex = 186
        Me.lblHysterese.Tag = "160"
        Me.lblHysterese.Text = "$Hysterese"
        '
        'ckbAlertCalc
        '
        Me.ckbAlertCalc.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertCalc.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm3Enable", True))
        Me.ckbAlertCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertCalc.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertCalc.Location = New System.Drawing.Point(14, 229)
        Me.ckbAlertCalc.Name = "ckbAlertCalc"
        Me.ckbAlertCalc.Size = New System.Drawing.Size(122, 20)
        Me.ckbAlertCalc.TabIndex = 176
        Me.ckbAlertCalc.Tag = "157"
        Me.ckbAlertCalc.Text = "$Berechnung"
        Me.ckbAlertCalc.UseVisualStyleBackColor = False
        '
        'ckbAlertTemp
        '
        Me.ckbAlertTemp.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertTemp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm2Enable", True))
        Me.ckbAlertTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertTemp.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertTemp.Location = New System.Drawing.Point(14, 205)
        Me.ckbAlertTemp.Name = "ckbAlertTemp"
        Me.ckbAlertTemp.Size = New System.Drawing.Size(122, 20)
        Me.ckbAlertTemp.TabIndex = 172
        Me.ckbAlertTemp.Tag = "156"
        Me.ckbAlertTemp.Text = "$Temperatur"
        Me.ckbAlertTemp.UseVisualStyleBackColor = False
        '
        'ckbAlertHumi
        '
        Me.ckbAlertHumi.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertHumi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm1Enable", True))
        Me.ckbAlertHumi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertHumi.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertHumi.Location = New System.Drawing.Point(14, 181)
        Me.ckbAlertHumi.Name = "ckbAlertHumi"
        Me.ckbAlertHumi.Size = New System.Drawing.Size(122, 20)
        Me.ckbAlertHumi.TabIndex = 168
        Me.ckbAlertHumi.Tag = "155"
        Me.ckbAlertHumi.Text = "$Feuchte"
        Me.ckbAlertHumi.UseVisualStyleBackColor = False
        '
        'txtCalcHysterese
        '
        Me.txtCalcHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Hy", True))
        Me.txtCalcHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHysterese.Location = New System.Drawing.Point(299, 229)
        Me.txtCalcHysterese.MaxLength = 4
        Me.txtCalcHysterese.Name = "txtCalcHysterese"
        Me.txtCalcHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHysterese.TabIndex = 179
        Me.txtCalcHysterese.Text = "0"
        '
        'txtTempHysterese
        '
        Me.txtTempHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Hy", True))
        Me.txtTempHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHysterese.Location = New System.Drawing.Point(299, 205)
        Me.txtTempHysterese.MaxLength = 4
        Me.txtTempHysterese.Name = "txtTempHysterese"
        Me.txtTempHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHysterese.TabIndex = 175
        Me.txtTempHysterese.Text = "0"
        '
        'txtHumiHysterese
        '
        Me.txtHumiHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm1Hy", True))
        Me.txtHumiHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHysterese.Location = New System.Drawing.Point(299, 181)
        Me.txtHumiHysterese.MaxLength = 4
        Me.txtHumiHysterese.Name = "txtHumiHysterese"
        Me.txtHumiHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHysterese.TabIndex = 171
        Me.txtHumiHysterese.Text = "0"
        '
        'txtCalcHigh
        '
        Me.txtCalcHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Hi", True))
        Me.txtCalcHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHigh.Location = New System.Drawing.Point(219, 229)
        Me.txtCalcHigh.MaxLength = 6
        Me.txtCalcHigh.Name = "txtCalcHigh"
        Me.txtCalcHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHigh.TabIndex = 178
        Me.txtCalcHigh.Text = "0"
        '
        'txtTempHigh
        '
        Me.txtTempHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Hi", True))
        Me.txtTempHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHigh.Location = New System.Drawing.Point(219, 205)
        Me.txtTempHigh.MaxLength = 6
        Me.txtTempHigh.Name = "txtTempHigh"
        Me.txtTempHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHigh.TabIndex = 174
        Me.txtTempHigh.Text = "0"
        '
        'txtHumiHigh
        '
        Me.txtHumiHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm1Hi", True))
        Me.txtHumiHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHigh.Location = New System.Drawing.Point(219, 181)
        Me.txtHumiHigh.MaxLength = 6
        Me.txtHumiHigh.Name = "txtHumiHigh"
        Me.txtHumiHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHigh.TabIndex = 170
        Me.txtHumiHigh.Text = "0"
        '
        'txtCalcLow
        '
        Me.txtCalcLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Low", True))
        Me.txtCalcLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcLow.Location = New System.Drawing.Point(139, 229)
        Me.txtCalcLow.MaxLength = 6
        Me.txtCalcLow.Name = "txtCalcLow"
        Me.txtCalcLow.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcLow.TabIndex = 177
        Me.txtCalcLow.Text = "0"
        '
        'txtTempLow
        '
        Me.txtTempLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Low", True))
        Me.txtTempLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempLow.Location = New System.Drawing.Point(139, 205)
        Me.txtTempLow.MaxLength = 6
        Me.txtTempLow.Name = "txtTempLow"
        Me.txtTempLow.Size = New System.Drawing.Size(56, 22)
        Me.txtTempLow.TabIndex = 173
        Me.txtTempLow.Text = "0"
        '
        'txtHumiLow
        '
        Me.txtHumiLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm1Low", True))
        Me.txtHumiLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiLow.Location = New System.Drawing.Point(139, 181)
        Me.txtHumiLow.MaxLength = 6
        Me.txtHumiLow.Name = "txtHumiLow"
        Me.txtHumiLow.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiLow.TabIndex = 169
        Me.txtHumiLow.Text = "0"
        '
        'lblProbeVersion
        '
        Me.lblProbeVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeVersion.Location = New System.Drawing.Point(11, 83)
        Me.lblProbeVersion.Name = "lblProbeVersion"
        Me.lblProbeVersion.Size = New System.Drawing.Size(123, 16)
        Me.lblProbeVersion.TabIndex = 182
        Me.lblProbeVersion.Tag = "151"
        Me.lblProbeVersion.Text = "$Version"
        '
        'lblProbeSerialData
        '
        Me.lblProbeSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeSerialData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBinding, "ProbeSerialnumber", True))
        Me.lblProbeSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeSerialData.Location = New System.Drawing.Point(136, 59)
        Me.lblProbeSerialData.Name = "lblProbeSerialData"
        Me.lblProbeSerialData.Size = New System.Drawing.Size(232, 18)
        Me.lblProbeSerialData.TabIndex = 181
        Me.lblProbeSerialData.Text = "0"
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
        Me.lblProbeSerial.Location = New System.Drawing.Point(11, 59)
        Me.lblProbeSerial.Name = "lblProbeSerial"
        Me.lblProbeSerial.Size = New System.Drawing.Size(123, 16)
        Me.lblProbeSerial.TabIndex = 180
        Me.lblProbeSerial.Tag = "150"
        Me.lblProbeSerial.Text = "$Serienummer"
        '
        'lblProbeVersionData
        '
        Me.lblProbeVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeVersionData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBinding, "ProbeVersion", True))
        Me.lblProbeVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeVersionData.Location = New System.Drawing.Point(136, 83)
        Me.lblProbeVersionData.Name = "lblProbeVersionData"
        Me.lblProbeVersionData.Size = New System.Drawing.Size(232, 18)
        Me.lblProbeVersionData.TabIndex = 183
        Me.lblProbeVersionData.Text = "V0.0"
        '
        'pnlHeat
        '
        Me.pnlHeat.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHeat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHeat.Controls.Add(Me.lblHeatInfo)
        Me.pnlHeat.Controls.Add(Me.Label55)
        Me.pnlHeat.Controls.Add(Me.TextBox9)
        Me.pnlHeat.Controls.Add(Me.Label16)
        Me.pnlHeat.Controls.Add(Me.ckbTrend)
        Me.pnlHeat.Controls.Add(Me.pnlHeatContr)
        Me.pnlHeat.Controls.Add(Me.lblDisplay)
        Me.pnlHeat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.pnlHeat.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeat.Name = "pnlHeat"
        Me.pnlHeat.Size = New System.Drawing.Size(510, 300)
        Me.pnlHeat.TabIndex = 44
        '
        'lblHeatInfo
        '
        Me.lblHeatInfo.AutoSize = True
        Me.lblHeatInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblHeatInfo.ForeColor = System.Drawing.Color.Navy
        Me.lblHeatInfo.Location = New System.Drawing.Point(250, 94)
        Me.lblHeatInfo.Name = "lblHeatInfo"
        Me.lblHeatInfo.Size = New System.Drawing.Size(0, 16)
        Me.lblHeatInfo.TabIndex = 60
        Me.lblHeatInfo.Tag = ""
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.Navy
        Me.Label55.Location = New System.Drawing.Point(250, 256)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(82, 16)
        Me.Label55.TabIndex = 56
        Me.Label55.Tag = ""
        Me.Label55.Text = "°C [0.1 ... 10°]"
        '
        'TextBox9
        '
        Me.TextBox9.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HeatTemp", True))
        Me.TextBox9.Location = New System.Drawing.Point(180, 253)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(64, 22)
        Me.TextBox9.TabIndex = 51
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(10, 256)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 50
        Me.Label16.Tag = "307"
        Me.Label16.Text = "$Heiztemp"
        '
        'ckbTrend
        '
        Me.ckbTrend.BackColor = System.Drawing.Color.Transparent
        Me.ckbTrend.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "HeatAllwaysEnable", True))
        Me.ckbTrend.ForeColor = System.Drawing.Color.Navy
        Me.ckbTrend.Location = New System.Drawing.Point(10, 43)
        Me.ckbTrend.Name = "ckbTrend"
        Me.ckbTrend.Size = New System.Drawing.Size(486, 20)
        Me.ckbTrend.TabIndex = 4
        Me.ckbTrend.Tag = "300"
        Me.ckbTrend.Text = "$Immer Heizen"
        Me.ckbTrend.UseVisualStyleBackColor = False
        '
        'pnlHeatContr
        '
        Me.pnlHeatContr.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeatContr.Controls.Add(Me.Label19)
        Me.pnlHeatContr.Controls.Add(Me.ComboBox1)
        Me.pnlHeatContr.Controls.Add(Me.CheckBox3)
        Me.pnlHeatContr.Controls.Add(Me.DateTimePicker1)
        Me.pnlHeatContr.Controls.Add(Me.Label56)
        Me.pnlHeatContr.Controls.Add(Me.Label8)
        Me.pnlHeatContr.Controls.Add(Me.Label54)
        Me.pnlHeatContr.Controls.Add(Me.CheckBox4)
        Me.pnlHeatContr.Controls.Add(Me.Label53)
        Me.pnlHeatContr.Controls.Add(Me.TextBox3)
        Me.pnlHeatContr.Controls.Add(Me.TextBox8)
        Me.pnlHeatContr.Controls.Add(Me.Label52)
        Me.pnlHeatContr.Controls.Add(Me.Label10)
        Me.pnlHeatContr.Controls.Add(Me.Label51)
        Me.pnlHeatContr.Controls.Add(Me.CheckBox5)
        Me.pnlHeatContr.Controls.Add(Me.TextBox4)
        Me.pnlHeatContr.Controls.Add(Me.Label11)
        Me.pnlHeatContr.Controls.Add(Me.CheckBox7)
        Me.pnlHeatContr.Controls.Add(Me.Label12)
        Me.pnlHeatContr.Controls.Add(Me.TextBox6)
        Me.pnlHeatContr.Controls.Add(Me.TextBox5)
        Me.pnlHeatContr.Controls.Add(Me.Label13)
        Me.pnlHeatContr.Controls.Add(Me.CheckBox6)
        Me.pnlHeatContr.Location = New System.Drawing.Point(6, 63)
        Me.pnlHeatContr.Name = "pnlHeatContr"
        Me.pnlHeatContr.Size = New System.Drawing.Size(361, 183)
        Me.pnlHeatContr.TabIndex = 61
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(22, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 16)
        Me.Label19.TabIndex = 62
        Me.Label19.Tag = "306"
        Me.Label19.Text = "$Heizdauer"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(174, 3)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(168, 24)
        Me.ComboBox1.TabIndex = 31
        '
        'CheckBox3
        '
        Me.CheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox3.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "HeatIntervalEnable", True))
        Me.CheckBox3.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox3.Location = New System.Drawing.Point(4, 5)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(165, 20)
        Me.CheckBox3.TabIndex = 29
        Me.CheckBox3.Tag = "301"
        Me.CheckBox3.Text = "$Intervall"
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "HH:mm"
        Me.DateTimePicker1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "HeatFistDate", True))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(174, 29)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(64, 22)
        Me.DateTimePicker1.TabIndex = 30
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.ForeColor = System.Drawing.Color.Navy
        Me.Label56.Location = New System.Drawing.Point(243, 55)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(29, 16)
        Me.Label56.TabIndex = 57
        Me.Label56.Tag = "308"
        Me.Label56.Text = "min"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(22, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 16)
        Me.Label8.TabIndex = 32
        Me.Label8.Tag = "302"
        Me.Label8.Text = "$Zeitpunkt"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.ForeColor = System.Drawing.Color.Navy
        Me.Label54.Location = New System.Drawing.Point(243, 157)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(21, 16)
        Me.Label54.TabIndex = 55
        Me.Label54.Tag = ""
        Me.Label54.Text = "°C"
        '
        'CheckBox4
        '
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "HeatHumiLowEnable", True))
        Me.CheckBox4.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox4.Location = New System.Drawing.Point(3, 85)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(139, 20)
        Me.CheckBox4.TabIndex = 33
        Me.CheckBox4.Tag = "303"
        Me.CheckBox4.Text = "$Wenn Humi"
        Me.CheckBox4.UseVisualStyleBackColor = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.ForeColor = System.Drawing.Color.Navy
        Me.Label53.Location = New System.Drawing.Point(243, 133)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(21, 16)
        Me.Label53.TabIndex = 54
        Me.Label53.Tag = ""
        Me.Label53.Text = "°C"
        '
        'TextBox3
        '
        Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HeatHumiLowThreshold", True))
        Me.TextBox3.Location = New System.Drawing.Point(173, 83)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(64, 22)
        Me.TextBox3.TabIndex = 34
        '
        'TextBox8
        '
        Me.TextBox8.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HeatDuration", True))
        Me.TextBox8.Location = New System.Drawing.Point(173, 53)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(64, 22)
        Me.TextBox8.TabIndex = 49
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HumiUnitString", True))
        Me.Label52.ForeColor = System.Drawing.Color.Navy
        Me.Label52.Location = New System.Drawing.Point(243, 109)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(34, 16)
        Me.Label52.TabIndex = 53
        Me.Label52.Tag = ""
        Me.Label52.Text = "%rH"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(152, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 16)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "<"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HumiUnitString", True))
        Me.Label51.ForeColor = System.Drawing.Color.Navy
        Me.Label51.Location = New System.Drawing.Point(243, 85)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(34, 16)
        Me.Label51.TabIndex = 52
        Me.Label51.Tag = ""
        Me.Label51.Text = "%rH"
        '
        'CheckBox5
        '
        Me.CheckBox5.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "HeatHumiHighEnable", True))
        Me.CheckBox5.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox5.Location = New System.Drawing.Point(3, 109)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(139, 20)
        Me.CheckBox5.TabIndex = 36
        Me.CheckBox5.Tag = "303"
        Me.CheckBox5.Text = "$Wenn Humi"
        Me.CheckBox5.UseVisualStyleBackColor = False
        '
        'TextBox4
        '
        Me.TextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HeatHumiHighThreshold", True))
        Me.TextBox4.Location = New System.Drawing.Point(173, 107)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(64, 22)
        Me.TextBox4.TabIndex = 37
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(152, 109)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 16)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = ">"
        '
        'CheckBox7
        '
        Me.CheckBox7.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox7.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "HeatTempLowEnable", True))
        Me.CheckBox7.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox7.Location = New System.Drawing.Point(3, 133)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(139, 20)
        Me.CheckBox7.TabIndex = 39
        Me.CheckBox7.Tag = "304"
        Me.CheckBox7.Text = "$Wenn Temp"
        Me.CheckBox7.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(152, 157)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 16)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = ">"
        '
        'TextBox6
        '
        Me.TextBox6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HeatTempLowThreshold", True))
        Me.TextBox6.Location = New System.Drawing.Point(173, 131)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(64, 22)
        Me.TextBox6.TabIndex = 40
        '
        'TextBox5
        '
        Me.TextBox5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HeatTempHighThreshold", True))
        Me.TextBox5.Location = New System.Drawing.Point(173, 155)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(64, 22)
        Me.TextBox5.TabIndex = 43
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(152, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(15, 16)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "<"
        '
        'CheckBox6
        '
        Me.CheckBox6.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox6.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "HeatTempHighEnable", True))
        Me.CheckBox6.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox6.Location = New System.Drawing.Point(3, 157)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(139, 20)
        Me.CheckBox6.TabIndex = 42
        Me.CheckBox6.Tag = "304"
        Me.CheckBox6.Text = "$Wenn Temp"
        Me.CheckBox6.UseVisualStyleBackColor = False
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
        Me.lblDisplay.Tag = "36"
        Me.lblDisplay.Text = "$Heizung"
        '
        'pnlClean
        '
        Me.pnlClean.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlClean.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlClean.Controls.Add(Me.Label14)
        Me.pnlClean.Controls.Add(Me.lblCleanInfo)
        Me.pnlClean.Controls.Add(Me.Label64)
        Me.pnlClean.Controls.Add(Me.Label63)
        Me.pnlClean.Controls.Add(Me.LinkLabel1)
        Me.pnlClean.Controls.Add(Me.TextBox10)
        Me.pnlClean.Controls.Add(Me.Label17)
        Me.pnlClean.Controls.Add(Me.TextBox11)
        Me.pnlClean.Controls.Add(Me.Label18)
        Me.pnlClean.Controls.Add(Me.Label24)
        Me.pnlClean.Controls.Add(Me.ComboBox2)
        Me.pnlClean.Controls.Add(Me.DateTimePicker2)
        Me.pnlClean.Controls.Add(Me.CheckBox14)
        Me.pnlClean.Controls.Add(Me.Label25)
        Me.pnlClean.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClean.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.pnlClean.Location = New System.Drawing.Point(0, 0)
        Me.pnlClean.Name = "pnlClean"
        Me.pnlClean.Size = New System.Drawing.Size(510, 300)
        Me.pnlClean.TabIndex = 226
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(5, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(303, 16)
        Me.Label14.TabIndex = 61
        Me.Label14.Tag = "309"
        Me.Label14.Text = "$Reinigung nur möglich bei Speisespannug > 15V"
        '
        'lblCleanInfo
        '
        Me.lblCleanInfo.AutoSize = True
        Me.lblCleanInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblCleanInfo.ForeColor = System.Drawing.Color.Navy
        Me.lblCleanInfo.Location = New System.Drawing.Point(250, 94)
        Me.lblCleanInfo.Name = "lblCleanInfo"
        Me.lblCleanInfo.Size = New System.Drawing.Size(0, 16)
        Me.lblCleanInfo.TabIndex = 60
        Me.lblCleanInfo.Tag = ""
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.ForeColor = System.Drawing.Color.Navy
        Me.Label64.Location = New System.Drawing.Point(250, 152)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(85, 16)
        Me.Label64.TabIndex = 59
        Me.Label64.Text = "°C [max 150°]"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.ForeColor = System.Drawing.Color.Navy
        Me.Label63.Location = New System.Drawing.Point(250, 128)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(29, 16)
        Me.Label63.TabIndex = 58
        Me.Label63.Tag = "318"
        Me.Label63.Text = "min"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Location = New System.Drawing.Point(353, 68)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(99, 16)
        Me.LinkLabel1.TabIndex = 52
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "317"
        Me.LinkLabel1.Text = "$Jetzt Reinigen"
        '
        'TextBox10
        '
        Me.TextBox10.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "CleanTemp", True))
        Me.TextBox10.Location = New System.Drawing.Point(180, 150)
        Me.TextBox10.MaxLength = 3
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(64, 22)
        Me.TextBox10.TabIndex = 51
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(10, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(113, 16)
        Me.Label17.TabIndex = 50
        Me.Label17.Tag = "316"
        Me.Label17.Text = "$Reinigungstemp"
        '
        'TextBox11
        '
        Me.TextBox11.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "CleanDuration", True))
        Me.TextBox11.Location = New System.Drawing.Point(180, 126)
        Me.TextBox11.MaxLength = 3
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(64, 22)
        Me.TextBox11.TabIndex = 49
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(10, 128)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(118, 16)
        Me.Label18.TabIndex = 48
        Me.Label18.Tag = "315"
        Me.Label18.Text = "$Reinigungsdauer"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.ForeColor = System.Drawing.Color.Navy
        Me.Label24.Location = New System.Drawing.Point(28, 94)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(69, 16)
        Me.Label24.TabIndex = 32
        Me.Label24.Tag = "311"
        Me.Label24.Text = "$Zeitpunkt"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(180, 65)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(168, 24)
        Me.ComboBox2.TabIndex = 31
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "HH:mm"
        Me.DateTimePicker2.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "CleanFistDate", True))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(180, 91)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.ShowUpDown = True
        Me.DateTimePicker2.Size = New System.Drawing.Size(64, 22)
        Me.DateTimePicker2.TabIndex = 30
        '
        'CheckBox14
        '
        Me.CheckBox14.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox14.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "CleanIntervalEnable", True))
        Me.CheckBox14.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox14.Location = New System.Drawing.Point(10, 67)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(165, 20)
        Me.CheckBox14.TabIndex = 29
        Me.CheckBox14.Tag = "310"
        Me.CheckBox14.Text = "$Intervall"
        Me.CheckBox14.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(3, 15)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(480, 24)
        Me.Label25.TabIndex = 28
        Me.Label25.Tag = "37"
        Me.Label25.Text = "$Reinigung"
        '
        'pnlLanguage
        '
        Me.pnlLanguage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlLanguage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLanguage.Controls.Add(Me.txtUnitHumi)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitTemperature)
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
        Me.pnlLanguage.Controls.Add(Me.cmbUnitPressure)
        Me.pnlLanguage.Controls.Add(Me.lblLanguage)
        Me.pnlLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLanguage.ForeColor = System.Drawing.Color.Navy
        Me.pnlLanguage.Location = New System.Drawing.Point(0, 0)
        Me.pnlLanguage.Name = "pnlLanguage"
        Me.pnlLanguage.Size = New System.Drawing.Size(510, 300)
        Me.pnlLanguage.TabIndex = 43
        '
        'txtUnitHumi
        '
        Me.txtUnitHumi.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "UnitHumiString", True))
        Me.txtUnitHumi.Location = New System.Drawing.Point(197, 81)
        Me.txtUnitHumi.MaxLength = 2
        Me.txtUnitHumi.Name = "txtUnitHumi"
        Me.txtUnitHumi.Size = New System.Drawing.Size(104, 22)
        Me.txtUnitHumi.TabIndex = 106
        '
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(197, 105)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitTemperature.TabIndex = 105
        '
        'llUnitMetric
        '
        Me.llUnitMetric.BackColor = System.Drawing.Color.Transparent
        Me.llUnitMetric.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llUnitMetric.Location = New System.Drawing.Point(358, 65)
        Me.llUnitMetric.Name = "llUnitMetric"
        Me.llUnitMetric.Size = New System.Drawing.Size(142, 18)
        Me.llUnitMetric.TabIndex = 7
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
        Me.llUnitEnglish.TabIndex = 8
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
        Me.lblDensityWeigthUnit.TabIndex = 55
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
        Me.lblDensityVolUnit.TabIndex = 54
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
        Me.lblEnthalpyUnit.TabIndex = 53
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
        Me.lblPressureUnit.TabIndex = 52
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
        Me.lblTempUnit.TabIndex = 51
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
        Me.lblHumiUnit.TabIndex = 46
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
        Me.cmbUnitConcentration.TabIndex = 14
        '
        'cmbUnitAbsHumi
        '
        Me.cmbUnitAbsHumi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitAbsHumi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitAbsHumi.Items.AddRange(New Object() {"g/kg", "gr/lb"})
        Me.cmbUnitAbsHumi.Location = New System.Drawing.Point(197, 201)
        Me.cmbUnitAbsHumi.Name = "cmbUnitAbsHumi"
        Me.cmbUnitAbsHumi.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitAbsHumi.TabIndex = 15
        '
        'cmbUnitEnthalpie
        '
        Me.cmbUnitEnthalpie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitEnthalpie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitEnthalpie.Items.AddRange(New Object() {"kJ/kg", "BTU/lb"})
        Me.cmbUnitEnthalpie.Location = New System.Drawing.Point(197, 153)
        Me.cmbUnitEnthalpie.Name = "cmbUnitEnthalpie"
        Me.cmbUnitEnthalpie.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitEnthalpie.TabIndex = 13
        '
        'cmbUnitPressure
        '
        Me.cmbUnitPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitPressure.Items.AddRange(New Object() {"hPa", "inch HG", "PSI"})
        Me.cmbUnitPressure.Location = New System.Drawing.Point(197, 129)
        Me.cmbUnitPressure.Name = "cmbUnitPressure"
        Me.cmbUnitPressure.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitPressure.TabIndex = 12
        '
        'lblLanguage
        '
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.ForeColor = System.Drawing.Color.Navy
        Me.lblLanguage.Location = New System.Drawing.Point(3, 15)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(480, 24)
        Me.lblLanguage.TabIndex = 27
        Me.lblLanguage.Tag = "31"
        Me.lblLanguage.Text = "$Einheiten"
        '
        'pnlAnalog
        '
        Me.pnlAnalog.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlAnalog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAnalog.Controls.Add(Me.lblEndstufe)
        Me.pnlAnalog.Controls.Add(Me.Label7)
        Me.pnlAnalog.Controls.Add(Me.lblOutRange2)
        Me.pnlAnalog.Controls.Add(Me.lblOutSelect2)
        Me.pnlAnalog.Controls.Add(Me.txtHigh2)
        Me.pnlAnalog.Controls.Add(Me.txtLow2)
        Me.pnlAnalog.Controls.Add(Me.cbOut2)
        Me.pnlAnalog.Controls.Add(Me.lblOutRange1)
        Me.pnlAnalog.Controls.Add(Me.lblOutSelect1)
        Me.pnlAnalog.Controls.Add(Me.txtHigh1)
        Me.pnlAnalog.Controls.Add(Me.txtLow1)
        Me.pnlAnalog.Controls.Add(Me.cbOut1)
        Me.pnlAnalog.Controls.Add(Me.lblAnalog)
        Me.pnlAnalog.Controls.Add(Me.Label6)
        Me.pnlAnalog.Controls.Add(Me.cbEndstufe)
        Me.pnlAnalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAnalog.Location = New System.Drawing.Point(0, 0)
        Me.pnlAnalog.Name = "pnlAnalog"
        Me.pnlAnalog.Size = New System.Drawing.Size(510, 300)
        Me.pnlAnalog.TabIndex = 167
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
        'cbEndstufe
        '
        Me.cbEndstufe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEndstufe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEndstufe.Location = New System.Drawing.Point(181, 48)
        Me.cbEndstufe.Name = "cbEndstufe"
        Me.cbEndstufe.Size = New System.Drawing.Size(200, 24)
        Me.cbEndstufe.TabIndex = 212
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
        Me.btAdopt.Tag = "404"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmHM77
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
        Me.Name = "frmHM77"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$HM77"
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
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSystem.ResumeLayout(False)
        CType(Me.MFGBinding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasureBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCheck.ResumeLayout(False)
        Me.pnlCheck.PerformLayout()
        Me.pnlCheckContr.ResumeLayout(False)
        Me.pnlCheckContr.PerformLayout()
        Me.pnlProbe.ResumeLayout(False)
        Me.pnlProbe.PerformLayout()
        CType(Me.ProbeBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeat.ResumeLayout(False)
        Me.pnlHeat.PerformLayout()
        Me.pnlHeatContr.ResumeLayout(False)
        Me.pnlHeatContr.PerformLayout()
        Me.pnlClean.ResumeLayout(False)
        Me.pnlClean.PerformLayout()
        Me.pnlLanguage.ResumeLayout(False)
        Me.pnlLanguage.PerformLayout()
        Me.pnlAnalog.ResumeLayout(False)
        Me.pnlAnalog.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
