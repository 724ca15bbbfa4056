<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustAZHL
    Inherits HW4.MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Justieren")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kalibrieren")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Feuchte", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Kalibrieren")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Chart")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Temperatur", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjustAZHL))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.pnlHumiAdjust = New System.Windows.Forms.Panel()
        Me.lblHumiUnit2 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblHumiValue = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txbHumiRef = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.llAdjustHumi = New System.Windows.Forms.LinkLabel()
        Me.pnlHumiCalibrate = New System.Windows.Forms.Panel()
        Me.lvHumiCalib = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = (CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader))
        Me.ColumnHeader5 = (CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader))
        Me.ColumnHeader6 = (CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader))
        Me.cmsHumiCalibTable = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmDeleteHumiCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDeleteAllHumiCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.llHumiAcquire = New System.Windows.Forms.LinkLabel()
        Me.lblHumiUnit = New System.Windows.Forms.Label()
        Me.llHumiCreateCalibReport = New System.Windows.Forms.LinkLabel()
        Me.lblHumiValue2 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbHumiRef2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pnlTempCalibrate = New System.Windows.Forms.Panel()
        Me.llTempAquire = New System.Windows.Forms.LinkLabel()
        Me.lvTempCalib = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = (CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader))
        Me.ColumnHeader2 = (CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader))
        Me.ColumnHeader3 = (CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader))
        Me.cmsTempCalibTable = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmDeleteTempCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDeleteAllTempCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTempUnit = New System.Windows.Forms.Label()
        Me.llTempCreateCalibReport = New System.Windows.Forms.LinkLabel()
        Me.lblTempValue = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbTempRef = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnlHumiChart = New System.Windows.Forms.Panel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.lblChartSpan = New System.Windows.Forms.Label()
        Me.RoChart1 = New RoChart.RoChart()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlHumiAdjust.SuspendLayout()
        Me.pnlHumiCalibrate.SuspendLayout()
        Me.cmsHumiCalibTable.SuspendLayout()
        Me.pnlTempCalibrate.SuspendLayout()
        Me.cmsTempCalibTable.SuspendLayout()
        Me.pnlHumiChart.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(674, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClose})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "10"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(134, 22)
        Me.tsmClose.Tag = "13"
        Me.tsmClose.Text = "$Schliessen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmHelp, Me.ToolStripSeparator1, Me.tsmAbout})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.HilfeToolStripMenuItem.Tag = "21"
        Me.HilfeToolStripMenuItem.Text = "$Hilfe"
        '
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(139, 22)
        Me.tsmHelp.Tag = "26"
        Me.tsmHelp.Text = "$Hilfe"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(136, 6)
        '
        'tsmAbout
        '
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.Size = New System.Drawing.Size(139, 22)
        Me.tsmAbout.Tag = "27"
        Me.tsmAbout.Text = "$ueber HW4"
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiCalibrate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempCalibrate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlHumiChart)
        Me.SplitContainer1.Size = New System.Drawing.Size(674, 300)
        Me.SplitContainer1.SplitterDistance = 160
        Me.SplitContainer1.TabIndex = 1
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
        TreeNode2.Name = "pnlHumiCalibrate"
        TreeNode2.Tag = "109"
        TreeNode2.Text = "$Kalibrieren"
        TreeNode3.Name = "pnlHumiChart"
        TreeNode3.Tag = "57"
        TreeNode3.Text = "$Chart"
        TreeNode4.Name = ""
        TreeNode4.Tag = "16"
        TreeNode4.Text = "$Feuchte"
        TreeNode5.Name = "pnlTempCalibrate"
        TreeNode5.Tag = "109"
        TreeNode5.Text = "$Kalibrieren"
        TreeNode6.Name = "pnlHumiChart_2"
        TreeNode6.Tag = "57"
        TreeNode6.Text = "$Chart"
        TreeNode7.Name = ""
        TreeNode7.Text = "$Temperatur"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode7})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 0
        '
        'pnlHumiAdjust
        '
        Me.pnlHumiAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHumiAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHumiAdjust.Controls.Add(Me.lblHumiUnit2)
        Me.pnlHumiAdjust.Controls.Add(Me.Label31)
        Me.pnlHumiAdjust.Controls.Add(Me.lblHumiValue)
        Me.pnlHumiAdjust.Controls.Add(Me.Label33)
        Me.pnlHumiAdjust.Controls.Add(Me.txbHumiRef)
        Me.pnlHumiAdjust.Controls.Add(Me.Label36)
        Me.pnlHumiAdjust.Controls.Add(Me.llAdjustHumi)
        Me.pnlHumiAdjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHumiAdjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlHumiAdjust.Name = "pnlHumiAdjust"
        Me.pnlHumiAdjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlHumiAdjust.TabIndex = 0
        '
        'lblHumiUnit2
        '
        Me.lblHumiUnit2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHumiUnit2.AutoSize = True
        Me.lblHumiUnit2.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiUnit2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiUnit2.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiUnit2.Location = New System.Drawing.Point(229, 116)
        Me.lblHumiUnit2.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblHumiUnit2.Name = "lblHumiUnit2"
        Me.lblHumiUnit2.Size = New System.Drawing.Size(32, 16)
        Me.lblHumiUnit2.TabIndex = 113
        Me.lblHumiUnit2.Text = "%rH"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Location = New System.Drawing.Point(6, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(291, 24)
        Me.Label31.TabIndex = 112
        Me.Label31.Tag = "50"
        Me.Label31.Text = "$Feuchte Justieren"
        '
        'lblHumiValue
        '
        Me.lblHumiValue.AutoSize = True
        Me.lblHumiValue.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiValue.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiValue.Location = New System.Drawing.Point(167, 66)
        Me.lblHumiValue.Name = "lblHumiValue"
        Me.lblHumiValue.Size = New System.Drawing.Size(12, 16)
        Me.lblHumiValue.TabIndex = 110
        Me.lblHumiValue.Text = "-"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(6, 66)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(128, 16)
        Me.Label33.TabIndex = 111
        Me.Label33.Tag = "51"
        Me.Label33.Text = "$aktueller Messwert"
        '
        'txbHumiRef
        '
        Me.txbHumiRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbHumiRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbHumiRef.Location = New System.Drawing.Point(166, 114)
        Me.txbHumiRef.MaxLength = 8
        Me.txbHumiRef.Name = "txbHumiRef"
        Me.txbHumiRef.Size = New System.Drawing.Size(60, 22)
        Me.txbHumiRef.TabIndex = 107
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(6, 116)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(136, 16)
        Me.Label36.TabIndex = 108
        Me.Label36.Tag = "53"
        Me.Label36.Text = "$Referenz eingeben"
        '
        'llAdjustHumi
        '
        Me.llAdjustHumi.BackColor = System.Drawing.Color.Transparent
        Me.llAdjustHumi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llAdjustHumi.Location = New System.Drawing.Point(9, 262)
        Me.llAdjustHumi.Name = "llAdjustHumi"
        Me.llAdjustHumi.Size = New System.Drawing.Size(260, 18)
        Me.llAdjustHumi.TabIndex = 106
        Me.llAdjustHumi.TabStop = True
        Me.llAdjustHumi.Tag = "32"
        Me.llAdjustHumi.Text = "$Justieren"
        '
        'pnlHumiCalibrate
        '
        Me.pnlHumiCalibrate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHumiCalibrate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHumiCalibrate.Controls.Add(Me.lvHumiCalib)
        Me.pnlHumiCalibrate.Controls.Add(Me.llHumiAcquire)
        Me.pnlHumiCalibrate.Controls.Add(Me.lblHumiUnit)
        Me.pnlHumiCalibrate.Controls.Add(Me.llHumiCreateCalibReport)
        Me.pnlHumiCalibrate.Controls.Add(Me.lblHumiValue2)
        Me.pnlHumiCalibrate.Controls.Add(Me.Label2)
        Me.pnlHumiCalibrate.Controls.Add(Me.tbHumiRef2)
        Me.pnlHumiCalibrate.Controls.Add(Me.Label3)
        Me.pnlHumiCalibrate.Controls.Add(Me.Label15)
        Me.pnlHumiCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHumiCalibrate.Location = New System.Drawing.Point(0, 0)
        Me.pnlHumiCalibrate.Name = "pnlHumiCalibrate"
        Me.pnlHumiCalibrate.Size = New System.Drawing.Size(510, 300)
        Me.pnlHumiCalibrate.TabIndex = 173
        '
        'lvHumiCalib
        '
        Me.lvHumiCalib.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvHumiCalib.ContextMenuStrip = Me.cmsHumiCalibTable
        Me.lvHumiCalib.FullRowSelect = True
        Me.lvHumiCalib.GridLines = True
        Me.lvHumiCalib.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvHumiCalib.Location = New System.Drawing.Point(297, 15)
        Me.lvHumiCalib.MultiSelect = False
        Me.lvHumiCalib.Name = "lvHumiCalib"
        Me.lvHumiCalib.Size = New System.Drawing.Size(200, 270)
        Me.lvHumiCalib.TabIndex = 114
        Me.lvHumiCalib.UseCompatibleStateImageBehavior = False
        Me.lvHumiCalib.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Tag = "112"
        Me.ColumnHeader4.Text = "$Nr."
        Me.ColumnHeader4.Width = 35
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Tag = "113"
        Me.ColumnHeader5.Text = "$Referenzwert"
        Me.ColumnHeader5.Width = 70
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Tag = "114"
        Me.ColumnHeader6.Text = "$Messwert"
        Me.ColumnHeader6.Width = 70
        '
        'cmsHumiCalibTable
        '
        Me.cmsHumiCalibTable.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDeleteHumiCalib, Me.cmDeleteAllHumiCalib})
        Me.cmsHumiCalibTable.Name = "ContextMenuStrip1"
        Me.cmsHumiCalibTable.Size = New System.Drawing.Size(244, 48)
        '
        'cmDeleteHumiCalib
        '
        Me.cmDeleteHumiCalib.Name = "cmDeleteHumiCalib"
        Me.cmDeleteHumiCalib.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteHumiCalib.Tag = "110"
        Me.cmDeleteHumiCalib.Text = "$Selektierter Messpunkt löschen"
        '
        'cmDeleteAllHumiCalib
        '
        Me.cmDeleteAllHumiCalib.Name = "cmDeleteAllHumiCalib"
        Me.cmDeleteAllHumiCalib.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteAllHumiCalib.Tag = "111"
        Me.cmDeleteAllHumiCalib.Text = "$Alle Messpunkte löschen"
        '
        'llHumiAcquire
        '
        Me.llHumiAcquire.BackColor = System.Drawing.Color.Transparent
        Me.llHumiAcquire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llHumiAcquire.Location = New System.Drawing.Point(9, 214)
        Me.llHumiAcquire.Name = "llHumiAcquire"
        Me.llHumiAcquire.Size = New System.Drawing.Size(209, 18)
        Me.llHumiAcquire.TabIndex = 104
        Me.llHumiAcquire.TabStop = True
        Me.llHumiAcquire.Tag = "108"
        Me.llHumiAcquire.Text = "$Messwert erfassen"
        '
        'lblHumiUnit
        '
        Me.lblHumiUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHumiUnit.AutoSize = True
        Me.lblHumiUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiUnit.Location = New System.Drawing.Point(229, 116)
        Me.lblHumiUnit.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblHumiUnit.Name = "lblHumiUnit"
        Me.lblHumiUnit.Size = New System.Drawing.Size(24, 16)
        Me.lblHumiUnit.TabIndex = 113
        Me.lblHumiUnit.Text = "pa"
        '
        'llHumiCreateCalibReport
        '
        Me.llHumiCreateCalibReport.BackColor = System.Drawing.Color.Transparent
        Me.llHumiCreateCalibReport.Enabled = False
        Me.llHumiCreateCalibReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llHumiCreateCalibReport.Location = New System.Drawing.Point(9, 238)
        Me.llHumiCreateCalibReport.Name = "llHumiCreateCalibReport"
        Me.llHumiCreateCalibReport.Size = New System.Drawing.Size(260, 18)
        Me.llHumiCreateCalibReport.TabIndex = 112
        Me.llHumiCreateCalibReport.TabStop = True
        Me.llHumiCreateCalibReport.Tag = "107"
        Me.llHumiCreateCalibReport.Text = "$Kalibrierprotokoll erstellen"
        '
        'lblHumiValue2
        '
        Me.lblHumiValue2.AutoSize = True
        Me.lblHumiValue2.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiValue2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiValue2.ForeColor = System.Drawing.Color.Navy
        Me.lblHumiValue2.Location = New System.Drawing.Point(167, 66)
        Me.lblHumiValue2.Name = "lblHumiValue2"
        Me.lblHumiValue2.Size = New System.Drawing.Size(40, 16)
        Me.lblHumiValue2.TabIndex = 110
        Me.lblHumiValue2.Text = "35.35"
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
        Me.Label2.Tag = "51"
        Me.Label2.Text = "$aktueller Messwert"
        '
        'tbHumiRef2
        '
        Me.tbHumiRef2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbHumiRef2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbHumiRef2.Location = New System.Drawing.Point(166, 114)
        Me.tbHumiRef2.MaxLength = 8
        Me.tbHumiRef2.Name = "tbHumiRef2"
        Me.tbHumiRef2.Size = New System.Drawing.Size(60, 22)
        Me.tbHumiRef2.TabIndex = 106
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(6, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 108
        Me.Label3.Tag = "53"
        Me.Label3.Text = "$Referenz eingeben"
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
        Me.Label15.Tag = "106"
        Me.Label15.Text = "$Feuchte kalibrieren"
        '
        'pnlTempCalibrate
        '
        Me.pnlTempCalibrate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempCalibrate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempCalibrate.Controls.Add(Me.llTempAquire)
        Me.pnlTempCalibrate.Controls.Add(Me.lvTempCalib)
        Me.pnlTempCalibrate.Controls.Add(Me.lblTempUnit)
        Me.pnlTempCalibrate.Controls.Add(Me.llTempCreateCalibReport)
        Me.pnlTempCalibrate.Controls.Add(Me.lblTempValue)
        Me.pnlTempCalibrate.Controls.Add(Me.Label16)
        Me.pnlTempCalibrate.Controls.Add(Me.tbTempRef)
        Me.pnlTempCalibrate.Controls.Add(Me.Label19)
        Me.pnlTempCalibrate.Controls.Add(Me.Label20)
        Me.pnlTempCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempCalibrate.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempCalibrate.Name = "pnlTempCalibrate"
        Me.pnlTempCalibrate.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempCalibrate.TabIndex = 172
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
        Me.llTempAquire.Tag = "108"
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
        Me.ColumnHeader1.Tag = "112"
        Me.ColumnHeader1.Text = "$Nr."
        Me.ColumnHeader1.Width = 35
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Tag = "113"
        Me.ColumnHeader2.Text = "$Referenzwert"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Tag = "114"
        Me.ColumnHeader3.Text = "$Messwert"
        Me.ColumnHeader3.Width = 70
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
        Me.cmDeleteTempCalib.Tag = "110"
        Me.cmDeleteTempCalib.Text = "$Selektierter Messpunkt löschen"
        '
        'cmDeleteAllTempCalib
        '
        Me.cmDeleteAllTempCalib.Name = "cmDeleteAllTempCalib"
        Me.cmDeleteAllTempCalib.Size = New System.Drawing.Size(243, 22)
        Me.cmDeleteAllTempCalib.Tag = "111"
        Me.cmDeleteAllTempCalib.Text = "$Alle Messpunkte löschen"
        '
        'lblTempUnit
        '
        Me.lblTempUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTempUnit.AutoSize = True
        Me.lblTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblTempUnit.Location = New System.Drawing.Point(229, 116)
        Me.lblTempUnit.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(22, 16)
        Me.lblTempUnit.TabIndex = 113
        Me.lblTempUnit.Text = "°C"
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
        Me.llTempCreateCalibReport.Tag = "107"
        Me.llTempCreateCalibReport.Text = "$Kalibrierprotokoll erstellen"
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
        Me.lblTempValue.TabIndex = 110
        Me.lblTempValue.Text = "35.35"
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
        Me.Label16.Tag = "51"
        Me.Label16.Text = "$aktueller Messwert"
        '
        'tbTempRef
        '
        Me.tbTempRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbTempRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTempRef.Location = New System.Drawing.Point(166, 114)
        Me.tbTempRef.MaxLength = 8
        Me.tbTempRef.Name = "tbTempRef"
        Me.tbTempRef.Size = New System.Drawing.Size(60, 22)
        Me.tbTempRef.TabIndex = 106
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(6, 116)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(136, 16)
        Me.Label19.TabIndex = 108
        Me.Label19.Tag = "53"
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
        Me.Label20.Tag = "105"
        Me.Label20.Text = "$Temperatur kalibrieren"
        '
        'pnlHumiChart
        '
        Me.pnlHumiChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlHumiChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHumiChart.Controls.Add(Me.TrackBar1)
        Me.pnlHumiChart.Controls.Add(Me.lblChartSpan)
        Me.pnlHumiChart.Controls.Add(Me.RoChart1)
        Me.pnlHumiChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHumiChart.Location = New System.Drawing.Point(0, 0)
        Me.pnlHumiChart.Name = "pnlHumiChart"
        Me.pnlHumiChart.Size = New System.Drawing.Size(510, 300)
        Me.pnlHumiChart.TabIndex = 1
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TrackBar1.LargeChange = 10
        Me.TrackBar1.Location = New System.Drawing.Point(363, 276)
        Me.TrackBar1.Maximum = 30
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(141, 18)
        Me.TrackBar1.SmallChange = 5
        Me.TrackBar1.TabIndex = 105
        Me.TrackBar1.TickFrequency = 5
        Me.TrackBar1.Value = 30
        '
        'lblChartSpan
        '
        Me.lblChartSpan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblChartSpan.Location = New System.Drawing.Point(264, 277)
        Me.lblChartSpan.Name = "lblChartSpan"
        Me.lblChartSpan.Size = New System.Drawing.Size(100, 16)
        Me.lblChartSpan.TabIndex = 106
        Me.lblChartSpan.Text = "$30min"
        Me.lblChartSpan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.RoChart1.TabIndex = 1
        Me.RoChart1.Util = RoChart.RoChart.eUtil.None
        Me.RoChart1.ZoomXOnly = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pbProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(674, 54)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 2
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
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 104
        Me.btnCancel.Tag = "13"
        Me.btnCancel.Text = "$Schliessen"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
        '
        'frmAdjustAZHL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmAdjustAZHL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$frmAdjustAZHL"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlHumiAdjust.ResumeLayout(False)
        Me.pnlHumiAdjust.PerformLayout()
        Me.pnlHumiCalibrate.ResumeLayout(False)
        Me.pnlHumiCalibrate.PerformLayout()
        Me.cmsHumiCalibTable.ResumeLayout(False)
        Me.pnlTempCalibrate.ResumeLayout(False)
        Me.pnlTempCalibrate.PerformLayout()
        Me.cmsTempCalibTable.ResumeLayout(False)
        Me.pnlHumiChart.ResumeLayout(False)
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlHumiAdjust As System.Windows.Forms.Panel
    Friend WithEvents pnlHumiChart As System.Windows.Forms.Panel
    Friend WithEvents RoChart1 As RoChart.RoChart
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents lblChartSpan As System.Windows.Forms.Label
    Friend WithEvents lblHumiUnit2 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblHumiValue As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txbHumiRef As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents llAdjustHumi As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlTempCalibrate As System.Windows.Forms.Panel
    Friend WithEvents llTempAquire As System.Windows.Forms.LinkLabel
    Friend WithEvents lvTempCalib As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTempUnit As System.Windows.Forms.Label
    Friend WithEvents llTempCreateCalibReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTempValue As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbTempRef As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents pnlHumiCalibrate As System.Windows.Forms.Panel
    Friend WithEvents llHumiAcquire As System.Windows.Forms.LinkLabel
    Friend WithEvents lvHumiCalib As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblHumiUnit As System.Windows.Forms.Label
    Friend WithEvents llHumiCreateCalibReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblHumiValue2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbHumiRef2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmsTempCalibTable As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmDeleteTempCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeleteAllTempCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsHumiCalibTable As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmDeleteHumiCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeleteAllHumiCalib As System.Windows.Forms.ToolStripMenuItem
End Class
