Partial Class frmCRP1
    Inherits HW4.MyBaseForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten mit dem Windows Form-Designer ist möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Systeminfo")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einheiten")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Output1")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Output2")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Analog", New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 1")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 2")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10})
        Me.scMain = New System.Windows.Forms.SplitContainer
        Me.tvNavigation = New System.Windows.Forms.TreeView
        Me.pnlDisplay = New System.Windows.Forms.Panel
        Me.tlpDisplay = New System.Windows.Forms.TableLayoutPanel
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.tbDispContrast = New System.Windows.Forms.TrackBar
        Me.DevicePropertiesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label21 = New System.Windows.Forms.Label
        Me.cbBacklightMode = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.cb3rdLine = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.cbDecimals = New System.Windows.Forms.ComboBox
        Me.pnlRelais1 = New System.Windows.Forms.Panel
        Me.tlpRelais1 = New System.Windows.Forms.TableLayoutPanel
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.tbRel1Desc = New System.Windows.Forms.TextBox
        Me.cbRel1Source = New System.Windows.Forms.ComboBox
        Me.tbRel1Delay = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.pnlOut2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.Label161 = New System.Windows.Forms.Label
        Me.Label163 = New System.Windows.Forms.Label
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label168 = New System.Windows.Forms.Label
        Me.cbOut2Select = New System.Windows.Forms.ComboBox
        Me.cbOut2Range = New System.Windows.Forms.ComboBox
        Me.pnlProbe = New System.Windows.Forms.Panel
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel
        Me.tbProbeDescription = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblProbeDescVers = New System.Windows.Forms.Label
        Me.cbProbeFixedHumiEnable = New System.Windows.Forms.CheckBox
        Me.cbProbeFixedTempEnable = New System.Windows.Forms.CheckBox
        Me.tbProbeHumiFix = New System.Windows.Forms.TextBox
        Me.tbProbeTempFix = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlUnits = New System.Windows.Forms.Panel
        Me.tlpUnits = New System.Windows.Forms.TableLayoutPanel
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.cbTempUnit = New System.Windows.Forms.ComboBox
        Me.tbHumiUnit = New System.Windows.Forms.TextBox
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblNetAddress = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblWriteProtect = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.llChangeNetAddress = New System.Windows.Forms.LinkLabel
        Me.Label139 = New System.Windows.Forms.Label
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel
        Me.Label140 = New System.Windows.Forms.Label
        Me.tbDevDescription = New System.Windows.Forms.TextBox
        Me.pnlSystemInfo = New System.Windows.Forms.Panel
        Me.tlpSystemInfo = New System.Windows.Forms.TableLayoutPanel
        Me.lblHWVersion = New System.Windows.Forms.Label
        Me.DeviceMFGBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblSysInfoTitle = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblSWVersion = New System.Windows.Forms.Label
        Me.DeviceMeasurementBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblProgDate = New System.Windows.Forms.Label
        Me.lblProgDateID = New System.Windows.Forms.Label
        Me.pnlRelais2 = New System.Windows.Forms.Panel
        Me.tlpRelais2 = New System.Windows.Forms.TableLayoutPanel
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.tbRel2Desc = New System.Windows.Forms.TextBox
        Me.cbRel2Source = New System.Windows.Forms.ComboBox
        Me.tbRel2Delay = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.pnlOut1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.Label152 = New System.Windows.Forms.Label
        Me.Label153 = New System.Windows.Forms.Label
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel
        Me.tbOut1Low = New System.Windows.Forms.TextBox
        Me.tbOut1High = New System.Windows.Forms.TextBox
        Me.Label162 = New System.Windows.Forms.Label
        Me.cbOut1Select = New System.Windows.Forms.ComboBox
        Me.cbOut1Range = New System.Windows.Forms.ComboBox
        Me.btCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.ssMain = New System.Windows.Forms.StatusStrip
        Me.tslblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbStatus = New System.Windows.Forms.ToolStripProgressBar
        Me.msMain = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernUnternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SchliessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProtokollErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ÜberHW4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrUpateUi = New System.Windows.Forms.Timer(Me.components)
        Me.btAdopt = New System.Windows.Forms.Button
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.pnlDisplay.SuspendLayout()
        Me.tlpDisplay.SuspendLayout()
        CType(Me.tbDispContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DevicePropertiesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRelais1.SuspendLayout()
        Me.tlpRelais1.SuspendLayout()
        Me.pnlOut2.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.pnlProbe.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.pnlUnits.SuspendLayout()
        Me.tlpUnits.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlSystemInfo.SuspendLayout()
        Me.tlpSystemInfo.SuspendLayout()
        CType(Me.DeviceMFGBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceMeasurementBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRelais2.SuspendLayout()
        Me.tlpRelais2.SuspendLayout()
        Me.pnlOut1.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.msMain.SuspendLayout()
        Me.SuspendLayout()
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
        Me.scMain.Panel2.Controls.Add(Me.pnlDisplay)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais1)
        Me.scMain.Panel2.Controls.Add(Me.pnlOut2)
        Me.scMain.Panel2.Controls.Add(Me.pnlProbe)
        Me.scMain.Panel2.Controls.Add(Me.pnlUnits)
        Me.scMain.Panel2.Controls.Add(Me.pnlSettings)
        Me.scMain.Panel2.Controls.Add(Me.pnlSystemInfo)
        Me.scMain.Panel2.Controls.Add(Me.pnlRelais2)
        Me.scMain.Panel2.Controls.Add(Me.pnlOut1)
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
        TreeNode4.Name = "pnlProbe"
        TreeNode4.Tag = "63"
        TreeNode4.Text = "$Fühler"
        TreeNode5.Name = "pnlDisplay"
        TreeNode5.Tag = "42"
        TreeNode5.Text = "$Display"
        TreeNode6.Name = "pnlOut1"
        TreeNode6.Tag = "65"
        TreeNode6.Text = "$Output1"
        TreeNode7.Name = "pnlOut2"
        TreeNode7.Tag = "66"
        TreeNode7.Text = "$Output2"
        TreeNode8.Name = "pnlAIn"
        TreeNode8.Tag = "47"
        TreeNode8.Text = "$Analog"
        TreeNode9.Name = "pnlRelais1"
        TreeNode9.Tag = "49"
        TreeNode9.Text = "$Relais 1"
        TreeNode10.Name = "pnlRelais2"
        TreeNode10.Tag = "50"
        TreeNode10.Text = "$Relais 2"
        TreeNode11.Name = "pnlRelais"
        TreeNode11.Tag = "48"
        TreeNode11.Text = "$Relais"
        Me.tvNavigation.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode8, TreeNode11})
        Me.tvNavigation.Size = New System.Drawing.Size(160, 300)
        Me.tvNavigation.TabIndex = 1
        '
        'pnlDisplay
        '
        Me.pnlDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplay.Controls.Add(Me.tlpDisplay)
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplay.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlDisplay.ForeColor = System.Drawing.Color.Navy
        Me.pnlDisplay.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(510, 300)
        Me.pnlDisplay.TabIndex = 109
        '
        'tlpDisplay
        '
        Me.tlpDisplay.BackColor = System.Drawing.Color.Transparent
        Me.tlpDisplay.ColumnCount = 4
        Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDisplay.Controls.Add(Me.Label35, 0, 0)
        Me.tlpDisplay.Controls.Add(Me.Label36, 0, 2)
        Me.tlpDisplay.Controls.Add(Me.tbDispContrast, 1, 2)
        Me.tlpDisplay.Controls.Add(Me.Label21, 0, 3)
        Me.tlpDisplay.Controls.Add(Me.cbBacklightMode, 1, 3)
        Me.tlpDisplay.Controls.Add(Me.Label23, 0, 4)
        Me.tlpDisplay.Controls.Add(Me.cb3rdLine, 1, 4)
        Me.tlpDisplay.Controls.Add(Me.Label24, 0, 5)
        Me.tlpDisplay.Controls.Add(Me.cbDecimals, 1, 5)
        Me.tlpDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDisplay.Location = New System.Drawing.Point(0, 0)
        Me.tlpDisplay.Name = "tlpDisplay"
        Me.tlpDisplay.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpDisplay.RowCount = 7
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDisplay.Size = New System.Drawing.Size(506, 296)
        Me.tlpDisplay.TabIndex = 0
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label35.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.Location = New System.Drawing.Point(13, 10)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(150, 25)
        Me.Label35.TabIndex = 0
        Me.Label35.Tag = "42"
        Me.Label35.Text = "$Display"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.Location = New System.Drawing.Point(13, 47)
        Me.Label36.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(150, 24)
        Me.Label36.TabIndex = 1
        Me.Label36.Tag = "500"
        Me.Label36.Text = "$Kontrast"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDispContrast
        '
        Me.tbDispContrast.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbDispContrast.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.DevicePropertiesBindingSource, "DisplayContrast", True))
        Me.tbDispContrast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDispContrast.Location = New System.Drawing.Point(169, 48)
        Me.tbDispContrast.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbDispContrast.Maximum = 50
        Me.tbDispContrast.Name = "tbDispContrast"
        Me.tbDispContrast.Size = New System.Drawing.Size(200, 22)
        Me.tbDispContrast.TabIndex = 1
        Me.tbDispContrast.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbDispContrast.Value = 25
        '
        'DevicePropertiesBindingSource
        '
        Me.DevicePropertiesBindingSource.DataSource = GetType(IxlaVia.C1RP.DeviceProperties)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Location = New System.Drawing.Point(13, 71)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(150, 24)
        Me.Label21.TabIndex = 112
        Me.Label21.Tag = "501"
        Me.Label21.Text = "$Backlight"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbBacklightMode
        '
        Me.cbBacklightMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBacklightMode.FormattingEnabled = True
        Me.cbBacklightMode.Location = New System.Drawing.Point(169, 72)
        Me.cbBacklightMode.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbBacklightMode.Name = "cbBacklightMode"
        Me.cbBacklightMode.Size = New System.Drawing.Size(200, 24)
        Me.cbBacklightMode.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.Location = New System.Drawing.Point(13, 95)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(150, 24)
        Me.Label23.TabIndex = 116
        Me.Label23.Tag = "506"
        Me.Label23.Text = "$3. Zeile"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb3rdLine
        '
        Me.cb3rdLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb3rdLine.FormattingEnabled = True
        Me.cb3rdLine.Location = New System.Drawing.Point(169, 96)
        Me.cb3rdLine.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cb3rdLine.Name = "cb3rdLine"
        Me.cb3rdLine.Size = New System.Drawing.Size(200, 24)
        Me.cb3rdLine.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Location = New System.Drawing.Point(13, 119)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(150, 24)
        Me.Label24.TabIndex = 116
        Me.Label24.Tag = "509"
        Me.Label24.Text = "$Genauigkeit"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDecimals
        '
        Me.cbDecimals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDecimals.FormattingEnabled = True
        Me.cbDecimals.Location = New System.Drawing.Point(169, 120)
        Me.cbDecimals.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDecimals.Name = "cbDecimals"
        Me.cbDecimals.Size = New System.Drawing.Size(200, 24)
        Me.cbDecimals.TabIndex = 5
        '
        'pnlRelais1
        '
        Me.pnlRelais1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais1.Controls.Add(Me.tlpRelais1)
        Me.pnlRelais1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlRelais1.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais1.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais1.Name = "pnlRelais1"
        Me.pnlRelais1.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais1.TabIndex = 113
        '
        'tlpRelais1
        '
        Me.tlpRelais1.BackColor = System.Drawing.Color.Transparent
        Me.tlpRelais1.ColumnCount = 5
        Me.tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais1.Controls.Add(Me.TextBox4, 3, 7)
        Me.tlpRelais1.Controls.Add(Me.TextBox3, 1, 7)
        Me.tlpRelais1.Controls.Add(Me.Label10, 3, 6)
        Me.tlpRelais1.Controls.Add(Me.Label7, 1, 6)
        Me.tlpRelais1.Controls.Add(Me.Label5, 0, 7)
        Me.tlpRelais1.Controls.Add(Me.Label92, 0, 0)
        Me.tlpRelais1.Controls.Add(Me.Label93, 0, 2)
        Me.tlpRelais1.Controls.Add(Me.Label94, 0, 4)
        Me.tlpRelais1.Controls.Add(Me.Label97, 0, 10)
        Me.tlpRelais1.Controls.Add(Me.tbRel1Desc, 1, 2)
        Me.tlpRelais1.Controls.Add(Me.cbRel1Source, 1, 4)
        Me.tlpRelais1.Controls.Add(Me.tbRel1Delay, 1, 10)
        Me.tlpRelais1.Controls.Add(Me.Label72, 2, 10)
        Me.tlpRelais1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRelais1.Location = New System.Drawing.Point(0, 0)
        Me.tlpRelais1.Name = "tlpRelais1"
        Me.tlpRelais1.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpRelais1.RowCount = 13
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpRelais1.Size = New System.Drawing.Size(506, 296)
        Me.tlpRelais1.TabIndex = 0
        '
        'TextBox4
        '
        Me.TextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais1High", True))
        Me.TextBox4.Location = New System.Drawing.Point(270, 144)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(66, 22)
        Me.TextBox4.TabIndex = 4
        '
        'TextBox3
        '
        Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais1Low", True))
        Me.TextBox3.Location = New System.Drawing.Point(169, 144)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(66, 22)
        Me.TextBox3.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(270, 119)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 24)
        Me.Label10.TabIndex = 9
        Me.Label10.Tag = "703"
        Me.Label10.Text = "$High"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(169, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 24)
        Me.Label7.TabIndex = 8
        Me.Label7.Tag = "702"
        Me.Label7.Text = "$Low"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(13, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 24)
        Me.Label5.TabIndex = 7
        Me.Label5.Tag = "704"
        Me.Label5.Text = "$Schaltschwellen"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label92.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label92.Location = New System.Drawing.Point(13, 10)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(150, 25)
        Me.Label92.TabIndex = 0
        Me.Label92.Tag = "49"
        Me.Label92.Text = "$Relais 1"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label93.Location = New System.Drawing.Point(13, 47)
        Me.Label93.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(150, 24)
        Me.Label93.TabIndex = 1
        Me.Label93.Tag = "700"
        Me.Label93.Text = "$Beschreibung"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label94.Location = New System.Drawing.Point(13, 83)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(150, 24)
        Me.Label94.TabIndex = 1
        Me.Label94.Tag = "701"
        Me.Label94.Text = "$Quelle"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label97.Location = New System.Drawing.Point(13, 203)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(150, 24)
        Me.Label97.TabIndex = 1
        Me.Label97.Tag = "705"
        Me.Label97.Text = "$Einschaltverzögerung"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel1Desc
        '
        Me.tlpRelais1.SetColumnSpan(Me.tbRel1Desc, 3)
        Me.tbRel1Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais1Description", True))
        Me.tbRel1Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRel1Desc.Location = New System.Drawing.Point(169, 48)
        Me.tbRel1Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel1Desc.MaxLength = 12
        Me.tbRel1Desc.MinimumSize = New System.Drawing.Size(200, 4)
        Me.tbRel1Desc.Name = "tbRel1Desc"
        Me.tbRel1Desc.Size = New System.Drawing.Size(200, 22)
        Me.tbRel1Desc.TabIndex = 1
        '
        'cbRel1Source
        '
        Me.tlpRelais1.SetColumnSpan(Me.cbRel1Source, 3)
        Me.cbRel1Source.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel1Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRel1Source.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbRel1Source.FormattingEnabled = True
        Me.cbRel1Source.Location = New System.Drawing.Point(169, 84)
        Me.cbRel1Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbRel1Source.Name = "cbRel1Source"
        Me.cbRel1Source.Size = New System.Drawing.Size(200, 23)
        Me.cbRel1Source.TabIndex = 2
        '
        'tbRel1Delay
        '
        Me.tbRel1Delay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRel1Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais1Delay", True))
        Me.tbRel1Delay.Location = New System.Drawing.Point(169, 204)
        Me.tbRel1Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel1Delay.Name = "tbRel1Delay"
        Me.tbRel1Delay.Size = New System.Drawing.Size(66, 22)
        Me.tbRel1Delay.TabIndex = 5
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label72.Location = New System.Drawing.Point(241, 203)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(23, 24)
        Me.Label72.TabIndex = 6
        Me.Label72.Text = "[s]"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOut2
        '
        Me.pnlOut2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlOut2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOut2.Controls.Add(Me.TableLayoutPanel25)
        Me.pnlOut2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOut2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlOut2.ForeColor = System.Drawing.Color.Navy
        Me.pnlOut2.Location = New System.Drawing.Point(0, 0)
        Me.pnlOut2.Name = "pnlOut2"
        Me.pnlOut2.Size = New System.Drawing.Size(510, 300)
        Me.pnlOut2.TabIndex = 123
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel25.ColumnCount = 3
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel25.Controls.Add(Me.Label150, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Label151, 0, 2)
        Me.TableLayoutPanel25.Controls.Add(Me.Label161, 0, 4)
        Me.TableLayoutPanel25.Controls.Add(Me.Label163, 0, 5)
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel26, 1, 5)
        Me.TableLayoutPanel25.Controls.Add(Me.cbOut2Select, 1, 4)
        Me.TableLayoutPanel25.Controls.Add(Me.cbOut2Range, 1, 2)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel25.RowCount = 7
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel25.TabIndex = 0
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.TableLayoutPanel25.SetColumnSpan(Me.Label150, 3)
        Me.Label150.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label150.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label150.Location = New System.Drawing.Point(13, 10)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(480, 25)
        Me.Label150.TabIndex = 0
        Me.Label150.Tag = "70"
        Me.Label150.Text = "$Analog Output 2"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label151.Location = New System.Drawing.Point(13, 47)
        Me.Label151.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(150, 24)
        Me.Label151.TabIndex = 1
        Me.Label151.Tag = "600"
        Me.Label151.Text = "$Endstufe"
        Me.Label151.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label161.Location = New System.Drawing.Point(13, 83)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(150, 24)
        Me.Label161.TabIndex = 4
        Me.Label161.Tag = "601"
        Me.Label161.Text = "$Messgrösse"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label163.Location = New System.Drawing.Point(13, 107)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(150, 24)
        Me.Label163.TabIndex = 4
        Me.Label163.Tag = "602"
        Me.Label163.Text = "$Bereich"
        Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel26.ColumnCount = 3
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.TextBox1, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.TextBox2, 2, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label168, 1, 0)
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(166, 107)
        Me.TableLayoutPanel26.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(161, 24)
        Me.TableLayoutPanel26.TabIndex = 6
        '
        'TextBox1
        '
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out2Low", True))
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(3, 1)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(66, 22)
        Me.TextBox1.TabIndex = 3
        '
        'TextBox2
        '
        Me.TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out2Hi", True))
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.Location = New System.Drawing.Point(91, 1)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(67, 22)
        Me.TextBox2.TabIndex = 4
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label168.Location = New System.Drawing.Point(75, 0)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(10, 24)
        Me.Label168.TabIndex = 1
        Me.Label168.Text = "-"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbOut2Select
        '
        Me.cbOut2Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut2Select.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut2Select.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut2Select.FormattingEnabled = True
        Me.cbOut2Select.Location = New System.Drawing.Point(169, 84)
        Me.cbOut2Select.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut2Select.Name = "cbOut2Select"
        Me.cbOut2Select.Size = New System.Drawing.Size(155, 23)
        Me.cbOut2Select.TabIndex = 2
        '
        'cbOut2Range
        '
        Me.cbOut2Range.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut2Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut2Range.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut2Range.FormattingEnabled = True
        Me.cbOut2Range.Location = New System.Drawing.Point(169, 48)
        Me.cbOut2Range.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut2Range.Name = "cbOut2Range"
        Me.cbOut2Range.Size = New System.Drawing.Size(155, 23)
        Me.cbOut2Range.TabIndex = 1
        '
        'pnlProbe
        '
        Me.pnlProbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProbe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProbe.Controls.Add(Me.TableLayoutPanel15)
        Me.pnlProbe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlProbe.ForeColor = System.Drawing.Color.Navy
        Me.pnlProbe.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbe.Name = "pnlProbe"
        Me.pnlProbe.Size = New System.Drawing.Size(510, 300)
        Me.pnlProbe.TabIndex = 119
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel15.ColumnCount = 5
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.tbProbeDescription, 1, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.CheckBox1, 0, 7)
        Me.TableLayoutPanel15.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label20, 0, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.lblProbeDescVers, 1, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.cbProbeFixedHumiEnable, 0, 5)
        Me.TableLayoutPanel15.Controls.Add(Me.cbProbeFixedTempEnable, 0, 6)
        Me.TableLayoutPanel15.Controls.Add(Me.tbProbeHumiFix, 3, 5)
        Me.TableLayoutPanel15.Controls.Add(Me.tbProbeTempFix, 3, 6)
        Me.TableLayoutPanel15.Controls.Add(Me.Label25, 0, 3)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel15.RowCount = 9
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel15.TabIndex = 1
        '
        'tbProbeDescription
        '
        Me.TableLayoutPanel15.SetColumnSpan(Me.tbProbeDescription, 3)
        Me.tbProbeDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "ProbeDescription", True))
        Me.tbProbeDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbProbeDescription.Location = New System.Drawing.Point(169, 72)
        Me.tbProbeDescription.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbProbeDescription.MaxLength = 12
        Me.tbProbeDescription.Name = "tbProbeDescription"
        Me.tbProbeDescription.Size = New System.Drawing.Size(240, 22)
        Me.tbProbeDescription.TabIndex = 2
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.TableLayoutPanel15.SetColumnSpan(Me.CheckBox1, 4)
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValuesIfNoProbe", True))
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1.Location = New System.Drawing.Point(13, 156)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(396, 22)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Tag = "405"
        Me.CheckBox1.Text = "$Festwert verwenden wenn kein Fühler angeschlossen"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label18.Location = New System.Drawing.Point(13, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(150, 25)
        Me.Label18.TabIndex = 0
        Me.Label18.Tag = "63"
        Me.Label18.Text = "$Fühler"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Location = New System.Drawing.Point(13, 47)
        Me.Label20.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(150, 24)
        Me.Label20.TabIndex = 0
        Me.Label20.Tag = "400"
        Me.Label20.Text = "$Seriennummer/Version"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProbeDescVers
        '
        Me.lblProbeDescVers.AutoSize = True
        Me.TableLayoutPanel15.SetColumnSpan(Me.lblProbeDescVers, 3)
        Me.lblProbeDescVers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProbeDescVers.Location = New System.Drawing.Point(169, 47)
        Me.lblProbeDescVers.Name = "lblProbeDescVers"
        Me.lblProbeDescVers.Size = New System.Drawing.Size(240, 24)
        Me.lblProbeDescVers.TabIndex = 1
        Me.lblProbeDescVers.Tag = "401"
        Me.lblProbeDescVers.Text = "$Desc/$Ver"
        Me.lblProbeDescVers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbProbeFixedHumiEnable
        '
        Me.cbProbeFixedHumiEnable.AutoCheck = False
        Me.cbProbeFixedHumiEnable.AutoSize = True
        Me.TableLayoutPanel15.SetColumnSpan(Me.cbProbeFixedHumiEnable, 3)
        Me.cbProbeFixedHumiEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValuesEnable", True))
        Me.cbProbeFixedHumiEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbProbeFixedHumiEnable.Location = New System.Drawing.Point(13, 108)
        Me.cbProbeFixedHumiEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbProbeFixedHumiEnable.Name = "cbProbeFixedHumiEnable"
        Me.cbProbeFixedHumiEnable.Size = New System.Drawing.Size(314, 22)
        Me.cbProbeFixedHumiEnable.TabIndex = 3
        Me.cbProbeFixedHumiEnable.Tag = "403"
        Me.cbProbeFixedHumiEnable.Text = "$Festwert für Feuchte verwenden"
        Me.cbProbeFixedHumiEnable.UseVisualStyleBackColor = True
        '
        'cbProbeFixedTempEnable
        '
        Me.cbProbeFixedTempEnable.AutoCheck = False
        Me.cbProbeFixedTempEnable.AutoSize = True
        Me.TableLayoutPanel15.SetColumnSpan(Me.cbProbeFixedTempEnable, 3)
        Me.cbProbeFixedTempEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValuesEnable", True))
        Me.cbProbeFixedTempEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbProbeFixedTempEnable.Location = New System.Drawing.Point(13, 132)
        Me.cbProbeFixedTempEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbProbeFixedTempEnable.Name = "cbProbeFixedTempEnable"
        Me.cbProbeFixedTempEnable.Size = New System.Drawing.Size(314, 22)
        Me.cbProbeFixedTempEnable.TabIndex = 5
        Me.cbProbeFixedTempEnable.Tag = "404"
        Me.cbProbeFixedTempEnable.Text = "$Festwert für Temperatur verwenden"
        Me.cbProbeFixedTempEnable.UseVisualStyleBackColor = True
        '
        'tbProbeHumiFix
        '
        Me.tbProbeHumiFix.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbProbeHumiFix.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValue1", True))
        Me.tbProbeHumiFix.Location = New System.Drawing.Point(333, 108)
        Me.tbProbeHumiFix.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbProbeHumiFix.Name = "tbProbeHumiFix"
        Me.tbProbeHumiFix.Size = New System.Drawing.Size(60, 22)
        Me.tbProbeHumiFix.TabIndex = 4
        '
        'tbProbeTempFix
        '
        Me.tbProbeTempFix.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbProbeTempFix.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValue2", True))
        Me.tbProbeTempFix.Location = New System.Drawing.Point(333, 132)
        Me.tbProbeTempFix.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbProbeTempFix.Name = "tbProbeTempFix"
        Me.tbProbeTempFix.Size = New System.Drawing.Size(60, 22)
        Me.tbProbeTempFix.TabIndex = 6
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Location = New System.Drawing.Point(13, 71)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(150, 24)
        Me.Label25.TabIndex = 9
        Me.Label25.Tag = "402"
        Me.Label25.Text = "$Beschreibung"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUnits
        '
        Me.pnlUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlUnits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUnits.Controls.Add(Me.tlpUnits)
        Me.pnlUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUnits.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlUnits.ForeColor = System.Drawing.Color.Navy
        Me.pnlUnits.Location = New System.Drawing.Point(0, 0)
        Me.pnlUnits.Name = "pnlUnits"
        Me.pnlUnits.Size = New System.Drawing.Size(510, 300)
        Me.pnlUnits.TabIndex = 109
        '
        'tlpUnits
        '
        Me.tlpUnits.BackColor = System.Drawing.Color.Transparent
        Me.tlpUnits.ColumnCount = 3
        Me.tlpUnits.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpUnits.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpUnits.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpUnits.Controls.Add(Me.Label27, 0, 0)
        Me.tlpUnits.Controls.Add(Me.Label29, 0, 2)
        Me.tlpUnits.Controls.Add(Me.Label30, 0, 3)
        Me.tlpUnits.Controls.Add(Me.cbTempUnit, 1, 3)
        Me.tlpUnits.Controls.Add(Me.tbHumiUnit, 1, 2)
        Me.tlpUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpUnits.Location = New System.Drawing.Point(0, 0)
        Me.tlpUnits.Name = "tlpUnits"
        Me.tlpUnits.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpUnits.RowCount = 7
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpUnits.Size = New System.Drawing.Size(506, 296)
        Me.tlpUnits.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(13, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(150, 25)
        Me.Label27.TabIndex = 0
        Me.Label27.Tag = "41"
        Me.Label27.Text = "$Einheiten"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.Location = New System.Drawing.Point(13, 47)
        Me.Label29.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(150, 24)
        Me.Label29.TabIndex = 1
        Me.Label29.Tag = "300"
        Me.Label29.Text = "$Feuchte"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Location = New System.Drawing.Point(13, 71)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(150, 24)
        Me.Label30.TabIndex = 1
        Me.Label30.Tag = "301"
        Me.Label30.Text = "$Temperatur"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbTempUnit
        '
        Me.cbTempUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbTempUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTempUnit.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbTempUnit.FormattingEnabled = True
        Me.cbTempUnit.Location = New System.Drawing.Point(169, 72)
        Me.cbTempUnit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbTempUnit.Name = "cbTempUnit"
        Me.cbTempUnit.Size = New System.Drawing.Size(200, 23)
        Me.cbTempUnit.TabIndex = 2
        '
        'tbHumiUnit
        '
        Me.tbHumiUnit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "UnitHumiString", True))
        Me.tbHumiUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbHumiUnit.Location = New System.Drawing.Point(169, 48)
        Me.tbHumiUnit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbHumiUnit.MaxLength = 2
        Me.tbHumiUnit.Name = "tbHumiUnit"
        Me.tbHumiUnit.Size = New System.Drawing.Size(200, 22)
        Me.tbHumiUnit.TabIndex = 1
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlSettings.ForeColor = System.Drawing.Color.Navy
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 110
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNetAddress, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWriteProtect, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.llChangeNetAddress, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label139, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.llChangeProtection, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label140, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbDevDescription, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblNetAddress
        '
        Me.lblNetAddress.AutoSize = True
        Me.lblNetAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNetAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblNetAddress.Location = New System.Drawing.Point(171, 179)
        Me.lblNetAddress.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblNetAddress.Name = "lblNetAddress"
        Me.lblNetAddress.Size = New System.Drawing.Size(39, 24)
        Me.lblNetAddress.TabIndex = 4
        Me.lblNetAddress.Text = "$???"
        Me.lblNetAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(13, 203)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 24)
        Me.Label9.TabIndex = 3
        Me.Label9.Tag = "202"
        Me.Label9.Text = "$Schreibschutz"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWriteProtect
        '
        Me.lblWriteProtect.AutoSize = True
        Me.lblWriteProtect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWriteProtect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblWriteProtect.Location = New System.Drawing.Point(171, 203)
        Me.lblWriteProtect.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblWriteProtect.Name = "lblWriteProtect"
        Me.lblWriteProtect.Size = New System.Drawing.Size(39, 24)
        Me.lblWriteProtect.TabIndex = 5
        Me.lblWriteProtect.Text = "$???"
        Me.lblWriteProtect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(13, 179)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 24)
        Me.Label8.TabIndex = 2
        Me.Label8.Tag = "201"
        Me.Label8.Text = "$Netzwerkadresse"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llChangeNetAddress
        '
        Me.llChangeNetAddress.AutoSize = True
        Me.llChangeNetAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llChangeNetAddress.Location = New System.Drawing.Point(216, 179)
        Me.llChangeNetAddress.Name = "llChangeNetAddress"
        Me.llChangeNetAddress.Size = New System.Drawing.Size(103, 24)
        Me.llChangeNetAddress.TabIndex = 2
        Me.llChangeNetAddress.TabStop = True
        Me.llChangeNetAddress.Tag = "14"
        Me.llChangeNetAddress.Text = "$ändern"
        Me.llChangeNetAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label139.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label139.Location = New System.Drawing.Point(13, 10)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(150, 25)
        Me.Label139.TabIndex = 0
        Me.Label139.Tag = "62"
        Me.Label139.Text = "$Einstellungen"
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llChangeProtection
        '
        Me.llChangeProtection.AutoSize = True
        Me.llChangeProtection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llChangeProtection.Location = New System.Drawing.Point(216, 203)
        Me.llChangeProtection.Name = "llChangeProtection"
        Me.llChangeProtection.Size = New System.Drawing.Size(103, 24)
        Me.llChangeProtection.TabIndex = 3
        Me.llChangeProtection.TabStop = True
        Me.llChangeProtection.Tag = "14"
        Me.llChangeProtection.Text = "$ändern"
        Me.llChangeProtection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label140.Location = New System.Drawing.Point(13, 47)
        Me.Label140.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(150, 24)
        Me.Label140.TabIndex = 1
        Me.Label140.Tag = "200"
        Me.Label140.Text = "$Beschreibung"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDevDescription
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbDevDescription, 2)
        Me.tbDevDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Description", True))
        Me.tbDevDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDevDescription.Location = New System.Drawing.Point(169, 48)
        Me.tbDevDescription.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbDevDescription.MaxLength = 12
        Me.tbDevDescription.MinimumSize = New System.Drawing.Size(150, 4)
        Me.tbDevDescription.Name = "tbDevDescription"
        Me.tbDevDescription.Size = New System.Drawing.Size(150, 22)
        Me.tbDevDescription.TabIndex = 1
        '
        'pnlSystemInfo
        '
        Me.pnlSystemInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSystemInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSystemInfo.Controls.Add(Me.tlpSystemInfo)
        Me.pnlSystemInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystemInfo.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlSystemInfo.ForeColor = System.Drawing.Color.Navy
        Me.pnlSystemInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystemInfo.Name = "pnlSystemInfo"
        Me.pnlSystemInfo.Size = New System.Drawing.Size(510, 300)
        Me.pnlSystemInfo.TabIndex = 0
        '
        'tlpSystemInfo
        '
        Me.tlpSystemInfo.BackColor = System.Drawing.Color.Transparent
        Me.tlpSystemInfo.ColumnCount = 3
        Me.tlpSystemInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpSystemInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpSystemInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpSystemInfo.Controls.Add(Me.lblHWVersion, 1, 5)
        Me.tlpSystemInfo.Controls.Add(Me.Label3, 0, 5)
        Me.tlpSystemInfo.Controls.Add(Me.lblSysInfoTitle, 0, 0)
        Me.tlpSystemInfo.Controls.Add(Me.Label1, 0, 2)
        Me.tlpSystemInfo.Controls.Add(Me.Label2, 0, 4)
        Me.tlpSystemInfo.Controls.Add(Me.Label4, 0, 6)
        Me.tlpSystemInfo.Controls.Add(Me.Label6, 0, 8)
        Me.tlpSystemInfo.Controls.Add(Me.lblDeviceName, 1, 2)
        Me.tlpSystemInfo.Controls.Add(Me.lblSWVersion, 1, 4)
        Me.tlpSystemInfo.Controls.Add(Me.lblSerial, 1, 6)
        Me.tlpSystemInfo.Controls.Add(Me.lblProgDate, 1, 8)
        Me.tlpSystemInfo.Controls.Add(Me.lblProgDateID, 2, 8)
        Me.tlpSystemInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSystemInfo.Location = New System.Drawing.Point(0, 0)
        Me.tlpSystemInfo.Name = "tlpSystemInfo"
        Me.tlpSystemInfo.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpSystemInfo.RowCount = 11
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpSystemInfo.Size = New System.Drawing.Size(506, 296)
        Me.tlpSystemInfo.TabIndex = 0
        '
        'lblHWVersion
        '
        Me.lblHWVersion.AutoSize = True
        Me.lblHWVersion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMFGBindingSource, "HWVersion", True))
        Me.lblHWVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblHWVersion.Location = New System.Drawing.Point(171, 119)
        Me.lblHWVersion.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblHWVersion.Name = "lblHWVersion"
        Me.lblHWVersion.Size = New System.Drawing.Size(150, 24)
        Me.lblHWVersion.TabIndex = 3
        Me.lblHWVersion.Text = "$???"
        Me.lblHWVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DeviceMFGBindingSource
        '
        Me.DeviceMFGBindingSource.DataSource = GetType(IxlaVia.C1RP.DeviceMFG)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(13, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Tag = "102"
        Me.Label3.Text = "$Hardware Release"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSysInfoTitle
        '
        Me.lblSysInfoTitle.AutoSize = True
        Me.tlpSystemInfo.SetColumnSpan(Me.lblSysInfoTitle, 3)
        Me.lblSysInfoTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSysInfoTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblSysInfoTitle.Location = New System.Drawing.Point(13, 10)
        Me.lblSysInfoTitle.Name = "lblSysInfoTitle"
        Me.lblSysInfoTitle.Size = New System.Drawing.Size(480, 25)
        Me.lblSysInfoTitle.TabIndex = 0
        Me.lblSysInfoTitle.Tag = "40"
        Me.lblSysInfoTitle.Text = "$SystemInfo"
        Me.lblSysInfoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(13, 47)
        Me.Label1.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "100"
        Me.Label1.Text = "$Gerätename"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(13, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "101"
        Me.Label2.Text = "$Software Release"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(13, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 24)
        Me.Label4.TabIndex = 1
        Me.Label4.Tag = "103"
        Me.Label4.Text = "$Seriennummer"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(13, 191)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 24)
        Me.Label6.TabIndex = 1
        Me.Label6.Tag = "104"
        Me.Label6.Text = "$Programmierdatum"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMFGBindingSource, "DeviceName", True))
        Me.lblDeviceName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDeviceName.Location = New System.Drawing.Point(171, 47)
        Me.lblDeviceName.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblDeviceName.MinimumSize = New System.Drawing.Size(150, 0)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(150, 24)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "$???"
        Me.lblDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSWVersion
        '
        Me.lblSWVersion.AutoSize = True
        Me.lblSWVersion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMeasurementBindingSource, "Version", True))
        Me.lblSWVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSWVersion.Location = New System.Drawing.Point(171, 95)
        Me.lblSWVersion.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblSWVersion.Name = "lblSWVersion"
        Me.lblSWVersion.Size = New System.Drawing.Size(150, 24)
        Me.lblSWVersion.TabIndex = 2
        Me.lblSWVersion.Text = "$???"
        Me.lblSWVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DeviceMeasurementBindingSource
        '
        Me.DeviceMeasurementBindingSource.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement)
        '
        'lblSerial
        '
        Me.lblSerial.AutoSize = True
        Me.lblSerial.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMeasurementBindingSource, "Serialnumber", True))
        Me.lblSerial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSerial.Location = New System.Drawing.Point(171, 143)
        Me.lblSerial.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(150, 24)
        Me.lblSerial.TabIndex = 4
        Me.lblSerial.Text = "$???"
        Me.lblSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgDate
        '
        Me.lblProgDate.AutoSize = True
        Me.lblProgDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblProgDate.Location = New System.Drawing.Point(171, 191)
        Me.lblProgDate.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblProgDate.Name = "lblProgDate"
        Me.lblProgDate.Size = New System.Drawing.Size(150, 24)
        Me.lblProgDate.TabIndex = 5
        Me.lblProgDate.Text = "$01.12.2007 12:05"
        Me.lblProgDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgDateID
        '
        Me.lblProgDateID.AutoSize = True
        Me.lblProgDateID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgDateID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblProgDateID.Location = New System.Drawing.Point(327, 191)
        Me.lblProgDateID.Name = "lblProgDateID"
        Me.lblProgDateID.Size = New System.Drawing.Size(166, 24)
        Me.lblProgDateID.TabIndex = 6
        Me.lblProgDateID.Text = "$00001234"
        Me.lblProgDateID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRelais2
        '
        Me.pnlRelais2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais2.Controls.Add(Me.tlpRelais2)
        Me.pnlRelais2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlRelais2.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais2.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais2.Name = "pnlRelais2"
        Me.pnlRelais2.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais2.TabIndex = 124
        '
        'tlpRelais2
        '
        Me.tlpRelais2.BackColor = System.Drawing.Color.Transparent
        Me.tlpRelais2.ColumnCount = 5
        Me.tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpRelais2.Controls.Add(Me.TextBox5, 3, 7)
        Me.tlpRelais2.Controls.Add(Me.TextBox6, 1, 7)
        Me.tlpRelais2.Controls.Add(Me.Label11, 3, 6)
        Me.tlpRelais2.Controls.Add(Me.Label12, 1, 6)
        Me.tlpRelais2.Controls.Add(Me.Label13, 0, 7)
        Me.tlpRelais2.Controls.Add(Me.Label14, 0, 0)
        Me.tlpRelais2.Controls.Add(Me.Label15, 0, 2)
        Me.tlpRelais2.Controls.Add(Me.Label16, 0, 4)
        Me.tlpRelais2.Controls.Add(Me.Label17, 0, 10)
        Me.tlpRelais2.Controls.Add(Me.tbRel2Desc, 1, 2)
        Me.tlpRelais2.Controls.Add(Me.cbRel2Source, 1, 4)
        Me.tlpRelais2.Controls.Add(Me.tbRel2Delay, 1, 10)
        Me.tlpRelais2.Controls.Add(Me.Label19, 2, 10)
        Me.tlpRelais2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRelais2.Location = New System.Drawing.Point(0, 0)
        Me.tlpRelais2.Name = "tlpRelais2"
        Me.tlpRelais2.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpRelais2.RowCount = 13
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpRelais2.Size = New System.Drawing.Size(506, 296)
        Me.tlpRelais2.TabIndex = 0
        '
        'TextBox5
        '
        Me.TextBox5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais2High", True))
        Me.TextBox5.Location = New System.Drawing.Point(270, 144)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(66, 22)
        Me.TextBox5.TabIndex = 4
        '
        'TextBox6
        '
        Me.TextBox6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais2Low", True))
        Me.TextBox6.Location = New System.Drawing.Point(169, 144)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(66, 22)
        Me.TextBox6.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(270, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 24)
        Me.Label11.TabIndex = 9
        Me.Label11.Tag = "703"
        Me.Label11.Text = "$High"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(169, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 24)
        Me.Label12.TabIndex = 8
        Me.Label12.Tag = "702"
        Me.Label12.Text = "$Low"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(13, 143)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(150, 24)
        Me.Label13.TabIndex = 7
        Me.Label13.Tag = "704"
        Me.Label13.Text = "$Schaltschwellen"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(13, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(150, 25)
        Me.Label14.TabIndex = 0
        Me.Label14.Tag = "50"
        Me.Label14.Text = "$Relais 2"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(13, 47)
        Me.Label15.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(150, 24)
        Me.Label15.TabIndex = 1
        Me.Label15.Tag = "700"
        Me.Label15.Text = "$Beschreibung"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(13, 83)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(150, 24)
        Me.Label16.TabIndex = 1
        Me.Label16.Tag = "701"
        Me.Label16.Text = "$Quelle"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Location = New System.Drawing.Point(13, 203)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(150, 24)
        Me.Label17.TabIndex = 1
        Me.Label17.Tag = "705"
        Me.Label17.Text = "$Einschaltverzögerung"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel2Desc
        '
        Me.tlpRelais2.SetColumnSpan(Me.tbRel2Desc, 3)
        Me.tbRel2Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais2Description", True))
        Me.tbRel2Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRel2Desc.Location = New System.Drawing.Point(169, 48)
        Me.tbRel2Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel2Desc.MaxLength = 12
        Me.tbRel2Desc.MinimumSize = New System.Drawing.Size(200, 4)
        Me.tbRel2Desc.Name = "tbRel2Desc"
        Me.tbRel2Desc.Size = New System.Drawing.Size(200, 22)
        Me.tbRel2Desc.TabIndex = 1
        '
        'cbRel2Source
        '
        Me.tlpRelais2.SetColumnSpan(Me.cbRel2Source, 3)
        Me.cbRel2Source.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel2Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRel2Source.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbRel2Source.FormattingEnabled = True
        Me.cbRel2Source.Location = New System.Drawing.Point(169, 84)
        Me.cbRel2Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbRel2Source.Name = "cbRel2Source"
        Me.cbRel2Source.Size = New System.Drawing.Size(200, 23)
        Me.cbRel2Source.TabIndex = 2
        '
        'tbRel2Delay
        '
        Me.tbRel2Delay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRel2Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais2Delay", True))
        Me.tbRel2Delay.Location = New System.Drawing.Point(169, 204)
        Me.tbRel2Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel2Delay.Name = "tbRel2Delay"
        Me.tbRel2Delay.Size = New System.Drawing.Size(66, 22)
        Me.tbRel2Delay.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Location = New System.Drawing.Point(241, 203)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 24)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "[s]"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOut1
        '
        Me.pnlOut1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlOut1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOut1.Controls.Add(Me.TableLayoutPanel16)
        Me.pnlOut1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOut1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlOut1.ForeColor = System.Drawing.Color.Navy
        Me.pnlOut1.Location = New System.Drawing.Point(0, 0)
        Me.pnlOut1.Name = "pnlOut1"
        Me.pnlOut1.Size = New System.Drawing.Size(510, 300)
        Me.pnlOut1.TabIndex = 122
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel16.Controls.Add(Me.Label143, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label145, 0, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.Label152, 0, 4)
        Me.TableLayoutPanel16.Controls.Add(Me.Label153, 0, 5)
        Me.TableLayoutPanel16.Controls.Add(Me.TableLayoutPanel24, 1, 5)
        Me.TableLayoutPanel16.Controls.Add(Me.cbOut1Select, 1, 4)
        Me.TableLayoutPanel16.Controls.Add(Me.cbOut1Range, 1, 2)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel16.RowCount = 7
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel16.TabIndex = 0
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.TableLayoutPanel16.SetColumnSpan(Me.Label143, 3)
        Me.Label143.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label143.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label143.Location = New System.Drawing.Point(13, 10)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(480, 25)
        Me.Label143.TabIndex = 0
        Me.Label143.Tag = "69"
        Me.Label143.Text = "$Analog Output 1"
        Me.Label143.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label145.Location = New System.Drawing.Point(13, 47)
        Me.Label145.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(150, 24)
        Me.Label145.TabIndex = 1
        Me.Label145.Tag = "600"
        Me.Label145.Text = "$Endstufe"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label152.Location = New System.Drawing.Point(13, 83)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(150, 24)
        Me.Label152.TabIndex = 4
        Me.Label152.Tag = "601"
        Me.Label152.Text = "$Messgrösse"
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label153.Location = New System.Drawing.Point(13, 107)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(150, 24)
        Me.Label153.TabIndex = 4
        Me.Label153.Tag = "602"
        Me.Label153.Text = "$Bereich"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel24.ColumnCount = 3
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.tbOut1Low, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.tbOut1High, 2, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Label162, 1, 0)
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(166, 107)
        Me.TableLayoutPanel24.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(161, 24)
        Me.TableLayoutPanel24.TabIndex = 6
        '
        'tbOut1Low
        '
        Me.tbOut1Low.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out1Low", True))
        Me.tbOut1Low.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOut1Low.Location = New System.Drawing.Point(3, 1)
        Me.tbOut1Low.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbOut1Low.Name = "tbOut1Low"
        Me.tbOut1Low.Size = New System.Drawing.Size(66, 22)
        Me.tbOut1Low.TabIndex = 3
        '
        'tbOut1High
        '
        Me.tbOut1High.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out1Hi", True))
        Me.tbOut1High.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOut1High.Location = New System.Drawing.Point(91, 1)
        Me.tbOut1High.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbOut1High.Name = "tbOut1High"
        Me.tbOut1High.Size = New System.Drawing.Size(67, 22)
        Me.tbOut1High.TabIndex = 4
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label162.Location = New System.Drawing.Point(75, 0)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(10, 24)
        Me.Label162.TabIndex = 1
        Me.Label162.Text = "-"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbOut1Select
        '
        Me.cbOut1Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut1Select.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut1Select.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut1Select.FormattingEnabled = True
        Me.cbOut1Select.Location = New System.Drawing.Point(169, 84)
        Me.cbOut1Select.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut1Select.Name = "cbOut1Select"
        Me.cbOut1Select.Size = New System.Drawing.Size(155, 23)
        Me.cbOut1Select.TabIndex = 2
        '
        'cbOut1Range
        '
        Me.cbOut1Range.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut1Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut1Range.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut1Range.FormattingEnabled = True
        Me.cbOut1Range.Location = New System.Drawing.Point(169, 48)
        Me.cbOut1Range.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut1Range.Name = "cbOut1Range"
        Me.cbOut1Range.Size = New System.Drawing.Size(155, 23)
        Me.cbOut1Range.TabIndex = 1
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(565, 342)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(96, 24)
        Me.btCancel.TabIndex = 106
        Me.btCancel.Tag = "3"
        Me.btCancel.Text = "$Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(361, 342)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 107
        Me.btnOK.Tag = "2"
        Me.btnOK.Text = "$OK"
        '
        'ssMain
        '
        Me.ssMain.AutoSize = False
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblStatus, Me.pbStatus})
        Me.ssMain.Location = New System.Drawing.Point(0, 324)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(674, 54)
        Me.ssMain.SizingGrip = False
        Me.ssMain.TabIndex = 1
        Me.ssMain.Text = "StatusStrip1"
        '
        'tslblStatus
        '
        Me.tslblStatus.Name = "tslblStatus"
        Me.tslblStatus.Size = New System.Drawing.Size(45, 49)
        Me.tslblStatus.Text = "$Status"
        Me.tslblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pbStatus
        '
        Me.pbStatus.AutoSize = False
        Me.pbStatus.ForeColor = System.Drawing.Color.Blue
        Me.pbStatus.Margin = New System.Windows.Forms.Padding(4, 35, 1, 3)
        Me.pbStatus.Maximum = 1000
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(120, 16)
        Me.pbStatus.Value = 400
        Me.pbStatus.Visible = False
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(674, 24)
        Me.msMain.TabIndex = 0
        Me.msMain.Text = "MainMenu"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernUnternToolStripMenuItem, Me.ToolStripMenuItem1, Me.SchliessenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "10"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ÖffnenToolStripMenuItem.Tag = "11"
        Me.ÖffnenToolStripMenuItem.Text = "$Öffnen"
        '
        'SpeichernUnternToolStripMenuItem
        '
        Me.SpeichernUnternToolStripMenuItem.Name = "SpeichernUnternToolStripMenuItem"
        Me.SpeichernUnternToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SpeichernUnternToolStripMenuItem.Tag = "12"
        Me.SpeichernUnternToolStripMenuItem.Text = "$Speichern untern"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(167, 6)
        '
        'SchliessenToolStripMenuItem
        '
        Me.SchliessenToolStripMenuItem.Name = "SchliessenToolStripMenuItem"
        Me.SchliessenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SchliessenToolStripMenuItem.Tag = "13"
        Me.SchliessenToolStripMenuItem.Text = "$Schliessen"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProtokollErstellenToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ExtrasToolStripMenuItem.Tag = "20"
        Me.ExtrasToolStripMenuItem.Text = "$Extras"
        '
        'ProtokollErstellenToolStripMenuItem
        '
        Me.ProtokollErstellenToolStripMenuItem.Name = "ProtokollErstellenToolStripMenuItem"
        Me.ProtokollErstellenToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ProtokollErstellenToolStripMenuItem.Tag = "22"
        Me.ProtokollErstellenToolStripMenuItem.Text = "$Protokoll erstellen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ÜberHW4ToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.HilfeToolStripMenuItem.Tag = "30"
        Me.HilfeToolStripMenuItem.Text = "$Hilfe"
        '
        'HilfeToolStripMenuItem1
        '
        Me.HilfeToolStripMenuItem1.Name = "HilfeToolStripMenuItem1"
        Me.HilfeToolStripMenuItem1.Size = New System.Drawing.Size(133, 22)
        Me.HilfeToolStripMenuItem1.Tag = "31"
        Me.HilfeToolStripMenuItem1.Text = "$Hilfe"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(130, 6)
        '
        'ÜberHW4ToolStripMenuItem
        '
        Me.ÜberHW4ToolStripMenuItem.Name = "ÜberHW4ToolStripMenuItem"
        Me.ÜberHW4ToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ÜberHW4ToolStripMenuItem.Tag = "32"
        Me.ÜberHW4ToolStripMenuItem.Text = "$über HW4"
        '
        'tmrUpateUi
        '
        Me.tmrUpateUi.Interval = 2500
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 107
        Me.btAdopt.Tag = "2001"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmCRP1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btAdopt)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.msMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmCRP1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "$CRP"
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        Me.scMain.ResumeLayout(False)
        Me.pnlDisplay.ResumeLayout(False)
        Me.tlpDisplay.ResumeLayout(False)
        Me.tlpDisplay.PerformLayout()
        CType(Me.tbDispContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DevicePropertiesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRelais1.ResumeLayout(False)
        Me.tlpRelais1.ResumeLayout(False)
        Me.tlpRelais1.PerformLayout()
        Me.pnlOut2.ResumeLayout(False)
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.pnlProbe.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.pnlUnits.ResumeLayout(False)
        Me.tlpUnits.ResumeLayout(False)
        Me.tlpUnits.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlSystemInfo.ResumeLayout(False)
        Me.tlpSystemInfo.ResumeLayout(False)
        Me.tlpSystemInfo.PerformLayout()
        CType(Me.DeviceMFGBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceMeasurementBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRelais2.ResumeLayout(False)
        Me.tlpRelais2.ResumeLayout(False)
        Me.tlpRelais2.PerformLayout()
        Me.pnlOut1.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
