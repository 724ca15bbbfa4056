Partial Class frmAdjust2
    Inherits HW4.MyBaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kennlinie")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Feuchte", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kennlinie")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Temperatur", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Simulation")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Sensortausch")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjust2))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.LadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.FeuchteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResetHumi = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteHumi = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRestoreKalibration = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.FeuchteReferenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AwReferenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TaupunktReferenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FrostpunktReferenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAdjustRange = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmGenerateDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.TemperaturToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResetTemp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteTemp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlTempAdjust = New System.Windows.Forms.Panel
        Me.lblTempAquire2 = New System.Windows.Forms.Label
        Me.lblTempAquire = New System.Windows.Forms.Label
        Me.llAdjustTemp = New System.Windows.Forms.LinkLabel
        Me.Label20 = New System.Windows.Forms.Label
        Me.ProbeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MeasurementBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.llTempAquire = New System.Windows.Forms.LinkLabel
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txbTempCali = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.llTempCalibrate = New System.Windows.Forms.LinkLabel
        Me.txbNoValuesTemp = New System.Windows.Forms.TextBox
        Me.lwTemp = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmDeleteItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeleteAllItems = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlHumiAdjust = New System.Windows.Forms.Panel
        Me.ckbRHS = New System.Windows.Forms.CheckBox
        Me.lblRefUnit = New System.Windows.Forms.Label
        Me.llHumiCalibrate = New System.Windows.Forms.LinkLabel
        Me.llHumiAquire = New System.Windows.Forms.LinkLabel
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.txbHumiRef = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.llHumiAdjust = New System.Windows.Forms.LinkLabel
        Me.txbNoValuesHumi = New System.Windows.Forms.TextBox
        Me.lwHumi = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lblRefPrefix = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.txbAdjustRange = New System.Windows.Forms.TextBox
        Me.lblHumiAquire = New System.Windows.Forms.Label
        Me.lblHumiAquire2 = New System.Windows.Forms.Label
        Me.DeviceWriteDatesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.pnlHumiChart = New System.Windows.Forms.Panel
        Me.lblChartSpan = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.RoChart1 = New RoChart.RoChart
        Me.pnlHumiExtras = New System.Windows.Forms.Panel
        Me.llChartOrTable = New System.Windows.Forms.LinkLabel
        Me.lwHumiData = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label49 = New System.Windows.Forms.Label
        Me.pnlHumiInfo = New System.Windows.Forms.Panel
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblOriginalTempKomp = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.lblHumiAdjustPoints = New System.Windows.Forms.Label
        Me.lblOriginalHumiPoints = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblHumiNa = New System.Windows.Forms.Label
        Me.pnlNewSensor = New System.Windows.Forms.Panel
        Me.Label87 = New System.Windows.Forms.Label
        Me.txtHumiRef = New System.Windows.Forms.TextBox
        Me.txtSensorRef = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.txtTempRef = New System.Windows.Forms.TextBox
        Me.llGewichtenTemp = New System.Windows.Forms.LinkLabel
        Me.llGewichtenHumipF = New System.Windows.Forms.LinkLabel
        Me.llGewichtenHumi = New System.Windows.Forms.LinkLabel
        Me.lblHumiSingle = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.pnlTempExtras = New System.Windows.Forms.Panel
        Me.llShowTempChart = New System.Windows.Forms.LinkLabel
        Me.txbKoeffizientC = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txbKoeffizientB = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.llWriteTempCoeff = New System.Windows.Forms.LinkLabel
        Me.Label30 = New System.Windows.Forms.Label
        Me.txbKoeffizientA = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.pnlSimulation = New System.Windows.Forms.Panel
        Me.pnlTempSim = New System.Windows.Forms.Panel
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.InternalValuesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.SimulationBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.pnlHumiSim = New System.Windows.Forms.Panel
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.pnlPT100 = New System.Windows.Forms.Panel
        Me.llPT100Adjust = New System.Windows.Forms.LinkLabel
        Me.lblPT100Unit = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.lblPT100Value = New System.Windows.Forms.Label
        Me.Label110 = New System.Windows.Forms.Label
        Me.tbPT100Ref = New System.Windows.Forms.TextBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.pnlTempInfo = New System.Windows.Forms.Panel
        Me.lblTempAdjustPoints = New System.Windows.Forms.Label
        Me.lblOriginalTempPoints = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.lblTempAdjID = New System.Windows.Forms.Label
        Me.lblTempAdjDate = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.lblTempNa = New System.Windows.Forms.Label
        Me.StatusInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlTempAdjust.SuspendLayout()
        CType(Me.ProbeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasurementBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnlHumiAdjust.SuspendLayout()
        CType(Me.DeviceWriteDatesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHumiChart.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHumiExtras.SuspendLayout()
        Me.pnlHumiInfo.SuspendLayout()
        Me.pnlNewSensor.SuspendLayout()
        Me.pnlTempExtras.SuspendLayout()
        Me.pnlSimulation.SuspendLayout()
        Me.pnlTempSim.SuspendLayout()
        CType(Me.InternalValuesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimulationBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHumiSim.SuspendLayout()
        Me.pnlPT100.SuspendLayout()
        Me.pnlTempInfo.SuspendLayout()
        CType(Me.StatusInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LadenToolStripMenuItem, Me.SpeichernToolStripMenuItem, Me.ToolStripMenuItem1, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(52, 20)
        Me.tsmFile.Tag = "10"
        Me.tsmFile.Text = "$Datei"
        '
        'LadenToolStripMenuItem
        '
        Me.LadenToolStripMenuItem.Name = "LadenToolStripMenuItem"
        Me.LadenToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.LadenToolStripMenuItem.Tag = "11"
        Me.LadenToolStripMenuItem.Text = "$Laden"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.SpeichernToolStripMenuItem.Tag = "12"
        Me.SpeichernToolStripMenuItem.Text = "$Speichern"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(131, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(134, 22)
        Me.tsmClose.Tag = "13"
        Me.tsmClose.Text = "$Schliessen"
        '
        'tsmExtras
        '
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FeuchteToolStripMenuItem, Me.TemperaturToolStripMenuItem})
        Me.tsmExtras.Name = "tsmExtras"
        Me.tsmExtras.Size = New System.Drawing.Size(55, 20)
        Me.tsmExtras.Tag = "15"
        Me.tsmExtras.Text = "$Extras"
        '
        'FeuchteToolStripMenuItem
        '
        Me.FeuchteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmResetHumi, Me.tsmDeleteHumi, Me.tsmRestoreKalibration, Me.ToolStripMenuItem3, Me.FeuchteReferenzToolStripMenuItem, Me.AwReferenzToolStripMenuItem, Me.TaupunktReferenzToolStripMenuItem, Me.FrostpunktReferenzToolStripMenuItem, Me.ToolStripMenuItem2, Me.tsmAdjustRange, Me.tsmGenerateDefault})
        Me.FeuchteToolStripMenuItem.Name = "FeuchteToolStripMenuItem"
        Me.FeuchteToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.FeuchteToolStripMenuItem.Tag = "16"
        Me.FeuchteToolStripMenuItem.Text = "$Feuchte"
        '
        'tsmResetHumi
        '
        Me.tsmResetHumi.Name = "tsmResetHumi"
        Me.tsmResetHumi.Size = New System.Drawing.Size(272, 22)
        Me.tsmResetHumi.Tag = "18"
        Me.tsmResetHumi.Text = "$Werkseinstellungen wiederherstellen"
        '
        'tsmDeleteHumi
        '
        Me.tsmDeleteHumi.Name = "tsmDeleteHumi"
        Me.tsmDeleteHumi.Size = New System.Drawing.Size(272, 22)
        Me.tsmDeleteHumi.Tag = "19"
        Me.tsmDeleteHumi.Text = "$Erfasste Messpunkte löschen"
        '
        'tsmRestoreKalibration
        '
        Me.tsmRestoreKalibration.Name = "tsmRestoreKalibration"
        Me.tsmRestoreKalibration.Size = New System.Drawing.Size(272, 22)
        Me.tsmRestoreKalibration.Tag = "270"
        Me.tsmRestoreKalibration.Text = "$Kalibrierwerte wiederherstellen"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(269, 6)
        '
        'FeuchteReferenzToolStripMenuItem
        '
        Me.FeuchteReferenzToolStripMenuItem.Name = "FeuchteReferenzToolStripMenuItem"
        Me.FeuchteReferenzToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.FeuchteReferenzToolStripMenuItem.Tag = "23"
        Me.FeuchteReferenzToolStripMenuItem.Text = "$Feuchte Referenz"
        '
        'AwReferenzToolStripMenuItem
        '
        Me.AwReferenzToolStripMenuItem.Name = "AwReferenzToolStripMenuItem"
        Me.AwReferenzToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.AwReferenzToolStripMenuItem.Tag = "39"
        Me.AwReferenzToolStripMenuItem.Text = "$Aw Referenz"
        '
        'TaupunktReferenzToolStripMenuItem
        '
        Me.TaupunktReferenzToolStripMenuItem.Name = "TaupunktReferenzToolStripMenuItem"
        Me.TaupunktReferenzToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.TaupunktReferenzToolStripMenuItem.Tag = "24"
        Me.TaupunktReferenzToolStripMenuItem.Text = "$Taupunkt Referenz"
        '
        'FrostpunktReferenzToolStripMenuItem
        '
        Me.FrostpunktReferenzToolStripMenuItem.Name = "FrostpunktReferenzToolStripMenuItem"
        Me.FrostpunktReferenzToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.FrostpunktReferenzToolStripMenuItem.Tag = "25"
        Me.FrostpunktReferenzToolStripMenuItem.Text = "$Frostpunkt Referenz"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(269, 6)
        '
        'tsmAdjustRange
        '
        Me.tsmAdjustRange.Name = "tsmAdjustRange"
        Me.tsmAdjustRange.Size = New System.Drawing.Size(272, 22)
        Me.tsmAdjustRange.Tag = "28"
        Me.tsmAdjustRange.Text = "$Justierbereich verwenden"
        '
        'tsmGenerateDefault
        '
        Me.tsmGenerateDefault.Name = "tsmGenerateDefault"
        Me.tsmGenerateDefault.Size = New System.Drawing.Size(272, 22)
        Me.tsmGenerateDefault.Tag = "22"
        Me.tsmGenerateDefault.Text = "$Werkjustierung erstellen"
        '
        'TemperaturToolStripMenuItem
        '
        Me.TemperaturToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmResetTemp, Me.tsmDeleteTemp})
        Me.TemperaturToolStripMenuItem.Name = "TemperaturToolStripMenuItem"
        Me.TemperaturToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.TemperaturToolStripMenuItem.Tag = "17"
        Me.TemperaturToolStripMenuItem.Text = "$Temperatur"
        '
        'tsmResetTemp
        '
        Me.tsmResetTemp.Name = "tsmResetTemp"
        Me.tsmResetTemp.Size = New System.Drawing.Size(272, 22)
        Me.tsmResetTemp.Tag = "18"
        Me.tsmResetTemp.Text = "$Werkseinstellungen wiederherstellen"
        '
        'tsmDeleteTemp
        '
        Me.tsmDeleteTemp.Name = "tsmDeleteTemp"
        Me.tsmDeleteTemp.Size = New System.Drawing.Size(272, 22)
        Me.tsmDeleteTemp.Tag = "19"
        Me.tsmDeleteTemp.Text = "$Erfasste Messpunkte löschen"
        '
        'tsmHelp
        '
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.ToolStripMenuItem4, Me.mnuAbout})
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(50, 20)
        Me.tsmHelp.Tag = "21"
        Me.tsmHelp.Text = "$Hilfe"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(155, 22)
        Me.mnuHelp.Tag = "26"
        Me.mnuHelp.Text = "$Hilfe anzeigen"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(152, 6)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(155, 22)
        Me.mnuAbout.Tag = "27"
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
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(0, 3, 0, 4)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 47)
        Me.lblStatus.Text = "$Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pbProgress
        '
        Me.pbProgress.AutoSize = False
        Me.pbProgress.ForeColor = System.Drawing.Color.Blue
        Me.pbProgress.Margin = New System.Windows.Forms.Padding(1, 35, 1, 3)
        Me.pbProgress.Maximum = 1000
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(100, 16)
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSimulation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempAdjust)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiAdjust)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiChart)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiExtras)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiInfo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNewSensor)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempExtras)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPT100)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempInfo)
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
        TreeNode1.Name = "pnlHumiAdjust"
        TreeNode1.Tag = "32"
        TreeNode1.Text = "$Justieren"
        TreeNode2.Name = "pnlHumiExtras"
        TreeNode2.Tag = "33"
        TreeNode2.Text = "$Kennlinie"
        TreeNode3.Name = "pnlHumiChart"
        TreeNode3.Tag = "280"
        TreeNode3.Text = "$Chart"
        TreeNode4.Name = "pnlHumiInfo"
        TreeNode4.Tag = "31"
        TreeNode4.Text = "$Feuchte"
        TreeNode5.Name = "pnlTempAdjust"
        TreeNode5.Tag = "32"
        TreeNode5.Text = "$Justieren"
        TreeNode6.Name = "pnlTempExtras"
        TreeNode6.Tag = "36"
        TreeNode6.Text = "$Kennlinie"
        TreeNode7.Name = "pnlHumiChart_2"
        TreeNode7.Tag = "280"
        TreeNode7.Text = "$Chart"
        TreeNode8.Name = "pnlTempInfo"
        TreeNode8.Tag = "34"
        TreeNode8.Text = "$Temperatur"
        TreeNode9.Name = "pnlSimulation"
        TreeNode9.Tag = "37"
        TreeNode9.Text = "$Simulation"
        TreeNode10.Name = "pnlNewSensor"
        TreeNode10.Tag = "38"
        TreeNode10.Text = "$Sensortausch"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode8, TreeNode9, TreeNode10})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlTempAdjust
        '
        Me.pnlTempAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempAdjust.Controls.Add(Me.lblTempAquire2)
        Me.pnlTempAdjust.Controls.Add(Me.lblTempAquire)
        Me.pnlTempAdjust.Controls.Add(Me.llAdjustTemp)
        Me.pnlTempAdjust.Controls.Add(Me.Label20)
        Me.pnlTempAdjust.Controls.Add(Me.llTempAquire)
        Me.pnlTempAdjust.Controls.Add(Me.Label37)
        Me.pnlTempAdjust.Controls.Add(Me.Label38)
        Me.pnlTempAdjust.Controls.Add(Me.Label39)
        Me.pnlTempAdjust.Controls.Add(Me.txbTempCali)
        Me.pnlTempAdjust.Controls.Add(Me.Label40)
        Me.pnlTempAdjust.Controls.Add(Me.Label41)
        Me.pnlTempAdjust.Controls.Add(Me.Label42)
        Me.pnlTempAdjust.Controls.Add(Me.llTempCalibrate)
        Me.pnlTempAdjust.Controls.Add(Me.txbNoValuesTemp)
        Me.pnlTempAdjust.Controls.Add(Me.lwTemp)
        Me.pnlTempAdjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempAdjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempAdjust.Name = "pnlTempAdjust"
        Me.pnlTempAdjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempAdjust.TabIndex = 44
        '
        'lblTempAquire2
        '
        Me.lblTempAquire2.AutoSize = True
        Me.lblTempAquire2.BackColor = System.Drawing.Color.Transparent
        Me.lblTempAquire2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempAquire2.ForeColor = System.Drawing.Color.Navy
        Me.lblTempAquire2.Location = New System.Drawing.Point(167, 138)
        Me.lblTempAquire2.Name = "lblTempAquire2"
        Me.lblTempAquire2.Size = New System.Drawing.Size(58, 16)
        Me.lblTempAquire2.TabIndex = 109
        Me.lblTempAquire2.Text = "1.1.2007"
        '
        'lblTempAquire
        '
        Me.lblTempAquire.BackColor = System.Drawing.Color.Transparent
        Me.lblTempAquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempAquire.ForeColor = System.Drawing.Color.Navy
        Me.lblTempAquire.Location = New System.Drawing.Point(6, 138)
        Me.lblTempAquire.Name = "lblTempAquire"
        Me.lblTempAquire.Size = New System.Drawing.Size(136, 16)
        Me.lblTempAquire.TabIndex = 108
        Me.lblTempAquire.Tag = "49"
        Me.lblTempAquire.Text = "$letztes Erfassen"
        '
        'llAdjustTemp
        '
        Me.llAdjustTemp.BackColor = System.Drawing.Color.Transparent
        Me.llAdjustTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llAdjustTemp.Location = New System.Drawing.Point(9, 262)
        Me.llAdjustTemp.Name = "llAdjustTemp"
        Me.llAdjustTemp.Size = New System.Drawing.Size(153, 18)
        Me.llAdjustTemp.TabIndex = 106
        Me.llAdjustTemp.TabStop = True
        Me.llAdjustTemp.Tag = "74"
        Me.llAdjustTemp.Text = "$Justieren"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "TempUnit", True))
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(227, 114)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(22, 16)
        Me.Label20.TabIndex = 105
        Me.Label20.Text = "°C"
        '
        'ProbeBindingSource
        '
        Me.ProbeBindingSource.DataMember = "Probe"
        Me.ProbeBindingSource.DataSource = Me.MeasurementBindingSource
        '
        'MeasurementBindingSource
        '
        Me.MeasurementBindingSource.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement)
        '
        'llTempAquire
        '
        Me.llTempAquire.BackColor = System.Drawing.Color.Transparent
        Me.llTempAquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llTempAquire.Location = New System.Drawing.Point(9, 214)
        Me.llTempAquire.Name = "llTempAquire"
        Me.llTempAquire.Size = New System.Drawing.Size(209, 18)
        Me.llTempAquire.TabIndex = 101
        Me.llTempAquire.TabStop = True
        Me.llTempAquire.Tag = "64"
        Me.llTempAquire.Text = "$Messwert erfassen"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Navy
        Me.Label37.Location = New System.Drawing.Point(6, 15)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(291, 24)
        Me.Label37.TabIndex = 100
        Me.Label37.Tag = "70"
        Me.Label37.Text = "$Temperatur Justieren"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "TempString", True))
        Me.Label38.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Navy
        Me.Label38.Location = New System.Drawing.Point(167, 66)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(40, 16)
        Me.Label38.TabIndex = 98
        Me.Label38.Text = "23.18"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Navy
        Me.Label39.Location = New System.Drawing.Point(6, 66)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(128, 16)
        Me.Label39.TabIndex = 99
        Me.Label39.Tag = "61"
        Me.Label39.Text = "$aktueller Messwert"
        '
        'txbTempCali
        '
        Me.txbTempCali.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbTempCali.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbTempCali.Location = New System.Drawing.Point(166, 112)
        Me.txbTempCali.MaxLength = 8
        Me.txbTempCali.Name = "txbTempCali"
        Me.txbTempCali.Size = New System.Drawing.Size(60, 22)
        Me.txbTempCali.TabIndex = 94
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "TempTrend", True))
        Me.Label40.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Navy
        Me.Label40.Location = New System.Drawing.Point(167, 90)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(124, 18)
        Me.Label40.TabIndex = 95
        Me.Label40.Text = "+"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Navy
        Me.Label41.Location = New System.Drawing.Point(6, 90)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(128, 16)
        Me.Label41.TabIndex = 97
        Me.Label41.Tag = "62"
        Me.Label41.Text = "$Trend"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Navy
        Me.Label42.Location = New System.Drawing.Point(6, 114)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(136, 16)
        Me.Label42.TabIndex = 96
        Me.Label42.Tag = "63"
        Me.Label42.Text = "$Referenz eingeben"
        '
        'llTempCalibrate
        '
        Me.llTempCalibrate.BackColor = System.Drawing.Color.Transparent
        Me.llTempCalibrate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llTempCalibrate.Location = New System.Drawing.Point(9, 238)
        Me.llTempCalibrate.Name = "llTempCalibrate"
        Me.llTempCalibrate.Size = New System.Drawing.Size(260, 18)
        Me.llTempCalibrate.TabIndex = 92
        Me.llTempCalibrate.TabStop = True
        Me.llTempCalibrate.Tag = "65"
        Me.llTempCalibrate.Text = "$Kalibrierprotokoll erstellen"
        '
        'txbNoValuesTemp
        '
        Me.txbNoValuesTemp.ForeColor = System.Drawing.Color.Gray
        Me.txbNoValuesTemp.Location = New System.Drawing.Point(297, 15)
        Me.txbNoValuesTemp.Multiline = True
        Me.txbNoValuesTemp.Name = "txbNoValuesTemp"
        Me.txbNoValuesTemp.Size = New System.Drawing.Size(200, 270)
        Me.txbNoValuesTemp.TabIndex = 104
        Me.txbNoValuesTemp.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "$keine Messwerte erfasst"
        Me.txbNoValuesTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lwTemp
        '
        Me.lwTemp.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lwTemp.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lwTemp.FullRowSelect = True
        Me.lwTemp.GridLines = True
        Me.lwTemp.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lwTemp.Location = New System.Drawing.Point(297, 15)
        Me.lwTemp.MultiSelect = False
        Me.lwTemp.Name = "lwTemp"
        Me.lwTemp.Size = New System.Drawing.Size(200, 270)
        Me.lwTemp.TabIndex = 91
        Me.lwTemp.UseCompatibleStateImageBehavior = False
        Me.lwTemp.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Tag = "66"
        Me.ColumnHeader7.Text = "$Nr."
        Me.ColumnHeader7.Width = 35
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Tag = "67"
        Me.ColumnHeader8.Text = "$Referenzwert"
        Me.ColumnHeader8.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Tag = "68"
        Me.ColumnHeader9.Text = "$Messwert"
        Me.ColumnHeader9.Width = 70
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDeleteItem, Me.cmDeleteAllItems})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(244, 48)
        '
        'cmDeleteItem
        '
        Me.cmDeleteItem.Name = "cmDeleteItem"
        Me.cmDeleteItem.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteItem.Tag = "75"
        Me.cmDeleteItem.Text = "$Selektierter Messpunkt löschen"
        '
        'cmDeleteAllItems
        '
        Me.cmDeleteAllItems.Name = "cmDeleteAllItems"
        Me.cmDeleteAllItems.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteAllItems.Tag = "76"
        Me.cmDeleteAllItems.Text = "$Alle Messpunkte löschen"
        '
        'pnlHumiAdjust
        '
        Me.pnlHumiAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHumiAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHumiAdjust.Controls.Add(Me.ckbRHS)
        Me.pnlHumiAdjust.Controls.Add(Me.lblRefUnit)
        Me.pnlHumiAdjust.Controls.Add(Me.llHumiCalibrate)
        Me.pnlHumiAdjust.Controls.Add(Me.llHumiAquire)
        Me.pnlHumiAdjust.Controls.Add(Me.Label31)
        Me.pnlHumiAdjust.Controls.Add(Me.Label32)
        Me.pnlHumiAdjust.Controls.Add(Me.Label33)
        Me.pnlHumiAdjust.Controls.Add(Me.txbHumiRef)
        Me.pnlHumiAdjust.Controls.Add(Me.Label34)
        Me.pnlHumiAdjust.Controls.Add(Me.Label35)
        Me.pnlHumiAdjust.Controls.Add(Me.Label36)
        Me.pnlHumiAdjust.Controls.Add(Me.llHumiAdjust)
        Me.pnlHumiAdjust.Controls.Add(Me.txbNoValuesHumi)
        Me.pnlHumiAdjust.Controls.Add(Me.lwHumi)
        Me.pnlHumiAdjust.Controls.Add(Me.lblRefPrefix)
        Me.pnlHumiAdjust.Controls.Add(Me.Label92)
        Me.pnlHumiAdjust.Controls.Add(Me.txbAdjustRange)
        Me.pnlHumiAdjust.Controls.Add(Me.lblHumiAquire)
        Me.pnlHumiAdjust.Controls.Add(Me.lblHumiAquire2)
        Me.pnlHumiAdjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHumiAdjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlHumiAdjust.Name = "pnlHumiAdjust"
        Me.pnlHumiAdjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlHumiAdjust.TabIndex = 166
        '
        'ckbRHS
        '
        Me.ckbRHS.BackColor = System.Drawing.Color.Transparent
        Me.ckbRHS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbRHS.ForeColor = System.Drawing.Color.Navy
        Me.ckbRHS.Location = New System.Drawing.Point(12, 189)
        Me.ckbRHS.Name = "ckbRHS"
        Me.ckbRHS.Size = New System.Drawing.Size(285, 20)
        Me.ckbRHS.TabIndex = 169
        Me.ckbRHS.Tag = "20"
        Me.ckbRHS.Text = "$RHS Kompensation verwenden"
        Me.ckbRHS.UseVisualStyleBackColor = False
        '
        'lblRefUnit
        '
        Me.lblRefUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblRefUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblRefUnit.Location = New System.Drawing.Point(226, 114)
        Me.lblRefUnit.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.Size = New System.Drawing.Size(32, 16)
        Me.lblRefUnit.TabIndex = 105
        Me.lblRefUnit.Text = "%rH"
        '
        'llHumiCalibrate
        '
        Me.llHumiCalibrate.BackColor = System.Drawing.Color.Transparent
        Me.llHumiCalibrate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llHumiCalibrate.Location = New System.Drawing.Point(9, 238)
        Me.llHumiCalibrate.Name = "llHumiCalibrate"
        Me.llHumiCalibrate.Size = New System.Drawing.Size(260, 18)
        Me.llHumiCalibrate.TabIndex = 102
        Me.llHumiCalibrate.TabStop = True
        Me.llHumiCalibrate.Tag = "55"
        Me.llHumiCalibrate.Text = "$Kalibrierprotokoll erstellen"
        '
        'llHumiAquire
        '
        Me.llHumiAquire.BackColor = System.Drawing.Color.Transparent
        Me.llHumiAquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llHumiAquire.Location = New System.Drawing.Point(9, 214)
        Me.llHumiAquire.Name = "llHumiAquire"
        Me.llHumiAquire.Size = New System.Drawing.Size(209, 18)
        Me.llHumiAquire.TabIndex = 101
        Me.llHumiAquire.TabStop = True
        Me.llHumiAquire.Tag = "54"
        Me.llHumiAquire.Text = "$Messwert erfassen"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Location = New System.Drawing.Point(6, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(291, 24)
        Me.Label31.TabIndex = 100
        Me.Label31.Tag = "50"
        Me.Label31.Text = "$Feuchte Justieren"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "HumiString", True))
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(167, 66)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(40, 16)
        Me.Label32.TabIndex = 98
        Me.Label32.Text = "35.35"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(6, 66)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(128, 16)
        Me.Label33.TabIndex = 99
        Me.Label33.Tag = "51"
        Me.Label33.Text = "$aktueller Messwert"
        '
        'txbHumiRef
        '
        Me.txbHumiRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbHumiRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbHumiRef.Location = New System.Drawing.Point(166, 111)
        Me.txbHumiRef.MaxLength = 8
        Me.txbHumiRef.Name = "txbHumiRef"
        Me.txbHumiRef.Size = New System.Drawing.Size(60, 22)
        Me.txbHumiRef.TabIndex = 94
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "HumiTrend", True))
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        Me.Label34.Location = New System.Drawing.Point(167, 90)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(81, 18)
        Me.Label34.TabIndex = 95
        Me.Label34.Text = "+"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(6, 90)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(128, 16)
        Me.Label35.TabIndex = 97
        Me.Label35.Tag = "52"
        Me.Label35.Text = "$Trend"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(6, 114)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(136, 16)
        Me.Label36.TabIndex = 96
        Me.Label36.Tag = "53"
        Me.Label36.Text = "$Referenz eingeben"
        '
        'llHumiAdjust
        '
        Me.llHumiAdjust.BackColor = System.Drawing.Color.Transparent
        Me.llHumiAdjust.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llHumiAdjust.Location = New System.Drawing.Point(9, 262)
        Me.llHumiAdjust.Name = "llHumiAdjust"
        Me.llHumiAdjust.Size = New System.Drawing.Size(260, 18)
        Me.llHumiAdjust.TabIndex = 92
        Me.llHumiAdjust.TabStop = True
        Me.llHumiAdjust.Tag = "56"
        Me.llHumiAdjust.Text = "$Justieren"
        '
        'txbNoValuesHumi
        '
        Me.txbNoValuesHumi.ForeColor = System.Drawing.Color.Gray
        Me.txbNoValuesHumi.Location = New System.Drawing.Point(297, 15)
        Me.txbNoValuesHumi.Multiline = True
        Me.txbNoValuesHumi.Name = "txbNoValuesHumi"
        Me.txbNoValuesHumi.Size = New System.Drawing.Size(200, 270)
        Me.txbNoValuesHumi.TabIndex = 103
        Me.txbNoValuesHumi.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "$Daten werden gelesen..."
        Me.txbNoValuesHumi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lwHumi
        '
        Me.lwHumi.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lwHumi.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lwHumi.FullRowSelect = True
        Me.lwHumi.GridLines = True
        Me.lwHumi.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lwHumi.Location = New System.Drawing.Point(297, 15)
        Me.lwHumi.MultiSelect = False
        Me.lwHumi.Name = "lwHumi"
        Me.lwHumi.Size = New System.Drawing.Size(200, 270)
        Me.lwHumi.TabIndex = 91
        Me.lwHumi.UseCompatibleStateImageBehavior = False
        Me.lwHumi.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Tag = "57"
        Me.ColumnHeader4.Text = "$Nr."
        Me.ColumnHeader4.Width = 35
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Tag = "58"
        Me.ColumnHeader5.Text = "$Referenzwert"
        Me.ColumnHeader5.Width = 70
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Tag = "59"
        Me.ColumnHeader6.Text = "$Messwert"
        Me.ColumnHeader6.Width = 70
        '
        'lblRefPrefix
        '
        Me.lblRefPrefix.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRefPrefix.BackColor = System.Drawing.Color.Transparent
        Me.lblRefPrefix.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefPrefix.ForeColor = System.Drawing.Color.Navy
        Me.lblRefPrefix.Location = New System.Drawing.Point(132, 114)
        Me.lblRefPrefix.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblRefPrefix.Name = "lblRefPrefix"
        Me.lblRefPrefix.Size = New System.Drawing.Size(36, 17)
        Me.lblRefPrefix.TabIndex = 170
        Me.lblRefPrefix.Text = "Dp"
        Me.lblRefPrefix.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label92
        '
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.ForeColor = System.Drawing.Color.Navy
        Me.Label92.Location = New System.Drawing.Point(6, 138)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(136, 16)
        Me.Label92.TabIndex = 172
        Me.Label92.Tag = "29"
        Me.Label92.Text = "$Justierbereich"
        Me.Label92.Visible = False
        '
        'txbAdjustRange
        '
        Me.txbAdjustRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbAdjustRange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbAdjustRange.Location = New System.Drawing.Point(166, 135)
        Me.txbAdjustRange.MaxLength = 8
        Me.txbAdjustRange.Name = "txbAdjustRange"
        Me.txbAdjustRange.Size = New System.Drawing.Size(60, 22)
        Me.txbAdjustRange.TabIndex = 171
        Me.txbAdjustRange.Visible = False
        '
        'lblHumiAquire
        '
        Me.lblHumiAquire.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiAquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiAquire.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiAquire.Location = New System.Drawing.Point(6, 138)
        Me.lblHumiAquire.Name = "lblHumiAquire"
        Me.lblHumiAquire.Size = New System.Drawing.Size(136, 16)
        Me.lblHumiAquire.TabIndex = 106
        Me.lblHumiAquire.Tag = "49"
        Me.lblHumiAquire.Text = "$letztes Erfassen"
        '
        'lblHumiAquire2
        '
        Me.lblHumiAquire2.AutoSize = True
        Me.lblHumiAquire2.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiAquire2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "AquireDate", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "d"))
        Me.lblHumiAquire2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiAquire2.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiAquire2.Location = New System.Drawing.Point(167, 138)
        Me.lblHumiAquire2.Name = "lblHumiAquire2"
        Me.lblHumiAquire2.Size = New System.Drawing.Size(58, 16)
        Me.lblHumiAquire2.TabIndex = 107
        Me.lblHumiAquire2.Text = "1.1.2007"
        '
        'DeviceWriteDatesBindingSource
        '
        Me.DeviceWriteDatesBindingSource.DataSource = GetType(IxlaVia.HygroClip.DeviceFDAInfo)
        '
        'pnlHumiChart
        '
        Me.pnlHumiChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHumiChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHumiChart.Controls.Add(Me.lblChartSpan)
        Me.pnlHumiChart.Controls.Add(Me.TrackBar1)
        Me.pnlHumiChart.Controls.Add(Me.RoChart1)
        Me.pnlHumiChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHumiChart.Location = New System.Drawing.Point(0, 0)
        Me.pnlHumiChart.Name = "pnlHumiChart"
        Me.pnlHumiChart.Size = New System.Drawing.Size(510, 300)
        Me.pnlHumiChart.TabIndex = 94
        '
        'lblChartSpan
        '
        Me.lblChartSpan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblChartSpan.Location = New System.Drawing.Point(257, 272)
        Me.lblChartSpan.Name = "lblChartSpan"
        Me.lblChartSpan.Size = New System.Drawing.Size(100, 16)
        Me.lblChartSpan.TabIndex = 2
        Me.lblChartSpan.Text = "$30min"
        Me.lblChartSpan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TrackBar1.LargeChange = 10
        Me.TrackBar1.Location = New System.Drawing.Point(355, 272)
        Me.TrackBar1.Maximum = 30
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(141, 18)
        Me.TrackBar1.SmallChange = 5
        Me.TrackBar1.TabIndex = 1
        Me.TrackBar1.TickFrequency = 5
        Me.TrackBar1.Value = 30
        '
        'RoChart1
        '
        Me.RoChart1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RoChart1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RoChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RoChart1.GridAlign = C1.Win.C1Chart.GridAlignEnum.Left
        Me.RoChart1.Location = New System.Drawing.Point(0, 0)
        Me.RoChart1.Name = "RoChart1"
        Me.RoChart1.PropBag = resources.GetString("RoChart1.PropBag")
        Me.RoChart1.Size = New System.Drawing.Size(506, 296)
        Me.RoChart1.TabIndex = 0
        Me.RoChart1.Util = RoChart.RoChart.eUtil.None
        '
        'pnlHumiExtras
        '
        Me.pnlHumiExtras.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHumiExtras.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHumiExtras.Controls.Add(Me.llChartOrTable)
        Me.pnlHumiExtras.Controls.Add(Me.lwHumiData)
        Me.pnlHumiExtras.Controls.Add(Me.Label49)
        Me.pnlHumiExtras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHumiExtras.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHumiExtras.ForeColor = System.Drawing.Color.Navy
        Me.pnlHumiExtras.Location = New System.Drawing.Point(0, 0)
        Me.pnlHumiExtras.Name = "pnlHumiExtras"
        Me.pnlHumiExtras.Size = New System.Drawing.Size(510, 300)
        Me.pnlHumiExtras.TabIndex = 169
        '
        'llChartOrTable
        '
        Me.llChartOrTable.AutoSize = True
        Me.llChartOrTable.BackColor = System.Drawing.Color.Transparent
        Me.llChartOrTable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChartOrTable.Location = New System.Drawing.Point(13, 274)
        Me.llChartOrTable.Name = "llChartOrTable"
        Me.llChartOrTable.Size = New System.Drawing.Size(102, 16)
        Me.llChartOrTable.TabIndex = 93
        Me.llChartOrTable.TabStop = True
        Me.llChartOrTable.Tag = "185"
        Me.llChartOrTable.Text = "$Chart anzeigen"
        '
        'lwHumiData
        '
        Me.lwHumiData.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lwHumiData.FullRowSelect = True
        Me.lwHumiData.GridLines = True
        Me.lwHumiData.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lwHumiData.Location = New System.Drawing.Point(260, 15)
        Me.lwHumiData.MultiSelect = False
        Me.lwHumiData.Name = "lwHumiData"
        Me.lwHumiData.Size = New System.Drawing.Size(235, 270)
        Me.lwHumiData.TabIndex = 54
        Me.lwHumiData.UseCompatibleStateImageBehavior = False
        Me.lwHumiData.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Tag = "181"
        Me.ColumnHeader1.Text = "Nr."
        Me.ColumnHeader1.Width = 55
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Tag = "182"
        Me.ColumnHeader2.Text = "$Default"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Tag = "183"
        Me.ColumnHeader3.Text = "$Justierung"
        Me.ColumnHeader3.Width = 80
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Navy
        Me.Label49.Location = New System.Drawing.Point(6, 15)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(263, 24)
        Me.Label49.TabIndex = 53
        Me.Label49.Tag = "180"
        Me.Label49.Text = "$Feuchte Kennlinie"
        '
        'pnlHumiInfo
        '
        Me.pnlHumiInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHumiInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHumiInfo.Controls.Add(Me.lblVersion)
        Me.pnlHumiInfo.Controls.Add(Me.Label28)
        Me.pnlHumiInfo.Controls.Add(Me.lblOriginalTempKomp)
        Me.pnlHumiInfo.Controls.Add(Me.Label93)
        Me.pnlHumiInfo.Controls.Add(Me.lblHumiAdjustPoints)
        Me.pnlHumiInfo.Controls.Add(Me.lblOriginalHumiPoints)
        Me.pnlHumiInfo.Controls.Add(Me.Label7)
        Me.pnlHumiInfo.Controls.Add(Me.Label8)
        Me.pnlHumiInfo.Controls.Add(Me.Label9)
        Me.pnlHumiInfo.Controls.Add(Me.Label6)
        Me.pnlHumiInfo.Controls.Add(Me.Label5)
        Me.pnlHumiInfo.Controls.Add(Me.Label4)
        Me.pnlHumiInfo.Controls.Add(Me.Label2)
        Me.pnlHumiInfo.Controls.Add(Me.Label26)
        Me.pnlHumiInfo.Controls.Add(Me.Label43)
        Me.pnlHumiInfo.Controls.Add(Me.Label11)
        Me.pnlHumiInfo.Controls.Add(Me.Label21)
        Me.pnlHumiInfo.Controls.Add(Me.Label22)
        Me.pnlHumiInfo.Controls.Add(Me.Label10)
        Me.pnlHumiInfo.Controls.Add(Me.lblHumiNa)
        Me.pnlHumiInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHumiInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHumiInfo.ForeColor = System.Drawing.Color.Navy
        Me.pnlHumiInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlHumiInfo.Name = "pnlHumiInfo"
        Me.pnlHumiInfo.Size = New System.Drawing.Size(510, 300)
        Me.pnlHumiInfo.TabIndex = 43
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblVersion.Location = New System.Drawing.Point(208, 50)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(298, 18)
        Me.lblVersion.TabIndex = 121
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Navy
        Me.Label28.Location = New System.Drawing.Point(12, 50)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(192, 18)
        Me.Label28.TabIndex = 120
        Me.Label28.Tag = "48"
        Me.Label28.Text = "$Werkseinstellungen Version"
        '
        'lblOriginalTempKomp
        '
        Me.lblOriginalTempKomp.AutoSize = True
        Me.lblOriginalTempKomp.BackColor = System.Drawing.Color.Transparent
        Me.lblOriginalTempKomp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOriginalTempKomp.ForeColor = System.Drawing.Color.Navy
        Me.lblOriginalTempKomp.Location = New System.Drawing.Point(208, 165)
        Me.lblOriginalTempKomp.Name = "lblOriginalTempKomp"
        Me.lblOriginalTempKomp.Size = New System.Drawing.Size(105, 16)
        Me.lblOriginalTempKomp.TabIndex = 119
        Me.lblOriginalTempKomp.Text = "$23.2°C / 70.3°C"
        Me.lblOriginalTempKomp.Visible = False
        '
        'Label93
        '
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Navy
        Me.Label93.Location = New System.Drawing.Point(12, 165)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(192, 18)
        Me.Label93.TabIndex = 118
        Me.Label93.Tag = "77"
        Me.Label93.Text = "$Justiertemperatur"
        Me.Label93.Visible = False
        '
        'lblHumiAdjustPoints
        '
        Me.lblHumiAdjustPoints.AutoSize = True
        Me.lblHumiAdjustPoints.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiAdjustPoints.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiAdjustPoints.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiAdjustPoints.Location = New System.Drawing.Point(208, 262)
        Me.lblHumiAdjustPoints.Name = "lblHumiAdjustPoints"
        Me.lblHumiAdjustPoints.Size = New System.Drawing.Size(22, 16)
        Me.lblHumiAdjustPoints.TabIndex = 117
        Me.lblHumiAdjustPoints.Text = "$3"
        '
        'lblOriginalHumiPoints
        '
        Me.lblOriginalHumiPoints.AutoSize = True
        Me.lblOriginalHumiPoints.BackColor = System.Drawing.Color.Transparent
        Me.lblOriginalHumiPoints.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOriginalHumiPoints.ForeColor = System.Drawing.Color.Navy
        Me.lblOriginalHumiPoints.Location = New System.Drawing.Point(208, 143)
        Me.lblOriginalHumiPoints.Name = "lblOriginalHumiPoints"
        Me.lblOriginalHumiPoints.Size = New System.Drawing.Size(247, 16)
        Me.lblOriginalHumiPoints.TabIndex = 116
        Me.lblOriginalHumiPoints.Text = "10.3% / 35.1% / 79.8% / 79.8% / 79.8% ..."
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(12, 263)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 18)
        Me.Label7.TabIndex = 101
        Me.Label7.Tag = "44"
        Me.Label7.Text = "$Justierpunkte"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(12, 241)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(192, 18)
        Me.Label8.TabIndex = 100
        Me.Label8.Tag = "43"
        Me.Label8.Text = "$HW4 ID"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(12, 219)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(192, 18)
        Me.Label9.TabIndex = 99
        Me.Label9.Tag = "42"
        Me.Label9.Text = "$Datum"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(12, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 18)
        Me.Label6.TabIndex = 98
        Me.Label6.Tag = "44"
        Me.Label6.Text = "$Justierpunkte"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(12, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 18)
        Me.Label5.TabIndex = 97
        Me.Label5.Tag = "242"
        Me.Label5.Text = "$Brasatra ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 18)
        Me.Label4.TabIndex = 96
        Me.Label4.Tag = "42"
        Me.Label4.Text = "$Datum"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "OriginalHumiID", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "00000000"))
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(208, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 16)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "$12345678"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "OriginalHumiDate", True))
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Navy
        Me.Label26.Location = New System.Drawing.Point(208, 99)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(115, 16)
        Me.Label26.TabIndex = 90
        Me.Label26.Text = "$01.04.2007 16:38"
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Navy
        Me.Label43.Location = New System.Drawing.Point(12, 77)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(485, 18)
        Me.Label43.TabIndex = 91
        Me.Label43.Tag = "41"
        Me.Label43.Text = "$Originaljustierung"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "HumiAdjustID", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "00000000"))
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(208, 241)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 16)
        Me.Label11.TabIndex = 88
        Me.Label11.Text = "$12345678"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "HumiAdjustDate", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "g"))
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Navy
        Me.Label21.Location = New System.Drawing.Point(208, 219)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(115, 16)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "$01.04.2007 16:38"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(12, 197)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(485, 18)
        Me.Label22.TabIndex = 81
        Me.Label22.Tag = "45"
        Me.Label22.Text = "$letzte Justierung"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(6, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(480, 24)
        Me.Label10.TabIndex = 72
        Me.Label10.Tag = "40"
        Me.Label10.Text = "$Feuchte"
        '
        'lblHumiNa
        '
        Me.lblHumiNa.AutoSize = True
        Me.lblHumiNa.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiNa.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiNa.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiNa.Location = New System.Drawing.Point(208, 219)
        Me.lblHumiNa.Name = "lblHumiNa"
        Me.lblHumiNa.Size = New System.Drawing.Size(28, 16)
        Me.lblHumiNa.TabIndex = 122
        Me.lblHumiNa.Text = "n/a"
        Me.lblHumiNa.Visible = False
        '
        'pnlNewSensor
        '
        Me.pnlNewSensor.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlNewSensor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlNewSensor.Controls.Add(Me.Label87)
        Me.pnlNewSensor.Controls.Add(Me.txtHumiRef)
        Me.pnlNewSensor.Controls.Add(Me.txtSensorRef)
        Me.pnlNewSensor.Controls.Add(Me.Label96)
        Me.pnlNewSensor.Controls.Add(Me.txtTempRef)
        Me.pnlNewSensor.Controls.Add(Me.llGewichtenTemp)
        Me.pnlNewSensor.Controls.Add(Me.llGewichtenHumipF)
        Me.pnlNewSensor.Controls.Add(Me.llGewichtenHumi)
        Me.pnlNewSensor.Controls.Add(Me.lblHumiSingle)
        Me.pnlNewSensor.Controls.Add(Me.Label104)
        Me.pnlNewSensor.Controls.Add(Me.Label103)
        Me.pnlNewSensor.Controls.Add(Me.Label95)
        Me.pnlNewSensor.Controls.Add(Me.Label86)
        Me.pnlNewSensor.Controls.Add(Me.Label101)
        Me.pnlNewSensor.Controls.Add(Me.Label102)
        Me.pnlNewSensor.Controls.Add(Me.Label94)
        Me.pnlNewSensor.Controls.Add(Me.Label90)
        Me.pnlNewSensor.Controls.Add(Me.Label91)
        Me.pnlNewSensor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNewSensor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNewSensor.ForeColor = System.Drawing.Color.Navy
        Me.pnlNewSensor.Location = New System.Drawing.Point(0, 0)
        Me.pnlNewSensor.Name = "pnlNewSensor"
        Me.pnlNewSensor.Size = New System.Drawing.Size(510, 300)
        Me.pnlNewSensor.TabIndex = 34
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "HumiString", True))
        Me.Label87.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.Navy
        Me.Label87.Location = New System.Drawing.Point(184, 80)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(40, 16)
        Me.Label87.TabIndex = 108
        Me.Label87.Text = "35.25"
        '
        'txtHumiRef
        '
        Me.txtHumiRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHumiRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiRef.Location = New System.Drawing.Point(183, 104)
        Me.txtHumiRef.MaxLength = 8
        Me.txtHumiRef.Name = "txtHumiRef"
        Me.txtHumiRef.Size = New System.Drawing.Size(60, 22)
        Me.txtHumiRef.TabIndex = 106
        '
        'txtSensorRef
        '
        Me.txtSensorRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSensorRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSensorRef.Location = New System.Drawing.Point(183, 130)
        Me.txtSensorRef.MaxLength = 8
        Me.txtSensorRef.Name = "txtSensorRef"
        Me.txtSensorRef.Size = New System.Drawing.Size(60, 22)
        Me.txtSensorRef.TabIndex = 112
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.Label96.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "TempString", True))
        Me.Label96.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.Navy
        Me.Label96.Location = New System.Drawing.Point(184, 202)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(40, 16)
        Me.Label96.TabIndex = 117
        Me.Label96.Text = "23.18"
        '
        'txtTempRef
        '
        Me.txtTempRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTempRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempRef.Location = New System.Drawing.Point(183, 226)
        Me.txtTempRef.MaxLength = 8
        Me.txtTempRef.Name = "txtTempRef"
        Me.txtTempRef.Size = New System.Drawing.Size(60, 22)
        Me.txtTempRef.TabIndex = 115
        '
        'llGewichtenTemp
        '
        Me.llGewichtenTemp.BackColor = System.Drawing.Color.Transparent
        Me.llGewichtenTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llGewichtenTemp.Location = New System.Drawing.Point(305, 228)
        Me.llGewichtenTemp.Name = "llGewichtenTemp"
        Me.llGewichtenTemp.Size = New System.Drawing.Size(200, 18)
        Me.llGewichtenTemp.TabIndex = 124
        Me.llGewichtenTemp.TabStop = True
        Me.llGewichtenTemp.Tag = "143"
        Me.llGewichtenTemp.Text = "$justieren"
        '
        'llGewichtenHumipF
        '
        Me.llGewichtenHumipF.BackColor = System.Drawing.Color.Transparent
        Me.llGewichtenHumipF.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llGewichtenHumipF.Location = New System.Drawing.Point(305, 132)
        Me.llGewichtenHumipF.Name = "llGewichtenHumipF"
        Me.llGewichtenHumipF.Size = New System.Drawing.Size(200, 18)
        Me.llGewichtenHumipF.TabIndex = 123
        Me.llGewichtenHumipF.TabStop = True
        Me.llGewichtenHumipF.Tag = "143"
        Me.llGewichtenHumipF.Text = "$justieren"
        '
        'llGewichtenHumi
        '
        Me.llGewichtenHumi.BackColor = System.Drawing.Color.Transparent
        Me.llGewichtenHumi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llGewichtenHumi.Location = New System.Drawing.Point(305, 106)
        Me.llGewichtenHumi.Name = "llGewichtenHumi"
        Me.llGewichtenHumi.Size = New System.Drawing.Size(200, 18)
        Me.llGewichtenHumi.TabIndex = 122
        Me.llGewichtenHumi.TabStop = True
        Me.llGewichtenHumi.Tag = "143"
        Me.llGewichtenHumi.Text = "$justieren"
        '
        'lblHumiSingle
        '
        Me.lblHumiSingle.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiSingle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiSingle.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiSingle.Location = New System.Drawing.Point(6, 15)
        Me.lblHumiSingle.Name = "lblHumiSingle"
        Me.lblHumiSingle.Size = New System.Drawing.Size(480, 24)
        Me.lblHumiSingle.TabIndex = 53
        Me.lblHumiSingle.Tag = "38"
        Me.lblHumiSingle.Text = "$Sensortausch"
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.Color.Navy
        Me.Label104.Location = New System.Drawing.Point(13, 176)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(128, 16)
        Me.Label104.TabIndex = 121
        Me.Label104.Tag = "17"
        Me.Label104.Text = "$Temperatur"
        '
        'Label103
        '
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.ForeColor = System.Drawing.Color.Navy
        Me.Label103.Location = New System.Drawing.Point(12, 54)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(128, 16)
        Me.Label103.TabIndex = 120
        Me.Label103.Tag = "16"
        Me.Label103.Text = "$Feuchte"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.BackColor = System.Drawing.Color.Transparent
        Me.Label95.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "TempUnit", True))
        Me.Label95.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Navy
        Me.Label95.Location = New System.Drawing.Point(244, 228)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(22, 16)
        Me.Label95.TabIndex = 119
        Me.Label95.Text = "°C"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Navy
        Me.Label86.Location = New System.Drawing.Point(244, 106)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(18, 16)
        Me.Label86.TabIndex = 111
        Me.Label86.Text = "%"
        '
        'Label101
        '
        Me.Label101.BackColor = System.Drawing.Color.Transparent
        Me.Label101.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.ForeColor = System.Drawing.Color.Navy
        Me.Label101.Location = New System.Drawing.Point(13, 202)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(171, 16)
        Me.Label101.TabIndex = 118
        Me.Label101.Tag = "61"
        Me.Label101.Text = "$aktueller Messwert"
        '
        'Label102
        '
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.ForeColor = System.Drawing.Color.Navy
        Me.Label102.Location = New System.Drawing.Point(13, 228)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(171, 16)
        Me.Label102.TabIndex = 116
        Me.Label102.Tag = "142"
        Me.Label102.Text = "$Referenztemperatur"
        '
        'Label94
        '
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Navy
        Me.Label94.Location = New System.Drawing.Point(13, 132)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(171, 16)
        Me.Label94.TabIndex = 113
        Me.Label94.Tag = "141"
        Me.Label94.Text = "$Sensorwert"
        '
        'Label90
        '
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.ForeColor = System.Drawing.Color.Navy
        Me.Label90.Location = New System.Drawing.Point(13, 80)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(171, 16)
        Me.Label90.TabIndex = 109
        Me.Label90.Tag = "61"
        Me.Label90.Text = "$aktueller Messwert"
        '
        'Label91
        '
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Navy
        Me.Label91.Location = New System.Drawing.Point(13, 106)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(171, 16)
        Me.Label91.TabIndex = 107
        Me.Label91.Tag = "140"
        Me.Label91.Text = "$Referenzfeuchte"
        '
        'pnlTempExtras
        '
        Me.pnlTempExtras.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempExtras.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempExtras.Controls.Add(Me.llShowTempChart)
        Me.pnlTempExtras.Controls.Add(Me.txbKoeffizientC)
        Me.pnlTempExtras.Controls.Add(Me.Label45)
        Me.pnlTempExtras.Controls.Add(Me.txbKoeffizientB)
        Me.pnlTempExtras.Controls.Add(Me.Label44)
        Me.pnlTempExtras.Controls.Add(Me.llWriteTempCoeff)
        Me.pnlTempExtras.Controls.Add(Me.Label30)
        Me.pnlTempExtras.Controls.Add(Me.txbKoeffizientA)
        Me.pnlTempExtras.Controls.Add(Me.Label29)
        Me.pnlTempExtras.Controls.Add(Me.Label48)
        Me.pnlTempExtras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempExtras.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTempExtras.ForeColor = System.Drawing.Color.Navy
        Me.pnlTempExtras.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempExtras.Name = "pnlTempExtras"
        Me.pnlTempExtras.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempExtras.TabIndex = 168
        '
        'llShowTempChart
        '
        Me.llShowTempChart.AutoSize = True
        Me.llShowTempChart.BackColor = System.Drawing.Color.Transparent
        Me.llShowTempChart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llShowTempChart.Location = New System.Drawing.Point(22, 274)
        Me.llShowTempChart.Name = "llShowTempChart"
        Me.llShowTempChart.Size = New System.Drawing.Size(120, 16)
        Me.llShowTempChart.TabIndex = 97
        Me.llShowTempChart.TabStop = True
        Me.llShowTempChart.Tag = "84"
        Me.llShowTempChart.Text = "$Grafische Anzeige"
        '
        'txbKoeffizientC
        '
        Me.txbKoeffizientC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbKoeffizientC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbKoeffizientC.Location = New System.Drawing.Point(60, 122)
        Me.txbKoeffizientC.MaxLength = 14
        Me.txbKoeffizientC.Name = "txbKoeffizientC"
        Me.txbKoeffizientC.Size = New System.Drawing.Size(98, 22)
        Me.txbKoeffizientC.TabIndex = 95
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Navy
        Me.Label45.Location = New System.Drawing.Point(22, 124)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(49, 16)
        Me.Label45.TabIndex = 96
        Me.Label45.Tag = ""
        Me.Label45.Text = "C ="
        '
        'txbKoeffizientB
        '
        Me.txbKoeffizientB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbKoeffizientB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbKoeffizientB.Location = New System.Drawing.Point(60, 92)
        Me.txbKoeffizientB.MaxLength = 14
        Me.txbKoeffizientB.Name = "txbKoeffizientB"
        Me.txbKoeffizientB.Size = New System.Drawing.Size(98, 22)
        Me.txbKoeffizientB.TabIndex = 93
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Navy
        Me.Label44.Location = New System.Drawing.Point(22, 94)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(49, 16)
        Me.Label44.TabIndex = 94
        Me.Label44.Tag = ""
        Me.Label44.Text = "B ="
        '
        'llWriteTempCoeff
        '
        Me.llWriteTempCoeff.BackColor = System.Drawing.Color.Transparent
        Me.llWriteTempCoeff.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llWriteTempCoeff.Location = New System.Drawing.Point(170, 124)
        Me.llWriteTempCoeff.Name = "llWriteTempCoeff"
        Me.llWriteTempCoeff.Size = New System.Drawing.Size(322, 18)
        Me.llWriteTempCoeff.TabIndex = 92
        Me.llWriteTempCoeff.TabStop = True
        Me.llWriteTempCoeff.Tag = "81"
        Me.llWriteTempCoeff.Text = "$Aenderungen speichern"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Navy
        Me.Label30.Location = New System.Drawing.Point(22, 176)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(470, 16)
        Me.Label30.TabIndex = 88
        Me.Label30.Tag = ""
        Me.Label30.Text = "R = R0 * (1+ A*t + B*t^2 + C*(t-100)*t^3)"
        '
        'txbKoeffizientA
        '
        Me.txbKoeffizientA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbKoeffizientA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbKoeffizientA.Location = New System.Drawing.Point(60, 62)
        Me.txbKoeffizientA.MaxLength = 14
        Me.txbKoeffizientA.Name = "txbKoeffizientA"
        Me.txbKoeffizientA.Size = New System.Drawing.Size(99, 22)
        Me.txbKoeffizientA.TabIndex = 86
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        Me.Label29.Location = New System.Drawing.Point(22, 64)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(49, 16)
        Me.Label29.TabIndex = 87
        Me.Label29.Tag = ""
        Me.Label29.Text = "A ="
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Navy
        Me.Label48.Location = New System.Drawing.Point(6, 15)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(480, 24)
        Me.Label48.TabIndex = 53
        Me.Label48.Tag = "80"
        Me.Label48.Text = "$Temperatur Kennlinie"
        '
        'pnlSimulation
        '
        Me.pnlSimulation.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSimulation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSimulation.Controls.Add(Me.pnlTempSim)
        Me.pnlSimulation.Controls.Add(Me.Label14)
        Me.pnlSimulation.Controls.Add(Me.Label27)
        Me.pnlSimulation.Controls.Add(Me.Label46)
        Me.pnlSimulation.Controls.Add(Me.pnlHumiSim)
        Me.pnlSimulation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSimulation.Location = New System.Drawing.Point(0, 0)
        Me.pnlSimulation.Name = "pnlSimulation"
        Me.pnlSimulation.Size = New System.Drawing.Size(510, 300)
        Me.pnlSimulation.TabIndex = 167
        '
        'pnlTempSim
        '
        Me.pnlTempSim.BackColor = System.Drawing.Color.Transparent
        Me.pnlTempSim.Controls.Add(Me.Label74)
        Me.pnlTempSim.Controls.Add(Me.Label73)
        Me.pnlTempSim.Controls.Add(Me.Label72)
        Me.pnlTempSim.Controls.Add(Me.Label71)
        Me.pnlTempSim.Controls.Add(Me.Label70)
        Me.pnlTempSim.Controls.Add(Me.Label97)
        Me.pnlTempSim.Controls.Add(Me.Label69)
        Me.pnlTempSim.Controls.Add(Me.Label76)
        Me.pnlTempSim.Controls.Add(Me.Label75)
        Me.pnlTempSim.Controls.Add(Me.Label13)
        Me.pnlTempSim.Location = New System.Drawing.Point(8, 40)
        Me.pnlTempSim.Name = "pnlTempSim"
        Me.pnlTempSim.Size = New System.Drawing.Size(488, 71)
        Me.pnlTempSim.TabIndex = 139
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label74.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(8, 9)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(60, 18)
        Me.Label74.TabIndex = 108
        Me.Label74.Tag = ""
        Me.Label74.Text = "ADC"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label74, "$ADC für Temperatur")
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label73.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "TempCounts", True))
        Me.Label73.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Navy
        Me.Label73.Location = New System.Drawing.Point(8, 26)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(60, 18)
        Me.Label73.TabIndex = 109
        Me.Label73.Tag = ""
        Me.Label73.Text = "13268"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InternalValuesBindingSource
        '
        Me.InternalValuesBindingSource.DataSource = GetType(IxlaVia.HygroClip.MeasureSimulation)
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label72.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Location = New System.Drawing.Point(102, 9)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(60, 18)
        Me.Label72.TabIndex = 110
        Me.Label72.Tag = ""
        Me.Label72.Text = "T0"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label72, "$Unkompensierter Temperaturwert")
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label71.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "T0", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label71.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.Navy
        Me.Label71.Location = New System.Drawing.Point(102, 26)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(60, 18)
        Me.Label71.TabIndex = 111
        Me.Label71.Tag = ""
        Me.Label71.Text = "55.28"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label70.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(384, 9)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(60, 18)
        Me.Label70.TabIndex = 112
        Me.Label70.Tag = ""
        Me.Label70.Text = "T"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label70, "$Temperatur Messwert")
        '
        'Label97
        '
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label97.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(68, 33)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(34, 1)
        Me.Label97.TabIndex = 133
        Me.Label97.Tag = ""
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label97, "$ADC für Temperatur")
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label69.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "Temp", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label69.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.Navy
        Me.Label69.Location = New System.Drawing.Point(384, 26)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(60, 18)
        Me.Label69.TabIndex = 113
        Me.Label69.Tag = ""
        Me.Label69.Text = "23.24"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label76.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "T0", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label76.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label76.Location = New System.Drawing.Point(102, 43)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(60, 18)
        Me.Label76.TabIndex = 124
        Me.Label76.Tag = ""
        Me.Label76.Text = "55.28"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SimulationBindingSource
        '
        Me.SimulationBindingSource.DataSource = GetType(IxlaVia.HygroClip.MeasureSimulation)
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label75.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "Temp", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label75.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label75.Location = New System.Drawing.Point(384, 43)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(60, 18)
        Me.Label75.TabIndex = 125
        Me.Label75.Tag = ""
        Me.Label75.Text = "23.24"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(161, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 1)
        Me.Label13.TabIndex = 126
        Me.Label13.Tag = ""
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "$ADC für Temperatur")
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label14.Location = New System.Drawing.Point(9, 272)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(189, 18)
        Me.Label14.TabIndex = 138
        Me.Label14.Tag = "233"
        Me.Label14.Text = "$Simulation"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Navy
        Me.Label27.Location = New System.Drawing.Point(9, 255)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(189, 18)
        Me.Label27.TabIndex = 137
        Me.Label27.Tag = "232"
        Me.Label27.Text = "$Ausgelesen"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Navy
        Me.Label46.Location = New System.Drawing.Point(6, 15)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(480, 24)
        Me.Label46.TabIndex = 54
        Me.Label46.Tag = "47"
        Me.Label46.Text = "$Simulationsmodell"
        '
        'pnlHumiSim
        '
        Me.pnlHumiSim.BackColor = System.Drawing.Color.Transparent
        Me.pnlHumiSim.Controls.Add(Me.Label47)
        Me.pnlHumiSim.Controls.Add(Me.Label50)
        Me.pnlHumiSim.Controls.Add(Me.Label52)
        Me.pnlHumiSim.Controls.Add(Me.Label51)
        Me.pnlHumiSim.Controls.Add(Me.Label100)
        Me.pnlHumiSim.Controls.Add(Me.Label54)
        Me.pnlHumiSim.Controls.Add(Me.Label99)
        Me.pnlHumiSim.Controls.Add(Me.Label53)
        Me.pnlHumiSim.Controls.Add(Me.Label98)
        Me.pnlHumiSim.Controls.Add(Me.Label56)
        Me.pnlHumiSim.Controls.Add(Me.Label19)
        Me.pnlHumiSim.Controls.Add(Me.Label55)
        Me.pnlHumiSim.Controls.Add(Me.Label18)
        Me.pnlHumiSim.Controls.Add(Me.Label58)
        Me.pnlHumiSim.Controls.Add(Me.Label17)
        Me.pnlHumiSim.Controls.Add(Me.Label57)
        Me.pnlHumiSim.Controls.Add(Me.Label16)
        Me.pnlHumiSim.Controls.Add(Me.Label62)
        Me.pnlHumiSim.Controls.Add(Me.Label15)
        Me.pnlHumiSim.Controls.Add(Me.Label61)
        Me.pnlHumiSim.Controls.Add(Me.Label77)
        Me.pnlHumiSim.Controls.Add(Me.Label64)
        Me.pnlHumiSim.Controls.Add(Me.Label78)
        Me.pnlHumiSim.Controls.Add(Me.Label63)
        Me.pnlHumiSim.Controls.Add(Me.Label79)
        Me.pnlHumiSim.Controls.Add(Me.Label66)
        Me.pnlHumiSim.Controls.Add(Me.Label80)
        Me.pnlHumiSim.Controls.Add(Me.Label65)
        Me.pnlHumiSim.Controls.Add(Me.Label82)
        Me.pnlHumiSim.Controls.Add(Me.Label68)
        Me.pnlHumiSim.Controls.Add(Me.Label83)
        Me.pnlHumiSim.Controls.Add(Me.Label67)
        Me.pnlHumiSim.Controls.Add(Me.Label84)
        Me.pnlHumiSim.Controls.Add(Me.Label85)
        Me.pnlHumiSim.Location = New System.Drawing.Point(8, 117)
        Me.pnlHumiSim.Name = "pnlHumiSim"
        Me.pnlHumiSim.Size = New System.Drawing.Size(488, 178)
        Me.pnlHumiSim.TabIndex = 140
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label47.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(8, 6)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(60, 18)
        Me.Label47.TabIndex = 88
        Me.Label47.Tag = ""
        Me.Label47.Text = "ADC"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label47, "$ADC für Feuchte")
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label50.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "HumiCounts", True))
        Me.Label50.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Navy
        Me.Label50.Location = New System.Drawing.Point(8, 23)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(60, 18)
        Me.Label50.TabIndex = 89
        Me.Label50.Tag = ""
        Me.Label50.Text = "13268"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label52.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(102, 6)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(60, 18)
        Me.Label52.TabIndex = 90
        Me.Label52.Tag = ""
        Me.Label52.Text = "H0"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label52, "$Unkompensierter Feuchtewert")
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label51.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "H0", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label51.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Navy
        Me.Label51.Location = New System.Drawing.Point(102, 23)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(60, 18)
        Me.Label51.TabIndex = 91
        Me.Label51.Tag = ""
        Me.Label51.Text = "55.28"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label100
        '
        Me.Label100.BackColor = System.Drawing.Color.Transparent
        Me.Label100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label100.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Black
        Me.Label100.Location = New System.Drawing.Point(412, 57)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(1, 6)
        Me.Label100.TabIndex = 136
        Me.Label100.Tag = ""
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label100, "$ADC für Temperatur")
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label54.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(196, 63)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(60, 18)
        Me.Label54.TabIndex = 92
        Me.Label54.Tag = ""
        Me.Label54.Text = "A1"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label54, "$Werkjustierung")
        '
        'Label99
        '
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label99.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.ForeColor = System.Drawing.Color.Black
        Me.Label99.Location = New System.Drawing.Point(319, 57)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(1, 6)
        Me.Label99.TabIndex = 135
        Me.Label99.Tag = ""
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label99, "$ADC für Temperatur")
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label53.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "Adj1", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label53.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Navy
        Me.Label53.Location = New System.Drawing.Point(196, 80)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(60, 18)
        Me.Label53.TabIndex = 93
        Me.Label53.Tag = ""
        Me.Label53.Text = "-12.42"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label98
        '
        Me.Label98.BackColor = System.Drawing.Color.Transparent
        Me.Label98.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label98.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Black
        Me.Label98.Location = New System.Drawing.Point(226, 57)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(1, 6)
        Me.Label98.TabIndex = 134
        Me.Label98.Tag = ""
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label98, "$ADC für Temperatur")
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label56.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(196, 121)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(60, 18)
        Me.Label56.TabIndex = 94
        Me.Label56.Tag = ""
        Me.Label56.Text = "A2"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label56, "$Benutzer Justierung")
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(225, 115)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(1, 6)
        Me.Label19.TabIndex = 131
        Me.Label19.Tag = ""
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "$ADC für Temperatur")
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label55.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "Adj2", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label55.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Navy
        Me.Label55.Location = New System.Drawing.Point(196, 138)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(60, 18)
        Me.Label55.TabIndex = 95
        Me.Label55.Tag = ""
        Me.Label55.Text = "1.39"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(350, 31)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(34, 1)
        Me.Label18.TabIndex = 130
        Me.Label18.Tag = ""
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "$ADC für Temperatur")
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label58.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(196, 6)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(60, 18)
        Me.Label58.TabIndex = 96
        Me.Label58.Tag = ""
        Me.Label58.Text = "H1"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label58, "$Linearisierter Messwert")
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(256, 31)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(34, 1)
        Me.Label17.TabIndex = 129
        Me.Label17.Tag = ""
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "$ADC für Temperatur")
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label57.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "H1", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label57.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Navy
        Me.Label57.Location = New System.Drawing.Point(196, 23)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(60, 18)
        Me.Label57.TabIndex = 97
        Me.Label57.Tag = ""
        Me.Label57.Text = "55.28"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(162, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 1)
        Me.Label16.TabIndex = 128
        Me.Label16.Tag = ""
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "$ADC für Temperatur")
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label62.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(290, 6)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(60, 18)
        Me.Label62.TabIndex = 100
        Me.Label62.Tag = ""
        Me.Label62.Text = "H2"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label62, "$Temperaturkompensierter Messwert")
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(68, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 1)
        Me.Label15.TabIndex = 127
        Me.Label15.Tag = ""
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "$ADC für Temperatur")
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label61.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "H2", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label61.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Navy
        Me.Label61.Location = New System.Drawing.Point(290, 23)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(60, 18)
        Me.Label61.TabIndex = 101
        Me.Label61.Tag = ""
        Me.Label61.Text = "55.28"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label77.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "SQ", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label77.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label77.Location = New System.Drawing.Point(384, 97)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(60, 18)
        Me.Label77.TabIndex = 123
        Me.Label77.Tag = ""
        Me.Label77.Text = "55.28"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label64.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Location = New System.Drawing.Point(384, 6)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(60, 18)
        Me.Label64.TabIndex = 102
        Me.Label64.Tag = ""
        Me.Label64.Text = "H"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label64, "$Feuchte Messwert")
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label78.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "TK", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label78.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label78.Location = New System.Drawing.Point(290, 97)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(60, 18)
        Me.Label78.TabIndex = 122
        Me.Label78.Tag = ""
        Me.Label78.Text = "55.28"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label63.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "Humi", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label63.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Navy
        Me.Label63.Location = New System.Drawing.Point(384, 23)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(60, 18)
        Me.Label63.TabIndex = 103
        Me.Label63.Tag = ""
        Me.Label63.Text = "55.28"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label79.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "Humi", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label79.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label79.Location = New System.Drawing.Point(384, 40)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(60, 18)
        Me.Label79.TabIndex = 121
        Me.Label79.Tag = ""
        Me.Label79.Text = "55.28"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label66.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.Location = New System.Drawing.Point(290, 63)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(60, 18)
        Me.Label66.TabIndex = 104
        Me.Label66.Tag = ""
        Me.Label66.Text = "TK"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label66, "$Temperaturkompensation")
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label80.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "H2", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label80.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label80.Location = New System.Drawing.Point(290, 40)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(60, 18)
        Me.Label80.TabIndex = 120
        Me.Label80.Tag = ""
        Me.Label80.Text = "55.28"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label65.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "TK", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label65.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.Navy
        Me.Label65.Location = New System.Drawing.Point(290, 80)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(60, 18)
        Me.Label65.TabIndex = 105
        Me.Label65.Tag = ""
        Me.Label65.Text = "55.28"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.Transparent
        Me.Label82.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label82.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "H1", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label82.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label82.Location = New System.Drawing.Point(196, 40)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(60, 18)
        Me.Label82.TabIndex = 118
        Me.Label82.Tag = ""
        Me.Label82.Text = "55.28"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label68.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(384, 63)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(60, 18)
        Me.Label68.TabIndex = 106
        Me.Label68.Tag = ""
        Me.Label68.Text = "SQ"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label68, "$Kompensation der Sensorqualität")
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label83.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "Adj2", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label83.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label83.Location = New System.Drawing.Point(196, 155)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(60, 18)
        Me.Label83.TabIndex = 117
        Me.Label83.Tag = ""
        Me.Label83.Text = "1.39"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label67.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.InternalValuesBindingSource, "SQ", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label67.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.Navy
        Me.Label67.Location = New System.Drawing.Point(384, 80)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(60, 18)
        Me.Label67.TabIndex = 107
        Me.Label67.Tag = ""
        Me.Label67.Text = "55.28"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label84.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "Adj1", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label84.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label84.Location = New System.Drawing.Point(196, 97)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(60, 18)
        Me.Label84.TabIndex = 116
        Me.Label84.Tag = ""
        Me.Label84.Text = "-12.42"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label85
        '
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label85.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SimulationBindingSource, "H0", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.Label85.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label85.Location = New System.Drawing.Point(102, 40)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(60, 18)
        Me.Label85.TabIndex = 115
        Me.Label85.Tag = ""
        Me.Label85.Text = "55.28"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlPT100
        '
        Me.pnlPT100.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPT100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPT100.Controls.Add(Me.llPT100Adjust)
        Me.pnlPT100.Controls.Add(Me.lblPT100Unit)
        Me.pnlPT100.Controls.Add(Me.Label108)
        Me.pnlPT100.Controls.Add(Me.lblPT100Value)
        Me.pnlPT100.Controls.Add(Me.Label110)
        Me.pnlPT100.Controls.Add(Me.tbPT100Ref)
        Me.pnlPT100.Controls.Add(Me.Label113)
        Me.pnlPT100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPT100.Location = New System.Drawing.Point(0, 0)
        Me.pnlPT100.Name = "pnlPT100"
        Me.pnlPT100.Size = New System.Drawing.Size(510, 300)
        Me.pnlPT100.TabIndex = 110
        '
        'llPT100Adjust
        '
        Me.llPT100Adjust.BackColor = System.Drawing.Color.Transparent
        Me.llPT100Adjust.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llPT100Adjust.Location = New System.Drawing.Point(9, 262)
        Me.llPT100Adjust.Name = "llPT100Adjust"
        Me.llPT100Adjust.Size = New System.Drawing.Size(153, 18)
        Me.llPT100Adjust.TabIndex = 106
        Me.llPT100Adjust.TabStop = True
        Me.llPT100Adjust.Tag = "74"
        Me.llPT100Adjust.Text = "$Justieren"
        '
        'lblPT100Unit
        '
        Me.lblPT100Unit.AutoSize = True
        Me.lblPT100Unit.BackColor = System.Drawing.Color.Transparent
        Me.lblPT100Unit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPT100Unit.ForeColor = System.Drawing.Color.Navy
        Me.lblPT100Unit.Location = New System.Drawing.Point(227, 90)
        Me.lblPT100Unit.Name = "lblPT100Unit"
        Me.lblPT100Unit.Size = New System.Drawing.Size(22, 16)
        Me.lblPT100Unit.TabIndex = 105
        Me.lblPT100Unit.Text = "°C"
        '
        'Label108
        '
        Me.Label108.BackColor = System.Drawing.Color.Transparent
        Me.Label108.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.ForeColor = System.Drawing.Color.Navy
        Me.Label108.Location = New System.Drawing.Point(6, 15)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(291, 24)
        Me.Label108.TabIndex = 100
        Me.Label108.Tag = "70"
        Me.Label108.Text = "$Temperatur Justieren"
        '
        'lblPT100Value
        '
        Me.lblPT100Value.AutoSize = True
        Me.lblPT100Value.BackColor = System.Drawing.Color.Transparent
        Me.lblPT100Value.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPT100Value.ForeColor = System.Drawing.Color.Navy
        Me.lblPT100Value.Location = New System.Drawing.Point(167, 66)
        Me.lblPT100Value.Name = "lblPT100Value"
        Me.lblPT100Value.Size = New System.Drawing.Size(40, 16)
        Me.lblPT100Value.TabIndex = 98
        Me.lblPT100Value.Text = "23.18"
        '
        'Label110
        '
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.Label110.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.Navy
        Me.Label110.Location = New System.Drawing.Point(6, 66)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(128, 16)
        Me.Label110.TabIndex = 99
        Me.Label110.Tag = "61"
        Me.Label110.Text = "$aktueller Messwert"
        '
        'tbPT100Ref
        '
        Me.tbPT100Ref.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbPT100Ref.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbPT100Ref.Location = New System.Drawing.Point(166, 88)
        Me.tbPT100Ref.MaxLength = 8
        Me.tbPT100Ref.Name = "tbPT100Ref"
        Me.tbPT100Ref.Size = New System.Drawing.Size(60, 22)
        Me.tbPT100Ref.TabIndex = 94
        '
        'Label113
        '
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.ForeColor = System.Drawing.Color.Navy
        Me.Label113.Location = New System.Drawing.Point(6, 90)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(136, 16)
        Me.Label113.TabIndex = 96
        Me.Label113.Tag = "63"
        Me.Label113.Text = "$Referenz eingeben"
        '
        'pnlTempInfo
        '
        Me.pnlTempInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempInfo.Controls.Add(Me.lblTempAdjustPoints)
        Me.pnlTempInfo.Controls.Add(Me.lblOriginalTempPoints)
        Me.pnlTempInfo.Controls.Add(Me.Label1)
        Me.pnlTempInfo.Controls.Add(Me.Label3)
        Me.pnlTempInfo.Controls.Add(Me.Label12)
        Me.pnlTempInfo.Controls.Add(Me.Label23)
        Me.pnlTempInfo.Controls.Add(Me.Label24)
        Me.pnlTempInfo.Controls.Add(Me.Label25)
        Me.pnlTempInfo.Controls.Add(Me.Label59)
        Me.pnlTempInfo.Controls.Add(Me.Label60)
        Me.pnlTempInfo.Controls.Add(Me.Label81)
        Me.pnlTempInfo.Controls.Add(Me.lblTempAdjID)
        Me.pnlTempInfo.Controls.Add(Me.lblTempAdjDate)
        Me.pnlTempInfo.Controls.Add(Me.Label88)
        Me.pnlTempInfo.Controls.Add(Me.Label89)
        Me.pnlTempInfo.Controls.Add(Me.lblTempNa)
        Me.pnlTempInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTempInfo.ForeColor = System.Drawing.Color.Navy
        Me.pnlTempInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempInfo.Name = "pnlTempInfo"
        Me.pnlTempInfo.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempInfo.TabIndex = 170
        '
        'lblTempAdjustPoints
        '
        Me.lblTempAdjustPoints.AutoSize = True
        Me.lblTempAdjustPoints.BackColor = System.Drawing.Color.Transparent
        Me.lblTempAdjustPoints.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempAdjustPoints.ForeColor = System.Drawing.Color.Navy
        Me.lblTempAdjustPoints.Location = New System.Drawing.Point(208, 242)
        Me.lblTempAdjustPoints.Name = "lblTempAdjustPoints"
        Me.lblTempAdjustPoints.Size = New System.Drawing.Size(22, 16)
        Me.lblTempAdjustPoints.TabIndex = 116
        Me.lblTempAdjustPoints.Text = "$3"
        '
        'lblOriginalTempPoints
        '
        Me.lblOriginalTempPoints.AutoSize = True
        Me.lblOriginalTempPoints.BackColor = System.Drawing.Color.Transparent
        Me.lblOriginalTempPoints.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOriginalTempPoints.ForeColor = System.Drawing.Color.Navy
        Me.lblOriginalTempPoints.Location = New System.Drawing.Point(208, 114)
        Me.lblOriginalTempPoints.Name = "lblOriginalTempPoints"
        Me.lblOriginalTempPoints.Size = New System.Drawing.Size(22, 16)
        Me.lblOriginalTempPoints.TabIndex = 115
        Me.lblOriginalTempPoints.Text = "$3"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(12, 242)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 18)
        Me.Label1.TabIndex = 114
        Me.Label1.Tag = "44"
        Me.Label1.Text = "$Justierpunkte"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(12, 220)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 18)
        Me.Label3.TabIndex = 113
        Me.Label3.Tag = "43"
        Me.Label3.Text = "$HW4 ID"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(12, 198)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(192, 18)
        Me.Label12.TabIndex = 112
        Me.Label12.Tag = "42"
        Me.Label12.Text = "$Datum"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Navy
        Me.Label23.Location = New System.Drawing.Point(12, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(192, 18)
        Me.Label23.TabIndex = 111
        Me.Label23.Tag = "44"
        Me.Label23.Text = "$Justierpunkte"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Navy
        Me.Label24.Location = New System.Drawing.Point(12, 92)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(192, 18)
        Me.Label24.TabIndex = 110
        Me.Label24.Tag = "242"
        Me.Label24.Text = "$Brasatra ID"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(12, 70)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(192, 18)
        Me.Label25.TabIndex = 109
        Me.Label25.Tag = "42"
        Me.Label25.Text = "$Datum"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "OriginalTempID", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "00000000"))
        Me.Label59.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Navy
        Me.Label59.Location = New System.Drawing.Point(208, 92)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(71, 16)
        Me.Label59.TabIndex = 108
        Me.Label59.Text = "$12345678"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "OriginalTempDate", True))
        Me.Label60.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Navy
        Me.Label60.Location = New System.Drawing.Point(208, 70)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(115, 16)
        Me.Label60.TabIndex = 106
        Me.Label60.Text = "$01.04.2007 16:38"
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.Navy
        Me.Label81.Location = New System.Drawing.Point(12, 48)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(485, 18)
        Me.Label81.TabIndex = 107
        Me.Label81.Tag = "41"
        Me.Label81.Text = "$Originaljustierung"
        '
        'lblTempAdjID
        '
        Me.lblTempAdjID.AutoSize = True
        Me.lblTempAdjID.BackColor = System.Drawing.Color.Transparent
        Me.lblTempAdjID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "TempAdjustID", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "00000000"))
        Me.lblTempAdjID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempAdjID.ForeColor = System.Drawing.Color.Navy
        Me.lblTempAdjID.Location = New System.Drawing.Point(208, 220)
        Me.lblTempAdjID.Name = "lblTempAdjID"
        Me.lblTempAdjID.Size = New System.Drawing.Size(71, 16)
        Me.lblTempAdjID.TabIndex = 105
        Me.lblTempAdjID.Text = "$12345678"
        '
        'lblTempAdjDate
        '
        Me.lblTempAdjDate.AutoSize = True
        Me.lblTempAdjDate.BackColor = System.Drawing.Color.Transparent
        Me.lblTempAdjDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceWriteDatesBindingSource, "TempAdjustDate", True))
        Me.lblTempAdjDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempAdjDate.ForeColor = System.Drawing.Color.Navy
        Me.lblTempAdjDate.Location = New System.Drawing.Point(208, 198)
        Me.lblTempAdjDate.Name = "lblTempAdjDate"
        Me.lblTempAdjDate.Size = New System.Drawing.Size(115, 16)
        Me.lblTempAdjDate.TabIndex = 103
        Me.lblTempAdjDate.Text = "$01.04.2007 16:38"
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Navy
        Me.Label88.Location = New System.Drawing.Point(12, 176)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(483, 18)
        Me.Label88.TabIndex = 104
        Me.Label88.Tag = "45"
        Me.Label88.Text = "$letzte Justierung"
        '
        'Label89
        '
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.ForeColor = System.Drawing.Color.Navy
        Me.Label89.Location = New System.Drawing.Point(6, 15)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(480, 24)
        Me.Label89.TabIndex = 102
        Me.Label89.Tag = "34"
        Me.Label89.Text = "$Temperatur"
        '
        'lblTempNa
        '
        Me.lblTempNa.AutoSize = True
        Me.lblTempNa.BackColor = System.Drawing.Color.Transparent
        Me.lblTempNa.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempNa.ForeColor = System.Drawing.Color.Navy
        Me.lblTempNa.Location = New System.Drawing.Point(208, 198)
        Me.lblTempNa.Name = "lblTempNa"
        Me.lblTempNa.Size = New System.Drawing.Size(35, 16)
        Me.lblTempNa.TabIndex = 117
        Me.lblTempNa.Text = "$n/a"
        Me.lblTempNa.Visible = False
        '
        'StatusInfoBindingSource
        '
        Me.StatusInfoBindingSource.DataSource = GetType(IxlaVia.HygroClip.DeviceStatusInfo)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 103
        Me.btnCancel.Tag = "13"
        Me.btnCancel.Text = "$Schliessen"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
        '
        'ToolTip2
        '
        Me.ToolTip2.AutomaticDelay = 0
        Me.ToolTip2.AutoPopDelay = 10000
        Me.ToolTip2.InitialDelay = 0
        Me.ToolTip2.ReshowDelay = 0
        Me.ToolTip2.UseAnimation = False
        Me.ToolTip2.UseFading = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'Timer2
        '
        Me.Timer2.Interval = 5000
        '
        'frmAdjust2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmAdjust2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$Fühler justieren"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlTempAdjust.ResumeLayout(False)
        Me.pnlTempAdjust.PerformLayout()
        CType(Me.ProbeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasurementBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlHumiAdjust.ResumeLayout(False)
        Me.pnlHumiAdjust.PerformLayout()
        CType(Me.DeviceWriteDatesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHumiChart.ResumeLayout(False)
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHumiExtras.ResumeLayout(False)
        Me.pnlHumiExtras.PerformLayout()
        Me.pnlHumiInfo.ResumeLayout(False)
        Me.pnlHumiInfo.PerformLayout()
        Me.pnlNewSensor.ResumeLayout(False)
        Me.pnlNewSensor.PerformLayout()
        Me.pnlTempExtras.ResumeLayout(False)
        Me.pnlTempExtras.PerformLayout()
        Me.pnlSimulation.ResumeLayout(False)
        Me.pnlTempSim.ResumeLayout(False)
        CType(Me.InternalValuesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimulationBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHumiSim.ResumeLayout(False)
        Me.pnlPT100.ResumeLayout(False)
        Me.pnlPT100.PerformLayout()
        Me.pnlTempInfo.ResumeLayout(False)
        Me.pnlTempInfo.PerformLayout()
        CType(Me.StatusInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
