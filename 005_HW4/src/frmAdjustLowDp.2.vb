Option Strict On
Imports IxlaVia.DeviceBase
Imports IxlaVia.LowDp
Partial Public Class frmAdjustLowDp
  Inherits HW4.MyBaseForm

#Region "Windows Form Designer generated code "
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
    Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
    Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Taupunkt", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
    Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
    Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kennlinie")
    Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
    Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Temperatur", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5, TreeNode6})
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjustLowDp))
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.cmDeleteItem = New System.Windows.Forms.ToolStripMenuItem
    Me.cmDeleteAllItems = New System.Windows.Forms.ToolStripMenuItem
    Me.ProbeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.MeasurementBindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.DeviceWriteDatesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.StatusInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
    Me.btnCancel = New System.Windows.Forms.Button
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
    Me.TreeView1 = New System.Windows.Forms.TreeView
    Me.pnlHumiAdjust = New System.Windows.Forms.Panel
    Me.lwHumi = New System.Windows.Forms.ListView
    Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
    Me.lblRefUnit = New System.Windows.Forms.Label
    Me.llHumiAquire = New System.Windows.Forms.LinkLabel
    Me.Label31 = New System.Windows.Forms.Label
    Me.Label13 = New System.Windows.Forms.Label
    Me.Label32 = New System.Windows.Forms.Label
    Me.Label33 = New System.Windows.Forms.Label
    Me.txbHumiRef = New System.Windows.Forms.TextBox
    Me.Label34 = New System.Windows.Forms.Label
    Me.Label35 = New System.Windows.Forms.Label
    Me.Label36 = New System.Windows.Forms.Label
    Me.llHumiAdjust = New System.Windows.Forms.LinkLabel
    Me.txbNoValuesHumi = New System.Windows.Forms.TextBox
    Me.lblRefPrefix = New System.Windows.Forms.Label
    Me.lblHumiAquire = New System.Windows.Forms.Label
    Me.lblHumiAquire2 = New System.Windows.Forms.Label
    Me.pnlTempAdjust = New System.Windows.Forms.Panel
    Me.llAdjustTemp = New System.Windows.Forms.LinkLabel
    Me.Label20 = New System.Windows.Forms.Label
    Me.Label37 = New System.Windows.Forms.Label
    Me.lblTemp = New System.Windows.Forms.Label
    Me.Label39 = New System.Windows.Forms.Label
    Me.txbTempCali = New System.Windows.Forms.TextBox
    Me.Label40 = New System.Windows.Forms.Label
    Me.Label41 = New System.Windows.Forms.Label
    Me.Label42 = New System.Windows.Forms.Label
    Me.pnlHumiInfo = New System.Windows.Forms.Panel
    Me.lblVersion = New System.Windows.Forms.Label
    Me.Label28 = New System.Windows.Forms.Label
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
    Me.pnlTempInfo = New System.Windows.Forms.Panel
    Me.lblOriginalTempPoints = New System.Windows.Forms.Label
    Me.Label23 = New System.Windows.Forms.Label
    Me.Label24 = New System.Windows.Forms.Label
    Me.Label25 = New System.Windows.Forms.Label
    Me.lblTempID = New System.Windows.Forms.Label
    Me.lblTempDate = New System.Windows.Forms.Label
    Me.Label81 = New System.Windows.Forms.Label
    Me.Label89 = New System.Windows.Forms.Label
    Me.pnlTempExtras = New System.Windows.Forms.Panel
    Me.txbKoeffizientC = New System.Windows.Forms.TextBox
    Me.Label45 = New System.Windows.Forms.Label
    Me.txbKoeffizientB = New System.Windows.Forms.TextBox
    Me.Label44 = New System.Windows.Forms.Label
    Me.llWriteTempCoeff = New System.Windows.Forms.LinkLabel
    Me.Label30 = New System.Windows.Forms.Label
    Me.txbKoeffizientA = New System.Windows.Forms.TextBox
    Me.Label29 = New System.Windows.Forms.Label
    Me.Label48 = New System.Windows.Forms.Label
    Me.pnlHumiChart = New System.Windows.Forms.Panel
    Me.lblChartSpan = New System.Windows.Forms.Label
    Me.TrackBar1 = New System.Windows.Forms.TrackBar
    Me.RoChart1 = New RoChart.RoChart
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
    Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
    Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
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
    Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
    Me.tsmGenerateDefault = New System.Windows.Forms.ToolStripMenuItem
    Me.TemperaturToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.tsmResetTemp = New System.Windows.Forms.ToolStripMenuItem
    Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
    Me.ContextMenuStrip1.SuspendLayout()
    CType(Me.ProbeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.MeasurementBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DeviceWriteDatesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.StatusInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.pnlHumiAdjust.SuspendLayout()
    Me.pnlTempAdjust.SuspendLayout()
    Me.pnlHumiInfo.SuspendLayout()
    Me.pnlTempInfo.SuspendLayout()
    Me.pnlTempExtras.SuspendLayout()
    Me.pnlHumiChart.SuspendLayout()
    CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.StatusStrip1.SuspendLayout()
    Me.MenuStrip1.SuspendLayout()
    Me.SuspendLayout()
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
    'ProbeBindingSource
    '
    Me.ProbeBindingSource.DataMember = "Probe"
    Me.ProbeBindingSource.DataSource = Me.MeasurementBindingSource
    '
    'MeasurementBindingSource
    '
    Me.MeasurementBindingSource.DataSource = GetType(IxlaVia.DeviceBase.DeviceMeasurement)
    '
    'DeviceWriteDatesBindingSource
    '
    Me.DeviceWriteDatesBindingSource.DataSource = GetType(IxlaVia.LowDp.DeviceFDAInfo)
    '
    'StatusInfoBindingSource
    '
    Me.StatusInfoBindingSource.DataSource = GetType(IxlaVia.LowDp.DeviceStatusInfo)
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
    'Timer2
    '
    Me.Timer2.Interval = 5000
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(568, 342)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 103
    Me.btnCancel.Tag = "13"
    Me.btnCancel.Text = "$Schliessen"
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
    Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiAdjust)
    Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempAdjust)
    Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiInfo)
    Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempInfo)
    Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempExtras)
    Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiChart)
    Me.SplitContainer1.Size = New System.Drawing.Size(677, 300)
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
    TreeNode2.Name = "pnlHumiChart"
    TreeNode2.Tag = "280"
    TreeNode2.Text = "$Chart"
    TreeNode3.Name = "pnlHumiInfo"
    TreeNode3.Tag = "305"
    TreeNode3.Text = "$Taupunkt"
    TreeNode4.Name = "pnlTempAdjust"
    TreeNode4.Tag = "32"
    TreeNode4.Text = "$Justieren"
    TreeNode5.Name = "pnlTempExtras"
    TreeNode5.Tag = "36"
    TreeNode5.Text = "$Kennlinie"
    TreeNode6.Name = "pnlHumiChart_2"
    TreeNode6.Tag = "280"
    TreeNode6.Text = "$Chart"
    TreeNode7.Name = "pnlTempInfo"
    TreeNode7.Tag = "34"
    TreeNode7.Text = "$Temperatur"
    Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode7})
    Me.TreeView1.Size = New System.Drawing.Size(160, 300)
    Me.TreeView1.TabIndex = 1
    '
    'pnlHumiAdjust
    '
    Me.pnlHumiAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlHumiAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlHumiAdjust.Controls.Add(Me.lwHumi)
    Me.pnlHumiAdjust.Controls.Add(Me.lblRefUnit)
    Me.pnlHumiAdjust.Controls.Add(Me.llHumiAquire)
    Me.pnlHumiAdjust.Controls.Add(Me.Label31)
    Me.pnlHumiAdjust.Controls.Add(Me.Label13)
    Me.pnlHumiAdjust.Controls.Add(Me.Label32)
    Me.pnlHumiAdjust.Controls.Add(Me.Label33)
    Me.pnlHumiAdjust.Controls.Add(Me.txbHumiRef)
    Me.pnlHumiAdjust.Controls.Add(Me.Label34)
    Me.pnlHumiAdjust.Controls.Add(Me.Label35)
    Me.pnlHumiAdjust.Controls.Add(Me.Label36)
    Me.pnlHumiAdjust.Controls.Add(Me.llHumiAdjust)
    Me.pnlHumiAdjust.Controls.Add(Me.txbNoValuesHumi)
    Me.pnlHumiAdjust.Controls.Add(Me.lblRefPrefix)
    Me.pnlHumiAdjust.Controls.Add(Me.lblHumiAquire)
    Me.pnlHumiAdjust.Controls.Add(Me.lblHumiAquire2)
    Me.pnlHumiAdjust.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlHumiAdjust.Location = New System.Drawing.Point(0, 0)
    Me.pnlHumiAdjust.Name = "pnlHumiAdjust"
    Me.pnlHumiAdjust.Size = New System.Drawing.Size(513, 300)
    Me.pnlHumiAdjust.TabIndex = 166
    '
    'lwHumi
    '
    Me.lwHumi.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
    Me.lwHumi.ContextMenuStrip = Me.ContextMenuStrip1
    Me.lwHumi.FullRowSelect = True
    Me.lwHumi.GridLines = True
    Me.lwHumi.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lwHumi.Location = New System.Drawing.Point(297, 15)
    Me.lwHumi.MultiSelect = False
    Me.lwHumi.Name = "lwHumi"
    Me.lwHumi.Size = New System.Drawing.Size(199, 270)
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
    Me.ColumnHeader5.Width = 145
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
    Me.Label31.Tag = "304"
    Me.Label31.Text = "$Taupunkt Justieren"
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.BackColor = System.Drawing.Color.Transparent
    Me.Label13.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "CalcType", True))
    Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.ForeColor = System.Drawing.Color.Navy
    Me.Label13.Location = New System.Drawing.Point(227, 66)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(25, 16)
    Me.Label13.TabIndex = 98
    Me.Label13.Text = "Dp"
    '
    'Label32
    '
    Me.Label32.BackColor = System.Drawing.Color.Transparent
    Me.Label32.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "CalcString", True))
    Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label32.ForeColor = System.Drawing.Color.Navy
    Me.Label32.Location = New System.Drawing.Point(140, 66)
    Me.Label32.Name = "Label32"
    Me.Label32.Size = New System.Drawing.Size(85, 16)
    Me.Label32.TabIndex = 98
    Me.Label32.Text = "35.35°C"
    Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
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
    Me.llHumiAdjust.Location = New System.Drawing.Point(9, 235)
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
    Me.txbNoValuesHumi.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "$Daten w" & _
        "erden gelesen..."
    Me.txbNoValuesHumi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
    'pnlTempAdjust
    '
    Me.pnlTempAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlTempAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlTempAdjust.Controls.Add(Me.llAdjustTemp)
    Me.pnlTempAdjust.Controls.Add(Me.Label20)
    Me.pnlTempAdjust.Controls.Add(Me.Label37)
    Me.pnlTempAdjust.Controls.Add(Me.lblTemp)
    Me.pnlTempAdjust.Controls.Add(Me.Label39)
    Me.pnlTempAdjust.Controls.Add(Me.txbTempCali)
    Me.pnlTempAdjust.Controls.Add(Me.Label40)
    Me.pnlTempAdjust.Controls.Add(Me.Label41)
    Me.pnlTempAdjust.Controls.Add(Me.Label42)
    Me.pnlTempAdjust.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlTempAdjust.Location = New System.Drawing.Point(0, 0)
    Me.pnlTempAdjust.Name = "pnlTempAdjust"
    Me.pnlTempAdjust.Size = New System.Drawing.Size(513, 300)
    Me.pnlTempAdjust.TabIndex = 44
    '
    'llAdjustTemp
    '
    Me.llAdjustTemp.BackColor = System.Drawing.Color.Transparent
    Me.llAdjustTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.llAdjustTemp.Location = New System.Drawing.Point(9, 214)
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
    'lblTemp
    '
    Me.lblTemp.AutoSize = True
    Me.lblTemp.BackColor = System.Drawing.Color.Transparent
    Me.lblTemp.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeBindingSource, "TempString", True))
    Me.lblTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTemp.ForeColor = System.Drawing.Color.Navy
    Me.lblTemp.Location = New System.Drawing.Point(167, 66)
    Me.lblTemp.Name = "lblTemp"
    Me.lblTemp.Size = New System.Drawing.Size(40, 16)
    Me.lblTemp.TabIndex = 98
    Me.lblTemp.Text = "23.18"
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
    'pnlHumiInfo
    '
    Me.pnlHumiInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlHumiInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlHumiInfo.Controls.Add(Me.lblVersion)
    Me.pnlHumiInfo.Controls.Add(Me.Label28)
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
    Me.pnlHumiInfo.Size = New System.Drawing.Size(513, 300)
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
    Me.Label10.Tag = "305"
    Me.Label10.Text = "$Taupunkt"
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
    'pnlTempInfo
    '
    Me.pnlTempInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlTempInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlTempInfo.Controls.Add(Me.lblOriginalTempPoints)
    Me.pnlTempInfo.Controls.Add(Me.Label23)
    Me.pnlTempInfo.Controls.Add(Me.Label24)
    Me.pnlTempInfo.Controls.Add(Me.Label25)
    Me.pnlTempInfo.Controls.Add(Me.lblTempID)
    Me.pnlTempInfo.Controls.Add(Me.lblTempDate)
    Me.pnlTempInfo.Controls.Add(Me.Label81)
    Me.pnlTempInfo.Controls.Add(Me.Label89)
    Me.pnlTempInfo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlTempInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.pnlTempInfo.ForeColor = System.Drawing.Color.Navy
    Me.pnlTempInfo.Location = New System.Drawing.Point(0, 0)
    Me.pnlTempInfo.Name = "pnlTempInfo"
    Me.pnlTempInfo.Size = New System.Drawing.Size(513, 300)
    Me.pnlTempInfo.TabIndex = 170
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
    Me.Label23.Text = "$Justierpunkt"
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
    'lblTempID
    '
    Me.lblTempID.AutoSize = True
    Me.lblTempID.BackColor = System.Drawing.Color.Transparent
    Me.lblTempID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTempID.ForeColor = System.Drawing.Color.Navy
    Me.lblTempID.Location = New System.Drawing.Point(208, 92)
    Me.lblTempID.Name = "lblTempID"
    Me.lblTempID.Size = New System.Drawing.Size(71, 16)
    Me.lblTempID.TabIndex = 108
    Me.lblTempID.Text = "$12345678"
    '
    'lblTempDate
    '
    Me.lblTempDate.AutoSize = True
    Me.lblTempDate.BackColor = System.Drawing.Color.Transparent
    Me.lblTempDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTempDate.ForeColor = System.Drawing.Color.Navy
    Me.lblTempDate.Location = New System.Drawing.Point(208, 70)
    Me.lblTempDate.Name = "lblTempDate"
    Me.lblTempDate.Size = New System.Drawing.Size(115, 16)
    Me.lblTempDate.TabIndex = 106
    Me.lblTempDate.Text = "$01.04.2007 16:38"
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
    Me.Label81.Text = "$Justierung"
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
    'pnlTempExtras
    '
    Me.pnlTempExtras.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlTempExtras.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
    Me.pnlTempExtras.Size = New System.Drawing.Size(513, 300)
    Me.pnlTempExtras.TabIndex = 168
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
    Me.pnlHumiChart.Size = New System.Drawing.Size(513, 300)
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
    Me.RoChart1.GridAlign = 0
    Me.RoChart1.Location = New System.Drawing.Point(0, 0)
    Me.RoChart1.Name = "RoChart1"
    Me.RoChart1.PropBag = resources.GetString("RoChart1.PropBag")
    Me.RoChart1.Size = New System.Drawing.Size(509, 296)
    Me.RoChart1.TabIndex = 0
    Me.RoChart1.Util = RoChart.RoChart.eUtil.None
    '
    'StatusStrip1
    '
    Me.StatusStrip1.AutoSize = False
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pbProgress})
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Size = New System.Drawing.Size(677, 54)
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
    'MenuStrip1
    '
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmExtras, Me.tsmHelp})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(677, 24)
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
    Me.FeuchteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmResetHumi, Me.tsmDeleteHumi, Me.ToolStripMenuItem2, Me.tsmGenerateDefault})
    Me.FeuchteToolStripMenuItem.Name = "FeuchteToolStripMenuItem"
    Me.FeuchteToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
    Me.FeuchteToolStripMenuItem.Tag = "305"
    Me.FeuchteToolStripMenuItem.Text = "$Taupunkt"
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
    'ToolStripMenuItem2
    '
    Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
    Me.ToolStripMenuItem2.Size = New System.Drawing.Size(269, 6)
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
    Me.TemperaturToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmResetTemp})
    Me.TemperaturToolStripMenuItem.Name = "TemperaturToolStripMenuItem"
    Me.TemperaturToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
    Me.TemperaturToolStripMenuItem.Tag = "17"
    Me.TemperaturToolStripMenuItem.Text = "$Temperatur"
    '
    'tsmResetTemp
    '
    Me.tsmResetTemp.Name = "tsmResetTemp"
    Me.tsmResetTemp.Size = New System.Drawing.Size(279, 22)
    Me.tsmResetTemp.Tag = "310"
    Me.tsmResetTemp.Text = "$PT1000 Koeffizienten wiederherstellen"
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
    'frmAdjustLowDp
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(677, 378)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.SplitContainer1)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.MenuStrip1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.MainMenuStrip = Me.MenuStrip1
    Me.MaximizeBox = False
    Me.Name = "frmAdjustLowDp"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Tag = "1"
    Me.Text = "$Fühler justieren"
    Me.ContextMenuStrip1.ResumeLayout(False)
    CType(Me.ProbeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.MeasurementBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DeviceWriteDatesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.StatusInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    Me.SplitContainer1.ResumeLayout(False)
    Me.pnlHumiAdjust.ResumeLayout(False)
    Me.pnlHumiAdjust.PerformLayout()
    Me.pnlTempAdjust.ResumeLayout(False)
    Me.pnlTempAdjust.PerformLayout()
    Me.pnlHumiInfo.ResumeLayout(False)
    Me.pnlHumiInfo.PerformLayout()
    Me.pnlTempInfo.ResumeLayout(False)
    Me.pnlTempInfo.PerformLayout()
    Me.pnlTempExtras.ResumeLayout(False)
    Me.pnlTempExtras.PerformLayout()
    Me.pnlHumiChart.ResumeLayout(False)
    CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.MenuStrip1.ResumeLayout(False)
    Me.MenuStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region

End Class
