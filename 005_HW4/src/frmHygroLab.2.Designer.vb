Partial Class frmHygroLab
    Inherits MyBaseForm

    'WICHTIG: Der folgende Prozeduraufruf ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim treenode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim treenode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim treenode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einheiten")
        Dim treenode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display")
        Dim treenode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 1")
        Dim treenode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 2")
        Dim treenode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 3")
        Dim treenode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 4")
        Dim treenode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler", New System.Windows.Forms.TreeNode() {treenode5, treenode6, treenode7, treenode8})
        Dim treenode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Formel 1")
        Dim treenode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Formel 2")
        Dim treenode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Formel 3")
        Dim treenode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Formel 4")
        Dim treenode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Formel", New System.Windows.Forms.TreeNode() {treenode10, treenode11, treenode12, treenode13})
        Dim treenode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Settings")
        Dim treenode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Resultate")
        Dim treenode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$AW-Quick", New System.Windows.Forms.TreeNode() {treenode15, treenode16})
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
        Me.llSetTime = New System.Windows.Forms.LinkLabel
        Me.LblNewResult = New System.Windows.Forms.Label
        Me.StatusInfoBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.LblNow = New System.Windows.Forms.Label
        Me.cbRefProbe = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PropertiesBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblPressureConst = New System.Windows.Forms.Label
        Me.txtPressureConst = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.pnlLanguage = New System.Windows.Forms.Panel
        Me.cbTime = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txbDate = New System.Windows.Forms.TextBox
        Me.cbDate = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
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
        Me.txtUnitHumi = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.pnlAWQ = New System.Windows.Forms.Panel
        Me.llTestAwqBeeper = New System.Windows.Forms.LinkLabel
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.txbDwell = New System.Windows.Forms.TextBox
        Me.txbDeltaTQuick = New System.Windows.Forms.TextBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.rbAWQ = New System.Windows.Forms.RadioButton
        Me.rbAWE = New System.Windows.Forms.RadioButton
        Me.lblDwell = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txbDeltaTAwe = New System.Windows.Forms.TextBox
        Me.lblDeltaTQuick = New System.Windows.Forms.Label
        Me.lblDeltaTAwe = New System.Windows.Forms.Label
        Me.txbDeltaHAwe = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.lblDeltaHAwe = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.pnlProbe1 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.PropertiesP1Binding = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbCalc1 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblCalc = New System.Windows.Forms.Label
        Me.lblCalcUnit1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtProbeName = New System.Windows.Forms.TextBox
        Me.lblProbeName = New System.Windows.Forms.Label
        Me.lblLowAlert = New System.Windows.Forms.Label
        Me.lblHighAlert = New System.Windows.Forms.Label
        Me.lblHysterese = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.ckbAlertCalc = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.txtFix2 = New System.Windows.Forms.TextBox
        Me.ckbAlertTemp = New System.Windows.Forms.CheckBox
        Me.txtFix1 = New System.Windows.Forms.TextBox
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
        Me.Probe1Binding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblProbeSerial = New System.Windows.Forms.Label
        Me.lblProbeVersionData = New System.Windows.Forms.Label
        Me.lblProbe = New System.Windows.Forms.Label
        Me.lblNoProbe1 = New System.Windows.Forms.Label
        Me.pnlBatchRead = New System.Windows.Forms.Panel
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.llClear4 = New System.Windows.Forms.LinkLabel
        Me.llClear3 = New System.Windows.Forms.LinkLabel
        Me.llClear2 = New System.Windows.Forms.LinkLabel
        Me.llClear1 = New System.Windows.Forms.LinkLabel
        Me.llRead4 = New System.Windows.Forms.LinkLabel
        Me.llRead3 = New System.Windows.Forms.LinkLabel
        Me.llRead2 = New System.Windows.Forms.LinkLabel
        Me.Label11 = New System.Windows.Forms.Label
        Me.llRead1 = New System.Windows.Forms.LinkLabel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlSystem = New System.Windows.Forms.Panel
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblFWUpdID = New System.Windows.Forms.Label
        Me.DeviceFDAInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblFWUpdDate = New System.Windows.Forms.Label
        Me.lblHWVersionData = New System.Windows.Forms.Label
        Me.lblHWVersion = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblFdaId = New System.Windows.Forms.Label
        Me.lblFdaDate = New System.Windows.Forms.Label
        Me.lblDeviceID = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblProtectionData = New System.Windows.Forms.Label
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.lblDeviceSerialData = New System.Windows.Forms.Label
        Me.MeasureBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblDeviceVersionData = New System.Windows.Forms.Label
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblDeviceNameData = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblDeviceInfo = New System.Windows.Forms.Label
        Me.pnlDisplay = New System.Windows.Forms.Panel
        Me.txbMaxDeltaT = New System.Windows.Forms.TextBox
        Me.cbAccuracy = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblSelectedLanguage = New System.Windows.Forms.Label
        Me.LLbl1kLanguage = New System.Windows.Forms.LinkLabel
        Me.lbl1klanquage = New System.Windows.Forms.Label
        Me.cbBacklight = New System.Windows.Forms.ComboBox
        Me.lblBacklight = New System.Windows.Forms.Label
        Me.llContrast = New System.Windows.Forms.LinkLabel
        Me.lblContrast = New System.Windows.Forms.Label
        Me.tbContrast = New System.Windows.Forms.TrackBar
        Me.ckbMenuEnable = New System.Windows.Forms.CheckBox
        Me.ckbTrend = New System.Windows.Forms.CheckBox
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.lblMaxDeltaT = New System.Windows.Forms.Label
        Me.pnlFormula = New System.Windows.Forms.Panel
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.lblFormula = New System.Windows.Forms.Label
        Me.llTestFormula1 = New System.Windows.Forms.LinkLabel
        Me.Label31 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btAdopt = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PropertiesBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLanguage.SuspendLayout()
        Me.pnlAWQ.SuspendLayout()
        Me.pnlProbe1.SuspendLayout()
        CType(Me.PropertiesP1Binding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Probe1Binding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBatchRead.SuspendLayout()
        Me.pnlSystem.SuspendLayout()
        CType(Me.DeviceFDAInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasureBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisplay.SuspendLayout()
        CType(Me.tbContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFormula.SuspendLayout()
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
        Me.SerienummerÄndernToolStripMenuItem.Tag = "19"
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlLanguage)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAWQ)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProbe1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlBatchRead)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSystem)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDisplay)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlFormula)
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
        treenode1.Name = "pnlSystem"
        treenode1.Tag = "30"
        treenode1.Text = "$System Info"
        treenode2.Name = "pnlSettings"
        treenode2.Tag = "35"
        treenode2.Text = "$Einstellungen"
        treenode3.Name = "pnlLanguage"
        treenode3.Tag = "31"
        treenode3.Text = "$Einheiten"
        treenode4.Name = "pnlDisplay"
        treenode4.Tag = "34"
        treenode4.Text = "$Display"
        treenode5.Name = "pnlProbe1"
        treenode5.Tag = "25"
        treenode5.Text = "$Fühler 1"
        treenode6.Name = "pnlProbe2"
        treenode6.Tag = "26"
        treenode6.Text = "$Fühler 2"
        treenode7.Name = "pnlProbe3"
        treenode7.Tag = "27"
        treenode7.Text = "$Fühler 3"
        treenode8.Name = "pnlProbe4"
        treenode8.Tag = "28"
        treenode8.Text = "$Fühler 4"
        treenode9.Name = "pnlProbe01"
        treenode9.Tag = "24"
        treenode9.Text = "$Fühler"
        treenode10.Name = "pnlFormula1"
        treenode10.Tag = "286"
        treenode10.Text = "$Formel 1"
        treenode11.Name = "pnlFormula2"
        treenode11.Tag = "287"
        treenode11.Text = "$Formel 2"
        treenode12.Name = "pnlFormula3"
        treenode12.Tag = "288"
        treenode12.Text = "$Formel 3"
        treenode13.Name = "pnlFormula4"
        treenode13.Tag = "289"
        treenode13.Text = "$Formel 4"
        treenode14.Name = "pnlFormula1"
        treenode14.Tag = "290"
        treenode14.Text = "$Formel"
        treenode15.Name = "pnlAWQ"
        treenode15.Tag = "218"
        treenode15.Text = "$Settings"
        treenode16.Name = "pnlBatchRead"
        treenode16.Tag = "219"
        treenode16.Text = "$Resultate"
        treenode17.Name = "Knoten3"
        treenode17.Tag = "29"
        treenode17.Text = "$AW-Quick"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {treenode1, treenode2, treenode3, treenode4, treenode9, treenode14, treenode17})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.llSetTime)
        Me.pnlSettings.Controls.Add(Me.LblNewResult)
        Me.pnlSettings.Controls.Add(Me.LblNow)
        Me.pnlSettings.Controls.Add(Me.cbRefProbe)
        Me.pnlSettings.Controls.Add(Me.Label8)
        Me.pnlSettings.Controls.Add(Me.Label3)
        Me.pnlSettings.Controls.Add(Me.lblPressureConst)
        Me.pnlSettings.Controls.Add(Me.txtPressureConst)
        Me.pnlSettings.Controls.Add(Me.Label9)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.txtDeviceDescription)
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSettings.ForeColor = System.Drawing.Color.Navy
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 225
        '
        'llSetTime
        '
        Me.llSetTime.BackColor = System.Drawing.Color.Transparent
        Me.llSetTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llSetTime.Location = New System.Drawing.Point(199, 163)
        Me.llSetTime.Name = "llSetTime"
        Me.llSetTime.Size = New System.Drawing.Size(304, 18)
        Me.llSetTime.TabIndex = 244
        Me.llSetTime.TabStop = True
        Me.llSetTime.Tag = "75"
        Me.llSetTime.Text = "$aktuelle PC Zeit übermitteln"
        '
        'LblNewResult
        '
        Me.LblNewResult.BackColor = System.Drawing.Color.Transparent
        Me.LblNewResult.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "DeviceTime", True))
        Me.LblNewResult.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewResult.ForeColor = System.Drawing.Color.Navy
        Me.LblNewResult.Location = New System.Drawing.Point(199, 145)
        Me.LblNewResult.Name = "LblNewResult"
        Me.LblNewResult.Size = New System.Drawing.Size(304, 18)
        Me.LblNewResult.TabIndex = 243
        Me.LblNewResult.Text = "$25.06.2003 12:33 "
        '
        'StatusInfoBinding
        '
        Me.StatusInfoBinding.DataSource = GetType(IxlaVia.HygroLab.DeviceStatusInfo)
        '
        'LblNow
        '
        Me.LblNow.BackColor = System.Drawing.Color.Transparent
        Me.LblNow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNow.ForeColor = System.Drawing.Color.Navy
        Me.LblNow.Location = New System.Drawing.Point(11, 145)
        Me.LblNow.Name = "LblNow"
        Me.LblNow.Size = New System.Drawing.Size(185, 16)
        Me.LblNow.TabIndex = 245
        Me.LblNow.Tag = "74"
        Me.LblNow.Text = "$Systemzeit Gerät"
        '
        'cbRefProbe
        '
        Me.cbRefProbe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRefProbe.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbRefProbe.ItemHeight = 14
        Me.cbRefProbe.Items.AddRange(New Object() {"1s", "5s", "10s", "30s", "60s"})
        Me.cbRefProbe.Location = New System.Drawing.Point(199, 113)
        Me.cbRefProbe.MaxDropDownItems = 11
        Me.cbRefProbe.Name = "cbRefProbe"
        Me.cbRefProbe.Size = New System.Drawing.Size(102, 22)
        Me.cbRefProbe.TabIndex = 242
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(11, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(185, 16)
        Me.Label8.TabIndex = 241
        Me.Label8.Tag = "39"
        Me.Label8.Text = "$Referenz Fühler"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "PressureUnitString", True))
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(286, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 16)
        Me.Label3.TabIndex = 239
        Me.Label3.Tag = ""
        Me.Label3.Text = "$hPa"
        '
        'PropertiesBinding
        '
        Me.PropertiesBinding.DataSource = GetType(IxlaVia.HygroLab.HygroLabProperties)
        '
        'lblPressureConst
        '
        Me.lblPressureConst.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureConst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureConst.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureConst.Location = New System.Drawing.Point(11, 92)
        Me.lblPressureConst.Name = "lblPressureConst"
        Me.lblPressureConst.Size = New System.Drawing.Size(185, 16)
        Me.lblPressureConst.TabIndex = 238
        Me.lblPressureConst.Tag = "154"
        Me.lblPressureConst.Text = "$Druck Konstante"
        '
        'txtPressureConst
        '
        Me.txtPressureConst.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "PressureConst", True))
        Me.txtPressureConst.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtPressureConst.Location = New System.Drawing.Point(199, 89)
        Me.txtPressureConst.MaxLength = 8
        Me.txtPressureConst.Name = "txtPressureConst"
        Me.txtPressureConst.Size = New System.Drawing.Size(86, 22)
        Me.txtPressureConst.TabIndex = 236
        Me.txtPressureConst.Text = "1013.25"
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
        Me.lblDeviceDescription.Location = New System.Drawing.Point(11, 68)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(185, 16)
        Me.lblDeviceDescription.TabIndex = 230
        Me.lblDeviceDescription.Tag = "43"
        Me.lblDeviceDescription.Text = "$Beschreibung"
        '
        'txtDeviceDescription
        '
        Me.txtDeviceDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Description", True))
        Me.txtDeviceDescription.Location = New System.Drawing.Point(199, 65)
        Me.txtDeviceDescription.MaxLength = 12
        Me.txtDeviceDescription.Name = "txtDeviceDescription"
        Me.txtDeviceDescription.Size = New System.Drawing.Size(216, 22)
        Me.txtDeviceDescription.TabIndex = 229
        '
        'pnlLanguage
        '
        Me.pnlLanguage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlLanguage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLanguage.Controls.Add(Me.cbTime)
        Me.pnlLanguage.Controls.Add(Me.Label15)
        Me.pnlLanguage.Controls.Add(Me.Label14)
        Me.pnlLanguage.Controls.Add(Me.txbDate)
        Me.pnlLanguage.Controls.Add(Me.cbDate)
        Me.pnlLanguage.Controls.Add(Me.Label13)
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
        Me.pnlLanguage.Controls.Add(Me.txtUnitHumi)
        Me.pnlLanguage.Controls.Add(Me.Label22)
        Me.pnlLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLanguage.ForeColor = System.Drawing.Color.Navy
        Me.pnlLanguage.Location = New System.Drawing.Point(0, 0)
        Me.pnlLanguage.Name = "pnlLanguage"
        Me.pnlLanguage.Size = New System.Drawing.Size(510, 300)
        Me.pnlLanguage.TabIndex = 43
        '
        'cbTime
        '
        Me.cbTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTime.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbTime.ItemHeight = 14
        Me.cbTime.Items.AddRange(New Object() {"1s", "5s", "10s", "30s", "60s"})
        Me.cbTime.Location = New System.Drawing.Point(196, 206)
        Me.cbTime.MaxDropDownItems = 11
        Me.cbTime.Name = "cbTime"
        Me.cbTime.Size = New System.Drawing.Size(104, 22)
        Me.cbTime.TabIndex = 254
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(12, 210)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(181, 16)
        Me.Label15.TabIndex = 253
        Me.Label15.Tag = "200"
        Me.Label15.Text = "$Zeitformat"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(12, 258)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(181, 16)
        Me.Label14.TabIndex = 252
        Me.Label14.Tag = "202"
        Me.Label14.Text = "$Datumstrennzeichen"
        '
        'txbDate
        '
        Me.txbDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DateSeparator", True))
        Me.txbDate.Location = New System.Drawing.Point(196, 254)
        Me.txbDate.MaxLength = 1
        Me.txbDate.Name = "txbDate"
        Me.txbDate.Size = New System.Drawing.Size(23, 22)
        Me.txbDate.TabIndex = 251
        '
        'cbDate
        '
        Me.cbDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDate.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbDate.ItemHeight = 14
        Me.cbDate.Items.AddRange(New Object() {"1s", "5s", "10s", "30s", "60s"})
        Me.cbDate.Location = New System.Drawing.Point(196, 230)
        Me.cbDate.MaxDropDownItems = 11
        Me.cbDate.Name = "cbDate"
        Me.cbDate.Size = New System.Drawing.Size(104, 22)
        Me.cbDate.TabIndex = 250
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(12, 234)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(181, 16)
        Me.Label13.TabIndex = 249
        Me.Label13.Tag = "201"
        Me.Label13.Text = "$Datumsformat"
        '
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(197, 74)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitTemperature.TabIndex = 105
        '
        'llUnitMetric
        '
        Me.llUnitMetric.BackColor = System.Drawing.Color.Transparent
        Me.llUnitMetric.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llUnitMetric.Location = New System.Drawing.Point(358, 66)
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
        Me.llUnitEnglish.Location = New System.Drawing.Point(358, 82)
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
        Me.lblDensityWeigthUnit.Location = New System.Drawing.Point(12, 174)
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
        Me.lblDensityVolUnit.Location = New System.Drawing.Point(12, 150)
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
        Me.lblEnthalpyUnit.Location = New System.Drawing.Point(12, 126)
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
        Me.lblPressureUnit.Location = New System.Drawing.Point(12, 102)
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
        Me.lblTempUnit.Location = New System.Drawing.Point(12, 78)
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
        Me.lblHumiUnit.Location = New System.Drawing.Point(12, 54)
        Me.lblHumiUnit.Name = "lblHumiUnit"
        Me.lblHumiUnit.Size = New System.Drawing.Size(181, 18)
        Me.lblHumiUnit.TabIndex = 46
        Me.lblHumiUnit.Tag = "135"
        Me.lblHumiUnit.Text = "$Feuchte"
        '
        'cmbUnitConcentration
        '
        Me.cmbUnitConcentration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitConcentration.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitConcentration.Items.AddRange(New Object() {"g/m3", "gr/ft2"})
        Me.cmbUnitConcentration.Location = New System.Drawing.Point(197, 146)
        Me.cmbUnitConcentration.Name = "cmbUnitConcentration"
        Me.cmbUnitConcentration.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitConcentration.TabIndex = 14
        '
        'cmbUnitAbsHumi
        '
        Me.cmbUnitAbsHumi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitAbsHumi.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitAbsHumi.Items.AddRange(New Object() {"g/kg", "gr/lb"})
        Me.cmbUnitAbsHumi.Location = New System.Drawing.Point(197, 170)
        Me.cmbUnitAbsHumi.Name = "cmbUnitAbsHumi"
        Me.cmbUnitAbsHumi.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitAbsHumi.TabIndex = 15
        '
        'cmbUnitEnthalpie
        '
        Me.cmbUnitEnthalpie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitEnthalpie.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitEnthalpie.Items.AddRange(New Object() {"kJ/kg", "BTU/lb"})
        Me.cmbUnitEnthalpie.Location = New System.Drawing.Point(197, 122)
        Me.cmbUnitEnthalpie.Name = "cmbUnitEnthalpie"
        Me.cmbUnitEnthalpie.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitEnthalpie.TabIndex = 13
        '
        'cmbUnitPressure
        '
        Me.cmbUnitPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitPressure.Items.AddRange(New Object() {"hPa", "inch HG", "PSI"})
        Me.cmbUnitPressure.Location = New System.Drawing.Point(197, 98)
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
        Me.lblLanguage.Text = "$Spracheinstellungen"
        '
        'txtUnitHumi
        '
        Me.txtUnitHumi.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "UnitHumiString", True))
        Me.txtUnitHumi.Location = New System.Drawing.Point(197, 50)
        Me.txtUnitHumi.MaxLength = 2
        Me.txtUnitHumi.Name = "txtUnitHumi"
        Me.txtUnitHumi.Size = New System.Drawing.Size(104, 22)
        Me.txtUnitHumi.TabIndex = 106
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(199, 54)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 18)
        Me.Label22.TabIndex = 255
        Me.Label22.Tag = ""
        Me.Label22.Text = "Aw"
        '
        'pnlAWQ
        '
        Me.pnlAWQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlAWQ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAWQ.Controls.Add(Me.llTestAwqBeeper)
        Me.pnlAWQ.Controls.Add(Me.CheckBox11)
        Me.pnlAWQ.Controls.Add(Me.CheckBox10)
        Me.pnlAWQ.Controls.Add(Me.txbDwell)
        Me.pnlAWQ.Controls.Add(Me.txbDeltaTQuick)
        Me.pnlAWQ.Controls.Add(Me.CheckBox6)
        Me.pnlAWQ.Controls.Add(Me.rbAWQ)
        Me.pnlAWQ.Controls.Add(Me.rbAWE)
        Me.pnlAWQ.Controls.Add(Me.lblDwell)
        Me.pnlAWQ.Controls.Add(Me.Label4)
        Me.pnlAWQ.Controls.Add(Me.txbDeltaTAwe)
        Me.pnlAWQ.Controls.Add(Me.lblDeltaTQuick)
        Me.pnlAWQ.Controls.Add(Me.lblDeltaTAwe)
        Me.pnlAWQ.Controls.Add(Me.txbDeltaHAwe)
        Me.pnlAWQ.Controls.Add(Me.Label30)
        Me.pnlAWQ.Controls.Add(Me.lblDeltaHAwe)
        Me.pnlAWQ.Controls.Add(Me.Label33)
        Me.pnlAWQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAWQ.Location = New System.Drawing.Point(0, 0)
        Me.pnlAWQ.Name = "pnlAWQ"
        Me.pnlAWQ.Size = New System.Drawing.Size(510, 300)
        Me.pnlAWQ.TabIndex = 226
        '
        'llTestAwqBeeper
        '
        Me.llTestAwqBeeper.BackColor = System.Drawing.Color.Transparent
        Me.llTestAwqBeeper.Location = New System.Drawing.Point(316, 68)
        Me.llTestAwqBeeper.Name = "llTestAwqBeeper"
        Me.llTestAwqBeeper.Size = New System.Drawing.Size(88, 16)
        Me.llTestAwqBeeper.TabIndex = 233
        Me.llTestAwqBeeper.TabStop = True
        Me.llTestAwqBeeper.Tag = "282"
        Me.llTestAwqBeeper.Text = "$testen"
        Me.llTestAwqBeeper.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBox11
        '
        Me.CheckBox11.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox11.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "AwSaveResult", True))
        Me.CheckBox11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox11.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox11.Location = New System.Drawing.Point(11, 82)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(486, 20)
        Me.CheckBox11.TabIndex = 222
        Me.CheckBox11.Tag = "281"
        Me.CheckBox11.Text = "$Resultat speichern"
        Me.CheckBox11.UseVisualStyleBackColor = False
        '
        'CheckBox10
        '
        Me.CheckBox10.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox10.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "AwBeepEnable", True))
        Me.CheckBox10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox10.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox10.Location = New System.Drawing.Point(11, 66)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(309, 20)
        Me.CheckBox10.TabIndex = 221
        Me.CheckBox10.Tag = "280"
        Me.CheckBox10.Text = "$Beeper aktivieren"
        Me.CheckBox10.UseVisualStyleBackColor = False
        '
        'txbDwell
        '
        Me.txbDwell.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DwellTime", True))
        Me.txbDwell.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDwell.Location = New System.Drawing.Point(316, 142)
        Me.txbDwell.MaxLength = 4
        Me.txbDwell.Name = "txbDwell"
        Me.txbDwell.Size = New System.Drawing.Size(88, 22)
        Me.txbDwell.TabIndex = 208
        '
        'txbDeltaTQuick
        '
        Me.txbDeltaTQuick.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DeltaTQuick", True))
        Me.txbDeltaTQuick.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDeltaTQuick.Location = New System.Drawing.Point(316, 166)
        Me.txbDeltaTQuick.MaxLength = 8
        Me.txbDeltaTQuick.Name = "txbDeltaTQuick"
        Me.txbDeltaTQuick.Size = New System.Drawing.Size(88, 22)
        Me.txbDeltaTQuick.TabIndex = 210
        '
        'CheckBox6
        '
        Me.CheckBox6.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox6.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "AwQEnable", True))
        Me.CheckBox6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox6.Location = New System.Drawing.Point(11, 46)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(486, 20)
        Me.CheckBox6.TabIndex = 220
        Me.CheckBox6.Tag = "220"
        Me.CheckBox6.Text = "$AW Modus aktivieren"
        Me.CheckBox6.UseVisualStyleBackColor = False
        '
        'rbAWQ
        '
        Me.rbAWQ.BackColor = System.Drawing.Color.Transparent
        Me.rbAWQ.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAWQ.ForeColor = System.Drawing.Color.Navy
        Me.rbAWQ.Location = New System.Drawing.Point(11, 116)
        Me.rbAWQ.Name = "rbAWQ"
        Me.rbAWQ.Size = New System.Drawing.Size(192, 18)
        Me.rbAWQ.TabIndex = 206
        Me.rbAWQ.Tag = "221"
        Me.rbAWQ.Text = "$AWQuick"
        Me.rbAWQ.UseVisualStyleBackColor = False
        '
        'rbAWE
        '
        Me.rbAWE.BackColor = System.Drawing.Color.Transparent
        Me.rbAWE.Checked = True
        Me.rbAWE.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAWE.ForeColor = System.Drawing.Color.Navy
        Me.rbAWE.Location = New System.Drawing.Point(11, 204)
        Me.rbAWE.Name = "rbAWE"
        Me.rbAWE.Size = New System.Drawing.Size(192, 18)
        Me.rbAWE.TabIndex = 207
        Me.rbAWE.TabStop = True
        Me.rbAWE.Tag = "224"
        Me.rbAWE.Text = "$AWE"
        Me.rbAWE.UseVisualStyleBackColor = False
        '
        'lblDwell
        '
        Me.lblDwell.BackColor = System.Drawing.Color.Transparent
        Me.lblDwell.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDwell.ForeColor = System.Drawing.Color.Navy
        Me.lblDwell.Location = New System.Drawing.Point(27, 142)
        Me.lblDwell.Name = "lblDwell"
        Me.lblDwell.Size = New System.Drawing.Size(293, 16)
        Me.lblDwell.TabIndex = 209
        Me.lblDwell.Tag = "222"
        Me.lblDwell.Text = "$Wartezeit [min]"
        Me.lblDwell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(400, 2)
        Me.Label4.TabIndex = 217
        '
        'txbDeltaTAwe
        '
        Me.txbDeltaTAwe.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DeltaTAWE", True))
        Me.txbDeltaTAwe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDeltaTAwe.Location = New System.Drawing.Point(316, 254)
        Me.txbDeltaTAwe.MaxLength = 8
        Me.txbDeltaTAwe.Name = "txbDeltaTAwe"
        Me.txbDeltaTAwe.Size = New System.Drawing.Size(88, 22)
        Me.txbDeltaTAwe.TabIndex = 215
        '
        'lblDeltaTQuick
        '
        Me.lblDeltaTQuick.BackColor = System.Drawing.Color.Transparent
        Me.lblDeltaTQuick.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaTQuick.ForeColor = System.Drawing.Color.Navy
        Me.lblDeltaTQuick.Location = New System.Drawing.Point(27, 166)
        Me.lblDeltaTQuick.Name = "lblDeltaTQuick"
        Me.lblDeltaTQuick.Size = New System.Drawing.Size(293, 16)
        Me.lblDeltaTQuick.TabIndex = 211
        Me.lblDeltaTQuick.Tag = "223"
        Me.lblDeltaTQuick.Text = "$Temperaturstabilität [°C/min]"
        Me.lblDeltaTQuick.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeltaTAwe
        '
        Me.lblDeltaTAwe.BackColor = System.Drawing.Color.Transparent
        Me.lblDeltaTAwe.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaTAwe.ForeColor = System.Drawing.Color.Navy
        Me.lblDeltaTAwe.Location = New System.Drawing.Point(27, 254)
        Me.lblDeltaTAwe.Name = "lblDeltaTAwe"
        Me.lblDeltaTAwe.Size = New System.Drawing.Size(293, 16)
        Me.lblDeltaTAwe.TabIndex = 216
        Me.lblDeltaTAwe.Tag = "223"
        Me.lblDeltaTAwe.Text = "$Temperaturstabilität [°C/min]"
        Me.lblDeltaTAwe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDeltaHAwe
        '
        Me.txbDeltaHAwe.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DeltaHAWE", True))
        Me.txbDeltaHAwe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDeltaHAwe.Location = New System.Drawing.Point(316, 230)
        Me.txbDeltaHAwe.MaxLength = 8
        Me.txbDeltaHAwe.Name = "txbDeltaHAwe"
        Me.txbDeltaHAwe.Size = New System.Drawing.Size(88, 22)
        Me.txbDeltaHAwe.TabIndex = 213
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(17, 136)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(400, 2)
        Me.Label30.TabIndex = 212
        '
        'lblDeltaHAwe
        '
        Me.lblDeltaHAwe.BackColor = System.Drawing.Color.Transparent
        Me.lblDeltaHAwe.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaHAwe.ForeColor = System.Drawing.Color.Navy
        Me.lblDeltaHAwe.Location = New System.Drawing.Point(27, 230)
        Me.lblDeltaHAwe.Name = "lblDeltaHAwe"
        Me.lblDeltaHAwe.Size = New System.Drawing.Size(293, 16)
        Me.lblDeltaHAwe.TabIndex = 214
        Me.lblDeltaHAwe.Tag = "225"
        Me.lblDeltaHAwe.Text = "$Feuchtestabilität [Aw/min]"
        Me.lblDeltaHAwe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(3, 15)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(288, 24)
        Me.Label33.TabIndex = 191
        Me.Label33.Tag = "29"
        Me.Label33.Text = "$AW-Quick"
        '
        'pnlProbe1
        '
        Me.pnlProbe1.AutoScroll = True
        Me.pnlProbe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProbe1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProbe1.Controls.Add(Me.Label17)
        Me.pnlProbe1.Controls.Add(Me.Label20)
        Me.pnlProbe1.Controls.Add(Me.Label16)
        Me.pnlProbe1.Controls.Add(Me.CheckBox4)
        Me.pnlProbe1.Controls.Add(Me.Label1)
        Me.pnlProbe1.Controls.Add(Me.cbCalc1)
        Me.pnlProbe1.Controls.Add(Me.Label5)
        Me.pnlProbe1.Controls.Add(Me.lblCalc)
        Me.pnlProbe1.Controls.Add(Me.lblCalcUnit1)
        Me.pnlProbe1.Controls.Add(Me.Label2)
        Me.pnlProbe1.Controls.Add(Me.txtProbeName)
        Me.pnlProbe1.Controls.Add(Me.lblProbeName)
        Me.pnlProbe1.Controls.Add(Me.lblLowAlert)
        Me.pnlProbe1.Controls.Add(Me.lblHighAlert)
        Me.pnlProbe1.Controls.Add(Me.lblHysterese)
        Me.pnlProbe1.Controls.Add(Me.CheckBox2)
        Me.pnlProbe1.Controls.Add(Me.ckbAlertCalc)
        Me.pnlProbe1.Controls.Add(Me.CheckBox1)
        Me.pnlProbe1.Controls.Add(Me.txtFix2)
        Me.pnlProbe1.Controls.Add(Me.ckbAlertTemp)
        Me.pnlProbe1.Controls.Add(Me.txtFix1)
        Me.pnlProbe1.Controls.Add(Me.ckbAlertHumi)
        Me.pnlProbe1.Controls.Add(Me.txtCalcHysterese)
        Me.pnlProbe1.Controls.Add(Me.txtTempHysterese)
        Me.pnlProbe1.Controls.Add(Me.txtHumiHysterese)
        Me.pnlProbe1.Controls.Add(Me.txtCalcHigh)
        Me.pnlProbe1.Controls.Add(Me.txtTempHigh)
        Me.pnlProbe1.Controls.Add(Me.txtHumiHigh)
        Me.pnlProbe1.Controls.Add(Me.txtCalcLow)
        Me.pnlProbe1.Controls.Add(Me.txtTempLow)
        Me.pnlProbe1.Controls.Add(Me.txtHumiLow)
        Me.pnlProbe1.Controls.Add(Me.lblProbeSerialData)
        Me.pnlProbe1.Controls.Add(Me.lblProbeSerial)
        Me.pnlProbe1.Controls.Add(Me.lblProbeVersionData)
        Me.pnlProbe1.Controls.Add(Me.lblProbe)
        Me.pnlProbe1.Controls.Add(Me.lblNoProbe1)
        Me.pnlProbe1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe1.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbe1.Name = "pnlProbe1"
        Me.pnlProbe1.Size = New System.Drawing.Size(510, 300)
        Me.pnlProbe1.TabIndex = 166
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "UnitHumiString", True))
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(416, 220)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 16)
        Me.Label17.TabIndex = 245
        Me.Label17.Tag = ""
        Me.Label17.Text = "rH"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(403, 220)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 16)
        Me.Label20.TabIndex = 246
        Me.Label20.Tag = ""
        Me.Label20.Text = "%"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "TempUnitString", True))
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(403, 247)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 16)
        Me.Label16.TabIndex = 244
        Me.Label16.Tag = ""
        Me.Label16.Text = "$°C"
        '
        'CheckBox4
        '
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesP1Binding, "FixValueIfNoProbe", True))
        Me.CheckBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox4.Location = New System.Drawing.Point(14, 267)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(489, 20)
        Me.CheckBox4.TabIndex = 241
        Me.CheckBox4.Tag = "145"
        Me.CheckBox4.Text = "$Festwert ausgeben wenn kein Fühler angeschlossen"
        Me.CheckBox4.UseVisualStyleBackColor = False
        '
        'PropertiesP1Binding
        '
        Me.PropertiesP1Binding.DataSource = GetType(IxlaVia.HygroLab.ProbeSettings)
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "UnitHumiString", True))
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(416, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 192
        Me.Label1.Tag = ""
        Me.Label1.Text = "rH"
        '
        'cbCalc1
        '
        Me.cbCalc1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc1.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbCalc1.ItemHeight = 14
        Me.cbCalc1.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbCalc1.Location = New System.Drawing.Point(181, 89)
        Me.cbCalc1.MaxDropDownItems = 11
        Me.cbCalc1.Name = "cbCalc1"
        Me.cbCalc1.Size = New System.Drawing.Size(216, 22)
        Me.cbCalc1.TabIndex = 235
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(403, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 16)
        Me.Label5.TabIndex = 196
        Me.Label5.Tag = ""
        Me.Label5.Text = "%"
        '
        'lblCalc
        '
        Me.lblCalc.BackColor = System.Drawing.Color.Transparent
        Me.lblCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc.ForeColor = System.Drawing.Color.Navy
        Me.lblCalc.Location = New System.Drawing.Point(11, 91)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(166, 16)
        Me.lblCalc.TabIndex = 237
        Me.lblCalc.Tag = "153"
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
        Me.lblCalcUnit1.TabIndex = 195
        Me.lblCalcUnit1.Tag = ""
        Me.lblCalcUnit1.Text = "$°C"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "TempUnitString", True))
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(403, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 16)
        Me.Label2.TabIndex = 193
        Me.Label2.Tag = ""
        Me.Label2.Text = "$°C"
        '
        'txtProbeName
        '
        Me.txtProbeName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Description", True))
        Me.txtProbeName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeName.Location = New System.Drawing.Point(181, 64)
        Me.txtProbeName.MaxLength = 12
        Me.txtProbeName.Name = "txtProbeName"
        Me.txtProbeName.Size = New System.Drawing.Size(216, 22)
        Me.txtProbeName.TabIndex = 164
        '
        'lblProbeName
        '
        Me.lblProbeName.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeName.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeName.Location = New System.Drawing.Point(11, 67)
        Me.lblProbeName.Name = "lblProbeName"
        Me.lblProbeName.Size = New System.Drawing.Size(166, 16)
        Me.lblProbeName.TabIndex = 190
        Me.lblProbeName.Tag = "152"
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
        Me.lblLowAlert.TabIndex = 188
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
        Me.lblHighAlert.TabIndex = 187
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
        Me.lblHysterese.TabIndex = 186
        Me.lblHysterese.Tag = "160"
        Me.lblHysterese.Text = "$Hysterese"
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesP1Binding, "FixValue2Enable", True))
        Me.CheckBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox2.Location = New System.Drawing.Point(14, 243)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(325, 20)
        Me.CheckBox2.TabIndex = 228
        Me.CheckBox2.Tag = "142"
        Me.CheckBox2.Text = "$Festwert für Temperatur verwenden"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'ckbAlertCalc
        '
        Me.ckbAlertCalc.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertCalc.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesP1Binding, "Alarm3Enable", True))
        Me.ckbAlertCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertCalc.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertCalc.Location = New System.Drawing.Point(14, 185)
        Me.ckbAlertCalc.Name = "ckbAlertCalc"
        Me.ckbAlertCalc.Size = New System.Drawing.Size(161, 20)
        Me.ckbAlertCalc.TabIndex = 176
        Me.ckbAlertCalc.Tag = "157"
        Me.ckbAlertCalc.Text = "$Berechnung"
        Me.ckbAlertCalc.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesP1Binding, "FixValue1Enable", True))
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox1.Location = New System.Drawing.Point(14, 219)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(325, 20)
        Me.CheckBox1.TabIndex = 227
        Me.CheckBox1.Tag = "141"
        Me.CheckBox1.Text = "$Festwert für Feuchte verwenden"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'txtFix2
        '
        Me.txtFix2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "FixValue2", True))
        Me.txtFix2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFix2.Location = New System.Drawing.Point(341, 242)
        Me.txtFix2.MaxLength = 6
        Me.txtFix2.Name = "txtFix2"
        Me.txtFix2.Size = New System.Drawing.Size(56, 22)
        Me.txtFix2.TabIndex = 226
        Me.txtFix2.Text = "23"
        '
        'ckbAlertTemp
        '
        Me.ckbAlertTemp.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertTemp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesP1Binding, "Alarm2Enable", True))
        Me.ckbAlertTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertTemp.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertTemp.Location = New System.Drawing.Point(14, 161)
        Me.ckbAlertTemp.Name = "ckbAlertTemp"
        Me.ckbAlertTemp.Size = New System.Drawing.Size(161, 20)
        Me.ckbAlertTemp.TabIndex = 172
        Me.ckbAlertTemp.Tag = "156"
        Me.ckbAlertTemp.Text = "$Temperatur"
        Me.ckbAlertTemp.UseVisualStyleBackColor = False
        '
        'txtFix1
        '
        Me.txtFix1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFix1.Location = New System.Drawing.Point(341, 218)
        Me.txtFix1.MaxLength = 6
        Me.txtFix1.Name = "txtFix1"
        Me.txtFix1.Size = New System.Drawing.Size(56, 22)
        Me.txtFix1.TabIndex = 225
        Me.txtFix1.Text = "35"
        '
        'ckbAlertHumi
        '
        Me.ckbAlertHumi.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertHumi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesP1Binding, "Alarm1Enable", True))
        Me.ckbAlertHumi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertHumi.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertHumi.Location = New System.Drawing.Point(14, 137)
        Me.ckbAlertHumi.Name = "ckbAlertHumi"
        Me.ckbAlertHumi.Size = New System.Drawing.Size(161, 20)
        Me.ckbAlertHumi.TabIndex = 168
        Me.ckbAlertHumi.Tag = "155"
        Me.ckbAlertHumi.Text = "$Feuchte"
        Me.ckbAlertHumi.UseVisualStyleBackColor = False
        '
        'txtCalcHysterese
        '
        Me.txtCalcHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm3Hy", True))
        Me.txtCalcHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHysterese.Location = New System.Drawing.Point(341, 185)
        Me.txtCalcHysterese.MaxLength = 4
        Me.txtCalcHysterese.Name = "txtCalcHysterese"
        Me.txtCalcHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHysterese.TabIndex = 179
        Me.txtCalcHysterese.Text = "0"
        '
        'txtTempHysterese
        '
        Me.txtTempHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm2Hy", True))
        Me.txtTempHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHysterese.Location = New System.Drawing.Point(341, 161)
        Me.txtTempHysterese.MaxLength = 4
        Me.txtTempHysterese.Name = "txtTempHysterese"
        Me.txtTempHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHysterese.TabIndex = 175
        Me.txtTempHysterese.Text = "0"
        '
        'txtHumiHysterese
        '
        Me.txtHumiHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHysterese.Location = New System.Drawing.Point(341, 137)
        Me.txtHumiHysterese.MaxLength = 6
        Me.txtHumiHysterese.Name = "txtHumiHysterese"
        Me.txtHumiHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHysterese.TabIndex = 171
        Me.txtHumiHysterese.Text = "0"
        '
        'txtCalcHigh
        '
        Me.txtCalcHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm3Hi", True))
        Me.txtCalcHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHigh.Location = New System.Drawing.Point(261, 185)
        Me.txtCalcHigh.MaxLength = 6
        Me.txtCalcHigh.Name = "txtCalcHigh"
        Me.txtCalcHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHigh.TabIndex = 178
        Me.txtCalcHigh.Text = "0"
        '
        'txtTempHigh
        '
        Me.txtTempHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm2Hi", True))
        Me.txtTempHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHigh.Location = New System.Drawing.Point(261, 161)
        Me.txtTempHigh.MaxLength = 6
        Me.txtTempHigh.Name = "txtTempHigh"
        Me.txtTempHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHigh.TabIndex = 174
        Me.txtTempHigh.Text = "0"
        '
        'txtHumiHigh
        '
        Me.txtHumiHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHigh.Location = New System.Drawing.Point(261, 137)
        Me.txtHumiHigh.MaxLength = 6
        Me.txtHumiHigh.Name = "txtHumiHigh"
        Me.txtHumiHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHigh.TabIndex = 170
        Me.txtHumiHigh.Text = "0"
        '
        'txtCalcLow
        '
        Me.txtCalcLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm3Low", True))
        Me.txtCalcLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcLow.Location = New System.Drawing.Point(181, 185)
        Me.txtCalcLow.MaxLength = 6
        Me.txtCalcLow.Name = "txtCalcLow"
        Me.txtCalcLow.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcLow.TabIndex = 177
        Me.txtCalcLow.Text = "0"
        '
        'txtTempLow
        '
        Me.txtTempLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm2Low", True))
        Me.txtTempLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempLow.Location = New System.Drawing.Point(181, 161)
        Me.txtTempLow.MaxLength = 6
        Me.txtTempLow.Name = "txtTempLow"
        Me.txtTempLow.Size = New System.Drawing.Size(56, 22)
        Me.txtTempLow.TabIndex = 173
        Me.txtTempLow.Text = "0"
        '
        'txtHumiLow
        '
        Me.txtHumiLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiLow.Location = New System.Drawing.Point(181, 137)
        Me.txtHumiLow.MaxLength = 6
        Me.txtHumiLow.Name = "txtHumiLow"
        Me.txtHumiLow.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiLow.TabIndex = 169
        Me.txtHumiLow.Text = "0"
        '
        'lblProbeSerialData
        '
        Me.lblProbeSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeSerialData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Probe1Binding, "ProbeSerialnumber", True))
        Me.lblProbeSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeSerialData.Location = New System.Drawing.Point(178, 43)
        Me.lblProbeSerialData.Name = "lblProbeSerialData"
        Me.lblProbeSerialData.Size = New System.Drawing.Size(89, 16)
        Me.lblProbeSerialData.TabIndex = 181
        Me.lblProbeSerialData.Text = "0000000000"
        '
        'lblProbeSerial
        '
        Me.lblProbeSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeSerial.Location = New System.Drawing.Point(11, 43)
        Me.lblProbeSerial.Name = "lblProbeSerial"
        Me.lblProbeSerial.Size = New System.Drawing.Size(166, 16)
        Me.lblProbeSerial.TabIndex = 180
        Me.lblProbeSerial.Tag = "150"
        Me.lblProbeSerial.Text = "$Serienummer"
        '
        'lblProbeVersionData
        '
        Me.lblProbeVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeVersionData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Probe1Binding, "ProbeVersion", True))
        Me.lblProbeVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeVersionData.Location = New System.Drawing.Point(273, 43)
        Me.lblProbeVersionData.Name = "lblProbeVersionData"
        Me.lblProbeVersionData.Size = New System.Drawing.Size(60, 16)
        Me.lblProbeVersionData.TabIndex = 183
        Me.lblProbeVersionData.Text = "V0.0"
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
        Me.lblProbe.Tag = "70"
        Me.lblProbe.Text = "$Fühler 1"
        '
        'lblNoProbe1
        '
        Me.lblNoProbe1.BackColor = System.Drawing.Color.Transparent
        Me.lblNoProbe1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoProbe1.ForeColor = System.Drawing.Color.Navy
        Me.lblNoProbe1.Location = New System.Drawing.Point(178, 43)
        Me.lblNoProbe1.Name = "lblNoProbe1"
        Me.lblNoProbe1.Size = New System.Drawing.Size(325, 16)
        Me.lblNoProbe1.TabIndex = 243
        Me.lblNoProbe1.Tag = "149"
        Me.lblNoProbe1.Text = "$Kein Fühler angeshlossen"
        Me.lblNoProbe1.Visible = False
        '
        'pnlBatchRead
        '
        Me.pnlBatchRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlBatchRead.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBatchRead.Controls.Add(Me.TextBox6)
        Me.pnlBatchRead.Controls.Add(Me.TextBox5)
        Me.pnlBatchRead.Controls.Add(Me.TextBox4)
        Me.pnlBatchRead.Controls.Add(Me.Label26)
        Me.pnlBatchRead.Controls.Add(Me.Label7)
        Me.pnlBatchRead.Controls.Add(Me.Label23)
        Me.pnlBatchRead.Controls.Add(Me.Label21)
        Me.pnlBatchRead.Controls.Add(Me.TextBox3)
        Me.pnlBatchRead.Controls.Add(Me.llClear4)
        Me.pnlBatchRead.Controls.Add(Me.llClear3)
        Me.pnlBatchRead.Controls.Add(Me.llClear2)
        Me.pnlBatchRead.Controls.Add(Me.llClear1)
        Me.pnlBatchRead.Controls.Add(Me.llRead4)
        Me.pnlBatchRead.Controls.Add(Me.llRead3)
        Me.pnlBatchRead.Controls.Add(Me.llRead2)
        Me.pnlBatchRead.Controls.Add(Me.Label11)
        Me.pnlBatchRead.Controls.Add(Me.llRead1)
        Me.pnlBatchRead.Controls.Add(Me.Label18)
        Me.pnlBatchRead.Controls.Add(Me.Label19)
        Me.pnlBatchRead.Controls.Add(Me.Label25)
        Me.pnlBatchRead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBatchRead.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBatchRead.ForeColor = System.Drawing.Color.Navy
        Me.pnlBatchRead.Location = New System.Drawing.Point(0, 0)
        Me.pnlBatchRead.Name = "pnlBatchRead"
        Me.pnlBatchRead.Size = New System.Drawing.Size(510, 300)
        Me.pnlBatchRead.TabIndex = 234
        '
        'TextBox6
        '
        Me.TextBox6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Batch3", True))
        Me.TextBox6.Location = New System.Drawing.Point(12, 150)
        Me.TextBox6.MaxLength = 20
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(171, 22)
        Me.TextBox6.TabIndex = 273
        Me.TextBox6.Text = "12345678901234567890"
        '
        'TextBox5
        '
        Me.TextBox5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Batch2", True))
        Me.TextBox5.Location = New System.Drawing.Point(12, 122)
        Me.TextBox5.MaxLength = 20
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(171, 22)
        Me.TextBox5.TabIndex = 272
        Me.TextBox5.Text = "12345678901234567890"
        '
        'TextBox4
        '
        Me.TextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Batch1", True))
        Me.TextBox4.Location = New System.Drawing.Point(12, 94)
        Me.TextBox4.MaxLength = 20
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(171, 22)
        Me.TextBox4.TabIndex = 271
        Me.TextBox4.Text = "12345678901234567890"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "BatchSize4", True))
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Navy
        Me.Label26.Location = New System.Drawing.Point(205, 181)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 18)
        Me.Label26.TabIndex = 248
        Me.Label26.Text = "$0"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "BatchSize3", True))
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(205, 153)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 18)
        Me.Label7.TabIndex = 245
        Me.Label7.Text = "$0"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "BatchSize2", True))
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Navy
        Me.Label23.Location = New System.Drawing.Point(205, 125)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 18)
        Me.Label23.TabIndex = 242
        Me.Label23.Text = "$0"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "BatchSize1", True))
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Navy
        Me.Label21.Location = New System.Drawing.Point(205, 97)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 18)
        Me.Label21.TabIndex = 238
        Me.Label21.Text = "250"
        '
        'TextBox3
        '
        Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Batch4", True))
        Me.TextBox3.Location = New System.Drawing.Point(12, 178)
        Me.TextBox3.MaxLength = 20
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(171, 22)
        Me.TextBox3.TabIndex = 270
        Me.TextBox3.Text = "12345678901234567890"
        '
        'llClear4
        '
        Me.llClear4.BackColor = System.Drawing.Color.Transparent
        Me.llClear4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llClear4.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llClear4.Location = New System.Drawing.Point(375, 181)
        Me.llClear4.Name = "llClear4"
        Me.llClear4.Size = New System.Drawing.Size(126, 18)
        Me.llClear4.TabIndex = 266
        Me.llClear4.TabStop = True
        Me.llClear4.Tag = "404"
        Me.llClear4.Text = "$Löschen"
        '
        'llClear3
        '
        Me.llClear3.BackColor = System.Drawing.Color.Transparent
        Me.llClear3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llClear3.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llClear3.Location = New System.Drawing.Point(375, 153)
        Me.llClear3.Name = "llClear3"
        Me.llClear3.Size = New System.Drawing.Size(126, 18)
        Me.llClear3.TabIndex = 265
        Me.llClear3.TabStop = True
        Me.llClear3.Tag = "404"
        Me.llClear3.Text = "$Löschen"
        '
        'llClear2
        '
        Me.llClear2.BackColor = System.Drawing.Color.Transparent
        Me.llClear2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llClear2.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llClear2.Location = New System.Drawing.Point(375, 125)
        Me.llClear2.Name = "llClear2"
        Me.llClear2.Size = New System.Drawing.Size(126, 18)
        Me.llClear2.TabIndex = 264
        Me.llClear2.TabStop = True
        Me.llClear2.Tag = "404"
        Me.llClear2.Text = "$Löschen"
        '
        'llClear1
        '
        Me.llClear1.BackColor = System.Drawing.Color.Transparent
        Me.llClear1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llClear1.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llClear1.Location = New System.Drawing.Point(375, 97)
        Me.llClear1.Name = "llClear1"
        Me.llClear1.Size = New System.Drawing.Size(126, 18)
        Me.llClear1.TabIndex = 263
        Me.llClear1.TabStop = True
        Me.llClear1.Tag = "404"
        Me.llClear1.Text = "$Löschen"
        '
        'llRead4
        '
        Me.llRead4.BackColor = System.Drawing.Color.Transparent
        Me.llRead4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llRead4.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llRead4.Location = New System.Drawing.Point(238, 181)
        Me.llRead4.Name = "llRead4"
        Me.llRead4.Size = New System.Drawing.Size(131, 18)
        Me.llRead4.TabIndex = 249
        Me.llRead4.TabStop = True
        Me.llRead4.Tag = "403"
        Me.llRead4.Text = "$Auslesen"
        Me.llRead4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'llRead3
        '
        Me.llRead3.BackColor = System.Drawing.Color.Transparent
        Me.llRead3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llRead3.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llRead3.Location = New System.Drawing.Point(238, 153)
        Me.llRead3.Name = "llRead3"
        Me.llRead3.Size = New System.Drawing.Size(131, 18)
        Me.llRead3.TabIndex = 246
        Me.llRead3.TabStop = True
        Me.llRead3.Tag = "403"
        Me.llRead3.Text = "$Auslesen"
        Me.llRead3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'llRead2
        '
        Me.llRead2.BackColor = System.Drawing.Color.Transparent
        Me.llRead2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llRead2.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llRead2.Location = New System.Drawing.Point(238, 125)
        Me.llRead2.Name = "llRead2"
        Me.llRead2.Size = New System.Drawing.Size(131, 18)
        Me.llRead2.TabIndex = 243
        Me.llRead2.TabStop = True
        Me.llRead2.Tag = "403"
        Me.llRead2.Text = "$Auslesen"
        Me.llRead2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(420, 2)
        Me.Label11.TabIndex = 241
        '
        'llRead1
        '
        Me.llRead1.BackColor = System.Drawing.Color.Transparent
        Me.llRead1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llRead1.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llRead1.Location = New System.Drawing.Point(238, 97)
        Me.llRead1.Name = "llRead1"
        Me.llRead1.Size = New System.Drawing.Size(131, 18)
        Me.llRead1.TabIndex = 239
        Me.llRead1.TabStop = True
        Me.llRead1.Tag = "403"
        Me.llRead1.Text = "$Auslesen"
        Me.llRead1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(12, 60)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(155, 16)
        Me.Label18.TabIndex = 237
        Me.Label18.Tag = "401"
        Me.Label18.Text = "$BatchName"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(205, 60)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(163, 18)
        Me.Label19.TabIndex = 235
        Me.Label19.Tag = "402"
        Me.Label19.Text = "$Grösse"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(3, 15)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(480, 24)
        Me.Label25.TabIndex = 234
        Me.Label25.Tag = "400"
        Me.Label25.Text = "$Batch Auslesen"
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
        Me.lblFWUpdID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceFDAInfoBindingSource, "UpdateID", True))
        Me.lblFWUpdID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdID.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdID.Location = New System.Drawing.Point(317, 200)
        Me.lblFWUpdID.Name = "lblFWUpdID"
        Me.lblFWUpdID.Size = New System.Drawing.Size(115, 18)
        Me.lblFWUpdID.TabIndex = 122
        Me.lblFWUpdID.Text = "00002138"
        '
        'DeviceFDAInfoBindingSource
        '
        Me.DeviceFDAInfoBindingSource.DataSource = GetType(IxlaVia.HygroLab.DeviceFDAInfo)
        '
        'lblFWUpdDate
        '
        Me.lblFWUpdDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceFDAInfoBindingSource, "UpdateDate", True))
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
        Me.lblHWVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersionData.Location = New System.Drawing.Point(178, 104)
        Me.lblHWVersionData.Name = "lblHWVersionData"
        Me.lblHWVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblHWVersionData.TabIndex = 117
        Me.lblHWVersionData.Text = "???"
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
        Me.lblFdaId.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceFDAInfoBindingSource, "PropertyID", True))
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
        Me.lblFdaDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceFDAInfoBindingSource, "PropertyDate", True))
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
        'pnlDisplay
        '
        Me.pnlDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplay.Controls.Add(Me.txbMaxDeltaT)
        Me.pnlDisplay.Controls.Add(Me.cbAccuracy)
        Me.pnlDisplay.Controls.Add(Me.Label12)
        Me.pnlDisplay.Controls.Add(Me.lblSelectedLanguage)
        Me.pnlDisplay.Controls.Add(Me.LLbl1kLanguage)
        Me.pnlDisplay.Controls.Add(Me.lbl1klanquage)
        Me.pnlDisplay.Controls.Add(Me.cbBacklight)
        Me.pnlDisplay.Controls.Add(Me.lblBacklight)
        Me.pnlDisplay.Controls.Add(Me.llContrast)
        Me.pnlDisplay.Controls.Add(Me.lblContrast)
        Me.pnlDisplay.Controls.Add(Me.tbContrast)
        Me.pnlDisplay.Controls.Add(Me.ckbMenuEnable)
        Me.pnlDisplay.Controls.Add(Me.ckbTrend)
        Me.pnlDisplay.Controls.Add(Me.lblDisplay)
        Me.pnlDisplay.Controls.Add(Me.lblMaxDeltaT)
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplay.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(510, 300)
        Me.pnlDisplay.TabIndex = 44
        '
        'txbMaxDeltaT
        '
        Me.txbMaxDeltaT.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "DeltaTTrend", True))
        Me.txbMaxDeltaT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMaxDeltaT.Location = New System.Drawing.Point(289, 204)
        Me.txbMaxDeltaT.MaxLength = 8
        Me.txbMaxDeltaT.Name = "txbMaxDeltaT"
        Me.txbMaxDeltaT.Size = New System.Drawing.Size(48, 22)
        Me.txbMaxDeltaT.TabIndex = 218
        Me.txbMaxDeltaT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbAccuracy
        '
        Me.cbAccuracy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAccuracy.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAccuracy.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbAccuracy.Location = New System.Drawing.Point(174, 112)
        Me.cbAccuracy.Name = "cbAccuracy"
        Me.cbAccuracy.Size = New System.Drawing.Size(163, 22)
        Me.cbAccuracy.TabIndex = 192
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(12, 114)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 16)
        Me.Label12.TabIndex = 193
        Me.Label12.Tag = "188"
        Me.Label12.Text = "$Genauigkeit"
        '
        'lblSelectedLanguage
        '
        Me.lblSelectedLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedLanguage.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusInfoBinding, "Language", True))
        Me.lblSelectedLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedLanguage.ForeColor = System.Drawing.Color.Navy
        Me.lblSelectedLanguage.Location = New System.Drawing.Point(174, 50)
        Me.lblSelectedLanguage.Name = "lblSelectedLanguage"
        Me.lblSelectedLanguage.Size = New System.Drawing.Size(165, 16)
        Me.lblSelectedLanguage.TabIndex = 189
        Me.lblSelectedLanguage.Text = "$Deutsch"
        Me.lblSelectedLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLbl1kLanguage
        '
        Me.LLbl1kLanguage.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kLanguage.Location = New System.Drawing.Point(338, 50)
        Me.LLbl1kLanguage.Name = "LLbl1kLanguage"
        Me.LLbl1kLanguage.Size = New System.Drawing.Size(167, 16)
        Me.LLbl1kLanguage.TabIndex = 188
        Me.LLbl1kLanguage.TabStop = True
        Me.LLbl1kLanguage.Tag = "131"
        Me.LLbl1kLanguage.Text = "$Sprachdatei laden"
        '
        'lbl1klanquage
        '
        Me.lbl1klanquage.BackColor = System.Drawing.Color.Transparent
        Me.lbl1klanquage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1klanquage.ForeColor = System.Drawing.Color.Navy
        Me.lbl1klanquage.Location = New System.Drawing.Point(12, 50)
        Me.lbl1klanquage.Name = "lbl1klanquage"
        Me.lbl1klanquage.Size = New System.Drawing.Size(161, 16)
        Me.lbl1klanquage.TabIndex = 187
        Me.lbl1klanquage.Tag = "130"
        Me.lbl1klanquage.Text = "$Sprache"
        Me.lbl1klanquage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbBacklight
        '
        Me.cbBacklight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBacklight.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBacklight.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbBacklight.Location = New System.Drawing.Point(174, 86)
        Me.cbBacklight.Name = "cbBacklight"
        Me.cbBacklight.Size = New System.Drawing.Size(163, 22)
        Me.cbBacklight.TabIndex = 185
        '
        'lblBacklight
        '
        Me.lblBacklight.BackColor = System.Drawing.Color.Transparent
        Me.lblBacklight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBacklight.ForeColor = System.Drawing.Color.Navy
        Me.lblBacklight.Location = New System.Drawing.Point(12, 88)
        Me.lblBacklight.Name = "lblBacklight"
        Me.lblBacklight.Size = New System.Drawing.Size(160, 16)
        Me.lblBacklight.TabIndex = 186
        Me.lblBacklight.Tag = "184"
        Me.lblBacklight.Text = "$Backlight"
        '
        'llContrast
        '
        Me.llContrast.BackColor = System.Drawing.Color.Transparent
        Me.llContrast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llContrast.Location = New System.Drawing.Point(341, 140)
        Me.llContrast.Name = "llContrast"
        Me.llContrast.Size = New System.Drawing.Size(163, 16)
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
        Me.lblContrast.Location = New System.Drawing.Point(12, 140)
        Me.lblContrast.Name = "lblContrast"
        Me.lblContrast.Size = New System.Drawing.Size(160, 16)
        Me.lblContrast.TabIndex = 76
        Me.lblContrast.Tag = "185"
        Me.lblContrast.Text = "$Kontrast"
        '
        'tbContrast
        '
        Me.tbContrast.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbContrast.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "LCDKontrast", True))
        Me.tbContrast.LargeChange = 10
        Me.tbContrast.Location = New System.Drawing.Point(174, 138)
        Me.tbContrast.Margin = New System.Windows.Forms.Padding(0)
        Me.tbContrast.Maximum = 50
        Me.tbContrast.Name = "tbContrast"
        Me.tbContrast.Size = New System.Drawing.Size(163, 45)
        Me.tbContrast.TabIndex = 34
        Me.tbContrast.TickFrequency = 10
        '
        'ckbMenuEnable
        '
        Me.ckbMenuEnable.BackColor = System.Drawing.Color.Transparent
        Me.ckbMenuEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "MenuEnable", True))
        Me.ckbMenuEnable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMenuEnable.ForeColor = System.Drawing.Color.Navy
        Me.ckbMenuEnable.Location = New System.Drawing.Point(14, 246)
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
        Me.ckbTrend.Location = New System.Drawing.Point(14, 226)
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
        'lblMaxDeltaT
        '
        Me.lblMaxDeltaT.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxDeltaT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxDeltaT.ForeColor = System.Drawing.Color.Navy
        Me.lblMaxDeltaT.Location = New System.Drawing.Point(14, 206)
        Me.lblMaxDeltaT.Name = "lblMaxDeltaT"
        Me.lblMaxDeltaT.Size = New System.Drawing.Size(277, 16)
        Me.lblMaxDeltaT.TabIndex = 219
        Me.lblMaxDeltaT.Tag = "226"
        Me.lblMaxDeltaT.Text = "$Trend Stabilität [X/min]"
        Me.lblMaxDeltaT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFormula
        '
        Me.pnlFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlFormula.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFormula.Controls.Add(Me.TextBox13)
        Me.pnlFormula.Controls.Add(Me.Label32)
        Me.pnlFormula.Controls.Add(Me.TextBox9)
        Me.pnlFormula.Controls.Add(Me.TextBox12)
        Me.pnlFormula.Controls.Add(Me.CheckBox15)
        Me.pnlFormula.Controls.Add(Me.Label29)
        Me.pnlFormula.Controls.Add(Me.lblFormula)
        Me.pnlFormula.Controls.Add(Me.llTestFormula1)
        Me.pnlFormula.Controls.Add(Me.Label31)
        Me.pnlFormula.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormula.Location = New System.Drawing.Point(0, 0)
        Me.pnlFormula.Name = "pnlFormula"
        Me.pnlFormula.Size = New System.Drawing.Size(510, 300)
        Me.pnlFormula.TabIndex = 227
        '
        'TextBox13
        '
        Me.TextBox13.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Prefix", True))
        Me.TextBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(133, 162)
        Me.TextBox13.MaxLength = 2
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(52, 22)
        Me.TextBox13.TabIndex = 223
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(11, 165)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(122, 16)
        Me.Label32.TabIndex = 222
        Me.Label32.Tag = "295"
        Me.Label32.Text = "$Prefix"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox9
        '
        Me.TextBox9.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Formula", True))
        Me.TextBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(10, 114)
        Me.TextBox9.MaxLength = 64
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(481, 22)
        Me.TextBox9.TabIndex = 208
        Me.TextBox9.Text = "HU1 - HU2"
        '
        'TextBox12
        '
        Me.TextBox12.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Unit", True))
        Me.TextBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(133, 138)
        Me.TextBox12.MaxLength = 4
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(52, 22)
        Me.TextBox12.TabIndex = 210
        '
        'CheckBox15
        '
        Me.CheckBox15.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox15.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesP1Binding, "FormulaEnable", True))
        Me.CheckBox15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox15.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox15.Location = New System.Drawing.Point(11, 42)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(486, 20)
        Me.CheckBox15.TabIndex = 220
        Me.CheckBox15.Tag = "291"
        Me.CheckBox15.Text = "$Formel aktivieren"
        Me.CheckBox15.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        Me.Label29.Location = New System.Drawing.Point(11, 141)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(122, 16)
        Me.Label29.TabIndex = 209
        Me.Label29.Tag = "294"
        Me.Label29.Text = "$Einheit"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFormula
        '
        Me.lblFormula.BackColor = System.Drawing.Color.Transparent
        Me.lblFormula.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormula.ForeColor = System.Drawing.Color.Navy
        Me.lblFormula.Location = New System.Drawing.Point(3, 15)
        Me.lblFormula.Name = "lblFormula"
        Me.lblFormula.Size = New System.Drawing.Size(288, 24)
        Me.lblFormula.TabIndex = 191
        Me.lblFormula.Tag = "290"
        Me.lblFormula.Text = "$Formel  Interpreter"
        '
        'llTestFormula1
        '
        Me.llTestFormula1.BackColor = System.Drawing.Color.Transparent
        Me.llTestFormula1.Location = New System.Drawing.Point(276, 137)
        Me.llTestFormula1.Name = "llTestFormula1"
        Me.llTestFormula1.Size = New System.Drawing.Size(215, 16)
        Me.llTestFormula1.TabIndex = 232
        Me.llTestFormula1.TabStop = True
        Me.llTestFormula1.Tag = "297"
        Me.llTestFormula1.Text = "$testen"
        Me.llTestFormula1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Location = New System.Drawing.Point(11, 96)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 16)
        Me.Label31.TabIndex = 221
        Me.Label31.Tag = "293"
        Me.Label31.Text = "$Formel"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.btAdopt.Tag = "525"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmHygroLab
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
        Me.Name = "frmHygroLab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$HygroLab"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PropertiesBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLanguage.ResumeLayout(False)
        Me.pnlLanguage.PerformLayout()
        Me.pnlAWQ.ResumeLayout(False)
        Me.pnlAWQ.PerformLayout()
        Me.pnlProbe1.ResumeLayout(False)
        Me.pnlProbe1.PerformLayout()
        CType(Me.PropertiesP1Binding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Probe1Binding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBatchRead.ResumeLayout(False)
        Me.pnlBatchRead.PerformLayout()
        Me.pnlSystem.ResumeLayout(False)
        CType(Me.DeviceFDAInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasureBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisplay.ResumeLayout(False)
        Me.pnlDisplay.PerformLayout()
        CType(Me.tbContrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFormula.ResumeLayout(False)
        Me.pnlFormula.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
