Partial Class frmHP23
    Inherits HW4.MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    ' Plain layout: the controls declared in the other pieces, placed as in the sibling device
    ' dialogs; each tree node is named like the page (panel) it brings to the front.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einheiten")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 1")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 2")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Analogausgang")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$AW Quick")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Formel")
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlSystem = New System.Windows.Forms.Panel
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.llChangeAddress = New System.Windows.Forms.LinkLabel
        Me.lblAddressData = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblDeviceSerialData = New System.Windows.Forms.Label
        Me.lblDeviceVersionData = New System.Windows.Forms.Label
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblDeviceNameData = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblDeviceInfo = New System.Windows.Forms.Label
        Me.pnlLanguage = New System.Windows.Forms.Panel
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
        Me.pnlDisplay = New System.Windows.Forms.Panel
        Me.ckbTrend = New System.Windows.Forms.CheckBox
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlProbe1 = New System.Windows.Forms.Panel
        Me.lblProbe = New System.Windows.Forms.Label
        Me.txtProbeName = New System.Windows.Forms.TextBox
        Me.lblProbeName = New System.Windows.Forms.Label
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
        Me.lblProbeSerialData = New System.Windows.Forms.Label
        Me.lblProbeSerial = New System.Windows.Forms.Label
        Me.lblProbeVersionData = New System.Windows.Forms.Label
        Me.pnlAnalog = New System.Windows.Forms.Panel
        Me.lblAnalog = New System.Windows.Forms.Label
        Me.lblOutRange1 = New System.Windows.Forms.Label
        Me.lblOutSelect1 = New System.Windows.Forms.Label
        Me.txtHigh1 = New System.Windows.Forms.TextBox
        Me.txtLow1 = New System.Windows.Forms.TextBox
        Me.cbOut1 = New System.Windows.Forms.ComboBox
        Me.cmbUnitTemperature = New System.Windows.Forms.ComboBox
        Me.PropertiesBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.StatusInfoBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtUnitHumi = New System.Windows.Forms.TextBox
        Me.ckbMenuEnable = New System.Windows.Forms.CheckBox
        Me.llContrast = New System.Windows.Forms.LinkLabel
        Me.lblContrast = New System.Windows.Forms.Label
        Me.tbContrast = New System.Windows.Forms.TrackBar
        Me.ckbDiffProbe = New System.Windows.Forms.CheckBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmWriteProtect = New System.Windows.Forms.ToolStripMenuItem
        Me.cmFullProtect = New System.Windows.Forms.ToolStripMenuItem
        Me.cbBacklight = New System.Windows.Forms.ComboBox
        Me.lblBacklight = New System.Windows.Forms.Label
        Me.lblProtectionData = New System.Windows.Forms.Label
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCalcUnit1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.Probe1Binding = New System.Windows.Forms.BindingSource(Me.components)
        Me.MeasureBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblSelectedLanguage = New System.Windows.Forms.Label
        Me.LLbl1kLanguage = New System.Windows.Forms.LinkLabel
        Me.lbl1klanquage = New System.Windows.Forms.Label
        Me.lblDeviceID = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblFdaId = New System.Windows.Forms.Label
        Me.lblFdaDate = New System.Windows.Forms.Label
        Me.lblHWVersionData = New System.Windows.Forms.Label
        Me.lblHWVersion = New System.Windows.Forms.Label
        Me.MFGBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPressureConst = New System.Windows.Forms.Label
        Me.cbCalc1 = New System.Windows.Forms.ComboBox
        Me.txtPressureConst = New System.Windows.Forms.TextBox
        Me.lblCalc = New System.Windows.Forms.Label
        Me.cbInterval = New System.Windows.Forms.ComboBox
        Me.ProtokollErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblFWUpdID = New System.Windows.Forms.Label
        Me.lblFWUpdDate = New System.Windows.Forms.Label
        Me.lblEndstufe = New System.Windows.Forms.Label
        Me.SerienummerÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.llProbe1Analog = New System.Windows.Forms.LinkLabel
        Me.PropertiesP1Binding = New System.Windows.Forms.BindingSource(Me.components)
        Me.cbBattery = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbFont = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cbAccuracy = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cbTime = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txbDate = New System.Windows.Forms.TextBox
        Me.cbDate = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblNoProbe1 = New System.Windows.Forms.Label
        Me.pnlProbe1Analog = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.llUseProbe1Digital = New System.Windows.Forms.LinkLabel
        Me.lblProbeA = New System.Windows.Forms.Label
        Me.txbUnit1 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.lblPress1 = New System.Windows.Forms.Label
        Me.DeviceFDAInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.llSetTime = New System.Windows.Forms.LinkLabel
        Me.LblNewResult = New System.Windows.Forms.Label
        Me.LblNow = New System.Windows.Forms.Label
        Me.pnlAWQ = New System.Windows.Forms.Panel
        Me.Label33 = New System.Windows.Forms.Label
        Me.txbMaxDeltaT = New System.Windows.Forms.TextBox
        Me.rbAWQ = New System.Windows.Forms.RadioButton
        Me.rbAWE = New System.Windows.Forms.RadioButton
        Me.lblMaxDeltaT = New System.Windows.Forms.Label
        Me.lblDwell = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txbDwell = New System.Windows.Forms.TextBox
        Me.txbDeltaTAwe = New System.Windows.Forms.TextBox
        Me.lblDeltaTQuick = New System.Windows.Forms.Label
        Me.lblDeltaTAwe = New System.Windows.Forms.Label
        Me.txbDeltaTQuick = New System.Windows.Forms.TextBox
        Me.txbDeltaHAwe = New System.Windows.Forms.TextBox
        Me.lblDeltaHAwe = New System.Windows.Forms.Label
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cbEndstufe = New System.Windows.Forms.ComboBox
        Me.DACBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.ProbesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.pnlRelais = New System.Windows.Forms.Panel
        Me.lblRel1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.ckbCalc2 = New System.Windows.Forms.CheckBox
        Me.ckbTemp2 = New System.Windows.Forms.CheckBox
        Me.ckbHumi2 = New System.Windows.Forms.CheckBox
        Me.ckbCalc1 = New System.Windows.Forms.CheckBox
        Me.ckbTemp1 = New System.Windows.Forms.CheckBox
        Me.ckbHumi1 = New System.Windows.Forms.CheckBox
        Me.lblOnDelay = New System.Windows.Forms.Label
        Me.llRelaisOn = New System.Windows.Forms.LinkLabel
        Me.llRelaisOff = New System.Windows.Forms.LinkLabel
        Me.ckbFr = New System.Windows.Forms.CheckBox
        Me.ckbDo = New System.Windows.Forms.CheckBox
        Me.ckbMi = New System.Windows.Forms.CheckBox
        Me.ckbDi = New System.Windows.Forms.CheckBox
        Me.ckbMo = New System.Windows.Forms.CheckBox
        Me.dtpStop = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.lblStop = New System.Windows.Forms.Label
        Me.lblStart = New System.Windows.Forms.Label
        Me.ckbUseActivetime = New System.Windows.Forms.CheckBox
        Me.ckbSo = New System.Windows.Forms.CheckBox
        Me.ckbSa = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.lblRel4 = New System.Windows.Forms.Label
        Me.lblRel3 = New System.Windows.Forms.Label
        Me.lblRel2 = New System.Windows.Forms.Label
        Me.RelaisBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblAn4 = New System.Windows.Forms.Label
        Me.lblAn3 = New System.Windows.Forms.Label
        Me.lblAn2 = New System.Windows.Forms.Label
        Me.lblAn1 = New System.Windows.Forms.Label
        Me.cbBeeper = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.llBeepOff = New System.Windows.Forms.LinkLabel
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.dtpOffTimeout = New System.Windows.Forms.DateTimePicker
        Me.dtpOnDelay = New System.Windows.Forms.DateTimePicker
        Me.llBeepOn = New System.Windows.Forms.LinkLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.pnlFormula = New System.Windows.Forms.Panel
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.llTestFormula2 = New System.Windows.Forms.LinkLabel
        Me.llTestFormula1 = New System.Windows.Forms.LinkLabel
        Me.FormulaBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.llTestAwqBeeper = New System.Windows.Forms.LinkLabel
        Me.cbApo = New System.Windows.Forms.ComboBox
        Me.lblApo = New System.Windows.Forms.Label
        Me.btAdopt = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.SuspendLayout()
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(674, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.SuspendLayout()
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(674, 54)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(674, 300)
        Me.SplitContainer1.SplitterDistance = 160
        Me.SplitContainer1.TabIndex = 2
        Me.SplitContainer1.ResumeLayout(False)
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        TreeNode1.Name = "pnlSystem"
        TreeNode1.Tag = "30"
        TreeNode1.Text = "$System Info"
        TreeNode2.Name = "pnlSettings"
        TreeNode2.Tag = "35"
        TreeNode2.Text = "$Einstellungen"
        TreeNode3.Name = "pnlLanguage"
        TreeNode3.Tag = "31"
        TreeNode3.Text = "$Einheiten"
        TreeNode4.Name = "pnlProbe1"
        TreeNode4.Tag = "70"
        TreeNode4.Text = "$Fühler 1"
        TreeNode5.Name = "pnlProbe2"
        TreeNode5.Tag = "76"
        TreeNode5.Text = "$Fühler 2"
        TreeNode6.Name = "pnlAnalog"
        TreeNode6.Tag = "33"
        TreeNode6.Text = "$Analogausgang"
        TreeNode7.Name = "pnlDisplay"
        TreeNode7.Tag = "34"
        TreeNode7.Text = "$Display"
        TreeNode8.Name = "pnlAWQ"
        TreeNode8.Tag = "29"
        TreeNode8.Text = "$AW Quick"
        TreeNode9.Name = "pnlRelais"
        TreeNode9.Tag = "239"
        TreeNode9.Text = "$Relais"
        TreeNode10.Name = "pnlFormula"
        TreeNode10.Tag = "290"
        TreeNode10.Text = "$Formel"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10})
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'pnlSystem
        '
        Me.pnlSystem.SuspendLayout()
        Me.pnlSystem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSystem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSystem.ForeColor = System.Drawing.Color.Navy
        Me.pnlSystem.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystem.Name = "pnlSystem"
        Me.pnlSystem.Size = New System.Drawing.Size(510, 300)
        Me.pnlSystem.TabIndex = 34
        Me.pnlSystem.ResumeLayout(False)
        Me.pnlSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystem.AutoScroll = True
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
        Me.llChangeAddress.Location = New System.Drawing.Point(317, 133)
        Me.llChangeAddress.Name = "llChangeAddress"
        Me.llChangeAddress.Size = New System.Drawing.Size(198, 16)
        Me.llChangeAddress.TabIndex = 6
        Me.llChangeAddress.TabStop = True
        Me.llChangeAddress.Text = "ändern"
        Me.llChangeAddress.Visible = False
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
        'pnlLanguage
        '
        Me.pnlLanguage.SuspendLayout()
        Me.pnlLanguage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlLanguage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLanguage.ForeColor = System.Drawing.Color.Navy
        Me.pnlLanguage.Location = New System.Drawing.Point(0, 0)
        Me.pnlLanguage.Name = "pnlLanguage"
        Me.pnlLanguage.Size = New System.Drawing.Size(510, 300)
        Me.pnlLanguage.TabIndex = 43
        Me.pnlLanguage.ResumeLayout(False)
        Me.pnlLanguage.PerformLayout()
        Me.pnlLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLanguage.AutoScroll = True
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
        Me.llUnitMetric.Text = "Metrisch"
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
        Me.llUnitEnglish.Text = "Englisch"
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
        'pnlDisplay
        '
        Me.pnlDisplay.SuspendLayout()
        Me.pnlDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplay.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(510, 300)
        Me.pnlDisplay.TabIndex = 44
        Me.pnlDisplay.ResumeLayout(False)
        Me.pnlDisplay.PerformLayout()
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplay.AutoScroll = True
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
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 103
        Me.btnCancel.Text = "Abbrechen"
        '
        'tsmFile
        '
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(52, 20)
        Me.tsmFile.Text = "Datei"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(163, 22)
        Me.tsmOpen.Text = "Öffnen"
        '
        'tsmSaveAs
        '
        Me.tsmSaveAs.Name = "tsmSaveAs"
        Me.tsmSaveAs.Size = New System.Drawing.Size(163, 22)
        Me.tsmSaveAs.Text = "Speichern unter"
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
        Me.tsmClose.Text = "Schliessen"
        '
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(50, 20)
        Me.tsmHelp.Text = "Hilfe"
        '
        'pnlProbe1
        '
        Me.pnlProbe1.SuspendLayout()
        Me.pnlProbe1.AutoScroll = True
        Me.pnlProbe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProbe1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProbe1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe1.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbe1.Name = "pnlProbe1"
        Me.pnlProbe1.Size = New System.Drawing.Size(510, 300)
        Me.pnlProbe1.TabIndex = 166
        Me.pnlProbe1.ResumeLayout(False)
        Me.pnlProbe1.PerformLayout()
        Me.pnlProbe1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe1.AutoScroll = True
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
        Me.txtHumiHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm1Hy", True))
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
        Me.txtHumiHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm1Hi", True))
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
        Me.txtHumiLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesP1Binding, "Alarm1Low", True))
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
        'pnlAnalog
        '
        Me.pnlAnalog.SuspendLayout()
        Me.pnlAnalog.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlAnalog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAnalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAnalog.Location = New System.Drawing.Point(0, 0)
        Me.pnlAnalog.Name = "pnlAnalog"
        Me.pnlAnalog.Size = New System.Drawing.Size(510, 300)
        Me.pnlAnalog.TabIndex = 167
        Me.pnlAnalog.ResumeLayout(False)
        Me.pnlAnalog.PerformLayout()
        Me.pnlAnalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAnalog.AutoScroll = True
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
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(197, 74)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitTemperature.TabIndex = 105
        '
        'PropertiesBinding
        '
        Me.PropertiesBinding.DataSource = GetType(IxlaVia.HP23.HP23Properties)
        '
        'StatusInfoBinding
        '
        Me.StatusInfoBinding.DataSource = GetType(IxlaVia.HP23.DeviceStatusInfo)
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
        'llContrast
        '
        Me.llContrast.BackColor = System.Drawing.Color.Transparent
        Me.llContrast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llContrast.Location = New System.Drawing.Point(341, 140)
        Me.llContrast.Name = "llContrast"
        Me.llContrast.Size = New System.Drawing.Size(163, 16)
        Me.llContrast.TabIndex = 77
        Me.llContrast.TabStop = True
        Me.llContrast.Text = "aktualisieren"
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
        Me.tbContrast.LargeChange = 10
        Me.tbContrast.Location = New System.Drawing.Point(174, 138)
        Me.tbContrast.Margin = New System.Windows.Forms.Padding(0)
        Me.tbContrast.Maximum = 50
        Me.tbContrast.Name = "tbContrast"
        Me.tbContrast.Size = New System.Drawing.Size(163, 45)
        Me.tbContrast.TabIndex = 34
        Me.tbContrast.TickFrequency = 10
        '
        'ckbDiffProbe
        '
        Me.ckbDiffProbe.Location = New System.Drawing.Point(420, 10)
        Me.ckbDiffProbe.Name = "ckbDiffProbe"
        Me.ckbDiffProbe.Tag = "183"
        Me.ckbDiffProbe.Text = "$ckbDiffProbe"
        Me.ckbDiffProbe.AutoSize = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(182, 48)
        Me.ContextMenuStrip1.ResumeLayout(False)
        '
        'cmWriteProtect
        '
        Me.cmWriteProtect.Name = "cmWriteProtect"
        Me.cmWriteProtect.Size = New System.Drawing.Size(181, 22)
        Me.cmWriteProtect.Text = "Schreibschutz"
        '
        'cmFullProtect
        '
        Me.cmFullProtect.Name = "cmFullProtect"
        Me.cmFullProtect.Size = New System.Drawing.Size(181, 22)
        Me.cmFullProtect.Text = "Schreib-/Leseschutz"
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
        Me.llChangeProtection.Text = "ändern"
        '
        'tsmExtras
        '
        Me.tsmExtras.Name = "tsmExtras"
        Me.tsmExtras.Size = New System.Drawing.Size(55, 20)
        Me.tsmExtras.Text = "Extras"
        '
        'tsmUpdate
        '
        Me.tsmUpdate.Name = "tsmUpdate"
        Me.tsmUpdate.Size = New System.Drawing.Size(191, 22)
        Me.tsmUpdate.Text = "Firmware Update"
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
        Me.lblCalcUnit1.Text = "°C"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(420, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "°C"
        Me.Label2.AutoSize = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(420, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "rH"
        Me.Label1.AutoSize = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(420, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "%"
        Me.Label5.AutoSize = True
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
        'Probe1Binding
        '
        Me.Probe1Binding.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement.ProbeData)
        '
        'MeasureBinding
        '
        Me.MeasureBinding.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement)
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
        Me.LLbl1kLanguage.Text = "Sprachdatei laden"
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
        Me.Label28.Location = New System.Drawing.Point(420, 106)
        Me.Label28.Name = "Label28"
        Me.Label28.Tag = "49"
        Me.Label28.Text = "$Label28"
        Me.Label28.AutoSize = True
        '
        'pnlSettings
        '
        Me.pnlSettings.SuspendLayout()
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSettings.ForeColor = System.Drawing.Color.Navy
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 225
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.AutoScroll = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(420, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Tag = "67"
        Me.Label10.Text = "$Label10"
        Me.Label10.AutoSize = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(420, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Tag = "35"
        Me.Label9.Text = "$Label9"
        Me.Label9.AutoSize = True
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
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(420, 58)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Tag = "142"
        Me.CheckBox2.Text = "$CheckBox2"
        Me.CheckBox2.AutoSize = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(420, 82)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Tag = "141"
        Me.CheckBox1.Text = "$CheckBox1"
        Me.CheckBox1.AutoSize = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(420, 106)
        Me.TextBox1.Name = "TextBox1"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(420, 130)
        Me.TextBox2.Name = "TextBox2"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(420, 154)
        Me.Label36.Name = "Label36"
        Me.Label36.Tag = "65"
        Me.Label36.Text = "$Label36"
        Me.Label36.AutoSize = True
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
        'MFGBinding
        '
        Me.MFGBinding.DataSource = GetType(IxlaVia.HP23.DeviceMFG)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(420, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "hPa"
        Me.Label3.AutoSize = True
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
        'cbInterval
        '
        Me.cbInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInterval.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbInterval.ItemHeight = 14
        Me.cbInterval.Items.AddRange(New Object() {"1s", "5s", "10s", "30s", "60s"})
        Me.cbInterval.Location = New System.Drawing.Point(199, 135)
        Me.cbInterval.MaxDropDownItems = 11
        Me.cbInterval.Name = "cbInterval"
        Me.cbInterval.Size = New System.Drawing.Size(87, 22)
        Me.cbInterval.TabIndex = 240
        '
        'ProtokollErstellenToolStripMenuItem
        '
        Me.ProtokollErstellenToolStripMenuItem.Name = "ProtokollErstellenToolStripMenuItem"
        Me.ProtokollErstellenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ProtokollErstellenToolStripMenuItem.Text = "Protokoll erstellen"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(420, 202)
        Me.Label45.Name = "Label45"
        Me.Label45.Tag = "66"
        Me.Label45.Text = "$Label45"
        Me.Label45.AutoSize = True
        '
        'lblFWUpdID
        '
        Me.lblFWUpdID.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdID.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdID.Location = New System.Drawing.Point(317, 200)
        Me.lblFWUpdID.Name = "lblFWUpdID"
        Me.lblFWUpdID.Size = New System.Drawing.Size(115, 18)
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
        'SerienummerÄndernToolStripMenuItem
        '
        Me.SerienummerÄndernToolStripMenuItem.Name = "SerienummerÄndernToolStripMenuItem"
        Me.SerienummerÄndernToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SerienummerÄndernToolStripMenuItem.Text = "Seriennummer ändern"
        Me.SerienummerÄndernToolStripMenuItem.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(420, 226)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Tag = "145"
        Me.CheckBox4.Text = "$CheckBox4"
        Me.CheckBox4.AutoSize = True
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
        Me.llProbe1Analog.Text = "Analoger Fühler"
        Me.llProbe1Analog.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PropertiesP1Binding
        '
        Me.PropertiesP1Binding.DataSource = GetType(IxlaVia.HP23.ProbeSettings)
        '
        'cbBattery
        '
        Me.cbBattery.Location = New System.Drawing.Point(420, 250)
        Me.cbBattery.Name = "cbBattery"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(420, 274)
        Me.Label8.Name = "Label8"
        Me.Label8.Tag = "39"
        Me.Label8.Text = "$Label8"
        Me.Label8.AutoSize = True
        '
        'cbFont
        '
        Me.cbFont.Location = New System.Drawing.Point(420, 298)
        Me.cbFont.Name = "cbFont"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(420, 322)
        Me.Label11.Name = "Label11"
        Me.Label11.Tag = "200"
        Me.Label11.Text = "$Label11"
        Me.Label11.AutoSize = True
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
        Me.Label12.Location = New System.Drawing.Point(420, 346)
        Me.Label12.Name = "Label12"
        Me.Label12.Tag = "201"
        Me.Label12.Text = "$Label12"
        Me.Label12.AutoSize = True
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
        Me.Label15.Location = New System.Drawing.Point(420, 370)
        Me.Label15.Name = "Label15"
        Me.Label15.Tag = "202"
        Me.Label15.Text = "$Label15"
        Me.Label15.AutoSize = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(600, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Tag = "188"
        Me.Label14.Text = "$Label14"
        Me.Label14.AutoSize = True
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
        Me.Label13.Location = New System.Drawing.Point(600, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Tag = "187"
        Me.Label13.Text = "$Label13"
        Me.Label13.AutoSize = True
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
        Me.lblNoProbe1.Tag = "64"
        Me.lblNoProbe1.Text = "$Kein Fühler angeshlossen"
        Me.lblNoProbe1.Visible = False
        '
        'pnlProbe1Analog
        '
        Me.pnlProbe1Analog.AutoScroll = True
        Me.pnlProbe1Analog.Location = New System.Drawing.Point(10, 40)
        Me.pnlProbe1Analog.Size = New System.Drawing.Size(560, 400)
        Me.pnlProbe1Analog.Name = "pnlProbe1Analog"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Tag = "152"
        Me.Label18.Text = "$Label18"
        Me.Label18.AutoSize = True
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(10, 34)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Tag = "155"
        Me.CheckBox3.Text = "$CheckBox3"
        Me.CheckBox3.AutoSize = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(10, 58)
        Me.TextBox3.Name = "TextBox3"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(10, 82)
        Me.Label21.Name = "Label21"
        Me.Label21.Tag = "213"
        Me.Label21.Text = "$Label21"
        Me.Label21.AutoSize = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(10, 106)
        Me.Label22.Name = "Label22"
        Me.Label22.Tag = "219"
        Me.Label22.Text = "$Label22"
        Me.Label22.AutoSize = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(10, 130)
        Me.Label23.Name = "Label23"
        Me.Label23.Tag = "158"
        Me.Label23.Text = "$Label23"
        Me.Label23.AutoSize = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(10, 154)
        Me.Label24.Name = "Label24"
        Me.Label24.Tag = "159"
        Me.Label24.Text = "$Label24"
        Me.Label24.AutoSize = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(10, 178)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Tag = "216"
        Me.CheckBox7.Text = "$CheckBox7"
        Me.CheckBox7.AutoSize = True
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(10, 202)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Tag = "145"
        Me.CheckBox9.Text = "$CheckBox9"
        Me.CheckBox9.AutoSize = True
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(10, 226)
        Me.TextBox8.Name = "TextBox8"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(10, 250)
        Me.TextBox11.Name = "TextBox11"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(10, 274)
        Me.TextBox14.Name = "TextBox14"
        '
        'llUseProbe1Digital
        '
        Me.llUseProbe1Digital.Location = New System.Drawing.Point(10, 298)
        Me.llUseProbe1Digital.Name = "llUseProbe1Digital"
        Me.llUseProbe1Digital.Text = "Digitaler Fühler"
        Me.llUseProbe1Digital.AutoSize = True
        '
        'lblProbeA
        '
        Me.lblProbeA.Location = New System.Drawing.Point(10, 322)
        Me.lblProbeA.Name = "lblProbeA"
        Me.lblProbeA.Tag = "72"
        Me.lblProbeA.Text = "$lblProbeA"
        Me.lblProbeA.AutoSize = True
        '
        'txbUnit1
        '
        Me.txbUnit1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbUnit1.Location = New System.Drawing.Point(181, 148)
        Me.txbUnit1.MaxLength = 4
        Me.txbUnit1.Name = "txbUnit1"
        Me.txbUnit1.Size = New System.Drawing.Size(56, 22)
        Me.txbUnit1.TabIndex = 299
        Me.txbUnit1.Text = "ab"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(10, 346)
        Me.Label27.Name = "Label27"
        Me.Label27.Tag = "227"
        Me.Label27.Text = "$Label27"
        Me.Label27.AutoSize = True
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(10, 370)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Tag = "218"
        Me.CheckBox5.Text = "$CheckBox5"
        Me.CheckBox5.AutoSize = True
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(190, 10)
        Me.TextBox6.Name = "TextBox6"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(190, 34)
        Me.TextBox7.Name = "TextBox7"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(190, 58)
        Me.Label25.Name = "Label25"
        Me.Label25.Tag = "160"
        Me.Label25.Text = "$Label25"
        Me.Label25.AutoSize = True
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(190, 82)
        Me.Label26.Name = "Label26"
        Me.Label26.Tag = "215"
        Me.Label26.Text = "$Label26"
        Me.Label26.AutoSize = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(190, 106)
        Me.Label19.Name = "Label19"
        Me.Label19.Tag = "212"
        Me.Label19.Text = "$Label19"
        Me.Label19.AutoSize = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(190, 130)
        Me.TextBox4.Name = "TextBox4"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(190, 154)
        Me.TextBox5.Name = "TextBox5"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(190, 178)
        Me.Label20.Name = "Label20"
        Me.Label20.Tag = "215"
        Me.Label20.Text = "$Label20"
        Me.Label20.AutoSize = True
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(190, 202)
        Me.TextBox10.Name = "TextBox10"
        '
        'lblPress1
        '
        Me.lblPress1.Location = New System.Drawing.Point(190, 226)
        Me.lblPress1.Name = "lblPress1"
        Me.lblPress1.Text = "hPa"
        Me.lblPress1.AutoSize = True
        '
        'DeviceFDAInfoBindingSource
        '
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
        'pnlAWQ
        '
        Me.pnlAWQ.SuspendLayout()
        Me.pnlAWQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlAWQ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAWQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAWQ.Location = New System.Drawing.Point(0, 0)
        Me.pnlAWQ.Name = "pnlAWQ"
        Me.pnlAWQ.Size = New System.Drawing.Size(510, 300)
        Me.pnlAWQ.TabIndex = 226
        Me.pnlAWQ.ResumeLayout(False)
        Me.pnlAWQ.PerformLayout()
        Me.pnlAWQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAWQ.AutoScroll = True
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(420, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Tag = "29"
        Me.Label33.Text = "$Label33"
        Me.Label33.AutoSize = True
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
        Me.Label4.Location = New System.Drawing.Point(420, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Tag = "281"
        Me.Label4.Text = "$Label4"
        Me.Label4.AutoSize = True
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
        Me.lblDeltaTAwe.Text = "Temperaturstabilität [°C/min]"
        Me.lblDeltaTAwe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(420, 58)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Tag = "220"
        Me.CheckBox6.Text = "$CheckBox6"
        Me.CheckBox6.AutoSize = True
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(420, 82)
        Me.Label30.Name = "Label30"
        Me.Label30.Tag = "280"
        Me.Label30.Text = "$Label30"
        Me.Label30.AutoSize = True
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(133, 22)
        Me.mnuHelp.Text = "Hilfe"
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
        Me.mnuAbout.Text = "Über HW4"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Location = New System.Drawing.Point(10, 40)
        Me.Panel1.Size = New System.Drawing.Size(560, 400)
        Me.Panel1.Name = "Panel1"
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
        'DACBinding
        '
        Me.DACBinding.DataSource = GetType(IxlaVia.HP23.OutSettings)
        '
        'ProbesBindingSource
        '
        '
        'pnlRelais
        '
        Me.pnlRelais.SuspendLayout()
        Me.pnlRelais.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais.Name = "pnlRelais"
        Me.pnlRelais.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais.TabIndex = 241
        Me.pnlRelais.ResumeLayout(False)
        Me.pnlRelais.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais.AutoScroll = True
        '
        'lblRel1
        '
        Me.lblRel1.Location = New System.Drawing.Point(420, 10)
        Me.lblRel1.Name = "lblRel1"
        Me.lblRel1.Text = "Relais 1"
        Me.lblRel1.AutoSize = True
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Location = New System.Drawing.Point(10, 40)
        Me.Panel3.Size = New System.Drawing.Size(560, 400)
        Me.Panel3.Name = "Panel3"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Tag = "239"
        Me.Label17.Text = "$Label17"
        Me.Label17.AutoSize = True
        '
        'ckbCalc2
        '
        Me.ckbCalc2.Location = New System.Drawing.Point(10, 34)
        Me.ckbCalc2.Name = "ckbCalc2"
        Me.ckbCalc2.Tag = "249"
        Me.ckbCalc2.Text = "$ckbCalc2"
        Me.ckbCalc2.AutoSize = True
        '
        'ckbTemp2
        '
        Me.ckbTemp2.Location = New System.Drawing.Point(10, 58)
        Me.ckbTemp2.Name = "ckbTemp2"
        Me.ckbTemp2.Tag = "248"
        Me.ckbTemp2.Text = "$ckbTemp2"
        Me.ckbTemp2.AutoSize = True
        '
        'ckbHumi2
        '
        Me.ckbHumi2.Location = New System.Drawing.Point(10, 82)
        Me.ckbHumi2.Name = "ckbHumi2"
        Me.ckbHumi2.Tag = "247"
        Me.ckbHumi2.Text = "$ckbHumi2"
        Me.ckbHumi2.AutoSize = True
        '
        'ckbCalc1
        '
        Me.ckbCalc1.Location = New System.Drawing.Point(10, 106)
        Me.ckbCalc1.Name = "ckbCalc1"
        Me.ckbCalc1.Tag = "246"
        Me.ckbCalc1.Text = "$ckbCalc1"
        Me.ckbCalc1.AutoSize = True
        '
        'ckbTemp1
        '
        Me.ckbTemp1.Location = New System.Drawing.Point(10, 130)
        Me.ckbTemp1.Name = "ckbTemp1"
        Me.ckbTemp1.Tag = "245"
        Me.ckbTemp1.Text = "$ckbTemp1"
        Me.ckbTemp1.AutoSize = True
        '
        'ckbHumi1
        '
        Me.ckbHumi1.Location = New System.Drawing.Point(10, 154)
        Me.ckbHumi1.Name = "ckbHumi1"
        Me.ckbHumi1.Tag = "244"
        Me.ckbHumi1.Text = "$ckbHumi1"
        Me.ckbHumi1.AutoSize = True
        '
        'lblOnDelay
        '
        Me.lblOnDelay.BackColor = System.Drawing.Color.Transparent
        Me.lblOnDelay.Location = New System.Drawing.Point(13, 108)
        Me.lblOnDelay.Name = "lblOnDelay"
        Me.lblOnDelay.Size = New System.Drawing.Size(263, 18)
        Me.lblOnDelay.TabIndex = 207
        Me.lblOnDelay.Tag = "250"
        Me.lblOnDelay.Text = "$Einschaltverzögerung [hh:mm:ss]"
        '
        'llRelaisOn
        '
        Me.llRelaisOn.BackColor = System.Drawing.Color.Transparent
        Me.llRelaisOn.Location = New System.Drawing.Point(13, 128)
        Me.llRelaisOn.Name = "llRelaisOn"
        Me.llRelaisOn.Size = New System.Drawing.Size(245, 18)
        Me.llRelaisOn.TabIndex = 206
        Me.llRelaisOn.TabStop = True
        Me.llRelaisOn.Text = "Relais jetzt einschalten"
        '
        'llRelaisOff
        '
        Me.llRelaisOff.BackColor = System.Drawing.Color.Transparent
        Me.llRelaisOff.Location = New System.Drawing.Point(13, 233)
        Me.llRelaisOff.Name = "llRelaisOff"
        Me.llRelaisOff.Size = New System.Drawing.Size(245, 18)
        Me.llRelaisOff.TabIndex = 208
        Me.llRelaisOff.TabStop = True
        Me.llRelaisOff.Text = "Relais jetzt ausschalten"
        '
        'ckbFr
        '
        Me.ckbFr.Location = New System.Drawing.Point(10, 178)
        Me.ckbFr.Name = "ckbFr"
        Me.ckbFr.Tag = "259"
        Me.ckbFr.Text = "$ckbFr"
        Me.ckbFr.AutoSize = True
        '
        'ckbDo
        '
        Me.ckbDo.Location = New System.Drawing.Point(10, 202)
        Me.ckbDo.Name = "ckbDo"
        Me.ckbDo.Tag = "258"
        Me.ckbDo.Text = "$ckbDo"
        Me.ckbDo.AutoSize = True
        '
        'ckbMi
        '
        Me.ckbMi.Location = New System.Drawing.Point(10, 226)
        Me.ckbMi.Name = "ckbMi"
        Me.ckbMi.Tag = "257"
        Me.ckbMi.Text = "$ckbMi"
        Me.ckbMi.AutoSize = True
        '
        'ckbDi
        '
        Me.ckbDi.Location = New System.Drawing.Point(10, 250)
        Me.ckbDi.Name = "ckbDi"
        Me.ckbDi.Tag = "256"
        Me.ckbDi.Text = "$ckbDi"
        Me.ckbDi.AutoSize = True
        '
        'ckbMo
        '
        Me.ckbMo.Location = New System.Drawing.Point(10, 274)
        Me.ckbMo.Name = "ckbMo"
        Me.ckbMo.Tag = "255"
        Me.ckbMo.Text = "$ckbMo"
        Me.ckbMo.AutoSize = True
        '
        'dtpStop
        '
        Me.dtpStop.Location = New System.Drawing.Point(10, 298)
        Me.dtpStop.Name = "dtpStop"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(10, 322)
        Me.dtpStart.Name = "dtpStart"
        '
        'lblStop
        '
        Me.lblStop.Location = New System.Drawing.Point(10, 346)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Tag = "263"
        Me.lblStop.Text = "$lblStop"
        Me.lblStop.AutoSize = True
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(10, 370)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Tag = "262"
        Me.lblStart.Text = "$lblStart"
        Me.lblStart.AutoSize = True
        '
        'ckbUseActivetime
        '
        Me.ckbUseActivetime.Location = New System.Drawing.Point(190, 10)
        Me.ckbUseActivetime.Name = "ckbUseActivetime"
        Me.ckbUseActivetime.Tag = "254"
        Me.ckbUseActivetime.Text = "$ckbUseActivetime"
        Me.ckbUseActivetime.AutoSize = True
        '
        'ckbSo
        '
        Me.ckbSo.Location = New System.Drawing.Point(190, 34)
        Me.ckbSo.Name = "ckbSo"
        Me.ckbSo.Tag = "261"
        Me.ckbSo.Text = "$ckbSo"
        Me.ckbSo.AutoSize = True
        '
        'ckbSa
        '
        Me.ckbSa.Location = New System.Drawing.Point(190, 58)
        Me.ckbSa.Name = "ckbSa"
        Me.ckbSa.Tag = "260"
        Me.ckbSa.Text = "$ckbSa"
        Me.ckbSa.AutoSize = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(190, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Ausschalten"
        Me.Label7.AutoSize = True
        '
        'CheckBox14
        '
        Me.CheckBox14.Location = New System.Drawing.Point(190, 106)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Tag = "252"
        Me.CheckBox14.Text = "$CheckBox14"
        Me.CheckBox14.AutoSize = True
        '
        'lblRel4
        '
        Me.lblRel4.Location = New System.Drawing.Point(190, 130)
        Me.lblRel4.Name = "lblRel4"
        Me.lblRel4.Text = "Relais 4"
        Me.lblRel4.AutoSize = True
        '
        'lblRel3
        '
        Me.lblRel3.Location = New System.Drawing.Point(190, 154)
        Me.lblRel3.Name = "lblRel3"
        Me.lblRel3.Text = "Relais 3"
        Me.lblRel3.AutoSize = True
        '
        'lblRel2
        '
        Me.lblRel2.Location = New System.Drawing.Point(190, 178)
        Me.lblRel2.Name = "lblRel2"
        Me.lblRel2.Text = "Relais 2"
        Me.lblRel2.AutoSize = True
        '
        'RelaisBinding
        '
        Me.RelaisBinding.DataSource = GetType(IxlaVia.HP23.RelaisSettings)
        '
        'lblAn4
        '
        Me.lblAn4.Location = New System.Drawing.Point(190, 202)
        Me.lblAn4.Name = "lblAn4"
        Me.lblAn4.Text = "Ausgang 4"
        Me.lblAn4.AutoSize = True
        '
        'lblAn3
        '
        Me.lblAn3.Location = New System.Drawing.Point(190, 226)
        Me.lblAn3.Name = "lblAn3"
        Me.lblAn3.Text = "Ausgang 3"
        Me.lblAn3.AutoSize = True
        '
        'lblAn2
        '
        Me.lblAn2.Location = New System.Drawing.Point(190, 250)
        Me.lblAn2.Name = "lblAn2"
        Me.lblAn2.Text = "Ausgang 2"
        Me.lblAn2.AutoSize = True
        '
        'lblAn1
        '
        Me.lblAn1.Location = New System.Drawing.Point(190, 274)
        Me.lblAn1.Name = "lblAn1"
        Me.lblAn1.Text = "Ausgang 1"
        Me.lblAn1.AutoSize = True
        '
        'cbBeeper
        '
        Me.cbBeeper.Location = New System.Drawing.Point(190, 298)
        Me.cbBeeper.Name = "cbBeeper"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(190, 322)
        Me.Label16.Name = "Label16"
        Me.Label16.Tag = "270"
        Me.Label16.Text = "$Label16"
        Me.Label16.AutoSize = True
        '
        'llBeepOff
        '
        Me.llBeepOff.Location = New System.Drawing.Point(190, 346)
        Me.llBeepOff.Name = "llBeepOff"
        Me.llBeepOff.Text = "Beeper ausschalten"
        Me.llBeepOff.AutoSize = True
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(190, 370)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Tag = "253"
        Me.CheckBox8.Text = "$CheckBox8"
        Me.CheckBox8.AutoSize = True
        '
        'dtpOffTimeout
        '
        Me.dtpOffTimeout.CustomFormat = "HH:mm:ss"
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
        Me.dtpOnDelay.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOnDelay.Location = New System.Drawing.Point(227, 107)
        Me.dtpOnDelay.Name = "dtpOnDelay"
        Me.dtpOnDelay.ShowUpDown = True
        Me.dtpOnDelay.Size = New System.Drawing.Size(68, 20)
        Me.dtpOnDelay.TabIndex = 227
        Me.dtpOnDelay.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'llBeepOn
        '
        Me.llBeepOn.Location = New System.Drawing.Point(370, 10)
        Me.llBeepOn.Name = "llBeepOn"
        Me.llBeepOn.Text = "Beeper einschalten"
        Me.llBeepOn.AutoSize = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(370, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Einschalten"
        Me.Label6.AutoSize = True
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(370, 58)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Tag = "281"
        Me.CheckBox11.Text = "$CheckBox11"
        Me.CheckBox11.AutoSize = True
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(370, 82)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Tag = "280"
        Me.CheckBox10.Text = "$CheckBox10"
        Me.CheckBox10.AutoSize = True
        '
        'pnlFormula
        '
        Me.pnlFormula.SuspendLayout()
        Me.pnlFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlFormula.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFormula.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormula.Location = New System.Drawing.Point(0, 0)
        Me.pnlFormula.Name = "pnlFormula"
        Me.pnlFormula.Size = New System.Drawing.Size(510, 300)
        Me.pnlFormula.TabIndex = 227
        Me.pnlFormula.ResumeLayout(False)
        Me.pnlFormula.PerformLayout()
        Me.pnlFormula.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormula.AutoScroll = True
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(420, 10)
        Me.TextBox18.Name = "TextBox18"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(420, 34)
        Me.Label39.Name = "Label39"
        Me.Label39.Tag = "295"
        Me.Label39.Text = "$Label39"
        Me.Label39.AutoSize = True
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(420, 58)
        Me.TextBox15.Name = "TextBox15"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(420, 82)
        Me.Label34.Name = "Label34"
        Me.Label34.Tag = "294"
        Me.Label34.Text = "$Label34"
        Me.Label34.AutoSize = True
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(420, 106)
        Me.Label35.Name = "Label35"
        Me.Label35.Tag = "295"
        Me.Label35.Text = "$Label35"
        Me.Label35.AutoSize = True
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(420, 130)
        Me.TextBox16.Name = "TextBox16"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(420, 154)
        Me.TextBox17.Name = "TextBox17"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(420, 178)
        Me.Label37.Name = "Label37"
        Me.Label37.Tag = "296"
        Me.Label37.Text = "$Label37"
        Me.Label37.AutoSize = True
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(420, 202)
        Me.TextBox13.Name = "TextBox13"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(420, 226)
        Me.Label32.Name = "Label32"
        Me.Label32.Tag = "293"
        Me.Label32.Text = "$Label32"
        Me.Label32.AutoSize = True
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(420, 250)
        Me.Label31.Name = "Label31"
        Me.Label31.Tag = "292"
        Me.Label31.Text = "$Label31"
        Me.Label31.AutoSize = True
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(420, 274)
        Me.TextBox9.Name = "TextBox9"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(420, 298)
        Me.TextBox12.Name = "TextBox12"
        '
        'CheckBox15
        '
        Me.CheckBox15.Location = New System.Drawing.Point(420, 322)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Tag = "291"
        Me.CheckBox15.Text = "$CheckBox15"
        Me.CheckBox15.AutoSize = True
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(420, 346)
        Me.Label29.Name = "Label29"
        Me.Label29.Tag = "290"
        Me.Label29.Text = "$Label29"
        Me.Label29.AutoSize = True
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(420, 370)
        Me.Label38.Name = "Label38"
        Me.Label38.Tag = "294"
        Me.Label38.Text = "$Label38"
        Me.Label38.AutoSize = True
        '
        'llTestFormula2
        '
        Me.llTestFormula2.Location = New System.Drawing.Point(600, 10)
        Me.llTestFormula2.Name = "llTestFormula2"
        Me.llTestFormula2.Text = "testen"
        Me.llTestFormula2.AutoSize = True
        '
        'llTestFormula1
        '
        Me.llTestFormula1.BackColor = System.Drawing.Color.Transparent
        Me.llTestFormula1.Location = New System.Drawing.Point(276, 137)
        Me.llTestFormula1.Name = "llTestFormula1"
        Me.llTestFormula1.Size = New System.Drawing.Size(215, 16)
        Me.llTestFormula1.TabIndex = 232
        Me.llTestFormula1.TabStop = True
        Me.llTestFormula1.Text = "testen"
        Me.llTestFormula1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FormulaBinding
        '
        Me.FormulaBinding.DataSource = GetType(IxlaVia.HP23.HP23FormulaInterpreter)
        '
        'llTestAwqBeeper
        '
        Me.llTestAwqBeeper.BackColor = System.Drawing.Color.Transparent
        Me.llTestAwqBeeper.Location = New System.Drawing.Point(316, 68)
        Me.llTestAwqBeeper.Name = "llTestAwqBeeper"
        Me.llTestAwqBeeper.Size = New System.Drawing.Size(88, 16)
        Me.llTestAwqBeeper.TabIndex = 233
        Me.llTestAwqBeeper.TabStop = True
        Me.llTestAwqBeeper.Text = "testen"
        Me.llTestAwqBeeper.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbApo
        '
        Me.cbApo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbApo.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.cbApo.ItemHeight = 14
        Me.cbApo.Items.AddRange(New Object() {"1s", "5s", "10s", "30s", "60s"})
        Me.cbApo.Location = New System.Drawing.Point(199, 159)
        Me.cbApo.MaxDropDownItems = 11
        Me.cbApo.Name = "cbApo"
        Me.cbApo.Size = New System.Drawing.Size(87, 22)
        Me.cbApo.TabIndex = 243
        '
        'lblApo
        '
        Me.lblApo.BackColor = System.Drawing.Color.Transparent
        Me.lblApo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApo.ForeColor = System.Drawing.Color.Navy
        Me.lblApo.Location = New System.Drawing.Point(11, 163)
        Me.lblApo.Name = "lblApo"
        Me.lblApo.Size = New System.Drawing.Size(185, 16)
        Me.lblApo.TabIndex = 242
        Me.lblApo.Tag = "317"
        Me.lblApo.Text = "$Auto Power Off"
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 105
        Me.btAdopt.Text = "Übernehmen"
        '
        ' containers
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlFormula)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlRelais)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAWQ)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSettings)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAnalog)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProbe1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDisplay)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlLanguage)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSystem)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdDate)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdID)
        Me.pnlSystem.Controls.Add(Me.lblHWVersion)
        Me.pnlSystem.Controls.Add(Me.lblHWVersionData)
        Me.pnlSystem.Controls.Add(Me.lblFdaDate)
        Me.pnlSystem.Controls.Add(Me.lblFdaId)
        Me.pnlSystem.Controls.Add(Me.lblDeviceID)
        Me.pnlSystem.Controls.Add(Me.llChangeProtection)
        Me.pnlSystem.Controls.Add(Me.lblProtectionData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceInfo)
        Me.pnlSystem.Controls.Add(Me.lblDeviceName)
        Me.pnlSystem.Controls.Add(Me.lblDeviceNameData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersion)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerial)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersionData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerialData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceLock)
        Me.pnlSettings.Controls.Add(Me.lblApo)
        Me.pnlSettings.Controls.Add(Me.cbApo)
        Me.pnlSettings.Controls.Add(Me.LblNow)
        Me.pnlSettings.Controls.Add(Me.LblNewResult)
        Me.pnlSettings.Controls.Add(Me.llSetTime)
        Me.pnlSettings.Controls.Add(Me.Label13)
        Me.pnlSettings.Controls.Add(Me.Label14)
        Me.pnlSettings.Controls.Add(Me.Label15)
        Me.pnlSettings.Controls.Add(Me.Label12)
        Me.pnlSettings.Controls.Add(Me.Label11)
        Me.pnlSettings.Controls.Add(Me.cbFont)
        Me.pnlSettings.Controls.Add(Me.Label8)
        Me.pnlSettings.Controls.Add(Me.cbBattery)
        Me.pnlSettings.Controls.Add(Me.CheckBox4)
        Me.pnlSettings.Controls.Add(Me.Label45)
        Me.pnlSettings.Controls.Add(Me.cbInterval)
        Me.pnlSettings.Controls.Add(Me.txtPressureConst)
        Me.pnlSettings.Controls.Add(Me.lblPressureConst)
        Me.pnlSettings.Controls.Add(Me.Label3)
        Me.pnlSettings.Controls.Add(Me.Label36)
        Me.pnlSettings.Controls.Add(Me.TextBox2)
        Me.pnlSettings.Controls.Add(Me.TextBox1)
        Me.pnlSettings.Controls.Add(Me.CheckBox1)
        Me.pnlSettings.Controls.Add(Me.CheckBox2)
        Me.pnlSettings.Controls.Add(Me.txtDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.Label9)
        Me.pnlSettings.Controls.Add(Me.Label10)
        Me.pnlSettings.Controls.Add(Me.lblAddress)
        Me.pnlSettings.Controls.Add(Me.lblAddressData)
        Me.pnlSettings.Controls.Add(Me.llChangeAddress)
        Me.pnlLanguage.Controls.Add(Me.cbDate)
        Me.pnlLanguage.Controls.Add(Me.txbDate)
        Me.pnlLanguage.Controls.Add(Me.cbTime)
        Me.pnlLanguage.Controls.Add(Me.txtUnitHumi)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitTemperature)
        Me.pnlLanguage.Controls.Add(Me.lblLanguage)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitPressure)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitEnthalpie)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitAbsHumi)
        Me.pnlLanguage.Controls.Add(Me.cmbUnitConcentration)
        Me.pnlLanguage.Controls.Add(Me.lblHumiUnit)
        Me.pnlLanguage.Controls.Add(Me.lblTempUnit)
        Me.pnlLanguage.Controls.Add(Me.lblPressureUnit)
        Me.pnlLanguage.Controls.Add(Me.lblEnthalpyUnit)
        Me.pnlLanguage.Controls.Add(Me.lblDensityVolUnit)
        Me.pnlLanguage.Controls.Add(Me.lblDensityWeigthUnit)
        Me.pnlLanguage.Controls.Add(Me.llUnitEnglish)
        Me.pnlLanguage.Controls.Add(Me.llUnitMetric)
        Me.pnlDisplay.Controls.Add(Me.lblMaxDeltaT)
        Me.pnlDisplay.Controls.Add(Me.txbMaxDeltaT)
        Me.pnlDisplay.Controls.Add(Me.cbAccuracy)
        Me.pnlDisplay.Controls.Add(Me.lbl1klanquage)
        Me.pnlDisplay.Controls.Add(Me.LLbl1kLanguage)
        Me.pnlDisplay.Controls.Add(Me.lblSelectedLanguage)
        Me.pnlDisplay.Controls.Add(Me.lblBacklight)
        Me.pnlDisplay.Controls.Add(Me.cbBacklight)
        Me.pnlDisplay.Controls.Add(Me.tbContrast)
        Me.pnlDisplay.Controls.Add(Me.lblContrast)
        Me.pnlDisplay.Controls.Add(Me.llContrast)
        Me.pnlDisplay.Controls.Add(Me.ckbMenuEnable)
        Me.pnlDisplay.Controls.Add(Me.lblDisplay)
        Me.pnlDisplay.Controls.Add(Me.ckbTrend)
        Me.pnlProbe1.Controls.Add(Me.pnlProbe1Analog)
        Me.pnlProbe1.Controls.Add(Me.lblNoProbe1)
        Me.pnlProbe1.Controls.Add(Me.lblCalc)
        Me.pnlProbe1.Controls.Add(Me.cbCalc1)
        Me.pnlProbe1.Controls.Add(Me.lblCalcUnit1)
        Me.pnlProbe1.Controls.Add(Me.lblProbeVersionData)
        Me.pnlProbe1.Controls.Add(Me.lblProbeSerial)
        Me.pnlProbe1.Controls.Add(Me.lblProbeSerialData)
        Me.pnlProbe1.Controls.Add(Me.txtHumiLow)
        Me.pnlProbe1.Controls.Add(Me.txtTempLow)
        Me.pnlProbe1.Controls.Add(Me.txtCalcLow)
        Me.pnlProbe1.Controls.Add(Me.txtHumiHigh)
        Me.pnlProbe1.Controls.Add(Me.txtTempHigh)
        Me.pnlProbe1.Controls.Add(Me.txtCalcHigh)
        Me.pnlProbe1.Controls.Add(Me.txtHumiHysterese)
        Me.pnlProbe1.Controls.Add(Me.txtTempHysterese)
        Me.pnlProbe1.Controls.Add(Me.txtCalcHysterese)
        Me.pnlProbe1.Controls.Add(Me.ckbAlertHumi)
        Me.pnlProbe1.Controls.Add(Me.ckbAlertTemp)
        Me.pnlProbe1.Controls.Add(Me.ckbAlertCalc)
        Me.pnlProbe1.Controls.Add(Me.lblHysterese)
        Me.pnlProbe1.Controls.Add(Me.lblHighAlert)
        Me.pnlProbe1.Controls.Add(Me.lblLowAlert)
        Me.pnlProbe1.Controls.Add(Me.lblProbeName)
        Me.pnlProbe1.Controls.Add(Me.txtProbeName)
        Me.pnlProbe1.Controls.Add(Me.lblProbe)
        Me.pnlAnalog.Controls.Add(Me.cbEndstufe)
        Me.pnlAnalog.Controls.Add(Me.Panel1)
        Me.pnlAnalog.Controls.Add(Me.lblEndstufe)
        Me.pnlAnalog.Controls.Add(Me.Label28)
        Me.pnlAnalog.Controls.Add(Me.Label5)
        Me.pnlAnalog.Controls.Add(Me.Label1)
        Me.pnlAnalog.Controls.Add(Me.Label2)
        Me.pnlAnalog.Controls.Add(Me.ckbDiffProbe)
        Me.pnlAnalog.Controls.Add(Me.cbOut1)
        Me.pnlAnalog.Controls.Add(Me.txtLow1)
        Me.pnlAnalog.Controls.Add(Me.txtHigh1)
        Me.pnlAnalog.Controls.Add(Me.lblOutSelect1)
        Me.pnlAnalog.Controls.Add(Me.lblOutRange1)
        Me.pnlAnalog.Controls.Add(Me.lblAnalog)
        Me.pnlFormula.Controls.Add(Me.llTestFormula1)
        Me.pnlFormula.Controls.Add(Me.llTestFormula2)
        Me.pnlFormula.Controls.Add(Me.Label38)
        Me.pnlFormula.Controls.Add(Me.Label29)
        Me.pnlFormula.Controls.Add(Me.CheckBox15)
        Me.pnlFormula.Controls.Add(Me.TextBox12)
        Me.pnlFormula.Controls.Add(Me.TextBox9)
        Me.pnlFormula.Controls.Add(Me.Label31)
        Me.pnlFormula.Controls.Add(Me.Label32)
        Me.pnlFormula.Controls.Add(Me.TextBox13)
        Me.pnlFormula.Controls.Add(Me.Label37)
        Me.pnlFormula.Controls.Add(Me.TextBox17)
        Me.pnlFormula.Controls.Add(Me.TextBox16)
        Me.pnlFormula.Controls.Add(Me.Label35)
        Me.pnlFormula.Controls.Add(Me.Label34)
        Me.pnlFormula.Controls.Add(Me.TextBox15)
        Me.pnlFormula.Controls.Add(Me.Label39)
        Me.pnlFormula.Controls.Add(Me.TextBox18)
        Me.pnlFormula.Controls.Add(Me.txbUnit1)
        Me.pnlFormula.Controls.Add(Me.llProbe1Analog)
        Me.pnlProbe1Analog.Controls.Add(Me.lblPress1)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox10)
        Me.pnlProbe1Analog.Controls.Add(Me.Label20)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox5)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox4)
        Me.pnlProbe1Analog.Controls.Add(Me.Label19)
        Me.pnlProbe1Analog.Controls.Add(Me.Label26)
        Me.pnlProbe1Analog.Controls.Add(Me.Label25)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox7)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox6)
        Me.pnlProbe1Analog.Controls.Add(Me.CheckBox5)
        Me.pnlProbe1Analog.Controls.Add(Me.Label27)
        Me.pnlProbe1Analog.Controls.Add(Me.lblProbeA)
        Me.pnlProbe1Analog.Controls.Add(Me.llUseProbe1Digital)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox14)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox11)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox8)
        Me.pnlProbe1Analog.Controls.Add(Me.CheckBox9)
        Me.pnlProbe1Analog.Controls.Add(Me.CheckBox7)
        Me.pnlProbe1Analog.Controls.Add(Me.Label24)
        Me.pnlProbe1Analog.Controls.Add(Me.Label23)
        Me.pnlProbe1Analog.Controls.Add(Me.Label22)
        Me.pnlProbe1Analog.Controls.Add(Me.Label21)
        Me.pnlProbe1Analog.Controls.Add(Me.TextBox3)
        Me.pnlProbe1Analog.Controls.Add(Me.CheckBox3)
        Me.pnlProbe1Analog.Controls.Add(Me.Label18)
        Me.pnlAWQ.Controls.Add(Me.llTestAwqBeeper)
        Me.pnlAWQ.Controls.Add(Me.Label30)
        Me.pnlAWQ.Controls.Add(Me.CheckBox6)
        Me.pnlAWQ.Controls.Add(Me.lblDeltaHAwe)
        Me.pnlAWQ.Controls.Add(Me.txbDeltaHAwe)
        Me.pnlAWQ.Controls.Add(Me.txbDeltaTQuick)
        Me.pnlAWQ.Controls.Add(Me.lblDeltaTAwe)
        Me.pnlAWQ.Controls.Add(Me.lblDeltaTQuick)
        Me.pnlAWQ.Controls.Add(Me.txbDeltaTAwe)
        Me.pnlAWQ.Controls.Add(Me.txbDwell)
        Me.pnlAWQ.Controls.Add(Me.Label4)
        Me.pnlAWQ.Controls.Add(Me.lblDwell)
        Me.pnlAWQ.Controls.Add(Me.rbAWE)
        Me.pnlAWQ.Controls.Add(Me.rbAWQ)
        Me.pnlAWQ.Controls.Add(Me.Label33)
        Me.pnlRelais.Controls.Add(Me.dtpOnDelay)
        Me.pnlRelais.Controls.Add(Me.dtpOffTimeout)
        Me.pnlRelais.Controls.Add(Me.llRelaisOff)
        Me.pnlRelais.Controls.Add(Me.llRelaisOn)
        Me.pnlRelais.Controls.Add(Me.lblOnDelay)
        Me.pnlRelais.Controls.Add(Me.Panel3)
        Me.pnlRelais.Controls.Add(Me.lblRel1)
        Me.Panel3.Controls.Add(Me.CheckBox10)
        Me.Panel3.Controls.Add(Me.CheckBox11)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.llBeepOn)
        Me.Panel3.Controls.Add(Me.CheckBox8)
        Me.Panel3.Controls.Add(Me.llBeepOff)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.cbBeeper)
        Me.Panel3.Controls.Add(Me.lblAn1)
        Me.Panel3.Controls.Add(Me.lblAn2)
        Me.Panel3.Controls.Add(Me.lblAn3)
        Me.Panel3.Controls.Add(Me.lblAn4)
        Me.Panel3.Controls.Add(Me.lblRel2)
        Me.Panel3.Controls.Add(Me.lblRel3)
        Me.Panel3.Controls.Add(Me.lblRel4)
        Me.Panel3.Controls.Add(Me.CheckBox14)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.ckbSa)
        Me.Panel3.Controls.Add(Me.ckbSo)
        Me.Panel3.Controls.Add(Me.ckbUseActivetime)
        Me.Panel3.Controls.Add(Me.lblStart)
        Me.Panel3.Controls.Add(Me.lblStop)
        Me.Panel3.Controls.Add(Me.dtpStart)
        Me.Panel3.Controls.Add(Me.dtpStop)
        Me.Panel3.Controls.Add(Me.ckbMo)
        Me.Panel3.Controls.Add(Me.ckbDi)
        Me.Panel3.Controls.Add(Me.ckbMi)
        Me.Panel3.Controls.Add(Me.ckbDo)
        Me.Panel3.Controls.Add(Me.ckbFr)
        Me.Panel3.Controls.Add(Me.ckbHumi1)
        Me.Panel3.Controls.Add(Me.ckbTemp1)
        Me.Panel3.Controls.Add(Me.ckbCalc1)
        Me.Panel3.Controls.Add(Me.ckbHumi2)
        Me.Panel3.Controls.Add(Me.ckbTemp2)
        Me.Panel3.Controls.Add(Me.ckbCalc2)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pbProgress})
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmHelp, Me.tsmExtras})
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSaveAs, Me.ToolStripMenuItem1, Me.tsmClose})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmWriteProtect, Me.cmFullProtect})
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUpdate, Me.ProtokollErstellenToolStripMenuItem, Me.SerienummerÄndernToolStripMenuItem})
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.ToolStripMenuItem2, Me.mnuAbout})
        '
        'frmHP23
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.btAdopt)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmHP23"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
