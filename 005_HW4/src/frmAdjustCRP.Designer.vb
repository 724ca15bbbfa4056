<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustCRP
    Inherits HW4.MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kalibrieren")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Druck", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjustCRP))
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
        Me.pnlPressureCalibrate = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lvDiffPressCalib = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = DirectCast(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = DirectCast(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = DirectCast(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsDiffPressCalibTable = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmDeleteDiffPressCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeleteAllDiffPressCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.lblRefUnit = New System.Windows.Forms.Label
        Me.cbZugang2 = New System.Windows.Forms.ComboBox
        Me.lblPressureTrend2 = New System.Windows.Forms.Label
        Me.lblPressureValue2 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.llDiffPressAquire = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbDpRef = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.llDiffPressCreateCalibReport = New System.Windows.Forms.LinkLabel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.pnlPressureAdjust = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.llResetPressure = New System.Windows.Forms.LinkLabel
        Me.btnAdjustPressureGain = New System.Windows.Forms.Button
        Me.btnAdjustPressureNull = New System.Windows.Forms.Button
        Me.cbZugang1 = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPressureValue = New System.Windows.Forms.Label
        Me.lblPressureUnit2 = New System.Windows.Forms.Label
        Me.lblPressureTrend = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.txbPressureRefGain = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.pnlPressureChart = New System.Windows.Forms.Panel
        Me.lblChartSpan = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.RoChart1 = New RoChart.RoChart
        Me.pnlPressureInfo = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblOrgPressureDate = New System.Windows.Forms.Label
        Me.lblOrgPressureId = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.lblUserPressureDate = New System.Windows.Forms.Label
        Me.lblUserPressureId = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.pbProg = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UiUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlPressureCalibrate.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.cmsDiffPressCalibTable.SuspendLayout()
        Me.pnlPressureAdjust.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlPressureChart.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPressureInfo.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureCalibrate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureAdjust)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureChart)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPressureInfo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProgress)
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
        TreeNode1.Name = "pnlPressureAdjust"
        TreeNode1.Tag = "42"
        TreeNode1.Text = "$Justieren"
        TreeNode2.Name = "pnlPressureCalibrate"
        TreeNode2.Tag = "44"
        TreeNode2.Text = "$Kalibrieren"
        TreeNode3.Name = "pnlPressureChart"
        TreeNode3.Tag = "43"
        TreeNode3.Text = "$Chart"
        TreeNode4.Name = "pnlPressureInfo"
        TreeNode4.Tag = "40"
        TreeNode4.Text = "$Druck"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlPressureCalibrate
        '
        Me.pnlPressureCalibrate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressureCalibrate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressureCalibrate.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlPressureCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressureCalibrate.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressureCalibrate.Name = "pnlPressureCalibrate"
        Me.pnlPressureCalibrate.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressureCalibrate.TabIndex = 167
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.lvDiffPressCalib, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRefUnit, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cbZugang2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPressureTrend2, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPressureValue2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.llDiffPressAquire, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbDpRef, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.llDiffPressCreateCalibReport, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label36, 0, 6)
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
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel1.TabIndex = 116
        '
        'lvDiffPressCalib
        '
        Me.lvDiffPressCalib.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvDiffPressCalib.ContextMenuStrip = Me.cmsDiffPressCalibTable
        Me.lvDiffPressCalib.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDiffPressCalib.FullRowSelect = True
        Me.lvDiffPressCalib.GridLines = True
        Me.lvDiffPressCalib.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvDiffPressCalib.Location = New System.Drawing.Point(313, 38)
        Me.lvDiffPressCalib.MultiSelect = False
        Me.lvDiffPressCalib.Name = "lvDiffPressCalib"
        Me.TableLayoutPanel1.SetRowSpan(Me.lvDiffPressCalib, 10)
        Me.lvDiffPressCalib.Size = New System.Drawing.Size(180, 245)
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
        'lblRefUnit
        '
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblRefUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRefUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblRefUnit.Location = New System.Drawing.Point(260, 131)
        Me.lblRefUnit.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.Size = New System.Drawing.Size(47, 24)
        Me.lblRefUnit.TabIndex = 113
        Me.lblRefUnit.Text = "pa"
        Me.lblRefUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbZugang2
        '
        Me.cbZugang2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbZugang2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbZugang2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbZugang2.FormattingEnabled = True
        Me.cbZugang2.Location = New System.Drawing.Point(163, 48)
        Me.cbZugang2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbZugang2.Name = "cbZugang2"
        Me.cbZugang2.Size = New System.Drawing.Size(94, 23)
        Me.cbZugang2.TabIndex = 115
        '
        'lblPressureTrend2
        '
        Me.lblPressureTrend2.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureTrend2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPressureTrend2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureTrend2.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureTrend2.Location = New System.Drawing.Point(163, 95)
        Me.lblPressureTrend2.Name = "lblPressureTrend2"
        Me.lblPressureTrend2.Size = New System.Drawing.Size(94, 24)
        Me.lblPressureTrend2.TabIndex = 107
        Me.lblPressureTrend2.Text = "+"
        Me.lblPressureTrend2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPressureValue2
        '
        Me.lblPressureValue2.AutoSize = True
        Me.lblPressureValue2.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureValue2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPressureValue2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureValue2.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureValue2.Location = New System.Drawing.Point(163, 71)
        Me.lblPressureValue2.Name = "lblPressureValue2"
        Me.lblPressureValue2.Size = New System.Drawing.Size(94, 24)
        Me.lblPressureValue2.TabIndex = 110
        Me.lblPressureValue2.Text = "35.35"
        Me.lblPressureValue2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label15, 4)
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(13, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(480, 25)
        Me.Label15.TabIndex = 100
        Me.Label15.Tag = "44"
        Me.Label15.Text = "$Druck kalibrieren"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llDiffPressAquire
        '
        Me.llDiffPressAquire.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.llDiffPressAquire, 2)
        Me.llDiffPressAquire.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llDiffPressAquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDiffPressAquire.Location = New System.Drawing.Point(13, 227)
        Me.llDiffPressAquire.Name = "llDiffPressAquire"
        Me.llDiffPressAquire.Size = New System.Drawing.Size(244, 24)
        Me.llDiffPressAquire.TabIndex = 104
        Me.llDiffPressAquire.TabStop = True
        Me.llDiffPressAquire.Tag = "300"
        Me.llDiffPressAquire.Text = "$Messwert erfassen"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(13, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 111
        Me.Label3.Tag = "403"
        Me.Label3.Text = "$Zugang"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDpRef
        '
        Me.tbDpRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbDpRef.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDpRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDpRef.Location = New System.Drawing.Point(163, 132)
        Me.tbDpRef.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbDpRef.MaxLength = 8
        Me.tbDpRef.Name = "tbDpRef"
        Me.tbDpRef.Size = New System.Drawing.Size(94, 22)
        Me.tbDpRef.TabIndex = 106
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(13, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 111
        Me.Label2.Tag = "50"
        Me.Label2.Text = "$aktueller Messwert"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llDiffPressCreateCalibReport
        '
        Me.llDiffPressCreateCalibReport.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.llDiffPressCreateCalibReport, 2)
        Me.llDiffPressCreateCalibReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llDiffPressCreateCalibReport.Enabled = False
        Me.llDiffPressCreateCalibReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDiffPressCreateCalibReport.Location = New System.Drawing.Point(13, 251)
        Me.llDiffPressCreateCalibReport.Name = "llDiffPressCreateCalibReport"
        Me.llDiffPressCreateCalibReport.Size = New System.Drawing.Size(244, 24)
        Me.llDiffPressCreateCalibReport.TabIndex = 112
        Me.llDiffPressCreateCalibReport.TabStop = True
        Me.llDiffPressCreateCalibReport.Tag = "301"
        Me.llDiffPressCreateCalibReport.Text = "$Kalibrierprotokoll erstellen"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(13, 95)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 24)
        Me.Label11.TabIndex = 109
        Me.Label11.Tag = "51"
        Me.Label11.Text = "$Trend"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(13, 131)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(144, 24)
        Me.Label36.TabIndex = 108
        Me.Label36.Tag = "119"
        Me.Label36.Text = "$Referenz eingeben"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPressureAdjust
        '
        Me.pnlPressureAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressureAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressureAdjust.Controls.Add(Me.TableLayoutPanel2)
        Me.pnlPressureAdjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressureAdjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressureAdjust.Name = "pnlPressureAdjust"
        Me.pnlPressureAdjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressureAdjust.TabIndex = 166
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.llResetPressure, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdjustPressureGain, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdjustPressureNull, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cbZugang1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPressureValue, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPressureUnit2, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPressureTrend, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label33, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txbPressureRefGain, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label35, 0, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel2.RowCount = 11
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel2.TabIndex = 118
        '
        'llResetPressure
        '
        Me.llResetPressure.AutoSize = True
        Me.llResetPressure.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.SetColumnSpan(Me.llResetPressure, 2)
        Me.llResetPressure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llResetPressure.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.llResetPressure.Location = New System.Drawing.Point(13, 251)
        Me.llResetPressure.Name = "llResetPressure"
        Me.llResetPressure.Size = New System.Drawing.Size(244, 24)
        Me.llResetPressure.TabIndex = 111
        Me.llResetPressure.TabStop = True
        Me.llResetPressure.Tag = "54"
        Me.llResetPressure.Text = "$Werkjustierung wiederherstellen"
        Me.llResetPressure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAdjustPressureGain
        '
        Me.btnAdjustPressureGain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjustPressureGain.Location = New System.Drawing.Point(310, 155)
        Me.btnAdjustPressureGain.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAdjustPressureGain.Name = "btnAdjustPressureGain"
        Me.btnAdjustPressureGain.Size = New System.Drawing.Size(150, 24)
        Me.btnAdjustPressureGain.TabIndex = 106
        Me.btnAdjustPressureGain.Tag = "55"
        Me.btnAdjustPressureGain.Text = "$Justieren"
        '
        'btnAdjustPressureNull
        '
        Me.btnAdjustPressureNull.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjustPressureNull.Location = New System.Drawing.Point(310, 131)
        Me.btnAdjustPressureNull.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAdjustPressureNull.Name = "btnAdjustPressureNull"
        Me.btnAdjustPressureNull.Size = New System.Drawing.Size(150, 24)
        Me.btnAdjustPressureNull.TabIndex = 107
        Me.btnAdjustPressureNull.Tag = "55"
        Me.btnAdjustPressureNull.Text = "$Justieren"
        '
        'cbZugang1
        '
        Me.cbZugang1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbZugang1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbZugang1.FormattingEnabled = True
        Me.cbZugang1.Location = New System.Drawing.Point(163, 48)
        Me.cbZugang1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbZugang1.Name = "cbZugang1"
        Me.cbZugang1.Size = New System.Drawing.Size(94, 23)
        Me.cbZugang1.TabIndex = 117
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label31, 4)
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Location = New System.Drawing.Point(13, 10)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(444, 25)
        Me.Label31.TabIndex = 100
        Me.Label31.Tag = "42"
        Me.Label31.Text = "$Druck Justieren"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(13, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 24)
        Me.Label6.TabIndex = 113
        Me.Label6.Tag = "53"
        Me.Label6.Text = "$Justieren (Gain)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(13, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 24)
        Me.Label7.TabIndex = 116
        Me.Label7.Tag = "403"
        Me.Label7.Text = "$Zugang"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPressureValue
        '
        Me.lblPressureValue.AutoSize = True
        Me.lblPressureValue.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPressureValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureValue.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureValue.Location = New System.Drawing.Point(163, 71)
        Me.lblPressureValue.Name = "lblPressureValue"
        Me.lblPressureValue.Size = New System.Drawing.Size(94, 24)
        Me.lblPressureValue.TabIndex = 98
        Me.lblPressureValue.Text = "35.35"
        Me.lblPressureValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPressureUnit2
        '
        Me.lblPressureUnit2.AutoSize = True
        Me.lblPressureUnit2.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureUnit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPressureUnit2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureUnit2.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureUnit2.Location = New System.Drawing.Point(260, 155)
        Me.lblPressureUnit2.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblPressureUnit2.Name = "lblPressureUnit2"
        Me.lblPressureUnit2.Size = New System.Drawing.Size(47, 24)
        Me.lblPressureUnit2.TabIndex = 105
        Me.lblPressureUnit2.Text = "Pa"
        Me.lblPressureUnit2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPressureTrend
        '
        Me.lblPressureTrend.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureTrend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPressureTrend.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureTrend.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureTrend.Location = New System.Drawing.Point(163, 95)
        Me.lblPressureTrend.Name = "lblPressureTrend"
        Me.lblPressureTrend.Size = New System.Drawing.Size(94, 24)
        Me.lblPressureTrend.TabIndex = 95
        Me.lblPressureTrend.Text = "+"
        Me.lblPressureTrend.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(13, 131)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 24)
        Me.Label1.TabIndex = 112
        Me.Label1.Tag = "52"
        Me.Label1.Text = "$Justieren (Null)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(13, 71)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(144, 24)
        Me.Label33.TabIndex = 99
        Me.Label33.Tag = "50"
        Me.Label33.Text = "$aktueller Messwert"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbPressureRefGain
        '
        Me.txbPressureRefGain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbPressureRefGain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbPressureRefGain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPressureRefGain.Location = New System.Drawing.Point(163, 158)
        Me.txbPressureRefGain.MaxLength = 8
        Me.txbPressureRefGain.Name = "txbPressureRefGain"
        Me.txbPressureRefGain.Size = New System.Drawing.Size(94, 22)
        Me.txbPressureRefGain.TabIndex = 94
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(13, 95)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(144, 24)
        Me.Label35.TabIndex = 97
        Me.Label35.Tag = "51"
        Me.Label35.Text = "$Trend"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.RoChart1.ColorOffset = 0
        Me.RoChart1.ContextMenuStripDisabled = False
        Me.RoChart1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RoChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RoChart1.GridAlign = 0
        Me.RoChart1.HideYAxisText = False
        Me.RoChart1.Location = New System.Drawing.Point(0, 0)
        Me.RoChart1.Name = "RoChart1"
        Me.RoChart1.PropBag = resources.GetString("RoChart1.PropBag")
        Me.RoChart1.Size = New System.Drawing.Size(506, 296)
        Me.RoChart1.TabIndex = 0
        Me.RoChart1.Util = RoChart.RoChart.eUtil.None
        Me.RoChart1.ZoomXOnly = False
        '
        'pnlPressureInfo
        '
        Me.pnlPressureInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPressureInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPressureInfo.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlPressureInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPressureInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPressureInfo.ForeColor = System.Drawing.Color.Navy
        Me.pnlPressureInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlPressureInfo.Name = "pnlPressureInfo"
        Me.pnlPressureInfo.Size = New System.Drawing.Size(510, 300)
        Me.pnlPressureInfo.TabIndex = 43
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblOrgPressureDate, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblOrgPressureId, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label43, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblUserPressureDate, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.lblUserPressureId, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label22, 0, 6)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel3.RowCount = 10
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel3.TabIndex = 123
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label10, 4)
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(13, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(480, 25)
        Me.Label10.TabIndex = 72
        Me.Label10.Tag = "40"
        Me.Label10.Text = "$Druck"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgPressureDate
        '
        Me.lblOrgPressureDate.AutoSize = True
        Me.lblOrgPressureDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgPressureDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrgPressureDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgPressureDate.ForeColor = System.Drawing.Color.Navy
        Me.lblOrgPressureDate.Location = New System.Drawing.Point(163, 71)
        Me.lblOrgPressureDate.Name = "lblOrgPressureDate"
        Me.lblOrgPressureDate.Size = New System.Drawing.Size(330, 24)
        Me.lblOrgPressureDate.TabIndex = 90
        Me.lblOrgPressureDate.Text = "$01.04.2007 16:38"
        Me.lblOrgPressureDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgPressureId
        '
        Me.lblOrgPressureId.AutoSize = True
        Me.lblOrgPressureId.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgPressureId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrgPressureId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgPressureId.ForeColor = System.Drawing.Color.Navy
        Me.lblOrgPressureId.Location = New System.Drawing.Point(163, 95)
        Me.lblOrgPressureId.Name = "lblOrgPressureId"
        Me.lblOrgPressureId.Size = New System.Drawing.Size(330, 24)
        Me.lblOrgPressureId.TabIndex = 94
        Me.lblOrgPressureId.Text = "$12345678"
        Me.lblOrgPressureId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(13, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 24)
        Me.Label8.TabIndex = 100
        Me.Label8.Tag = "63"
        Me.Label8.Text = "$HW4 ID"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label43.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Navy
        Me.Label43.Location = New System.Drawing.Point(13, 47)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(144, 24)
        Me.Label43.TabIndex = 91
        Me.Label43.Tag = "60"
        Me.Label43.Text = "$Originaljustierung"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserPressureDate
        '
        Me.lblUserPressureDate.AutoSize = True
        Me.lblUserPressureDate.BackColor = System.Drawing.Color.Transparent
        Me.lblUserPressureDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUserPressureDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserPressureDate.ForeColor = System.Drawing.Color.Navy
        Me.lblUserPressureDate.Location = New System.Drawing.Point(163, 215)
        Me.lblUserPressureDate.Name = "lblUserPressureDate"
        Me.lblUserPressureDate.Size = New System.Drawing.Size(330, 24)
        Me.lblUserPressureDate.TabIndex = 80
        Me.lblUserPressureDate.Text = "$01.04.2007 16:38"
        Me.lblUserPressureDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserPressureId
        '
        Me.lblUserPressureId.AutoSize = True
        Me.lblUserPressureId.BackColor = System.Drawing.Color.Transparent
        Me.lblUserPressureId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUserPressureId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserPressureId.ForeColor = System.Drawing.Color.Navy
        Me.lblUserPressureId.Location = New System.Drawing.Point(163, 239)
        Me.lblUserPressureId.Name = "lblUserPressureId"
        Me.lblUserPressureId.Size = New System.Drawing.Size(330, 24)
        Me.lblUserPressureId.TabIndex = 88
        Me.lblUserPressureId.Text = "$12345678"
        Me.lblUserPressureId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(13, 215)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 24)
        Me.Label9.TabIndex = 99
        Me.Label9.Tag = "64"
        Me.Label9.Text = "$Datum"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(13, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 24)
        Me.Label4.TabIndex = 96
        Me.Label4.Tag = "64"
        Me.Label4.Text = "$Datum"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(13, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 24)
        Me.Label5.TabIndex = 97
        Me.Label5.Tag = "62"
        Me.Label5.Text = "$Brasatra ID"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(13, 191)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(144, 24)
        Me.Label22.TabIndex = 81
        Me.Label22.Tag = "61"
        Me.Label22.Text = "$letzte Justierung"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProgress.Controls.Add(Me.pbProg)
        Me.pnlProgress.Location = New System.Drawing.Point(155, 100)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(200, 100)
        Me.pnlProgress.TabIndex = 235
        Me.pnlProgress.Visible = False
        '
        'pbProg
        '
        Me.pbProg.ForeColor = System.Drawing.Color.DodgerBlue
        Me.pbProg.Location = New System.Drawing.Point(13, 41)
        Me.pbProg.Name = "pbProg"
        Me.pbProg.Size = New System.Drawing.Size(172, 16)
        Me.pbProg.TabIndex = 0
        Me.pbProg.Value = 50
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
        'UiUpdateTimer
        '
        Me.UiUpdateTimer.Interval = 5000
        '
        'frmAdjustCRP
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
        Me.Name = "frmAdjustCRP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "40"
        Me.Text = "$Fühler justieren"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlPressureCalibrate.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.cmsDiffPressCalibTable.ResumeLayout(False)
        Me.pnlPressureAdjust.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.pnlPressureChart.ResumeLayout(False)
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPressureInfo.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.pnlProgress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents pnlPressureInfo As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPressureAdjust As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblUserPressureDate As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblPressureValue As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txbPressureRefGain As System.Windows.Forms.TextBox
    Friend WithEvents lblPressureTrend As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblUserPressureId As System.Windows.Forms.Label
    Friend WithEvents lblPressureUnit2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblOrgPressureId As System.Windows.Forms.Label
    Friend WithEvents lblOrgPressureDate As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UiUpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents pnlPressureChart As System.Windows.Forms.Panel
    Friend WithEvents RoChart1 As RoChart.RoChart
    Friend WithEvents lblChartSpan As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents llResetPressure As System.Windows.Forms.LinkLabel
    Friend WithEvents btnAdjustPressureNull As System.Windows.Forms.Button
    Friend WithEvents btnAdjustPressureGain As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlPressureCalibrate As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblRefUnit As System.Windows.Forms.Label
    Friend WithEvents llDiffPressCreateCalibReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPressureValue2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbDpRef As System.Windows.Forms.TextBox
    Friend WithEvents lblPressureTrend2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lvDiffPressCalib As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents llDiffPressAquire As System.Windows.Forms.LinkLabel
    Friend WithEvents cmsDiffPressCalibTable As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmDeleteDiffPressCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeleteAllDiffPressCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents pbProg As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbZugang2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbZugang1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
End Class
