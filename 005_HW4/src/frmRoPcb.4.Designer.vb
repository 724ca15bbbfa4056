Partial Class frmRoPcb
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
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Alarm")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Ausgang")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Quellstufen")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Messung")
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
        Me.pnlRelais = New System.Windows.Forms.Panel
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
        Me.pnlProbe = New System.Windows.Forms.Panel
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
        Me.pnlAnalog = New System.Windows.Forms.Panel
        Me.lblAnalog = New System.Windows.Forms.Label
        Me.lblOutRange1 = New System.Windows.Forms.Label
        Me.lblEndstufe = New System.Windows.Forms.Label
        Me.lblOutSelect1 = New System.Windows.Forms.Label
        Me.txtHigh1 = New System.Windows.Forms.TextBox
        Me.txtLow1 = New System.Windows.Forms.TextBox
        Me.cbOut1 = New System.Windows.Forms.ComboBox
        Me.lblOutRange2 = New System.Windows.Forms.Label
        Me.lblOutSelect2 = New System.Windows.Forms.Label
        Me.txtHigh2 = New System.Windows.Forms.TextBox
        Me.txtLow2 = New System.Windows.Forms.TextBox
        Me.cbOut2 = New System.Windows.Forms.ComboBox
        Me.PropertiesBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.StatusInfoBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.ckbMenuEnable = New System.Windows.Forms.CheckBox
        Me.llContrast = New System.Windows.Forms.LinkLabel
        Me.lblContrast = New System.Windows.Forms.Label
        Me.tbContrast = New System.Windows.Forms.TrackBar
        Me.ckbAccuracy = New System.Windows.Forms.CheckBox
        Me.cbBacklight = New System.Windows.Forms.ComboBox
        Me.lblBacklight = New System.Windows.Forms.Label
        Me.lblProtectionData = New System.Windows.Forms.Label
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.cbEndstufe = New System.Windows.Forms.ComboBox
        Me.lblSelectedLanguage = New System.Windows.Forms.Label
        Me.LLbl1kLanguage = New System.Windows.Forms.LinkLabel
        Me.lbl1klanquage = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblAlarmHumiPercent = New System.Windows.Forms.Label
        Me.lblAlarmCalcUnit = New System.Windows.Forms.Label
        Me.lblHWVersionData = New System.Windows.Forms.Label
        Me.lblHWVersion = New System.Windows.Forms.Label
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtUnitHumi = New System.Windows.Forms.TextBox
        Me.cmbUnitTemperature = New System.Windows.Forms.ComboBox
        Me.lblTempUnit = New System.Windows.Forms.Label
        Me.lblHumiUnit = New System.Windows.Forms.Label
        Me.cbCalc = New System.Windows.Forms.ComboBox
        Me.lblCalc = New System.Windows.Forms.Label
        Me.pnlQuality = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.pnlAdvanced = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.txtFix2 = New System.Windows.Forms.TextBox
        Me.txtFix1 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.SensorQualityBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.tsmProtokoll = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblDeviceID = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblQuality = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.llMeasureQuality = New System.Windows.Forms.LinkLabel
        Me.lblSQualityPercentError = New System.Windows.Forms.Label
        Me.lblSQualityPercentError2 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.tsmAdvancedSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.Label32 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblFdaId = New System.Windows.Forms.Label
        Me.lblFdaDate = New System.Windows.Forms.Label
        Me.cbHumiLimit = New System.Windows.Forms.CheckBox
        Me.cbDisplay = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblRelais2 = New System.Windows.Forms.Label
        Me.lblRelais1 = New System.Windows.Forms.Label
        Me.pnlRelais2 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label13 = New System.Windows.Forms.Label
        Me.cbRelais2 = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.pnlRelais1 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbRelais1 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.lblEndstufeBereich = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblFWUpdID = New System.Windows.Forms.Label
        Me.lblFWUpdDate = New System.Windows.Forms.Label
        Me.SerienummerÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.tsmProtSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlUserProtocoll = New System.Windows.Forms.Panel
        Me.cbProtData3 = New System.Windows.Forms.ComboBox
        Me.cbProtData2 = New System.Windows.Forms.ComboBox
        Me.cbProtData1 = New System.Windows.Forms.ComboBox
        Me.cbProtMode = New System.Windows.Forms.ComboBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.llCR = New System.Windows.Forms.LinkLabel
        Me.llChar = New System.Windows.Forms.LinkLabel
        Me.llLF = New System.Windows.Forms.LinkLabel
        Me.tbCRLF = New System.Windows.Forms.TextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblSQualityPercent = New System.Windows.Forms.Label
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.ckbEnableKomp = New System.Windows.Forms.CheckBox
        Me.lblSQualityPercent2 = New System.Windows.Forms.Label
        Me.pnlPlausibility = New System.Windows.Forms.Panel
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.TextBox27 = New System.Windows.Forms.TextBox
        Me.lblPlausibility = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.llPlausibility = New System.Windows.Forms.LinkLabel
        Me.Label67 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.TextBox29 = New System.Windows.Forms.TextBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.cbAwMode = New System.Windows.Forms.CheckBox
        Me.lblAlarmTempUnit = New System.Windows.Forms.Label
        Me.lblAlarmHumiUnit = New System.Windows.Forms.Label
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
        TreeNode3.Name = "pnlProbe"
        TreeNode3.Tag = "32"
        TreeNode3.Text = "$Alarm"
        TreeNode4.Name = "pnlAnalog"
        TreeNode4.Tag = "33"
        TreeNode4.Text = "$Ausgang"
        TreeNode5.Name = "pnlDisplay"
        TreeNode5.Tag = "34"
        TreeNode5.Text = "$Display"
        TreeNode6.Name = "pnlRelais"
        TreeNode6.Text = "Relais"
        TreeNode7.Name = "pnlQuality"
        TreeNode7.Tag = "36"
        TreeNode7.Text = "$Quellstufen"
        TreeNode8.Name = "pnlPlausibility"
        TreeNode8.Tag = "300"
        TreeNode8.Text = "$Messung"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8})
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
        Me.lblDeviceLock.Size = New System.Drawing.Size(154, 16)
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
        Me.llChangeAddress.Tag = "39"
        Me.llChangeAddress.Text = "$ändern"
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
        Me.lblDeviceSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerialData.Location = New System.Drawing.Point(168, 128)
        Me.lblDeviceSerialData.Name = "lblDeviceSerialData"
        Me.lblDeviceSerialData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceSerialData.TabIndex = 3
        Me.lblDeviceSerialData.Text = "???"
        '
        'lblDeviceVersionData
        '
        Me.lblDeviceVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersionData.Location = New System.Drawing.Point(168, 80)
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
        Me.lblDeviceSerial.Size = New System.Drawing.Size(154, 16)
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
        Me.lblDeviceVersion.Size = New System.Drawing.Size(154, 16)
        Me.lblDeviceVersion.TabIndex = 56
        Me.lblDeviceVersion.Tag = "41"
        Me.lblDeviceVersion.Text = "$Software Release"
        '
        'lblDeviceNameData
        '
        Me.lblDeviceNameData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceNameData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNameData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceNameData.Location = New System.Drawing.Point(168, 56)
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
        Me.lblDeviceName.Size = New System.Drawing.Size(154, 16)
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
        'lblLanguage
        '
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.ForeColor = System.Drawing.Color.Navy
        Me.lblLanguage.Location = New System.Drawing.Point(3, 15)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(480, 24)
        Me.lblLanguage.TabIndex = 113
        Me.lblLanguage.Tag = "300"
        Me.lblLanguage.Text = "$Einheiten"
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
        Me.btnCancel.Tag = "3"
        Me.btnCancel.Text = "$Cancel"
        '
        'tsmFile
        '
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
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(50, 20)
        Me.tsmHelp.Tag = "20"
        Me.tsmHelp.Text = "$Hilfe"
        '
        'pnlProbe
        '
        Me.pnlProbe.SuspendLayout()
        Me.pnlProbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProbe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProbe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbe.Name = "pnlProbe"
        Me.pnlProbe.Size = New System.Drawing.Size(510, 300)
        Me.pnlProbe.TabIndex = 166
        Me.pnlProbe.ResumeLayout(False)
        Me.pnlProbe.PerformLayout()
        Me.pnlProbe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe.AutoScroll = True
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
        Me.lblProbe.Text = "$Alarm"
        '
        'lblLowAlert
        '
        Me.lblLowAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblLowAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblLowAlert.Location = New System.Drawing.Point(146, 90)
        Me.lblLowAlert.Name = "lblLowAlert"
        Me.lblLowAlert.Size = New System.Drawing.Size(79, 16)
        Me.lblLowAlert.TabIndex = 188
        Me.lblLowAlert.Tag = "158"
        Me.lblLowAlert.Text = "$Lo-Alarm"
        '
        'lblHighAlert
        '
        Me.lblHighAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblHighAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblHighAlert.Location = New System.Drawing.Point(226, 90)
        Me.lblHighAlert.Name = "lblHighAlert"
        Me.lblHighAlert.Size = New System.Drawing.Size(79, 16)
        Me.lblHighAlert.TabIndex = 187
        Me.lblHighAlert.Tag = "159"
        Me.lblHighAlert.Text = "$Hi-Alarm"
        '
        'lblHysterese
        '
        Me.lblHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblHysterese.Location = New System.Drawing.Point(306, 90)
        Me.lblHysterese.Name = "lblHysterese"
        Me.lblHysterese.Size = New System.Drawing.Size(144, 16)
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
        Me.ckbAlertCalc.Location = New System.Drawing.Point(8, 160)
        Me.ckbAlertCalc.Name = "ckbAlertCalc"
        Me.ckbAlertCalc.Size = New System.Drawing.Size(134, 20)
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
        Me.ckbAlertTemp.Location = New System.Drawing.Point(8, 134)
        Me.ckbAlertTemp.Name = "ckbAlertTemp"
        Me.ckbAlertTemp.Size = New System.Drawing.Size(134, 20)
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
        Me.ckbAlertHumi.Location = New System.Drawing.Point(8, 108)
        Me.ckbAlertHumi.Name = "ckbAlertHumi"
        Me.ckbAlertHumi.Size = New System.Drawing.Size(134, 20)
        Me.ckbAlertHumi.TabIndex = 168
        Me.ckbAlertHumi.Tag = "155"
        Me.ckbAlertHumi.Text = "$Feuchte"
        Me.ckbAlertHumi.UseVisualStyleBackColor = False
        '
        'txtCalcHysterese
        '
        Me.txtCalcHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Hy", True))
        Me.txtCalcHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHysterese.Location = New System.Drawing.Point(306, 158)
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
        Me.txtTempHysterese.Location = New System.Drawing.Point(306, 132)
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
        Me.txtHumiHysterese.Location = New System.Drawing.Point(306, 106)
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
        Me.txtCalcHigh.Location = New System.Drawing.Point(226, 158)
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
        Me.txtTempHigh.Location = New System.Drawing.Point(226, 132)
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
        Me.txtHumiHigh.Location = New System.Drawing.Point(226, 106)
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
        Me.txtCalcLow.Location = New System.Drawing.Point(146, 158)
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
        Me.txtTempLow.Location = New System.Drawing.Point(146, 132)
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
        Me.txtHumiLow.Location = New System.Drawing.Point(146, 106)
        Me.txtHumiLow.MaxLength = 6
        Me.txtHumiLow.Name = "txtHumiLow"
        Me.txtHumiLow.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiLow.TabIndex = 169
        Me.txtHumiLow.Text = "0"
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
        'PropertiesBinding
        '
        Me.PropertiesBinding.DataSource = GetType(IxlaVia.HygroClip.DeviceProperties)
        '
        'StatusInfoBinding
        '
        Me.StatusInfoBinding.DataSource = GetType(IxlaVia.HygroClip.DeviceStatusInfo)
        '
        'ckbMenuEnable
        '
        Me.ckbMenuEnable.BackColor = System.Drawing.Color.Transparent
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
        'llContrast
        '
        Me.llContrast.BackColor = System.Drawing.Color.Transparent
        Me.llContrast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llContrast.Location = New System.Drawing.Point(352, 210)
        Me.llContrast.Name = "llContrast"
        Me.llContrast.Size = New System.Drawing.Size(160, 18)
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
        Me.lblContrast.Location = New System.Drawing.Point(12, 211)
        Me.lblContrast.Name = "lblContrast"
        Me.lblContrast.Size = New System.Drawing.Size(149, 16)
        Me.lblContrast.TabIndex = 76
        Me.lblContrast.Tag = "185"
        Me.lblContrast.Text = "$Kontrast"
        '
        'tbContrast
        '
        Me.tbContrast.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbContrast.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PropertiesBinding, "DisplayKontrast", True))
        Me.tbContrast.LargeChange = 10
        Me.tbContrast.Location = New System.Drawing.Point(157, 207)
        Me.tbContrast.Maximum = 80
        Me.tbContrast.Minimum = 30
        Me.tbContrast.Name = "tbContrast"
        Me.tbContrast.Size = New System.Drawing.Size(185, 45)
        Me.tbContrast.TabIndex = 34
        Me.tbContrast.TickFrequency = 10
        Me.tbContrast.Value = 30
        '
        'ckbAccuracy
        '
        Me.ckbAccuracy.BackColor = System.Drawing.Color.Transparent
        Me.ckbAccuracy.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAccuracy.ForeColor = System.Drawing.Color.Navy
        Me.ckbAccuracy.Location = New System.Drawing.Point(15, 80)
        Me.ckbAccuracy.Name = "ckbAccuracy"
        Me.ckbAccuracy.Size = New System.Drawing.Size(440, 20)
        Me.ckbAccuracy.TabIndex = 31
        Me.ckbAccuracy.Tag = "183"
        Me.ckbAccuracy.Text = "$2. Nachkommastelle anzeigen"
        Me.ckbAccuracy.UseVisualStyleBackColor = False
        '
        'cbBacklight
        '
        Me.cbBacklight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBacklight.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBacklight.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbBacklight.Location = New System.Drawing.Point(157, 150)
        Me.cbBacklight.Name = "cbBacklight"
        Me.cbBacklight.Size = New System.Drawing.Size(185, 23)
        Me.cbBacklight.TabIndex = 185
        '
        'lblBacklight
        '
        Me.lblBacklight.BackColor = System.Drawing.Color.Transparent
        Me.lblBacklight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBacklight.ForeColor = System.Drawing.Color.Navy
        Me.lblBacklight.Location = New System.Drawing.Point(12, 153)
        Me.lblBacklight.Name = "lblBacklight"
        Me.lblBacklight.Size = New System.Drawing.Size(149, 16)
        Me.lblBacklight.TabIndex = 186
        Me.lblBacklight.Tag = "184"
        Me.lblBacklight.Text = "$Backlight"
        '
        'lblProtectionData
        '
        Me.lblProtectionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProtectionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtectionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProtectionData.Location = New System.Drawing.Point(168, 256)
        Me.lblProtectionData.Name = "lblProtectionData"
        Me.lblProtectionData.Size = New System.Drawing.Size(127, 18)
        Me.lblProtectionData.TabIndex = 78
        Me.lblProtectionData.Text = "?"
        '
        'llChangeProtection
        '
        Me.llChangeProtection.BackColor = System.Drawing.Color.Transparent
        Me.llChangeProtection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeProtection.Location = New System.Drawing.Point(307, 256)
        Me.llChangeProtection.Name = "llChangeProtection"
        Me.llChangeProtection.Size = New System.Drawing.Size(198, 18)
        Me.llChangeProtection.TabIndex = 77
        Me.llChangeProtection.TabStop = True
        Me.llChangeProtection.Tag = "39"
        Me.llChangeProtection.Text = "$ändern"
        '
        'tsmExtras
        '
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
        'cbEndstufe
        '
        Me.cbEndstufe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEndstufe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEndstufe.Location = New System.Drawing.Point(181, 48)
        Me.cbEndstufe.Name = "cbEndstufe"
        Me.cbEndstufe.Size = New System.Drawing.Size(200, 24)
        Me.cbEndstufe.TabIndex = 212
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
        'LLbl1kLanguage
        '
        Me.LLbl1kLanguage.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kLanguage.Location = New System.Drawing.Point(338, 52)
        Me.LLbl1kLanguage.Name = "LLbl1kLanguage"
        Me.LLbl1kLanguage.Size = New System.Drawing.Size(167, 18)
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
        Me.lbl1klanquage.Size = New System.Drawing.Size(138, 20)
        Me.lbl1klanquage.TabIndex = 187
        Me.lbl1klanquage.Tag = "130"
        Me.lbl1klanquage.Text = "$Sprache"
        Me.lbl1klanquage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(420, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "°C"
        Me.Label2.AutoSize = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(420, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "rH"
        Me.Label1.AutoSize = True
        '
        'lblAlarmHumiPercent
        '
        Me.lblAlarmHumiPercent.Location = New System.Drawing.Point(420, 58)
        Me.lblAlarmHumiPercent.Name = "lblAlarmHumiPercent"
        Me.lblAlarmHumiPercent.Text = "%"
        Me.lblAlarmHumiPercent.AutoSize = True
        '
        'lblAlarmCalcUnit
        '
        Me.lblAlarmCalcUnit.Location = New System.Drawing.Point(420, 82)
        Me.lblAlarmCalcUnit.Name = "lblAlarmCalcUnit"
        Me.lblAlarmCalcUnit.Text = "°C"
        Me.lblAlarmCalcUnit.AutoSize = True
        '
        'lblHWVersionData
        '
        Me.lblHWVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblHWVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersionData.Location = New System.Drawing.Point(168, 104)
        Me.lblHWVersionData.Name = "lblHWVersionData"
        Me.lblHWVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblHWVersionData.TabIndex = 79
        Me.lblHWVersionData.Text = "???"
        '
        'lblHWVersion
        '
        Me.lblHWVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblHWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersion.Location = New System.Drawing.Point(12, 104)
        Me.lblHWVersion.Name = "lblHWVersion"
        Me.lblHWVersion.Size = New System.Drawing.Size(154, 16)
        Me.lblHWVersion.TabIndex = 80
        Me.lblHWVersion.Tag = "48"
        Me.lblHWVersion.Text = "$Hardware Release"
        '
        'pnlSettings
        '
        Me.pnlSettings.SuspendLayout()
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 170
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.AutoScroll = True
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(12, 67)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(136, 16)
        Me.lblDeviceDescription.TabIndex = 206
        Me.lblDeviceDescription.Tag = "43"
        Me.lblDeviceDescription.Text = "$Benutzer Text"
        '
        'txtDeviceDescription
        '
        Me.txtDeviceDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Description", True))
        Me.txtDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeviceDescription.Location = New System.Drawing.Point(150, 64)
        Me.txtDeviceDescription.MaxLength = 12
        Me.txtDeviceDescription.Name = "txtDeviceDescription"
        Me.txtDeviceDescription.Size = New System.Drawing.Size(184, 22)
        Me.txtDeviceDescription.TabIndex = 205
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(3, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(480, 24)
        Me.Label16.TabIndex = 204
        Me.Label16.Tag = "35"
        Me.Label16.Text = "$Einstellungen"
        '
        'txtUnitHumi
        '
        Me.txtUnitHumi.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "HumiUnit", True))
        Me.txtUnitHumi.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtUnitHumi.Location = New System.Drawing.Point(150, 90)
        Me.txtUnitHumi.MaxLength = 2
        Me.txtUnitHumi.Name = "txtUnitHumi"
        Me.txtUnitHumi.Size = New System.Drawing.Size(104, 22)
        Me.txtUnitHumi.TabIndex = 203
        '
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(150, 117)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 23)
        Me.cmbUnitTemperature.TabIndex = 202
        '
        'lblTempUnit
        '
        Me.lblTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblTempUnit.Location = New System.Drawing.Point(11, 119)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(137, 18)
        Me.lblTempUnit.TabIndex = 201
        Me.lblTempUnit.Tag = "136"
        Me.lblTempUnit.Text = "$Temperatur Einheit"
        '
        'lblHumiUnit
        '
        Me.lblHumiUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiUnit.Location = New System.Drawing.Point(12, 93)
        Me.lblHumiUnit.Name = "lblHumiUnit"
        Me.lblHumiUnit.Size = New System.Drawing.Size(136, 18)
        Me.lblHumiUnit.TabIndex = 200
        Me.lblHumiUnit.Tag = "135"
        Me.lblHumiUnit.Text = "$Feuchte Einheit"
        '
        'cbCalc
        '
        Me.cbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCalc.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbCalc.Location = New System.Drawing.Point(150, 144)
        Me.cbCalc.MaxDropDownItems = 11
        Me.cbCalc.Name = "cbCalc"
        Me.cbCalc.Size = New System.Drawing.Size(184, 23)
        Me.cbCalc.TabIndex = 196
        '
        'lblCalc
        '
        Me.lblCalc.BackColor = System.Drawing.Color.Transparent
        Me.lblCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc.ForeColor = System.Drawing.Color.Navy
        Me.lblCalc.Location = New System.Drawing.Point(11, 145)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(137, 18)
        Me.lblCalc.TabIndex = 198
        Me.lblCalc.Tag = "153"
        Me.lblCalc.Text = "$Berechnung"
        '
        'pnlQuality
        '
        Me.pnlQuality.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuality.AutoScroll = True
        Me.pnlQuality.Name = "pnlQuality"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Tag = "36"
        Me.Label17.Text = "$Label17"
        Me.Label17.AutoSize = True
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAdvanced.AutoScroll = True
        Me.pnlAdvanced.Name = "pnlAdvanced"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Tag = "36"
        Me.Label15.Text = "$Label15"
        Me.Label15.AutoSize = True
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "FixValue2Enable", True))
        Me.CheckBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox2.Location = New System.Drawing.Point(15, 251)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(271, 20)
        Me.CheckBox2.TabIndex = 218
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
        Me.CheckBox1.Location = New System.Drawing.Point(15, 227)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(270, 20)
        Me.CheckBox1.TabIndex = 217
        Me.CheckBox1.Tag = "141"
        Me.CheckBox1.Text = "$Festwert für Feuchte verwenden"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'txtFix2
        '
        Me.txtFix2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValue2", True))
        Me.txtFix2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFix2.Location = New System.Drawing.Point(289, 252)
        Me.txtFix2.MaxLength = 5
        Me.txtFix2.Name = "txtFix2"
        Me.txtFix2.Size = New System.Drawing.Size(66, 22)
        Me.txtFix2.TabIndex = 216
        Me.txtFix2.Text = "23"
        '
        'txtFix1
        '
        Me.txtFix1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "FixValue1", True))
        Me.txtFix1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFix1.Location = New System.Drawing.Point(289, 226)
        Me.txtFix1.MaxLength = 5
        Me.txtFix1.Name = "txtFix1"
        Me.txtFix1.Size = New System.Drawing.Size(66, 22)
        Me.txtFix1.TabIndex = 215
        Me.txtFix1.Text = "35"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(10, 34)
        Me.Label26.Name = "Label26"
        Me.Label26.Tag = "203"
        Me.Label26.Text = "$Label26"
        Me.Label26.AutoSize = True
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(10, 58)
        Me.TextBox11.Name = "TextBox11"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(10, 82)
        Me.TextBox10.Name = "TextBox10"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(10, 106)
        Me.Label24.Name = "Label24"
        Me.Label24.Tag = "206"
        Me.Label24.Text = "$Label24"
        Me.Label24.AutoSize = True
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(10, 130)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Tag = "205"
        Me.CheckBox4.Text = "$CheckBox4"
        Me.CheckBox4.AutoSize = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(10, 154)
        Me.Label23.Name = "Label23"
        Me.Label23.Tag = "204"
        Me.Label23.Text = "$Label23"
        Me.Label23.AutoSize = True
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(10, 178)
        Me.TextBox8.Name = "TextBox8"
        '
        'SensorQualityBinding
        '
        Me.SensorQualityBinding.DataSource = GetType(IxlaVia.HygroClip.DeviceSensorQuality)
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(10, 202)
        Me.TextBox6.Name = "TextBox6"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(10, 226)
        Me.Label20.Name = "Label20"
        Me.Label20.Tag = "202"
        Me.Label20.Text = "$Label20"
        Me.Label20.AutoSize = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(10, 250)
        Me.TextBox5.Name = "TextBox5"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(10, 274)
        Me.Label19.Name = "Label19"
        Me.Label19.Tag = "208"
        Me.Label19.Text = "$Label19"
        Me.Label19.AutoSize = True
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(10, 298)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Tag = "200"
        Me.CheckBox3.Text = "$CheckBox3"
        Me.CheckBox3.AutoSize = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(10, 322)
        Me.TextBox3.Name = "TextBox3"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(10, 346)
        Me.TextBox4.Name = "TextBox4"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 370)
        Me.Label18.Name = "Label18"
        Me.Label18.Tag = "209"
        Me.Label18.Text = "$Label18"
        Me.Label18.AutoSize = True
        '
        'tsmProtokoll
        '
        Me.tsmProtokoll.Name = "tsmProtokoll"
        Me.tsmProtokoll.Size = New System.Drawing.Size(191, 22)
        Me.tsmProtokoll.Tag = "17"
        Me.tsmProtokoll.Text = "$Protokoll erstellen"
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
        'lblDeviceID
        '
        Me.lblDeviceID.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceID.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceID.Location = New System.Drawing.Point(168, 152)
        Me.lblDeviceID.Name = "lblDeviceID"
        Me.lblDeviceID.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceID.TabIndex = 81
        Me.lblDeviceID.Text = "???"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Navy
        Me.Label28.Location = New System.Drawing.Point(12, 152)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(154, 16)
        Me.Label28.TabIndex = 82
        Me.Label28.Tag = "49"
        Me.Label28.Text = "$ID Nummer"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(190, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Tag = "36"
        Me.Label33.Text = "$Label33"
        Me.Label33.AutoSize = True
        '
        'lblQuality
        '
        Me.lblQuality.Location = New System.Drawing.Point(190, 34)
        Me.lblQuality.Name = "lblQuality"
        Me.lblQuality.Tag = "220"
        Me.lblQuality.Text = "$lblQuality"
        Me.lblQuality.AutoSize = True
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(190, 58)
        Me.Label31.Name = "Label31"
        Me.Label31.Tag = "212"
        Me.Label31.Text = "$Label31"
        Me.Label31.AutoSize = True
        '
        'llMeasureQuality
        '
        Me.llMeasureQuality.Location = New System.Drawing.Point(190, 82)
        Me.llMeasureQuality.Name = "llMeasureQuality"
        Me.llMeasureQuality.Text = "Messen"
        Me.llMeasureQuality.AutoSize = True
        '
        'lblSQualityPercentError
        '
        Me.lblSQualityPercentError.Location = New System.Drawing.Point(190, 106)
        Me.lblSQualityPercentError.Name = "lblSQualityPercentError"
        Me.lblSQualityPercentError.Tag = "213"
        Me.lblSQualityPercentError.Text = "$lblSQualityPercentError"
        Me.lblSQualityPercentError.AutoSize = True
        '
        'lblSQualityPercentError2
        '
        Me.lblSQualityPercentError2.Location = New System.Drawing.Point(190, 130)
        Me.lblSQualityPercentError2.Name = "lblSQualityPercentError2"
        Me.lblSQualityPercentError2.Tag = "213"
        Me.lblSQualityPercentError2.Text = "$lblSQualityPercentError2"
        Me.lblSQualityPercentError2.AutoSize = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(190, 154)
        Me.Label22.Name = "Label22"
        Me.Label22.Tag = "210"
        Me.Label22.Text = "$Label22"
        Me.Label22.AutoSize = True
        '
        'tsmAdvancedSettings
        '
        Me.tsmAdvancedSettings.Name = "tsmAdvancedSettings"
        Me.tsmAdvancedSettings.Text = "Erweiterte Einstellungen"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(190, 178)
        Me.Label32.Name = "Label32"
        Me.Label32.Tag = "155"
        Me.Label32.Text = "$Label32"
        Me.Label32.AutoSize = True
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(190, 202)
        Me.TextBox7.Name = "TextBox7"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(190, 226)
        Me.Label34.Name = "Label34"
        Me.Label34.Tag = "156"
        Me.Label34.Text = "$Label34"
        Me.Label34.AutoSize = True
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(190, 250)
        Me.TextBox12.Name = "TextBox12"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(12, 176)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(154, 16)
        Me.Label36.TabIndex = 113
        Me.Label36.Tag = "65"
        Me.Label36.Text = "$Programmierdatum"
        '
        'lblFdaId
        '
        Me.lblFdaId.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaId.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaId.Location = New System.Drawing.Point(307, 176)
        Me.lblFdaId.Name = "lblFdaId"
        Me.lblFdaId.Size = New System.Drawing.Size(115, 16)
        Me.lblFdaId.TabIndex = 112
        Me.lblFdaId.Text = "00002138"
        '
        'lblFdaDate
        '
        Me.lblFdaDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaDate.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaDate.Location = New System.Drawing.Point(168, 176)
        Me.lblFdaDate.Name = "lblFdaDate"
        Me.lblFdaDate.Size = New System.Drawing.Size(142, 16)
        Me.lblFdaDate.TabIndex = 111
        Me.lblFdaDate.Text = "01.12.2007 16:38"
        '
        'cbHumiLimit
        '
        Me.cbHumiLimit.BackColor = System.Drawing.Color.Transparent
        Me.cbHumiLimit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHumiLimit.ForeColor = System.Drawing.Color.Navy
        Me.cbHumiLimit.Location = New System.Drawing.Point(14, 190)
        Me.cbHumiLimit.Name = "cbHumiLimit"
        Me.cbHumiLimit.Size = New System.Drawing.Size(279, 20)
        Me.cbHumiLimit.TabIndex = 249
        Me.cbHumiLimit.Tag = "145"
        Me.cbHumiLimit.Text = "$Begrenzen"
        Me.cbHumiLimit.UseVisualStyleBackColor = False
        '
        'cbDisplay
        '
        Me.cbDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDisplay.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDisplay.Items.AddRange(New Object() {"$Keine Berechnung", "$Taupunkt (Dp)", "$Frostpunkt (Fp)", "$Nasstemperatur (Tw)", "$Enthalpie (H)", "$Wassergehalt feucht  (Dv)", "$Wassergehalt gemischt (Q)", "$Wassergehalt trocken (R)", "$Sättigungs-Dampfdichte (Dvs)", "$Wasserdampf Partialdruck (E)", "$Wasserdampf Sättigungsdruck (Ew)"})
        Me.cbDisplay.Location = New System.Drawing.Point(157, 122)
        Me.cbDisplay.Name = "cbDisplay"
        Me.cbDisplay.Size = New System.Drawing.Size(185, 23)
        Me.cbDisplay.TabIndex = 190
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(12, 125)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(149, 16)
        Me.Label35.TabIndex = 191
        Me.Label35.Tag = "182"
        Me.Label35.Text = "$Anzeige"
        '
        'lblRelais2
        '
        Me.lblRelais2.Location = New System.Drawing.Point(190, 274)
        Me.lblRelais2.Name = "lblRelais2"
        Me.lblRelais2.Tag = "192"
        Me.lblRelais2.Text = "$lblRelais2"
        Me.lblRelais2.AutoSize = True
        '
        'lblRelais1
        '
        Me.lblRelais1.Location = New System.Drawing.Point(190, 298)
        Me.lblRelais1.Name = "lblRelais1"
        Me.lblRelais1.Tag = "191"
        Me.lblRelais1.Text = "$lblRelais1"
        Me.lblRelais1.AutoSize = True
        '
        'pnlRelais2
        '
        Me.pnlRelais2.AutoScroll = True
        Me.pnlRelais2.Location = New System.Drawing.Point(10, 40)
        Me.pnlRelais2.Size = New System.Drawing.Size(560, 400)
        Me.pnlRelais2.Name = "pnlRelais2"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Tag = "192"
        Me.Label12.Text = "$Label12"
        Me.Label12.AutoSize = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Location = New System.Drawing.Point(10, 34)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Tag = "186"
        Me.LinkLabel2.Text = "$LinkLabel2"
        Me.LinkLabel2.AutoSize = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 58)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "--"
        Me.Label13.AutoSize = True
        '
        'cbRelais2
        '
        Me.cbRelais2.Location = New System.Drawing.Point(10, 82)
        Me.cbRelais2.Name = "cbRelais2"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Sollwert"
        Me.Label14.AutoSize = True
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(10, 130)
        Me.Label41.Name = "Label41"
        Me.Label41.Tag = "194"
        Me.Label41.Text = "$Label41"
        Me.Label41.AutoSize = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(10, 154)
        Me.TextBox2.Name = "TextBox2"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(10, 178)
        Me.TextBox17.Name = "TextBox17"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(10, 202)
        Me.Label42.Name = "Label42"
        Me.Label42.Tag = "193"
        Me.Label42.Text = "$Label42"
        Me.Label42.AutoSize = True
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(10, 226)
        Me.Label43.Name = "Label43"
        Me.Label43.Tag = "196"
        Me.Label43.Text = "$Label43"
        Me.Label43.AutoSize = True
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(10, 250)
        Me.TextBox18.Name = "TextBox18"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(10, 274)
        Me.TextBox19.Name = "TextBox19"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(10, 298)
        Me.TextBox20.Name = "TextBox20"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(10, 322)
        Me.Label44.Name = "Label44"
        Me.Label44.Tag = "198"
        Me.Label44.Text = "$Label44"
        Me.Label44.AutoSize = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 346)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Sollwert"
        Me.Label9.AutoSize = True
        '
        'pnlRelais1
        '
        Me.pnlRelais1.AutoScroll = True
        Me.pnlRelais1.Location = New System.Drawing.Point(10, 40)
        Me.pnlRelais1.Size = New System.Drawing.Size(560, 400)
        Me.pnlRelais1.Name = "pnlRelais1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Tag = "191"
        Me.Label7.Text = "$Label7"
        Me.Label7.AutoSize = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(10, 34)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Tag = "186"
        Me.LinkLabel1.Text = "$LinkLabel1"
        Me.LinkLabel1.AutoSize = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "--"
        Me.Label8.AutoSize = True
        '
        'cbRelais1
        '
        Me.cbRelais1.Location = New System.Drawing.Point(10, 82)
        Me.cbRelais1.Name = "cbRelais1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 106)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Sollwert"
        Me.Label10.AutoSize = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 130)
        Me.Label11.Name = "Label11"
        Me.Label11.Tag = "194"
        Me.Label11.Text = "$Label11"
        Me.Label11.AutoSize = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 154)
        Me.TextBox1.Name = "TextBox1"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(10, 178)
        Me.Label37.Name = "Label37"
        Me.Label37.Tag = "193"
        Me.Label37.Text = "$Label37"
        Me.Label37.AutoSize = True
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(10, 202)
        Me.TextBox13.Name = "TextBox13"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(10, 226)
        Me.TextBox14.Name = "TextBox14"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(10, 250)
        Me.Label38.Name = "Label38"
        Me.Label38.Tag = "196"
        Me.Label38.Text = "$Label38"
        Me.Label38.AutoSize = True
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(10, 274)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Sollwert"
        Me.Label39.AutoSize = True
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(10, 298)
        Me.TextBox15.Name = "TextBox15"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(10, 322)
        Me.Label40.Name = "Label40"
        Me.Label40.Tag = "198"
        Me.Label40.Text = "$Label40"
        Me.Label40.AutoSize = True
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(10, 346)
        Me.TextBox16.Name = "TextBox16"
        '
        'lblEndstufeBereich
        '
        Me.lblEndstufeBereich.Location = New System.Drawing.Point(10, 370)
        Me.lblEndstufeBereich.Name = "lblEndstufeBereich"
        Me.lblEndstufeBereich.Text = "0..1V"
        Me.lblEndstufeBereich.AutoSize = True
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Navy
        Me.Label45.Location = New System.Drawing.Point(12, 200)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(154, 16)
        Me.Label45.TabIndex = 116
        Me.Label45.Tag = "68"
        Me.Label45.Text = "$Firmware Update"
        '
        'lblFWUpdID
        '
        Me.lblFWUpdID.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdID.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdID.Location = New System.Drawing.Point(307, 200)
        Me.lblFWUpdID.Name = "lblFWUpdID"
        Me.lblFWUpdID.Size = New System.Drawing.Size(115, 16)
        Me.lblFWUpdID.TabIndex = 115
        Me.lblFWUpdID.Text = "00002138"
        '
        'lblFWUpdDate
        '
        Me.lblFWUpdDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdDate.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdDate.Location = New System.Drawing.Point(168, 200)
        Me.lblFWUpdDate.Name = "lblFWUpdDate"
        Me.lblFWUpdDate.Size = New System.Drawing.Size(142, 16)
        Me.lblFWUpdDate.TabIndex = 114
        Me.lblFWUpdDate.Text = "01.12.2007 16:38"
        '
        'SerienummerÄndernToolStripMenuItem
        '
        Me.SerienummerÄndernToolStripMenuItem.Name = "SerienummerÄndernToolStripMenuItem"
        Me.SerienummerÄndernToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SerienummerÄndernToolStripMenuItem.Tag = "19"
        Me.SerienummerÄndernToolStripMenuItem.Text = "$Serienummer ändern"
        Me.SerienummerÄndernToolStripMenuItem.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(190, 10)
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "--"
        Me.Label48.AutoSize = True
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(190, 34)
        Me.Label49.Name = "Label49"
        Me.Label49.Tag = "5"
        Me.Label49.Text = "$Label49"
        Me.Label49.AutoSize = True
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(190, 58)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "--"
        Me.Label46.AutoSize = True
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(190, 82)
        Me.Label47.Name = "Label47"
        Me.Label47.Tag = "4"
        Me.Label47.Text = "$Label47"
        Me.Label47.AutoSize = True
        '
        'tsmProtSettings
        '
        Me.tsmProtSettings.Name = "tsmProtSettings"
        Me.tsmProtSettings.Tag = "240"
        Me.tsmProtSettings.Text = "$tsmProtSettings"
        '
        'pnlUserProtocoll
        '
        Me.pnlUserProtocoll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUserProtocoll.AutoScroll = True
        Me.pnlUserProtocoll.Name = "pnlUserProtocoll"
        '
        'cbProtData3
        '
        Me.cbProtData3.Location = New System.Drawing.Point(10, 10)
        Me.cbProtData3.Name = "cbProtData3"
        '
        'cbProtData2
        '
        Me.cbProtData2.Location = New System.Drawing.Point(10, 34)
        Me.cbProtData2.Name = "cbProtData2"
        '
        'cbProtData1
        '
        Me.cbProtData1.Location = New System.Drawing.Point(10, 58)
        Me.cbProtData1.Name = "cbProtData1"
        '
        'cbProtMode
        '
        Me.cbProtMode.Location = New System.Drawing.Point(10, 82)
        Me.cbProtMode.Name = "cbProtMode"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(10, 106)
        Me.Label58.Name = "Label58"
        Me.Label58.Tag = "248"
        Me.Label58.Text = "$Label58"
        Me.Label58.AutoSize = True
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(10, 130)
        Me.Label57.Name = "Label57"
        Me.Label57.Tag = "247"
        Me.Label57.Text = "$Label57"
        Me.Label57.AutoSize = True
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(10, 154)
        Me.Label50.Name = "Label50"
        Me.Label50.Tag = "241"
        Me.Label50.Text = "$Label50"
        Me.Label50.AutoSize = True
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(10, 178)
        Me.TextBox21.Name = "TextBox21"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(10, 202)
        Me.Label51.Name = "Label51"
        Me.Label51.Tag = "240"
        Me.Label51.Text = "$Label51"
        Me.Label51.AutoSize = True
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(10, 226)
        Me.Label52.Name = "Label52"
        Me.Label52.Tag = "242"
        Me.Label52.Text = "$Label52"
        Me.Label52.AutoSize = True
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(10, 250)
        Me.Label53.Name = "Label53"
        Me.Label53.Tag = "246"
        Me.Label53.Text = "$Label53"
        Me.Label53.AutoSize = True
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(10, 274)
        Me.TextBox22.Name = "TextBox22"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(10, 298)
        Me.Label54.Name = "Label54"
        Me.Label54.Tag = "243"
        Me.Label54.Text = "$Label54"
        Me.Label54.AutoSize = True
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(10, 322)
        Me.TextBox24.Name = "TextBox24"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(10, 346)
        Me.Label55.Name = "Label55"
        Me.Label55.Tag = "244"
        Me.Label55.Text = "$Label55"
        Me.Label55.AutoSize = True
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(10, 370)
        Me.Label56.Name = "Label56"
        Me.Label56.Tag = "245"
        Me.Label56.Text = "$Label56"
        Me.Label56.AutoSize = True
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(190, 10)
        Me.TextBox25.Name = "TextBox25"
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(190, 34)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Tag = "254"
        Me.CheckBox6.Text = "$CheckBox6"
        Me.CheckBox6.AutoSize = True
        '
        'llCR
        '
        Me.llCR.Location = New System.Drawing.Point(190, 58)
        Me.llCR.Name = "llCR"
        Me.llCR.Tag = "255"
        Me.llCR.Text = "$llCR"
        Me.llCR.AutoSize = True
        '
        'llChar
        '
        Me.llChar.Location = New System.Drawing.Point(190, 82)
        Me.llChar.Name = "llChar"
        Me.llChar.Text = "Zeichen"
        Me.llChar.AutoSize = True
        '
        'llLF
        '
        Me.llLF.Location = New System.Drawing.Point(190, 106)
        Me.llLF.Name = "llLF"
        Me.llLF.Tag = "256"
        Me.llLF.Text = "$llLF"
        Me.llLF.AutoSize = True
        '
        'tbCRLF
        '
        Me.tbCRLF.Location = New System.Drawing.Point(190, 130)
        Me.tbCRLF.Name = "tbCRLF"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(190, 154)
        Me.TextBox9.Name = "TextBox9"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(190, 178)
        Me.Label25.Name = "Label25"
        Me.Label25.Tag = "201"
        Me.Label25.Text = "$Label25"
        Me.Label25.AutoSize = True
        '
        'lblSQualityPercent
        '
        Me.lblSQualityPercent.Location = New System.Drawing.Point(190, 202)
        Me.lblSQualityPercent.Name = "lblSQualityPercent"
        Me.lblSQualityPercent.Tag = "226"
        Me.lblSQualityPercent.Text = "$lblSQualityPercent"
        Me.lblSQualityPercent.AutoSize = True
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
        'ckbEnableKomp
        '
        Me.ckbEnableKomp.Location = New System.Drawing.Point(190, 226)
        Me.ckbEnableKomp.Name = "ckbEnableKomp"
        Me.ckbEnableKomp.Tag = "206"
        Me.ckbEnableKomp.Text = "$ckbEnableKomp"
        Me.ckbEnableKomp.AutoSize = True
        '
        'lblSQualityPercent2
        '
        Me.lblSQualityPercent2.Location = New System.Drawing.Point(190, 250)
        Me.lblSQualityPercent2.Name = "lblSQualityPercent2"
        Me.lblSQualityPercent2.Tag = "226"
        Me.lblSQualityPercent2.Text = "$lblSQualityPercent2"
        Me.lblSQualityPercent2.AutoSize = True
        '
        'pnlPlausibility
        '
        Me.pnlPlausibility.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPlausibility.AutoScroll = True
        Me.pnlPlausibility.Name = "pnlPlausibility"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Navy
        Me.Label30.Location = New System.Drawing.Point(149, 171)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(185, 18)
        Me.Label30.TabIndex = 220
        Me.Label30.Text = "%rh"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Navy
        Me.Label62.Location = New System.Drawing.Point(12, 232)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(154, 16)
        Me.Label62.TabIndex = 118
        Me.Label62.Tag = "69"
        Me.Label62.Text = "$Batterie"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(420, 10)
        Me.TextBox26.Name = "TextBox26"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(420, 34)
        Me.Label63.Name = "Label63"
        Me.Label63.Tag = "155"
        Me.Label63.Text = "$Label63"
        Me.Label63.AutoSize = True
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(420, 58)
        Me.TextBox27.Name = "TextBox27"
        '
        'lblPlausibility
        '
        Me.lblPlausibility.Location = New System.Drawing.Point(420, 82)
        Me.lblPlausibility.Name = "lblPlausibility"
        Me.lblPlausibility.Tag = "220"
        Me.lblPlausibility.Text = "$lblPlausibility"
        Me.lblPlausibility.AutoSize = True
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(420, 106)
        Me.Label65.Name = "Label65"
        Me.Label65.Tag = "300"
        Me.Label65.Text = "$Label65"
        Me.Label65.AutoSize = True
        '
        'llPlausibility
        '
        Me.llPlausibility.Location = New System.Drawing.Point(420, 130)
        Me.llPlausibility.Name = "llPlausibility"
        Me.llPlausibility.Text = "Messen"
        Me.llPlausibility.AutoSize = True
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(420, 154)
        Me.Label67.Name = "Label67"
        Me.Label67.Tag = "203"
        Me.Label67.Text = "$Label67"
        Me.Label67.AutoSize = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(420, 178)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Tag = "304"
        Me.CheckBox7.Text = "$CheckBox7"
        Me.CheckBox7.AutoSize = True
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(420, 202)
        Me.Label70.Name = "Label70"
        Me.Label70.Tag = "204"
        Me.Label70.Text = "$Label70"
        Me.Label70.AutoSize = True
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(420, 226)
        Me.TextBox29.Name = "TextBox29"
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(420, 250)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Tag = "200"
        Me.CheckBox8.Text = "$CheckBox8"
        Me.CheckBox8.AutoSize = True
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(420, 274)
        Me.Label71.Name = "Label71"
        Me.Label71.Tag = "213"
        Me.Label71.Text = "$Label71"
        Me.Label71.AutoSize = True
        '
        'cbAwMode
        '
        Me.cbAwMode.Location = New System.Drawing.Point(420, 298)
        Me.cbAwMode.Name = "cbAwMode"
        Me.cbAwMode.Tag = "146"
        Me.cbAwMode.Text = "$cbAwMode"
        Me.cbAwMode.AutoSize = True
        '
        'lblAlarmTempUnit
        '
        Me.lblAlarmTempUnit.Location = New System.Drawing.Point(420, 322)
        Me.lblAlarmTempUnit.Name = "lblAlarmTempUnit"
        Me.lblAlarmTempUnit.Text = "°C"
        Me.lblAlarmTempUnit.AutoSize = True
        '
        'lblAlarmHumiUnit
        '
        Me.lblAlarmHumiUnit.Location = New System.Drawing.Point(420, 346)
        Me.lblAlarmHumiUnit.Name = "lblAlarmHumiUnit"
        Me.lblAlarmHumiUnit.Tag = "213"
        Me.lblAlarmHumiUnit.Text = "$lblAlarmHumiUnit"
        Me.lblAlarmHumiUnit.AutoSize = True
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 105
        Me.btAdopt.Tag = "308"
        Me.btAdopt.Text = "$Adopt"
        '
        ' containers
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPlausibility)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlUserProtocoll)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAdvanced)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlQuality)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSettings)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAnalog)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProbe)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDisplay)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlRelais)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSystem)
        Me.pnlSystem.Controls.Add(Me.Label62)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdDate)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdID)
        Me.pnlSystem.Controls.Add(Me.Label45)
        Me.pnlSystem.Controls.Add(Me.lblFdaDate)
        Me.pnlSystem.Controls.Add(Me.lblFdaId)
        Me.pnlSystem.Controls.Add(Me.Label36)
        Me.pnlSystem.Controls.Add(Me.Label28)
        Me.pnlSystem.Controls.Add(Me.lblDeviceID)
        Me.pnlSystem.Controls.Add(Me.lblHWVersion)
        Me.pnlSystem.Controls.Add(Me.lblHWVersionData)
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
        Me.pnlSettings.Controls.Add(Me.Label30)
        Me.pnlSettings.Controls.Add(Me.cbHumiLimit)
        Me.pnlSettings.Controls.Add(Me.txtFix1)
        Me.pnlSettings.Controls.Add(Me.txtFix2)
        Me.pnlSettings.Controls.Add(Me.CheckBox1)
        Me.pnlSettings.Controls.Add(Me.CheckBox2)
        Me.pnlSettings.Controls.Add(Me.lblCalc)
        Me.pnlSettings.Controls.Add(Me.cbCalc)
        Me.pnlSettings.Controls.Add(Me.lblHumiUnit)
        Me.pnlSettings.Controls.Add(Me.lblTempUnit)
        Me.pnlSettings.Controls.Add(Me.cmbUnitTemperature)
        Me.pnlSettings.Controls.Add(Me.txtUnitHumi)
        Me.pnlSettings.Controls.Add(Me.Label16)
        Me.pnlSettings.Controls.Add(Me.txtDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.lblAddress)
        Me.pnlSettings.Controls.Add(Me.lblAddressData)
        Me.pnlSettings.Controls.Add(Me.llChangeAddress)
        Me.pnlPlausibility.Controls.Add(Me.lblAlarmHumiUnit)
        Me.pnlPlausibility.Controls.Add(Me.lblAlarmTempUnit)
        Me.pnlPlausibility.Controls.Add(Me.cbAwMode)
        Me.pnlPlausibility.Controls.Add(Me.Label71)
        Me.pnlPlausibility.Controls.Add(Me.CheckBox8)
        Me.pnlPlausibility.Controls.Add(Me.TextBox29)
        Me.pnlPlausibility.Controls.Add(Me.Label70)
        Me.pnlPlausibility.Controls.Add(Me.CheckBox7)
        Me.pnlPlausibility.Controls.Add(Me.Label67)
        Me.pnlPlausibility.Controls.Add(Me.llPlausibility)
        Me.pnlPlausibility.Controls.Add(Me.Label65)
        Me.pnlPlausibility.Controls.Add(Me.lblPlausibility)
        Me.pnlPlausibility.Controls.Add(Me.TextBox27)
        Me.pnlPlausibility.Controls.Add(Me.Label63)
        Me.pnlPlausibility.Controls.Add(Me.TextBox26)
        Me.pnlPlausibility.Controls.Add(Me.lblLanguage)
        Me.pnlDisplay.Controls.Add(Me.Label35)
        Me.pnlDisplay.Controls.Add(Me.cbDisplay)
        Me.pnlDisplay.Controls.Add(Me.lbl1klanquage)
        Me.pnlDisplay.Controls.Add(Me.LLbl1kLanguage)
        Me.pnlDisplay.Controls.Add(Me.lblSelectedLanguage)
        Me.pnlDisplay.Controls.Add(Me.lblBacklight)
        Me.pnlDisplay.Controls.Add(Me.cbBacklight)
        Me.pnlDisplay.Controls.Add(Me.ckbAccuracy)
        Me.pnlDisplay.Controls.Add(Me.tbContrast)
        Me.pnlDisplay.Controls.Add(Me.lblContrast)
        Me.pnlDisplay.Controls.Add(Me.llContrast)
        Me.pnlDisplay.Controls.Add(Me.ckbMenuEnable)
        Me.pnlDisplay.Controls.Add(Me.lblDisplay)
        Me.pnlDisplay.Controls.Add(Me.ckbTrend)
        Me.pnlProbe.Controls.Add(Me.txtHumiLow)
        Me.pnlProbe.Controls.Add(Me.txtTempLow)
        Me.pnlProbe.Controls.Add(Me.txtCalcLow)
        Me.pnlProbe.Controls.Add(Me.txtHumiHigh)
        Me.pnlProbe.Controls.Add(Me.txtTempHigh)
        Me.pnlProbe.Controls.Add(Me.txtCalcHigh)
        Me.pnlProbe.Controls.Add(Me.txtHumiHysterese)
        Me.pnlProbe.Controls.Add(Me.txtTempHysterese)
        Me.pnlProbe.Controls.Add(Me.txtCalcHysterese)
        Me.pnlProbe.Controls.Add(Me.ckbAlertHumi)
        Me.pnlProbe.Controls.Add(Me.ckbAlertTemp)
        Me.pnlProbe.Controls.Add(Me.ckbAlertCalc)
        Me.pnlProbe.Controls.Add(Me.lblHysterese)
        Me.pnlProbe.Controls.Add(Me.lblHighAlert)
        Me.pnlProbe.Controls.Add(Me.lblLowAlert)
        Me.pnlProbe.Controls.Add(Me.lblProbe)
        Me.pnlAnalog.Controls.Add(Me.lblAlarmCalcUnit)
        Me.pnlAnalog.Controls.Add(Me.lblAlarmHumiPercent)
        Me.pnlAnalog.Controls.Add(Me.Label1)
        Me.pnlAnalog.Controls.Add(Me.Label2)
        Me.pnlAnalog.Controls.Add(Me.cbEndstufe)
        Me.pnlAnalog.Controls.Add(Me.cbOut2)
        Me.pnlAnalog.Controls.Add(Me.txtLow2)
        Me.pnlAnalog.Controls.Add(Me.txtHigh2)
        Me.pnlAnalog.Controls.Add(Me.lblOutSelect2)
        Me.pnlAnalog.Controls.Add(Me.lblOutRange2)
        Me.pnlAnalog.Controls.Add(Me.cbOut1)
        Me.pnlAnalog.Controls.Add(Me.txtLow1)
        Me.pnlAnalog.Controls.Add(Me.txtHigh1)
        Me.pnlAnalog.Controls.Add(Me.lblOutSelect1)
        Me.pnlAnalog.Controls.Add(Me.lblEndstufe)
        Me.pnlAnalog.Controls.Add(Me.lblOutRange1)
        Me.pnlAnalog.Controls.Add(Me.lblAnalog)
        Me.pnlQuality.Controls.Add(Me.Label17)
        Me.pnlAdvanced.Controls.Add(Me.lblRelais1)
        Me.pnlAdvanced.Controls.Add(Me.lblRelais2)
        Me.pnlAdvanced.Controls.Add(Me.TextBox12)
        Me.pnlAdvanced.Controls.Add(Me.Label34)
        Me.pnlAdvanced.Controls.Add(Me.TextBox7)
        Me.pnlAdvanced.Controls.Add(Me.Label32)
        Me.pnlAdvanced.Controls.Add(Me.Label22)
        Me.pnlAdvanced.Controls.Add(Me.lblSQualityPercentError2)
        Me.pnlAdvanced.Controls.Add(Me.lblSQualityPercentError)
        Me.pnlAdvanced.Controls.Add(Me.llMeasureQuality)
        Me.pnlAdvanced.Controls.Add(Me.Label31)
        Me.pnlAdvanced.Controls.Add(Me.lblQuality)
        Me.pnlAdvanced.Controls.Add(Me.Label33)
        Me.pnlAdvanced.Controls.Add(Me.Label18)
        Me.pnlAdvanced.Controls.Add(Me.TextBox4)
        Me.pnlAdvanced.Controls.Add(Me.TextBox3)
        Me.pnlAdvanced.Controls.Add(Me.CheckBox3)
        Me.pnlAdvanced.Controls.Add(Me.Label19)
        Me.pnlAdvanced.Controls.Add(Me.TextBox5)
        Me.pnlAdvanced.Controls.Add(Me.Label20)
        Me.pnlAdvanced.Controls.Add(Me.TextBox6)
        Me.pnlAdvanced.Controls.Add(Me.TextBox8)
        Me.pnlAdvanced.Controls.Add(Me.Label23)
        Me.pnlAdvanced.Controls.Add(Me.CheckBox4)
        Me.pnlAdvanced.Controls.Add(Me.Label24)
        Me.pnlAdvanced.Controls.Add(Me.TextBox10)
        Me.pnlAdvanced.Controls.Add(Me.TextBox11)
        Me.pnlAdvanced.Controls.Add(Me.Label26)
        Me.pnlAdvanced.Controls.Add(Me.Label15)
        Me.pnlRelais.Controls.Add(Me.pnlRelais1)
        Me.pnlRelais.Controls.Add(Me.pnlRelais2)
        Me.pnlRelais2.Controls.Add(Me.Label9)
        Me.pnlRelais2.Controls.Add(Me.Label44)
        Me.pnlRelais2.Controls.Add(Me.TextBox20)
        Me.pnlRelais2.Controls.Add(Me.TextBox19)
        Me.pnlRelais2.Controls.Add(Me.TextBox18)
        Me.pnlRelais2.Controls.Add(Me.Label43)
        Me.pnlRelais2.Controls.Add(Me.Label42)
        Me.pnlRelais2.Controls.Add(Me.TextBox17)
        Me.pnlRelais2.Controls.Add(Me.TextBox2)
        Me.pnlRelais2.Controls.Add(Me.Label41)
        Me.pnlRelais2.Controls.Add(Me.Label14)
        Me.pnlRelais2.Controls.Add(Me.cbRelais2)
        Me.pnlRelais2.Controls.Add(Me.Label13)
        Me.pnlRelais2.Controls.Add(Me.LinkLabel2)
        Me.pnlRelais2.Controls.Add(Me.Label12)
        Me.pnlRelais1.Controls.Add(Me.Label47)
        Me.pnlRelais1.Controls.Add(Me.Label46)
        Me.pnlRelais1.Controls.Add(Me.Label49)
        Me.pnlRelais1.Controls.Add(Me.Label48)
        Me.pnlRelais1.Controls.Add(Me.lblEndstufeBereich)
        Me.pnlRelais1.Controls.Add(Me.TextBox16)
        Me.pnlRelais1.Controls.Add(Me.Label40)
        Me.pnlRelais1.Controls.Add(Me.TextBox15)
        Me.pnlRelais1.Controls.Add(Me.Label39)
        Me.pnlRelais1.Controls.Add(Me.Label38)
        Me.pnlRelais1.Controls.Add(Me.TextBox14)
        Me.pnlRelais1.Controls.Add(Me.TextBox13)
        Me.pnlRelais1.Controls.Add(Me.Label37)
        Me.pnlRelais1.Controls.Add(Me.TextBox1)
        Me.pnlRelais1.Controls.Add(Me.Label11)
        Me.pnlRelais1.Controls.Add(Me.Label10)
        Me.pnlRelais1.Controls.Add(Me.cbRelais1)
        Me.pnlRelais1.Controls.Add(Me.Label8)
        Me.pnlRelais1.Controls.Add(Me.LinkLabel1)
        Me.pnlRelais1.Controls.Add(Me.Label7)
        Me.pnlUserProtocoll.Controls.Add(Me.lblSQualityPercent2)
        Me.pnlUserProtocoll.Controls.Add(Me.ckbEnableKomp)
        Me.pnlUserProtocoll.Controls.Add(Me.lblSQualityPercent)
        Me.pnlUserProtocoll.Controls.Add(Me.Label25)
        Me.pnlUserProtocoll.Controls.Add(Me.TextBox9)
        Me.pnlUserProtocoll.Controls.Add(Me.tbCRLF)
        Me.pnlUserProtocoll.Controls.Add(Me.llLF)
        Me.pnlUserProtocoll.Controls.Add(Me.llChar)
        Me.pnlUserProtocoll.Controls.Add(Me.llCR)
        Me.pnlUserProtocoll.Controls.Add(Me.CheckBox6)
        Me.pnlUserProtocoll.Controls.Add(Me.TextBox25)
        Me.pnlUserProtocoll.Controls.Add(Me.Label56)
        Me.pnlUserProtocoll.Controls.Add(Me.Label55)
        Me.pnlUserProtocoll.Controls.Add(Me.TextBox24)
        Me.pnlUserProtocoll.Controls.Add(Me.Label54)
        Me.pnlUserProtocoll.Controls.Add(Me.TextBox22)
        Me.pnlUserProtocoll.Controls.Add(Me.Label53)
        Me.pnlUserProtocoll.Controls.Add(Me.Label52)
        Me.pnlUserProtocoll.Controls.Add(Me.Label51)
        Me.pnlUserProtocoll.Controls.Add(Me.TextBox21)
        Me.pnlUserProtocoll.Controls.Add(Me.Label50)
        Me.pnlUserProtocoll.Controls.Add(Me.Label57)
        Me.pnlUserProtocoll.Controls.Add(Me.Label58)
        Me.pnlUserProtocoll.Controls.Add(Me.cbProtMode)
        Me.pnlUserProtocoll.Controls.Add(Me.cbProtData1)
        Me.pnlUserProtocoll.Controls.Add(Me.cbProtData2)
        Me.pnlUserProtocoll.Controls.Add(Me.cbProtData3)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pbProgress})
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmHelp, Me.tsmExtras})
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSaveAs, Me.ToolStripMenuItem1, Me.tsmClose})
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUpdate, Me.tsmProtokoll, Me.tsmAdvancedSettings, Me.SerienummerÄndernToolStripMenuItem, Me.tsmProtSettings})
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.ToolStripMenuItem2, Me.mnuAbout})
        '
        'frmRoPcb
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
        Me.Name = "frmRoPcb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
