Partial Class frmAdjustPF4
    Inherits MyBaseForm

    'Hinweis: Die folgende Prozedur ist für den Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Node1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
        Dim Node2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kalibrieren")
        Dim Node3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
        Dim Node4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Druck", New System.Windows.Forms.TreeNode() {Node1, Node2, Node3})
        Dim Node5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
        Dim Node6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kalibrieren")
        Dim Node7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
        Dim Node8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Temperatur", New System.Windows.Forms.TreeNode() {Node5, Node6, Node7})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjustPF4))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlTempCalibrate = New System.Windows.Forms.Panel
        Me.llTempAquire = New System.Windows.Forms.LinkLabel
        Me.lvTempCalib = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsDiffPressCalibTable = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmDeleteDiffPressCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeleteAllDiffPressCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.lblRefTempUnit = New System.Windows.Forms.Label
        Me.llTempCreateCalibReport = New System.Windows.Forms.LinkLabel
        Me.lblTempValue2 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbTempRef = New System.Windows.Forms.TextBox
        Me.lblTempTrend2 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.pnlPressureCalibrate = New System.Windows.Forms.Panel
        Me.llDiffPressAquire = New System.Windows.Forms.LinkLabel
        Me.lvDiffPressCalib = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lblRefUnit = New System.Windows.Forms.Label
        Me.llDiffPressCreateCalibReport = New System.Windows.Forms.LinkLabel
        Me.lblPressureValue2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbDpRef = New System.Windows.Forms.TextBox
        Me.lblPressureTrend2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.pnlPressureAdjust = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.llResetPressure = New System.Windows.Forms.LinkLabel
        Me.lblPressureUnit1 = New System.Windows.Forms.Label
        Me.txbPressureRefNull = New System.Windows.Forms.TextBox
        Me.btnAdjustPressureNull = New System.Windows.Forms.Button
        Me.btnAdjustPressureGain = New System.Windows.Forms.Button
        Me.lblPressureUnit2 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblPressureValue = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.txbPressureRefGain = New System.Windows.Forms.TextBox
        Me.lblPressureTrend = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.pnlTempInfo = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblOrgTempId = New System.Windows.Forms.Label
        Me.lblOrgTempDate = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.lblUserTempId = New System.Windows.Forms.Label
        Me.lblUserTempDate = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.lblTempNa = New System.Windows.Forms.Label
        Me.pnlTempAdjust = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.llResetTemp = New System.Windows.Forms.LinkLabel
        Me.btnAdjustTemp = New System.Windows.Forms.Button
        Me.lblTempUnit = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblTempValue = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txbTempRef = New System.Windows.Forms.TextBox
        Me.lblTempTrend = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.pnlPressureChart = New System.Windows.Forms.Panel
        Me.lblChartSpan = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.RoChart1 = New RoChart.RoChart
        Me.pnlPressureInfo = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblOrgPressureId = New System.Windows.Forms.Label
        Me.lblOrgPressureDate = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.lblUserPressureId = New System.Windows.Forms.Label
        Me.lblUserPressureDate = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblHumiNa = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.cmsTempCalibTable = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmDeleteTempCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeleteAllTempCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlTempCalibrate.SuspendLayout()
        Me.cmsDiffPressCalibTable.SuspendLayout()
        Me.pnlPressureCalibrate.SuspendLayout()
        Me.pnlPressureAdjust.SuspendLayout()
        Me.pnlTempInfo.SuspendLayout()
        Me.pnlTempAdjust.SuspendLayout()
        Me.pnlPressureChart.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPressureInfo.SuspendLayout()
        Me.cmsTempCalibTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(674, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(52, 20)
        Me.tsmFile.Tag = "10"
        Me.tsmFile.Text = "$Datei"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(134, 22)
        Me.tsmClose.Tag = "13"
        Me.tsmClose.Text = "$Schliessen"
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempCalibrate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureCalibrate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureAdjust)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempInfo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempAdjust)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureChart)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureInfo)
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
        Node1.Name = "pnlPressureAdjust"
        Node1.Tag = "42"
        Node1.Text = "$Justieren"
        Node2.Name = "pnlPressureCalibrate"
        Node2.Tag = "44"
        Node2.Text = "$Kalibrieren"
        Node3.Name = "pnlPressureChart"
        Node3.Tag = "43"
        Node3.Text = "$Chart"
        Node4.Name = "pnlPressureInfo"
        Node4.Tag = "40"
        Node4.Text = "$Druck"
        Node5.Name = "pnlTempAdjust"
        Node5.Tag = "42"
        Node5.Text = "$Justieren"
        Node6.Name = "pnlTempCalibrate"
        Node6.Tag = "44"
        Node6.Text = "$Kalibrieren"
        Node7.Name = "pnlPressureChart_2"
        Node7.Tag = "43"
        Node7.Text = "$Chart"
        Node8.Name = "pnlTempInfo"
        Node8.Tag = "41"
        Node8.Text = "$Temperatur"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {Node4, Node8})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlTempCalibrate
        '
        Me.pnlTempCalibrate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempCalibrate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempCalibrate.Controls.Add(Me.llTempAquire)
        Me.pnlTempCalibrate.Controls.Add(Me.lvTempCalib)
        Me.pnlTempCalibrate.Controls.Add(Me.lblRefTempUnit)
        Me.pnlTempCalibrate.Controls.Add(Me.llTempCreateCalibReport)
        Me.pnlTempCalibrate.Controls.Add(Me.lblTempValue2)
        Me.pnlTempCalibrate.Controls.Add(Me.Label16)
        Me.pnlTempCalibrate.Controls.Add(Me.tbTempRef)
        Me.pnlTempCalibrate.Controls.Add(Me.lblTempTrend2)
        Me.pnlTempCalibrate.Controls.Add(Me.Label18)
        Me.pnlTempCalibrate.Controls.Add(Me.Label19)
        Me.pnlTempCalibrate.Controls.Add(Me.Label20)
        Me.pnlTempCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempCalibrate.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempCalibrate.Name = "pnlTempCalibrate"
        Me.pnlTempCalibrate.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempCalibrate.TabIndex = 171
        '
        'llTempAquire
        '
        Me.llTempAquire.BackColor = System.Drawing.Color.Transparent
        Me.llTempAquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llTempAquire.Location = New System.Drawing.Point(9, 214)
        Me.llTempAquire.Name = "llTempAquire"
        Me.llTempAquire.Size = New System.Drawing.Size(209, 18)
        Me.llTempAquire.TabIndex = 104
        Me.llTempAquire.TabStop = True
        Me.llTempAquire.Tag = "300"
        Me.llTempAquire.Text = "$Messwert erfassen"
        '
        'lvTempCalib
        '
        Me.lvTempCalib.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvTempCalib.ContextMenuStrip = Me.cmsTempCalibTable
        Me.lvTempCalib.FullRowSelect = True
        Me.lvTempCalib.GridLines = True
        Me.lvTempCalib.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvTempCalib.Location = New System.Drawing.Point(297, 15)
        Me.lvTempCalib.MultiSelect = False
        Me.lvTempCalib.Name = "lvTempCalib"
        Me.lvTempCalib.Size = New System.Drawing.Size(200, 270)
        Me.lvTempCalib.TabIndex = 114
        Me.lvTempCalib.UseCompatibleStateImageBehavior = False
        Me.lvTempCalib.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Tag = "302"
        Me.ColumnHeader1.Text = "$Nr."
        Me.ColumnHeader1.Width = 35
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Tag = "303"
        Me.ColumnHeader2.Text = "$Referenzwert"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Tag = "304"
        Me.ColumnHeader3.Text = "$Messwert"
        Me.ColumnHeader3.Width = 70
        '
        'cmsDiffPressCalibTable
        '
        Me.cmsDiffPressCalibTable.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDeleteDiffPressCalib, Me.cmDeleteAllDiffPressCalib})
        Me.cmsDiffPressCalibTable.Name = "ContextMenuStrip1"
        Me.cmsDiffPressCalibTable.Size = New System.Drawing.Size(244, 48)
        '
        'cmDeleteDiffPressCalib
        '
        Me.cmDeleteDiffPressCalib.Name = "cmDeleteDiffPressCalib"
        Me.cmDeleteDiffPressCalib.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteDiffPressCalib.Tag = "305"
        Me.cmDeleteDiffPressCalib.Text = "$Selektierter Messpunkt löschen"
        '
        'cmDeleteAllDiffPressCalib
        '
        Me.cmDeleteAllDiffPressCalib.Name = "cmDeleteAllDiffPressCalib"
        Me.cmDeleteAllDiffPressCalib.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteAllDiffPressCalib.Tag = "306"
        Me.cmDeleteAllDiffPressCalib.Text = "$Alle Messpunkte löschen"
        '
        'lblRefTempUnit
        '
        Me.lblRefTempUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRefTempUnit.AutoSize = True
        Me.lblRefTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblRefTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblRefTempUnit.Location = New System.Drawing.Point(244, 131)
        Me.lblRefTempUnit.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblRefTempUnit.Name = "lblRefTempUnit"
        Me.lblRefTempUnit.Size = New System.Drawing.Size(24, 16)
        Me.lblRefTempUnit.TabIndex = 113
        Me.lblRefTempUnit.Text = "pa"
        '
        'llTempCreateCalibReport
        '
        Me.llTempCreateCalibReport.BackColor = System.Drawing.Color.Transparent
        Me.llTempCreateCalibReport.Enabled = False
        Me.llTempCreateCalibReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llTempCreateCalibReport.Location = New System.Drawing.Point(9, 238)
        Me.llTempCreateCalibReport.Name = "llTempCreateCalibReport"
        Me.llTempCreateCalibReport.Size = New System.Drawing.Size(260, 18)
        Me.llTempCreateCalibReport.TabIndex = 112
        Me.llTempCreateCalibReport.TabStop = True
        Me.llTempCreateCalibReport.Tag = "301"
        Me.llTempCreateCalibReport.Text = "$Kalibrierprotokoll erstellen"
        '
        'lblTempValue2
        '
        Me.lblTempValue2.AutoSize = True
        Me.lblTempValue2.BackColor = System.Drawing.Color.Transparent
        Me.lblTempValue2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempValue2.ForeColor = System.Drawing.Color.Navy
        Me.lblTempValue2.Location = New System.Drawing.Point(167, 66)
        Me.lblTempValue2.Name = "lblTempValue2"
        Me.lblTempValue2.Size = New System.Drawing.Size(40, 16)
        Me.lblTempValue2.TabIndex = 110
        Me.lblTempValue2.Text = "35.35"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(6, 66)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 16)
        Me.Label16.TabIndex = 111
        Me.Label16.Tag = "50"
        Me.Label16.Text = "$aktueller Messwert"
        '
        'tbTempRef
        '
        Me.tbTempRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbTempRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTempRef.Location = New System.Drawing.Point(161, 129)
        Me.tbTempRef.MaxLength = 8
        Me.tbTempRef.Name = "tbTempRef"
        Me.tbTempRef.Size = New System.Drawing.Size(75, 22)
        Me.tbTempRef.TabIndex = 106
        '
        'lblTempTrend2
        '
        Me.lblTempTrend2.BackColor = System.Drawing.Color.Transparent
        Me.lblTempTrend2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempTrend2.ForeColor = System.Drawing.Color.Navy
        Me.lblTempTrend2.Location = New System.Drawing.Point(167, 90)
        Me.lblTempTrend2.Name = "lblTempTrend2"
        Me.lblTempTrend2.Size = New System.Drawing.Size(81, 18)
        Me.lblTempTrend2.TabIndex = 107
        Me.lblTempTrend2.Text = "+"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(6, 90)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(128, 16)
        Me.Label18.TabIndex = 109
        Me.Label18.Tag = "51"
        Me.Label18.Text = "$Trend"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(6, 131)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(136, 16)
        Me.Label19.TabIndex = 108
        Me.Label19.Tag = "119"
        Me.Label19.Text = "$Referenz eingeben"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(6, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(291, 24)
        Me.Label20.TabIndex = 100
        Me.Label20.Tag = "41"
        Me.Label20.Text = "$Temperatur kalibrieren"
        '
        'pnlPressureCalibrate
        '
        Me.pnlPressureCalibrate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressureCalibrate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressureCalibrate.Controls.Add(Me.llDiffPressAquire)
        Me.pnlPressureCalibrate.Controls.Add(Me.lvDiffPressCalib)
        Me.pnlPressureCalibrate.Controls.Add(Me.lblRefUnit)
        Me.pnlPressureCalibrate.Controls.Add(Me.llDiffPressCreateCalibReport)
        Me.pnlPressureCalibrate.Controls.Add(Me.lblPressureValue2)
        Me.pnlPressureCalibrate.Controls.Add(Me.Label2)
        Me.pnlPressureCalibrate.Controls.Add(Me.tbDpRef)
        Me.pnlPressureCalibrate.Controls.Add(Me.lblPressureTrend2)
        Me.pnlPressureCalibrate.Controls.Add(Me.Label11)
        Me.pnlPressureCalibrate.Controls.Add(Me.Label36)
        Me.pnlPressureCalibrate.Controls.Add(Me.Label15)
        Me.pnlPressureCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressureCalibrate.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressureCalibrate.Name = "pnlPressureCalibrate"
        Me.pnlPressureCalibrate.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressureCalibrate.TabIndex = 167
        '
        'llDiffPressAquire
        '
        Me.llDiffPressAquire.BackColor = System.Drawing.Color.Transparent
        Me.llDiffPressAquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDiffPressAquire.Location = New System.Drawing.Point(9, 214)
        Me.llDiffPressAquire.Name = "llDiffPressAquire"
        Me.llDiffPressAquire.Size = New System.Drawing.Size(209, 18)
        Me.llDiffPressAquire.TabIndex = 104
        Me.llDiffPressAquire.TabStop = True
        Me.llDiffPressAquire.Tag = "300"
        Me.llDiffPressAquire.Text = "$Messwert erfassen"
        '
        'lvDiffPressCalib
        '
        Me.lvDiffPressCalib.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvDiffPressCalib.ContextMenuStrip = Me.cmsDiffPressCalibTable
        Me.lvDiffPressCalib.FullRowSelect = True
        Me.lvDiffPressCalib.GridLines = True
        Me.lvDiffPressCalib.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvDiffPressCalib.Location = New System.Drawing.Point(297, 15)
        Me.lvDiffPressCalib.MultiSelect = False
        Me.lvDiffPressCalib.Name = "lvDiffPressCalib"
        Me.lvDiffPressCalib.Size = New System.Drawing.Size(200, 270)
        Me.lvDiffPressCalib.TabIndex = 114
        Me.lvDiffPressCalib.UseCompatibleStateImageBehavior = False
        Me.lvDiffPressCalib.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Tag = "302"
        Me.ColumnHeader4.Text = "$Nr."
        Me.ColumnHeader4.Width = 35
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Tag = "303"
        Me.ColumnHeader5.Text = "$Referenzwert"
        Me.ColumnHeader5.Width = 70
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Tag = "304"
        Me.ColumnHeader6.Text = "$Messwert"
        Me.ColumnHeader6.Width = 70
        '
        'lblRefUnit
        '
        Me.lblRefUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblRefUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblRefUnit.Location = New System.Drawing.Point(244, 131)
        Me.lblRefUnit.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.Size = New System.Drawing.Size(24, 16)
        Me.lblRefUnit.TabIndex = 113
        Me.lblRefUnit.Text = "pa"
        '
        'llDiffPressCreateCalibReport
        '
        Me.llDiffPressCreateCalibReport.BackColor = System.Drawing.Color.Transparent
        Me.llDiffPressCreateCalibReport.Enabled = False
        Me.llDiffPressCreateCalibReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDiffPressCreateCalibReport.Location = New System.Drawing.Point(9, 238)
        Me.llDiffPressCreateCalibReport.Name = "llDiffPressCreateCalibReport"
        Me.llDiffPressCreateCalibReport.Size = New System.Drawing.Size(260, 18)
        Me.llDiffPressCreateCalibReport.TabIndex = 112
        Me.llDiffPressCreateCalibReport.TabStop = True
        Me.llDiffPressCreateCalibReport.Tag = "301"
        Me.llDiffPressCreateCalibReport.Text = "$Kalibrierprotokoll erstellen"
        '
        'lblPressureValue2
        '
        Me.lblPressureValue2.AutoSize = True
        Me.lblPressureValue2.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureValue2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureValue2.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureValue2.Location = New System.Drawing.Point(167, 66)
        Me.lblPressureValue2.Name = "lblPressureValue2"
        Me.lblPressureValue2.Size = New System.Drawing.Size(40, 16)
        Me.lblPressureValue2.TabIndex = 110
        Me.lblPressureValue2.Text = "35.35"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(6, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 111
        Me.Label2.Tag = "50"
        Me.Label2.Text = "$aktueller Messwert"
        '
        'tbDpRef
        '
        Me.tbDpRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbDpRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDpRef.Location = New System.Drawing.Point(161, 129)
        Me.tbDpRef.MaxLength = 8
        Me.tbDpRef.Name = "tbDpRef"
        Me.tbDpRef.Size = New System.Drawing.Size(75, 22)
        Me.tbDpRef.TabIndex = 106
        '
        'lblPressureTrend2
        '
        Me.lblPressureTrend2.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureTrend2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureTrend2.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureTrend2.Location = New System.Drawing.Point(167, 90)
        Me.lblPressureTrend2.Name = "lblPressureTrend2"
        Me.lblPressureTrend2.Size = New System.Drawing.Size(81, 18)
        Me.lblPressureTrend2.TabIndex = 107
        Me.lblPressureTrend2.Text = "+"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(6, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 16)
        Me.Label11.TabIndex = 109
        Me.Label11.Tag = "51"
        Me.Label11.Text = "$Trend"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(6, 131)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(136, 16)
        Me.Label36.TabIndex = 108
        Me.Label36.Tag = "119"
        Me.Label36.Text = "$Referenz eingeben"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(6, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(291, 24)
        Me.Label15.TabIndex = 100
        Me.Label15.Tag = "40"
        Me.Label15.Text = "$Druck kalibrieren"
        '
        'pnlPressureAdjust
        '
        Me.pnlPressureAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressureAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressureAdjust.Controls.Add(Me.Label6)
        Me.pnlPressureAdjust.Controls.Add(Me.Label1)
        Me.pnlPressureAdjust.Controls.Add(Me.llResetPressure)
        Me.pnlPressureAdjust.Controls.Add(Me.lblPressureUnit1)
        Me.pnlPressureAdjust.Controls.Add(Me.txbPressureRefNull)
        Me.pnlPressureAdjust.Controls.Add(Me.btnAdjustPressureNull)
        Me.pnlPressureAdjust.Controls.Add(Me.btnAdjustPressureGain)
        Me.pnlPressureAdjust.Controls.Add(Me.lblPressureUnit2)
        Me.pnlPressureAdjust.Controls.Add(Me.Label31)
        Me.pnlPressureAdjust.Controls.Add(Me.lblPressureValue)
        Me.pnlPressureAdjust.Controls.Add(Me.Label33)
        Me.pnlPressureAdjust.Controls.Add(Me.txbPressureRefGain)
        Me.pnlPressureAdjust.Controls.Add(Me.lblPressureTrend)
        Me.pnlPressureAdjust.Controls.Add(Me.Label35)
        Me.pnlPressureAdjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressureAdjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressureAdjust.Name = "pnlPressureAdjust"
        Me.pnlPressureAdjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressureAdjust.TabIndex = 166
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(7, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 113
        Me.Label6.Tag = "53"
        Me.Label6.Text = "$Justieren (Gain)"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(7, 131)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 112
        Me.Label1.Tag = "52"
        Me.Label1.Text = "$Justieren (Null)"
        '
        'llResetPressure
        '
        Me.llResetPressure.AutoSize = True
        Me.llResetPressure.BackColor = System.Drawing.Color.Transparent
        Me.llResetPressure.Location = New System.Drawing.Point(12, 274)
        Me.llResetPressure.Name = "llResetPressure"
        Me.llResetPressure.Size = New System.Drawing.Size(163, 13)
        Me.llResetPressure.TabIndex = 111
        Me.llResetPressure.TabStop = True
        Me.llResetPressure.Tag = "54"
        Me.llResetPressure.Text = "$Werkjustierung wiederherstellen"
        '
        'lblPressureUnit1
        '
        Me.lblPressureUnit1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPressureUnit1.AutoSize = True
        Me.lblPressureUnit1.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureUnit1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureUnit1.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureUnit1.Location = New System.Drawing.Point(225, 129)
        Me.lblPressureUnit1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblPressureUnit1.Name = "lblPressureUnit1"
        Me.lblPressureUnit1.Size = New System.Drawing.Size(25, 16)
        Me.lblPressureUnit1.TabIndex = 110
        Me.lblPressureUnit1.Text = "Pa"
        '
        'txbPressureRefNull
        '
        Me.txbPressureRefNull.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbPressureRefNull.Enabled = False
        Me.txbPressureRefNull.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPressureRefNull.Location = New System.Drawing.Point(165, 126)
        Me.txbPressureRefNull.MaxLength = 8
        Me.txbPressureRefNull.Name = "txbPressureRefNull"
        Me.txbPressureRefNull.Size = New System.Drawing.Size(60, 22)
        Me.txbPressureRefNull.TabIndex = 108
        Me.txbPressureRefNull.Text = "0"
        '
        'btnAdjustPressureNull
        '
        Me.btnAdjustPressureNull.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjustPressureNull.Location = New System.Drawing.Point(274, 125)
        Me.btnAdjustPressureNull.Name = "btnAdjustPressureNull"
        Me.btnAdjustPressureNull.Size = New System.Drawing.Size(168, 24)
        Me.btnAdjustPressureNull.TabIndex = 107
        Me.btnAdjustPressureNull.Tag = "55"
        Me.btnAdjustPressureNull.Text = "$Justieren"
        '
        'btnAdjustPressureGain
        '
        Me.btnAdjustPressureGain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjustPressureGain.Location = New System.Drawing.Point(274, 149)
        Me.btnAdjustPressureGain.Name = "btnAdjustPressureGain"
        Me.btnAdjustPressureGain.Size = New System.Drawing.Size(168, 24)
        Me.btnAdjustPressureGain.TabIndex = 106
        Me.btnAdjustPressureGain.Tag = "55"
        Me.btnAdjustPressureGain.Text = "$Justieren"
        '
        'lblPressureUnit2
        '
        Me.lblPressureUnit2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPressureUnit2.AutoSize = True
        Me.lblPressureUnit2.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureUnit2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureUnit2.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureUnit2.Location = New System.Drawing.Point(225, 154)
        Me.lblPressureUnit2.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblPressureUnit2.Name = "lblPressureUnit2"
        Me.lblPressureUnit2.Size = New System.Drawing.Size(25, 16)
        Me.lblPressureUnit2.TabIndex = 105
        Me.lblPressureUnit2.Text = "Pa"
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
        Me.Label31.Tag = "40"
        Me.Label31.Text = "$Druck Justieren"
        '
        'lblPressureValue
        '
        Me.lblPressureValue.AutoSize = True
        Me.lblPressureValue.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureValue.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureValue.Location = New System.Drawing.Point(167, 66)
        Me.lblPressureValue.Name = "lblPressureValue"
        Me.lblPressureValue.Size = New System.Drawing.Size(40, 16)
        Me.lblPressureValue.TabIndex = 98
        Me.lblPressureValue.Text = "35.35"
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
        Me.Label33.Tag = "50"
        Me.Label33.Text = "$aktueller Messwert"
        '
        'txbPressureRefGain
        '
        Me.txbPressureRefGain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbPressureRefGain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPressureRefGain.Location = New System.Drawing.Point(165, 151)
        Me.txbPressureRefGain.MaxLength = 8
        Me.txbPressureRefGain.Name = "txbPressureRefGain"
        Me.txbPressureRefGain.Size = New System.Drawing.Size(60, 22)
        Me.txbPressureRefGain.TabIndex = 94
        '
        'lblPressureTrend
        '
        Me.lblPressureTrend.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureTrend.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureTrend.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureTrend.Location = New System.Drawing.Point(167, 90)
        Me.lblPressureTrend.Name = "lblPressureTrend"
        Me.lblPressureTrend.Size = New System.Drawing.Size(81, 18)
        Me.lblPressureTrend.TabIndex = 95
        Me.lblPressureTrend.Text = "+"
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
        Me.Label35.Tag = "51"
        Me.Label35.Text = "$Trend"
        '
        'pnlTempInfo
        '
        Me.pnlTempInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempInfo.Controls.Add(Me.Label3)
        Me.pnlTempInfo.Controls.Add(Me.Label12)
        Me.pnlTempInfo.Controls.Add(Me.Label24)
        Me.pnlTempInfo.Controls.Add(Me.Label25)
        Me.pnlTempInfo.Controls.Add(Me.lblOrgTempId)
        Me.pnlTempInfo.Controls.Add(Me.lblOrgTempDate)
        Me.pnlTempInfo.Controls.Add(Me.Label81)
        Me.pnlTempInfo.Controls.Add(Me.lblUserTempId)
        Me.pnlTempInfo.Controls.Add(Me.lblUserTempDate)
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
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(12, 220)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 18)
        Me.Label3.TabIndex = 113
        Me.Label3.Tag = "63"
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
        Me.Label12.Tag = "64"
        Me.Label12.Text = "$Datum"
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
        Me.Label24.Tag = "62"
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
        Me.Label25.Tag = "64"
        Me.Label25.Text = "$Datum"
        '
        'lblOrgTempId
        '
        Me.lblOrgTempId.AutoSize = True
        Me.lblOrgTempId.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgTempId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgTempId.ForeColor = System.Drawing.Color.Navy
        Me.lblOrgTempId.Location = New System.Drawing.Point(208, 92)
        Me.lblOrgTempId.Name = "lblOrgTempId"
        Me.lblOrgTempId.Size = New System.Drawing.Size(71, 16)
        Me.lblOrgTempId.TabIndex = 108
        Me.lblOrgTempId.Text = "$12345678"
        '
        'lblOrgTempDate
        '
        Me.lblOrgTempDate.AutoSize = True
        Me.lblOrgTempDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgTempDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgTempDate.ForeColor = System.Drawing.Color.Navy
        Me.lblOrgTempDate.Location = New System.Drawing.Point(208, 70)
        Me.lblOrgTempDate.Name = "lblOrgTempDate"
        Me.lblOrgTempDate.Size = New System.Drawing.Size(115, 16)
        Me.lblOrgTempDate.TabIndex = 106
        Me.lblOrgTempDate.Text = "$01.04.2007 16:38"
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
        Me.Label81.Tag = "60"
        Me.Label81.Text = "$Originaljustierung"
        '
        'lblUserTempId
        '
        Me.lblUserTempId.AutoSize = True
        Me.lblUserTempId.BackColor = System.Drawing.Color.Transparent
        Me.lblUserTempId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserTempId.ForeColor = System.Drawing.Color.Navy
        Me.lblUserTempId.Location = New System.Drawing.Point(208, 220)
        Me.lblUserTempId.Name = "lblUserTempId"
        Me.lblUserTempId.Size = New System.Drawing.Size(71, 16)
        Me.lblUserTempId.TabIndex = 105
        Me.lblUserTempId.Text = "$12345678"
        '
        'lblUserTempDate
        '
        Me.lblUserTempDate.AutoSize = True
        Me.lblUserTempDate.BackColor = System.Drawing.Color.Transparent
        Me.lblUserTempDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserTempDate.ForeColor = System.Drawing.Color.Navy
        Me.lblUserTempDate.Location = New System.Drawing.Point(208, 198)
        Me.lblUserTempDate.Name = "lblUserTempDate"
        Me.lblUserTempDate.Size = New System.Drawing.Size(115, 16)
        Me.lblUserTempDate.TabIndex = 103
        Me.lblUserTempDate.Text = "$01.04.2007 16:38"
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
        Me.Label88.Tag = "61"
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
        Me.Label89.Tag = "41"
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
        'pnlTempAdjust
        '
        Me.pnlTempAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempAdjust.Controls.Add(Me.Label7)
        Me.pnlTempAdjust.Controls.Add(Me.llResetTemp)
        Me.pnlTempAdjust.Controls.Add(Me.btnAdjustTemp)
        Me.pnlTempAdjust.Controls.Add(Me.lblTempUnit)
        Me.pnlTempAdjust.Controls.Add(Me.Label37)
        Me.pnlTempAdjust.Controls.Add(Me.lblTempValue)
        Me.pnlTempAdjust.Controls.Add(Me.Label39)
        Me.pnlTempAdjust.Controls.Add(Me.txbTempRef)
        Me.pnlTempAdjust.Controls.Add(Me.lblTempTrend)
        Me.pnlTempAdjust.Controls.Add(Me.Label41)
        Me.pnlTempAdjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempAdjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempAdjust.Name = "pnlTempAdjust"
        Me.pnlTempAdjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempAdjust.TabIndex = 44
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(7, 129)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 16)
        Me.Label7.TabIndex = 114
        Me.Label7.Tag = "70"
        Me.Label7.Text = "$Justieren"
        '
        'llResetTemp
        '
        Me.llResetTemp.AutoSize = True
        Me.llResetTemp.BackColor = System.Drawing.Color.Transparent
        Me.llResetTemp.Location = New System.Drawing.Point(18, 271)
        Me.llResetTemp.Name = "llResetTemp"
        Me.llResetTemp.Size = New System.Drawing.Size(163, 13)
        Me.llResetTemp.TabIndex = 113
        Me.llResetTemp.TabStop = True
        Me.llResetTemp.Tag = "54"
        Me.llResetTemp.Text = "$Werkjustierung wiederherstellen"
        '
        'btnAdjustTemp
        '
        Me.btnAdjustTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjustTemp.Location = New System.Drawing.Point(285, 125)
        Me.btnAdjustTemp.Name = "btnAdjustTemp"
        Me.btnAdjustTemp.Size = New System.Drawing.Size(168, 24)
        Me.btnAdjustTemp.TabIndex = 112
        Me.btnAdjustTemp.Tag = "55"
        Me.btnAdjustTemp.Text = "$Justieren"
        '
        'lblTempUnit
        '
        Me.lblTempUnit.AutoSize = True
        Me.lblTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblTempUnit.Location = New System.Drawing.Point(226, 129)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(22, 16)
        Me.lblTempUnit.TabIndex = 105
        Me.lblTempUnit.Text = "°C"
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
        Me.Label37.Tag = "41"
        Me.Label37.Text = "$Temperatur Justieren"
        '
        'lblTempValue
        '
        Me.lblTempValue.AutoSize = True
        Me.lblTempValue.BackColor = System.Drawing.Color.Transparent
        Me.lblTempValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempValue.ForeColor = System.Drawing.Color.Navy
        Me.lblTempValue.Location = New System.Drawing.Point(167, 66)
        Me.lblTempValue.Name = "lblTempValue"
        Me.lblTempValue.Size = New System.Drawing.Size(40, 16)
        Me.lblTempValue.TabIndex = 98
        Me.lblTempValue.Text = "23.18"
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
        Me.Label39.Tag = "50"
        Me.Label39.Text = "$aktueller Messwert"
        '
        'txbTempRef
        '
        Me.txbTempRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbTempRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbTempRef.Location = New System.Drawing.Point(165, 127)
        Me.txbTempRef.MaxLength = 8
        Me.txbTempRef.Name = "txbTempRef"
        Me.txbTempRef.Size = New System.Drawing.Size(60, 22)
        Me.txbTempRef.TabIndex = 94
        '
        'lblTempTrend
        '
        Me.lblTempTrend.BackColor = System.Drawing.Color.Transparent
        Me.lblTempTrend.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempTrend.ForeColor = System.Drawing.Color.Navy
        Me.lblTempTrend.Location = New System.Drawing.Point(167, 90)
        Me.lblTempTrend.Name = "lblTempTrend"
        Me.lblTempTrend.Size = New System.Drawing.Size(124, 18)
        Me.lblTempTrend.TabIndex = 95
        Me.lblTempTrend.Text = "+"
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
        Me.Label41.Tag = "51"
        Me.Label41.Text = "$Trend"
        '
        'pnlPressureChart
        '
        Me.pnlPressureChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressureChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressureChart.Controls.Add(Me.lblChartSpan)
        Me.pnlPressureChart.Controls.Add(Me.TrackBar1)
        Me.pnlPressureChart.Controls.Add(Me.RoChart1)
        Me.pnlPressureChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressureChart.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressureChart.Name = "pnlPressureChart"
        Me.pnlPressureChart.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressureChart.TabIndex = 94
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
        Me.RoChart1.Size = New System.Drawing.Size(506, 296)
        Me.RoChart1.TabIndex = 0
        Me.RoChart1.Util = RoChart.RoChart.eUtil.None
        '
        'pnlPressureInfo
        '
        Me.pnlPressureInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressureInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressureInfo.Controls.Add(Me.Label8)
        Me.pnlPressureInfo.Controls.Add(Me.Label9)
        Me.pnlPressureInfo.Controls.Add(Me.Label5)
        Me.pnlPressureInfo.Controls.Add(Me.Label4)
        Me.pnlPressureInfo.Controls.Add(Me.lblOrgPressureId)
        Me.pnlPressureInfo.Controls.Add(Me.lblOrgPressureDate)
        Me.pnlPressureInfo.Controls.Add(Me.Label43)
        Me.pnlPressureInfo.Controls.Add(Me.lblUserPressureId)
        Me.pnlPressureInfo.Controls.Add(Me.lblUserPressureDate)
        Me.pnlPressureInfo.Controls.Add(Me.Label22)
        Me.pnlPressureInfo.Controls.Add(Me.Label10)
        Me.pnlPressureInfo.Controls.Add(Me.lblHumiNa)
        Me.pnlPressureInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressureInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPressureInfo.ForeColor = System.Drawing.Color.Navy
        Me.pnlPressureInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressureInfo.Name = "pnlPressureInfo"
        Me.pnlPressureInfo.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressureInfo.TabIndex = 43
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
        Me.Label8.Tag = "63"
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
        Me.Label9.Tag = "64"
        Me.Label9.Text = "$Datum"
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
        Me.Label5.Tag = "62"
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
        Me.Label4.Tag = "64"
        Me.Label4.Text = "$Datum"
        '
        'lblOrgPressureId
        '
        Me.lblOrgPressureId.AutoSize = True
        Me.lblOrgPressureId.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgPressureId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgPressureId.ForeColor = System.Drawing.Color.Navy
        Me.lblOrgPressureId.Location = New System.Drawing.Point(208, 121)
        Me.lblOrgPressureId.Name = "lblOrgPressureId"
        Me.lblOrgPressureId.Size = New System.Drawing.Size(71, 16)
        Me.lblOrgPressureId.TabIndex = 94
        Me.lblOrgPressureId.Text = "$12345678"
        '
        'lblOrgPressureDate
        '
        Me.lblOrgPressureDate.AutoSize = True
        Me.lblOrgPressureDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgPressureDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgPressureDate.ForeColor = System.Drawing.Color.Navy
        Me.lblOrgPressureDate.Location = New System.Drawing.Point(208, 99)
        Me.lblOrgPressureDate.Name = "lblOrgPressureDate"
        Me.lblOrgPressureDate.Size = New System.Drawing.Size(115, 16)
        Me.lblOrgPressureDate.TabIndex = 90
        Me.lblOrgPressureDate.Text = "$01.04.2007 16:38"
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
        Me.Label43.Tag = "60"
        Me.Label43.Text = "$Originaljustierung"
        '
        'lblUserPressureId
        '
        Me.lblUserPressureId.AutoSize = True
        Me.lblUserPressureId.BackColor = System.Drawing.Color.Transparent
        Me.lblUserPressureId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserPressureId.ForeColor = System.Drawing.Color.Navy
        Me.lblUserPressureId.Location = New System.Drawing.Point(208, 241)
        Me.lblUserPressureId.Name = "lblUserPressureId"
        Me.lblUserPressureId.Size = New System.Drawing.Size(71, 16)
        Me.lblUserPressureId.TabIndex = 88
        Me.lblUserPressureId.Text = "$12345678"
        '
        'lblUserPressureDate
        '
        Me.lblUserPressureDate.AutoSize = True
        Me.lblUserPressureDate.BackColor = System.Drawing.Color.Transparent
        Me.lblUserPressureDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserPressureDate.ForeColor = System.Drawing.Color.Navy
        Me.lblUserPressureDate.Location = New System.Drawing.Point(208, 219)
        Me.lblUserPressureDate.Name = "lblUserPressureDate"
        Me.lblUserPressureDate.Size = New System.Drawing.Size(115, 16)
        Me.lblUserPressureDate.TabIndex = 80
        Me.lblUserPressureDate.Text = "$01.04.2007 16:38"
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
        Me.Label22.Tag = "61"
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
        Me.Label10.Text = "$Druck"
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
        'cmsTempCalibTable
        '
        Me.cmsTempCalibTable.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDeleteTempCalib, Me.cmDeleteAllTempCalib})
        Me.cmsTempCalibTable.Name = "ContextMenuStrip1"
        Me.cmsTempCalibTable.Size = New System.Drawing.Size(244, 48)
        '
        'cmDeleteTempCalib
        '
        Me.cmDeleteTempCalib.Name = "cmDeleteTempCalib"
        Me.cmDeleteTempCalib.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteTempCalib.Tag = "305"
        Me.cmDeleteTempCalib.Text = "$Selektierter Messpunkt löschen"
        '
        'cmDeleteAllTempCalib
        '
        Me.cmDeleteAllTempCalib.Name = "cmDeleteAllTempCalib"
        Me.cmDeleteAllTempCalib.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteAllTempCalib.Tag = "306"
        Me.cmDeleteAllTempCalib.Text = "$Alle Messpunkte löschen"
        '
        'frmAdjustPF4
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
        Me.Name = "frmAdjustPF4"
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
        Me.pnlTempCalibrate.ResumeLayout(False)
        Me.pnlTempCalibrate.PerformLayout()
        Me.cmsDiffPressCalibTable.ResumeLayout(False)
        Me.pnlPressureCalibrate.ResumeLayout(False)
        Me.pnlPressureCalibrate.PerformLayout()
        Me.pnlPressureAdjust.ResumeLayout(False)
        Me.pnlPressureAdjust.PerformLayout()
        Me.pnlTempInfo.ResumeLayout(False)
        Me.pnlTempInfo.PerformLayout()
        Me.pnlTempAdjust.ResumeLayout(False)
        Me.pnlTempAdjust.PerformLayout()
        Me.pnlPressureChart.ResumeLayout(False)
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPressureInfo.ResumeLayout(False)
        Me.pnlPressureInfo.PerformLayout()
        Me.cmsTempCalibTable.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
