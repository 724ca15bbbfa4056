Partial Class frmHP23Log
    Inherits HW4.MyBaseForm

    'WICHTIG: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Programmieren")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Auslesen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Intervall Loggen", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Auslesen")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Batch Loggen", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5})
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SchliessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.FileFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmTextFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmBinaryFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ProtokollErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlBatchRead = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.btReadBatch1 = New System.Windows.Forms.Button
        Me.btReadBatch2 = New System.Windows.Forms.Button
        Me.btReadBatch3 = New System.Windows.Forms.Button
        Me.btReadBatch4 = New System.Windows.Forms.Button
        Me.btReadBatch5 = New System.Windows.Forms.Button
        Me.btReadBatch6 = New System.Windows.Forms.Button
        Me.btReadBatch7 = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me.DeviceLogSettingsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label31 = New System.Windows.Forms.Label
        Me.DeviceStatusInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btReadBatch8 = New System.Windows.Forms.Button
        Me.btDelBatch1 = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.btDelBatch2 = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.btDelBatch3 = New System.Windows.Forms.Button
        Me.btDelBatch4 = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.btDelBatch5 = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.btDelBatch6 = New System.Windows.Forms.Button
        Me.btDelBatch7 = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.btDelBatch8 = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlBatchProg = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btWriteBatch = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.pnlDownload = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.btDownload = New System.Windows.Forms.Button
        Me.lblFileSize2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblStatus2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblDownloadTime = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblDownload = New System.Windows.Forms.Label
        Me.lblIntCount = New System.Windows.Forms.Label
        Me.lblFileSize = New System.Windows.Forms.Label
        Me.pnlProgram = New System.Windows.Forms.Panel
        Me.flp1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btStartLog = New System.Windows.Forms.Button
        Me.btStopLog = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ckbHumi2 = New System.Windows.Forms.CheckBox
        Me.ckbTemp2 = New System.Windows.Forms.CheckBox
        Me.ckbCalc = New System.Windows.Forms.CheckBox
        Me.ckbHumi = New System.Windows.Forms.CheckBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblFdaID = New System.Windows.Forms.Label
        Me.lblFdaDate = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpInterval = New System.Windows.Forms.DateTimePicker
        Me.cbMode = New System.Windows.Forms.ComboBox
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblProgram = New System.Windows.Forms.Label
        Me.ckbTemp = New System.Windows.Forms.CheckBox
        Me.lblStatusData = New System.Windows.Forms.Label
        Me.pnlWarning = New System.Windows.Forms.Panel
        Me.Label44 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlBatchRead.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DeviceLogSettingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceStatusInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBatchProg.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlDownload.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlProgram.SuspendLayout()
        Me.flp1.SuspendLayout()
        Me.pnlWarning.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.tsmExtras, Me.tsmHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(674, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem, Me.ToolStripMenuItem1, Me.SchliessenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "3"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'OeffnenToolStripMenuItem
        '
        Me.OeffnenToolStripMenuItem.Name = "OeffnenToolStripMenuItem"
        Me.OeffnenToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.OeffnenToolStripMenuItem.Tag = "4"
        Me.OeffnenToolStripMenuItem.Text = "$Oeffnen"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.SpeichernToolStripMenuItem.Tag = "5"
        Me.SpeichernToolStripMenuItem.Text = "$Speichern"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(131, 6)
        '
        'SchliessenToolStripMenuItem
        '
        Me.SchliessenToolStripMenuItem.Name = "SchliessenToolStripMenuItem"
        Me.SchliessenToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.SchliessenToolStripMenuItem.Tag = "2"
        Me.SchliessenToolStripMenuItem.Text = "$Schliessen"
        '
        'tsmExtras
        '
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileFormatToolStripMenuItem, Me.ProtokollErstellenToolStripMenuItem})
        Me.tsmExtras.Name = "tsmExtras"
        Me.tsmExtras.Size = New System.Drawing.Size(55, 20)
        Me.tsmExtras.Tag = "15"
        Me.tsmExtras.Text = "$Extras"
        '
        'FileFormatToolStripMenuItem
        '
        Me.FileFormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTextFile, Me.tsmBinaryFile})
        Me.FileFormatToolStripMenuItem.Name = "FileFormatToolStripMenuItem"
        Me.FileFormatToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FileFormatToolStripMenuItem.Tag = "16"
        Me.FileFormatToolStripMenuItem.Text = "$File Format"
        '
        'tsmTextFile
        '
        Me.tsmTextFile.Name = "tsmTextFile"
        Me.tsmTextFile.Size = New System.Drawing.Size(145, 22)
        Me.tsmTextFile.Tag = "17"
        Me.tsmTextFile.Text = "Textfile [xls]"
        '
        'tsmBinaryFile
        '
        Me.tsmBinaryFile.Name = "tsmBinaryFile"
        Me.tsmBinaryFile.Size = New System.Drawing.Size(145, 22)
        Me.tsmBinaryFile.Tag = "18"
        Me.tsmBinaryFile.Text = "Binärfile [log]"
        '
        'ProtokollErstellenToolStripMenuItem
        '
        Me.ProtokollErstellenToolStripMenuItem.Name = "ProtokollErstellenToolStripMenuItem"
        Me.ProtokollErstellenToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ProtokollErstellenToolStripMenuItem.Tag = "19"
        Me.ProtokollErstellenToolStripMenuItem.Text = "$Protokoll erstellen"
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
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus, Me.pbProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(674, 54)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslStatus
        '
        Me.tsslStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(44, 49)
        Me.tsslStatus.Text = "$Status"
        Me.tsslStatus.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pbProgress
        '
        Me.pbProgress.AutoSize = False
        Me.pbProgress.ForeColor = System.Drawing.Color.Blue
        Me.pbProgress.Margin = New System.Windows.Forms.Padding(1, 35, 1, 3)
        Me.pbProgress.Maximum = 1000
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(100, 16)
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlBatchRead)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlBatchProg)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDownload)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProgram)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlWarning)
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
        TreeNode1.Name = "pnlProgram"
        TreeNode1.Tag = "31"
        TreeNode1.Text = "$Programmieren"
        TreeNode2.Name = "pnlDownload"
        TreeNode2.Tag = "32"
        TreeNode2.Text = "$Auslesen"
        TreeNode3.Name = "Knoten0"
        TreeNode3.Tag = "30"
        TreeNode3.Text = "$Intervall Loggen"
        TreeNode4.Name = "pnlBatchProg"
        TreeNode4.Tag = "34"
        TreeNode4.Text = "$Einstellungen"
        TreeNode5.Name = "pnlBatchRead"
        TreeNode5.Tag = "35"
        TreeNode5.Text = "$Auslesen"
        TreeNode6.Name = "Knoten1"
        TreeNode6.Tag = "33"
        TreeNode6.Text = "$Batch Loggen"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode6})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlBatchRead
        '
        Me.pnlBatchRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlBatchRead.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBatchRead.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlBatchRead.Controls.Add(Me.Label25)
        Me.pnlBatchRead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBatchRead.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBatchRead.ForeColor = System.Drawing.Color.Navy
        Me.pnlBatchRead.Location = New System.Drawing.Point(0, 0)
        Me.pnlBatchRead.Name = "pnlBatchRead"
        Me.pnlBatchRead.Size = New System.Drawing.Size(510, 300)
        Me.pnlBatchRead.TabIndex = 169
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch3, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch4, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch5, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch6, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch7, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label29, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.btReadBatch8, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch1, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label33, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch2, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label32, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label35, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch3, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch4, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label38, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch5, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label34, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label26, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch6, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch7, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label28, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btDelBatch8, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label37, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label30, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label24, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 0, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 39)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(480, 274)
        Me.TableLayoutPanel1.TabIndex = 271
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(3, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(216, 16)
        Me.Label18.TabIndex = 237
        Me.Label18.Tag = "121"
        Me.Label18.Text = "$BatchName"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(225, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(105, 16)
        Me.Label19.TabIndex = 235
        Me.Label19.Tag = "122"
        Me.Label19.Text = "$Grösse"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btReadBatch1
        '
        Me.btReadBatch1.AutoSize = True
        Me.btReadBatch1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch1.Location = New System.Drawing.Point(336, 27)
        Me.btReadBatch1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch1.Name = "btReadBatch1"
        Me.btReadBatch1.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch1.TabIndex = 238
        Me.btReadBatch1.Tag = "123"
        Me.btReadBatch1.Text = "$Auslesen"
        Me.btReadBatch1.UseVisualStyleBackColor = True
        '
        'btReadBatch2
        '
        Me.btReadBatch2.AutoSize = True
        Me.btReadBatch2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch2.Location = New System.Drawing.Point(336, 53)
        Me.btReadBatch2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch2.Name = "btReadBatch2"
        Me.btReadBatch2.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch2.TabIndex = 238
        Me.btReadBatch2.Tag = "123"
        Me.btReadBatch2.Text = "$Auslesen"
        Me.btReadBatch2.UseVisualStyleBackColor = True
        '
        'btReadBatch3
        '
        Me.btReadBatch3.AutoSize = True
        Me.btReadBatch3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch3.Location = New System.Drawing.Point(336, 79)
        Me.btReadBatch3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch3.Name = "btReadBatch3"
        Me.btReadBatch3.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch3.TabIndex = 238
        Me.btReadBatch3.Tag = "123"
        Me.btReadBatch3.Text = "$Auslesen"
        Me.btReadBatch3.UseVisualStyleBackColor = True
        '
        'btReadBatch4
        '
        Me.btReadBatch4.AutoSize = True
        Me.btReadBatch4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch4.Location = New System.Drawing.Point(336, 105)
        Me.btReadBatch4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch4.Name = "btReadBatch4"
        Me.btReadBatch4.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch4.TabIndex = 238
        Me.btReadBatch4.Tag = "123"
        Me.btReadBatch4.Text = "$Auslesen"
        Me.btReadBatch4.UseVisualStyleBackColor = True
        '
        'btReadBatch5
        '
        Me.btReadBatch5.AutoSize = True
        Me.btReadBatch5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch5.Location = New System.Drawing.Point(336, 131)
        Me.btReadBatch5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch5.Name = "btReadBatch5"
        Me.btReadBatch5.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch5.TabIndex = 238
        Me.btReadBatch5.Tag = "123"
        Me.btReadBatch5.Text = "$Auslesen"
        Me.btReadBatch5.UseVisualStyleBackColor = True
        '
        'btReadBatch6
        '
        Me.btReadBatch6.AutoSize = True
        Me.btReadBatch6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch6.Location = New System.Drawing.Point(336, 157)
        Me.btReadBatch6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch6.Name = "btReadBatch6"
        Me.btReadBatch6.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch6.TabIndex = 238
        Me.btReadBatch6.Tag = "123"
        Me.btReadBatch6.Text = "$Auslesen"
        Me.btReadBatch6.UseVisualStyleBackColor = True
        '
        'btReadBatch7
        '
        Me.btReadBatch7.AutoSize = True
        Me.btReadBatch7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch7.Location = New System.Drawing.Point(336, 183)
        Me.btReadBatch7.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch7.Name = "btReadBatch7"
        Me.btReadBatch7.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch7.TabIndex = 238
        Me.btReadBatch7.Tag = "123"
        Me.btReadBatch7.Text = "$Auslesen"
        Me.btReadBatch7.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName8", True))
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        Me.Label29.Location = New System.Drawing.Point(3, 213)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(216, 16)
        Me.Label29.TabIndex = 262
        Me.Label29.Tag = ""
        Me.Label29.Text = "$Batch 1"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DeviceLogSettingsBindingSource
        '
        Me.DeviceLogSettingsBindingSource.DataSource = GetType(IxlaVia.HP23.DeviceLogSettings)
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize8", True))
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Location = New System.Drawing.Point(225, 213)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(105, 16)
        Me.Label31.TabIndex = 260
        Me.Label31.Text = "$0"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DeviceStatusInfoBindingSource
        '
        Me.DeviceStatusInfoBindingSource.DataSource = GetType(IxlaVia.HP23.DeviceStatusInfo)
        '
        'btReadBatch8
        '
        Me.btReadBatch8.AutoSize = True
        Me.btReadBatch8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btReadBatch8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadBatch8.Location = New System.Drawing.Point(336, 209)
        Me.btReadBatch8.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btReadBatch8.Name = "btReadBatch8"
        Me.btReadBatch8.Size = New System.Drawing.Size(69, 24)
        Me.btReadBatch8.TabIndex = 238
        Me.btReadBatch8.Tag = "123"
        Me.btReadBatch8.Text = "$Auslesen"
        Me.btReadBatch8.UseVisualStyleBackColor = True
        '
        'btDelBatch1
        '
        Me.btDelBatch1.AutoSize = True
        Me.btDelBatch1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch1.Location = New System.Drawing.Point(411, 27)
        Me.btDelBatch1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch1.Name = "btDelBatch1"
        Me.btDelBatch1.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch1.TabIndex = 238
        Me.btDelBatch1.Tag = "135"
        Me.btDelBatch1.Text = "$Löschen"
        Me.btDelBatch1.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize7", True))
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(225, 187)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(105, 16)
        Me.Label33.TabIndex = 257
        Me.Label33.Text = "$0"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btDelBatch2
        '
        Me.btDelBatch2.AutoSize = True
        Me.btDelBatch2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch2.Location = New System.Drawing.Point(411, 53)
        Me.btDelBatch2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch2.Name = "btDelBatch2"
        Me.btDelBatch2.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch2.TabIndex = 238
        Me.btDelBatch2.Tag = "135"
        Me.btDelBatch2.Text = "$Löschen"
        Me.btDelBatch2.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName7", True))
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(3, 187)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(216, 16)
        Me.Label32.TabIndex = 259
        Me.Label32.Tag = ""
        Me.Label32.Text = "$Batch 1"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize6", True))
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(225, 161)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(105, 16)
        Me.Label35.TabIndex = 254
        Me.Label35.Text = "$0"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btDelBatch3
        '
        Me.btDelBatch3.AutoSize = True
        Me.btDelBatch3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch3.Location = New System.Drawing.Point(411, 79)
        Me.btDelBatch3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch3.Name = "btDelBatch3"
        Me.btDelBatch3.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch3.TabIndex = 238
        Me.btDelBatch3.Tag = "135"
        Me.btDelBatch3.Text = "$Löschen"
        Me.btDelBatch3.UseVisualStyleBackColor = True
        '
        'btDelBatch4
        '
        Me.btDelBatch4.AutoSize = True
        Me.btDelBatch4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch4.Location = New System.Drawing.Point(411, 105)
        Me.btDelBatch4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch4.Name = "btDelBatch4"
        Me.btDelBatch4.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch4.TabIndex = 238
        Me.btDelBatch4.Tag = "135"
        Me.btDelBatch4.Text = "$Löschen"
        Me.btDelBatch4.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize5", True))
        Me.Label38.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Navy
        Me.Label38.Location = New System.Drawing.Point(225, 135)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(105, 16)
        Me.Label38.TabIndex = 251
        Me.Label38.Text = "$0"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btDelBatch5
        '
        Me.btDelBatch5.AutoSize = True
        Me.btDelBatch5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch5.Location = New System.Drawing.Point(411, 131)
        Me.btDelBatch5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch5.Name = "btDelBatch5"
        Me.btDelBatch5.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch5.TabIndex = 238
        Me.btDelBatch5.Tag = "135"
        Me.btDelBatch5.Text = "$Löschen"
        Me.btDelBatch5.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName6", True))
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        Me.Label34.Location = New System.Drawing.Point(3, 161)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(216, 16)
        Me.Label34.TabIndex = 256
        Me.Label34.Tag = ""
        Me.Label34.Text = "$Batch 1"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize4", True))
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Navy
        Me.Label26.Location = New System.Drawing.Point(225, 109)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(105, 16)
        Me.Label26.TabIndex = 248
        Me.Label26.Text = "$0"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btDelBatch6
        '
        Me.btDelBatch6.AutoSize = True
        Me.btDelBatch6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch6.Location = New System.Drawing.Point(411, 157)
        Me.btDelBatch6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch6.Name = "btDelBatch6"
        Me.btDelBatch6.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch6.TabIndex = 238
        Me.btDelBatch6.Tag = "135"
        Me.btDelBatch6.Text = "$Löschen"
        Me.btDelBatch6.UseVisualStyleBackColor = True
        '
        'btDelBatch7
        '
        Me.btDelBatch7.AutoSize = True
        Me.btDelBatch7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch7.Location = New System.Drawing.Point(411, 183)
        Me.btDelBatch7.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch7.Name = "btDelBatch7"
        Me.btDelBatch7.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch7.TabIndex = 238
        Me.btDelBatch7.Tag = "135"
        Me.btDelBatch7.Text = "$Löschen"
        Me.btDelBatch7.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize3", True))
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Navy
        Me.Label28.Location = New System.Drawing.Point(225, 83)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(105, 16)
        Me.Label28.TabIndex = 245
        Me.Label28.Text = "$0"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btDelBatch8
        '
        Me.btDelBatch8.AutoSize = True
        Me.btDelBatch8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelBatch8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelBatch8.Location = New System.Drawing.Point(411, 209)
        Me.btDelBatch8.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btDelBatch8.Name = "btDelBatch8"
        Me.btDelBatch8.Size = New System.Drawing.Size(65, 24)
        Me.btDelBatch8.TabIndex = 238
        Me.btDelBatch8.Tag = "135"
        Me.btDelBatch8.Text = "$Löschen"
        Me.btDelBatch8.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName5", True))
        Me.Label37.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Navy
        Me.Label37.Location = New System.Drawing.Point(3, 135)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(216, 16)
        Me.Label37.TabIndex = 253
        Me.Label37.Tag = ""
        Me.Label37.Text = "$Batch 1"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize2", True))
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Navy
        Me.Label23.Location = New System.Drawing.Point(225, 57)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(105, 16)
        Me.Label23.TabIndex = 242
        Me.Label23.Text = "$0"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label30, 4)
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(474, 2)
        Me.Label30.TabIndex = 241
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName1", True))
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(3, 31)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(216, 16)
        Me.Label20.TabIndex = 240
        Me.Label20.Tag = ""
        Me.Label20.Text = "MMMMM"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceStatusInfoBindingSource, "BatchSize1", True))
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Navy
        Me.Label21.Location = New System.Drawing.Point(225, 31)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(105, 16)
        Me.Label21.TabIndex = 238
        Me.Label21.Text = "250"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName2", True))
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(3, 57)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(216, 16)
        Me.Label22.TabIndex = 244
        Me.Label22.Tag = ""
        Me.Label22.Text = "$Batch 1"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName4", True))
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Navy
        Me.Label24.Location = New System.Drawing.Point(3, 109)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(216, 16)
        Me.Label24.TabIndex = 250
        Me.Label24.Tag = ""
        Me.Label24.Text = "$Batch 1"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName3", True))
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Navy
        Me.Label27.Location = New System.Drawing.Point(3, 83)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(216, 16)
        Me.Label27.TabIndex = 247
        Me.Label27.Tag = ""
        Me.Label27.Text = "$Batch 1"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Label25.Tag = "35"
        Me.Label25.Text = "$Batch Auslesen"
        '
        'pnlBatchProg
        '
        Me.pnlBatchProg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlBatchProg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBatchProg.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlBatchProg.Controls.Add(Me.Label14)
        Me.pnlBatchProg.Controls.Add(Me.TextBox4)
        Me.pnlBatchProg.Controls.Add(Me.Label15)
        Me.pnlBatchProg.Controls.Add(Me.TextBox5)
        Me.pnlBatchProg.Controls.Add(Me.Label16)
        Me.pnlBatchProg.Controls.Add(Me.TextBox6)
        Me.pnlBatchProg.Controls.Add(Me.Label17)
        Me.pnlBatchProg.Controls.Add(Me.TextBox7)
        Me.pnlBatchProg.Controls.Add(Me.Label12)
        Me.pnlBatchProg.Controls.Add(Me.TextBox2)
        Me.pnlBatchProg.Controls.Add(Me.Label13)
        Me.pnlBatchProg.Controls.Add(Me.TextBox3)
        Me.pnlBatchProg.Controls.Add(Me.Label10)
        Me.pnlBatchProg.Controls.Add(Me.TextBox1)
        Me.pnlBatchProg.Controls.Add(Me.Label8)
        Me.pnlBatchProg.Controls.Add(Me.lblDeviceDescription)
        Me.pnlBatchProg.Controls.Add(Me.txtDeviceDescription)
        Me.pnlBatchProg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBatchProg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBatchProg.ForeColor = System.Drawing.Color.Navy
        Me.pnlBatchProg.Location = New System.Drawing.Point(0, 0)
        Me.pnlBatchProg.Name = "pnlBatchProg"
        Me.pnlBatchProg.Size = New System.Drawing.Size(510, 300)
        Me.pnlBatchProg.TabIndex = 168
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.btWriteBatch)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 264)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(506, 32)
        Me.FlowLayoutPanel1.TabIndex = 251
        '
        'btWriteBatch
        '
        Me.btWriteBatch.AutoSize = True
        Me.btWriteBatch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btWriteBatch.Location = New System.Drawing.Point(3, 3)
        Me.btWriteBatch.Name = "btWriteBatch"
        Me.btWriteBatch.Size = New System.Drawing.Size(98, 26)
        Me.btWriteBatch.TabIndex = 0
        Me.btWriteBatch.Tag = "134"
        Me.btWriteBatch.Text = "$Übernehemn"
        Me.btWriteBatch.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(11, 224)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(185, 16)
        Me.Label14.TabIndex = 249
        Me.Label14.Tag = "133"
        Me.Label14.Text = "$Batch 8"
        '
        'TextBox4
        '
        Me.TextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName8", True))
        Me.TextBox4.Location = New System.Drawing.Point(198, 220)
        Me.TextBox4.MaxLength = 20
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(229, 22)
        Me.TextBox4.TabIndex = 248
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(11, 200)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(185, 16)
        Me.Label15.TabIndex = 247
        Me.Label15.Tag = "132"
        Me.Label15.Text = "$Batch 7"
        '
        'TextBox5
        '
        Me.TextBox5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName7", True))
        Me.TextBox5.Location = New System.Drawing.Point(198, 196)
        Me.TextBox5.MaxLength = 20
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(229, 22)
        Me.TextBox5.TabIndex = 246
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(11, 176)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(185, 16)
        Me.Label16.TabIndex = 245
        Me.Label16.Tag = "131"
        Me.Label16.Text = "$Batch 6"
        '
        'TextBox6
        '
        Me.TextBox6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName6", True))
        Me.TextBox6.Location = New System.Drawing.Point(198, 172)
        Me.TextBox6.MaxLength = 20
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(229, 22)
        Me.TextBox6.TabIndex = 244
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(11, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(185, 16)
        Me.Label17.TabIndex = 243
        Me.Label17.Tag = "130"
        Me.Label17.Text = "$Batch 5"
        '
        'TextBox7
        '
        Me.TextBox7.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName5", True))
        Me.TextBox7.Location = New System.Drawing.Point(198, 148)
        Me.TextBox7.MaxLength = 20
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(229, 22)
        Me.TextBox7.TabIndex = 242
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(11, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(185, 16)
        Me.Label12.TabIndex = 241
        Me.Label12.Tag = "129"
        Me.Label12.Text = "$Batch 4"
        '
        'TextBox2
        '
        Me.TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName4", True))
        Me.TextBox2.Location = New System.Drawing.Point(198, 124)
        Me.TextBox2.MaxLength = 20
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(229, 22)
        Me.TextBox2.TabIndex = 240
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(11, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(185, 16)
        Me.Label13.TabIndex = 239
        Me.Label13.Tag = "128"
        Me.Label13.Text = "$Batch 3"
        '
        'TextBox3
        '
        Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName3", True))
        Me.TextBox3.Location = New System.Drawing.Point(198, 100)
        Me.TextBox3.MaxLength = 20
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(229, 22)
        Me.TextBox3.TabIndex = 238
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(11, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(185, 16)
        Me.Label10.TabIndex = 237
        Me.Label10.Tag = "127"
        Me.Label10.Text = "$Batch 2"
        '
        'TextBox1
        '
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName2", True))
        Me.TextBox1.Location = New System.Drawing.Point(198, 76)
        Me.TextBox1.MaxLength = 20
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(229, 22)
        Me.TextBox1.TabIndex = 236
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(3, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(480, 24)
        Me.Label8.TabIndex = 234
        Me.Label8.Tag = "34"
        Me.Label8.Text = "$Batch Loggen"
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(11, 56)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(185, 16)
        Me.lblDeviceDescription.TabIndex = 233
        Me.lblDeviceDescription.Tag = "126"
        Me.lblDeviceDescription.Text = "$Batch 1"
        '
        'txtDeviceDescription
        '
        Me.txtDeviceDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceLogSettingsBindingSource, "BatchName1", True))
        Me.txtDeviceDescription.Location = New System.Drawing.Point(198, 52)
        Me.txtDeviceDescription.MaxLength = 20
        Me.txtDeviceDescription.Name = "txtDeviceDescription"
        Me.txtDeviceDescription.Size = New System.Drawing.Size(229, 22)
        Me.txtDeviceDescription.TabIndex = 232
        '
        'pnlDownload
        '
        Me.pnlDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDownload.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDownload.Controls.Add(Me.FlowLayoutPanel2)
        Me.pnlDownload.Controls.Add(Me.lblFileSize2)
        Me.pnlDownload.Controls.Add(Me.Label9)
        Me.pnlDownload.Controls.Add(Me.lblStatus2)
        Me.pnlDownload.Controls.Add(Me.Label4)
        Me.pnlDownload.Controls.Add(Me.lblDownloadTime)
        Me.pnlDownload.Controls.Add(Me.Label6)
        Me.pnlDownload.Controls.Add(Me.ProgressBar1)
        Me.pnlDownload.Controls.Add(Me.Label5)
        Me.pnlDownload.Controls.Add(Me.Label7)
        Me.pnlDownload.Controls.Add(Me.lblDownload)
        Me.pnlDownload.Controls.Add(Me.lblIntCount)
        Me.pnlDownload.Controls.Add(Me.lblFileSize)
        Me.pnlDownload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDownload.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDownload.ForeColor = System.Drawing.Color.Navy
        Me.pnlDownload.Location = New System.Drawing.Point(0, 0)
        Me.pnlDownload.Name = "pnlDownload"
        Me.pnlDownload.Size = New System.Drawing.Size(510, 300)
        Me.pnlDownload.TabIndex = 167
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.Controls.Add(Me.btDownload)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 264)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(506, 32)
        Me.FlowLayoutPanel2.TabIndex = 223
        '
        'btDownload
        '
        Me.btDownload.AutoSize = True
        Me.btDownload.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDownload.Location = New System.Drawing.Point(3, 3)
        Me.btDownload.Name = "btDownload"
        Me.btDownload.Size = New System.Drawing.Size(123, 26)
        Me.btDownload.TabIndex = 0
        Me.btDownload.Tag = "67"
        Me.btDownload.Text = "$Auslesen starten"
        Me.btDownload.UseVisualStyleBackColor = True
        '
        'lblFileSize2
        '
        Me.lblFileSize2.BackColor = System.Drawing.Color.Transparent
        Me.lblFileSize2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFileSize2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize2.ForeColor = System.Drawing.Color.Navy
        Me.lblFileSize2.Location = New System.Drawing.Point(267, 102)
        Me.lblFileSize2.Name = "lblFileSize2"
        Me.lblFileSize2.Size = New System.Drawing.Size(72, 16)
        Me.lblFileSize2.TabIndex = 222
        Me.lblFileSize2.Tag = "175"
        Me.lblFileSize2.Text = "$(100%)"
        Me.lblFileSize2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(12, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(155, 16)
        Me.Label9.TabIndex = 221
        Me.Label9.Tag = "41"
        Me.Label9.Text = "$Status"
        '
        'lblStatus2
        '
        Me.lblStatus2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus2.ForeColor = System.Drawing.Color.Navy
        Me.lblStatus2.Location = New System.Drawing.Point(180, 78)
        Me.lblStatus2.Name = "lblStatus2"
        Me.lblStatus2.Size = New System.Drawing.Size(163, 18)
        Me.lblStatus2.TabIndex = 220
        Me.lblStatus2.Text = "$gestoppt"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(12, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(165, 20)
        Me.Label4.TabIndex = 218
        Me.Label4.Tag = "62"
        Me.Label4.Text = "$Anz. Messintervalle"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDownloadTime
        '
        Me.lblDownloadTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDownloadTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloadTime.ForeColor = System.Drawing.Color.Navy
        Me.lblDownloadTime.Location = New System.Drawing.Point(179, 182)
        Me.lblDownloadTime.Name = "lblDownloadTime"
        Me.lblDownloadTime.Size = New System.Drawing.Size(160, 16)
        Me.lblDownloadTime.TabIndex = 217
        Me.lblDownloadTime.Tag = "175"
        Me.lblDownloadTime.Text = "$23s"
        Me.lblDownloadTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(12, 202)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(165, 20)
        Me.Label6.TabIndex = 215
        Me.Label6.Tag = "66"
        Me.Label6.Text = "$Fortschritt"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Blue
        Me.ProgressBar1.Location = New System.Drawing.Point(182, 206)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(190, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 214
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(12, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(165, 20)
        Me.Label5.TabIndex = 213
        Me.Label5.Tag = "65"
        Me.Label5.Text = "$Auslesezeit"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(12, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(165, 20)
        Me.Label7.TabIndex = 196
        Me.Label7.Tag = "61"
        Me.Label7.Text = "$Dateigrösse"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDownload
        '
        Me.lblDownload.BackColor = System.Drawing.Color.Transparent
        Me.lblDownload.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownload.ForeColor = System.Drawing.Color.Navy
        Me.lblDownload.Location = New System.Drawing.Point(3, 15)
        Me.lblDownload.Name = "lblDownload"
        Me.lblDownload.Size = New System.Drawing.Size(480, 24)
        Me.lblDownload.TabIndex = 191
        Me.lblDownload.Tag = "60"
        Me.lblDownload.Text = "$Logdatei auslesen"
        '
        'lblIntCount
        '
        Me.lblIntCount.BackColor = System.Drawing.Color.Transparent
        Me.lblIntCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntCount.ForeColor = System.Drawing.Color.Navy
        Me.lblIntCount.Location = New System.Drawing.Point(180, 124)
        Me.lblIntCount.Name = "lblIntCount"
        Me.lblIntCount.Size = New System.Drawing.Size(160, 16)
        Me.lblIntCount.TabIndex = 219
        Me.lblIntCount.Tag = "175"
        Me.lblIntCount.Text = "$0"
        Me.lblIntCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFileSize
        '
        Me.lblFileSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFileSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFileSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize.ForeColor = System.Drawing.Color.Navy
        Me.lblFileSize.Location = New System.Drawing.Point(180, 102)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(86, 16)
        Me.lblFileSize.TabIndex = 210
        Me.lblFileSize.Tag = "175"
        Me.lblFileSize.Text = "$40'000Byte"
        Me.lblFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProgram
        '
        Me.pnlProgram.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProgram.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProgram.Controls.Add(Me.flp1)
        Me.pnlProgram.Controls.Add(Me.CheckBox1)
        Me.pnlProgram.Controls.Add(Me.ckbHumi2)
        Me.pnlProgram.Controls.Add(Me.ckbTemp2)
        Me.pnlProgram.Controls.Add(Me.ckbCalc)
        Me.pnlProgram.Controls.Add(Me.ckbHumi)
        Me.pnlProgram.Controls.Add(Me.Label36)
        Me.pnlProgram.Controls.Add(Me.lblFdaID)
        Me.pnlProgram.Controls.Add(Me.lblFdaDate)
        Me.pnlProgram.Controls.Add(Me.Label3)
        Me.pnlProgram.Controls.Add(Me.dtpInterval)
        Me.pnlProgram.Controls.Add(Me.cbMode)
        Me.pnlProgram.Controls.Add(Me.lblDeviceSerial)
        Me.pnlProgram.Controls.Add(Me.lblDeviceVersion)
        Me.pnlProgram.Controls.Add(Me.lblDeviceName)
        Me.pnlProgram.Controls.Add(Me.lblProgram)
        Me.pnlProgram.Controls.Add(Me.ckbTemp)
        Me.pnlProgram.Controls.Add(Me.lblStatusData)
        Me.pnlProgram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgram.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlProgram.ForeColor = System.Drawing.Color.Navy
        Me.pnlProgram.Location = New System.Drawing.Point(0, 0)
        Me.pnlProgram.Name = "pnlProgram"
        Me.pnlProgram.Size = New System.Drawing.Size(510, 300)
        Me.pnlProgram.TabIndex = 34
        '
        'flp1
        '
        Me.flp1.AutoSize = True
        Me.flp1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flp1.BackColor = System.Drawing.Color.Transparent
        Me.flp1.Controls.Add(Me.btStartLog)
        Me.flp1.Controls.Add(Me.btStopLog)
        Me.flp1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.flp1.Location = New System.Drawing.Point(0, 264)
        Me.flp1.Margin = New System.Windows.Forms.Padding(0)
        Me.flp1.Name = "flp1"
        Me.flp1.Size = New System.Drawing.Size(506, 32)
        Me.flp1.TabIndex = 223
        '
        'btStartLog
        '
        Me.btStartLog.AutoSize = True
        Me.btStartLog.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btStartLog.Location = New System.Drawing.Point(3, 3)
        Me.btStartLog.Name = "btStartLog"
        Me.btStartLog.Size = New System.Drawing.Size(53, 26)
        Me.btStartLog.TabIndex = 0
        Me.btStartLog.Tag = "48"
        Me.btStartLog.Text = "$Start"
        Me.btStartLog.UseVisualStyleBackColor = True
        '
        'btStopLog
        '
        Me.btStopLog.AutoSize = True
        Me.btStopLog.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btStopLog.Location = New System.Drawing.Point(62, 3)
        Me.btStopLog.Name = "btStopLog"
        Me.btStopLog.Size = New System.Drawing.Size(52, 26)
        Me.btStopLog.TabIndex = 1
        Me.btStopLog.Tag = "47"
        Me.btStopLog.Text = "$Stop"
        Me.btStopLog.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DeviceLogSettingsBindingSource, "Probe2Calc", True))
        Me.CheckBox1.Location = New System.Drawing.Point(396, 224)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(103, 20)
        Me.CheckBox1.TabIndex = 222
        Me.CheckBox1.Tag = "55"
        Me.CheckBox1.Text = "$Berechnung"
        Me.CheckBox1.UseVisualStyleBackColor = False
        Me.CheckBox1.Visible = False
        '
        'ckbHumi2
        '
        Me.ckbHumi2.AutoSize = True
        Me.ckbHumi2.BackColor = System.Drawing.Color.Transparent
        Me.ckbHumi2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DeviceLogSettingsBindingSource, "Probe2Humi", True))
        Me.ckbHumi2.Location = New System.Drawing.Point(171, 158)
        Me.ckbHumi2.Name = "ckbHumi2"
        Me.ckbHumi2.Size = New System.Drawing.Size(81, 20)
        Me.ckbHumi2.TabIndex = 220
        Me.ckbHumi2.Tag = "52"
        Me.ckbHumi2.Text = "$Feuchte"
        Me.ckbHumi2.UseVisualStyleBackColor = False
        '
        'ckbTemp2
        '
        Me.ckbTemp2.AutoSize = True
        Me.ckbTemp2.BackColor = System.Drawing.Color.Transparent
        Me.ckbTemp2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DeviceLogSettingsBindingSource, "Probe2Temp", True))
        Me.ckbTemp2.Location = New System.Drawing.Point(396, 206)
        Me.ckbTemp2.Name = "ckbTemp2"
        Me.ckbTemp2.Size = New System.Drawing.Size(98, 20)
        Me.ckbTemp2.TabIndex = 221
        Me.ckbTemp2.Tag = "54"
        Me.ckbTemp2.Text = "$Temperatur"
        Me.ckbTemp2.UseVisualStyleBackColor = False
        Me.ckbTemp2.Visible = False
        '
        'ckbCalc
        '
        Me.ckbCalc.AutoSize = True
        Me.ckbCalc.BackColor = System.Drawing.Color.Transparent
        Me.ckbCalc.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DeviceLogSettingsBindingSource, "Probe1Calc", True))
        Me.ckbCalc.Location = New System.Drawing.Point(396, 166)
        Me.ckbCalc.Name = "ckbCalc"
        Me.ckbCalc.Size = New System.Drawing.Size(103, 20)
        Me.ckbCalc.TabIndex = 218
        Me.ckbCalc.Tag = "55"
        Me.ckbCalc.Text = "$Berechnung"
        Me.ckbCalc.UseVisualStyleBackColor = False
        Me.ckbCalc.Visible = False
        '
        'ckbHumi
        '
        Me.ckbHumi.AutoSize = True
        Me.ckbHumi.BackColor = System.Drawing.Color.Transparent
        Me.ckbHumi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DeviceLogSettingsBindingSource, "Probe1Humi", True))
        Me.ckbHumi.Location = New System.Drawing.Point(171, 136)
        Me.ckbHumi.Name = "ckbHumi"
        Me.ckbHumi.Size = New System.Drawing.Size(81, 20)
        Me.ckbHumi.TabIndex = 216
        Me.ckbHumi.Tag = "51"
        Me.ckbHumi.Text = "$Feuchte"
        Me.ckbHumi.UseVisualStyleBackColor = False
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(12, 237)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(136, 18)
        Me.Label36.TabIndex = 215
        Me.Label36.Tag = "49"
        Me.Label36.Text = "$Programmierdatum"
        '
        'lblFdaID
        '
        Me.lblFdaID.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaID.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaID.Location = New System.Drawing.Point(307, 237)
        Me.lblFdaID.Name = "lblFdaID"
        Me.lblFdaID.Size = New System.Drawing.Size(115, 18)
        Me.lblFdaID.TabIndex = 214
        Me.lblFdaID.Text = "00002138"
        '
        'lblFdaDate
        '
        Me.lblFdaDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaDate.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaDate.Location = New System.Drawing.Point(168, 237)
        Me.lblFdaDate.Name = "lblFdaDate"
        Me.lblFdaDate.Size = New System.Drawing.Size(143, 18)
        Me.lblFdaDate.TabIndex = 213
        Me.lblFdaDate.Text = "01.12.2007 16:38"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(312, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 211
        Me.Label3.Tag = "46"
        Me.Label3.Text = "$[hh:mm:ss]"
        '
        'dtpInterval
        '
        Me.dtpInterval.CustomFormat = "HH:mm:ss"
        Me.dtpInterval.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.DeviceLogSettingsBindingSource, "IntervallAsDate", True))
        Me.dtpInterval.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInterval.Location = New System.Drawing.Point(171, 108)
        Me.dtpInterval.MaxDate = New Date(2000, 1, 1, 12, 0, 0, 0)
        Me.dtpInterval.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpInterval.Name = "dtpInterval"
        Me.dtpInterval.ShowUpDown = True
        Me.dtpInterval.Size = New System.Drawing.Size(140, 22)
        Me.dtpInterval.TabIndex = 210
        Me.dtpInterval.Value = New Date(2000, 1, 1, 0, 10, 0, 0)
        '
        'cbMode
        '
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMode.Location = New System.Drawing.Point(171, 82)
        Me.cbMode.Name = "cbMode"
        Me.cbMode.Size = New System.Drawing.Size(140, 24)
        Me.cbMode.TabIndex = 209
        '
        'lblDeviceSerial
        '
        Me.lblDeviceSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerial.Location = New System.Drawing.Point(12, 109)
        Me.lblDeviceSerial.Name = "lblDeviceSerial"
        Me.lblDeviceSerial.Size = New System.Drawing.Size(155, 16)
        Me.lblDeviceSerial.TabIndex = 57
        Me.lblDeviceSerial.Tag = "43"
        Me.lblDeviceSerial.Text = "$Intervall"
        '
        'lblDeviceVersion
        '
        Me.lblDeviceVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersion.Location = New System.Drawing.Point(12, 85)
        Me.lblDeviceVersion.Name = "lblDeviceVersion"
        Me.lblDeviceVersion.Size = New System.Drawing.Size(155, 16)
        Me.lblDeviceVersion.TabIndex = 56
        Me.lblDeviceVersion.Tag = "42"
        Me.lblDeviceVersion.Text = "$Modus"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceName.Location = New System.Drawing.Point(12, 61)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(155, 16)
        Me.lblDeviceName.TabIndex = 54
        Me.lblDeviceName.Tag = "41"
        Me.lblDeviceName.Text = "$Status"
        '
        'lblProgram
        '
        Me.lblProgram.BackColor = System.Drawing.Color.Transparent
        Me.lblProgram.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgram.ForeColor = System.Drawing.Color.Navy
        Me.lblProgram.Location = New System.Drawing.Point(3, 15)
        Me.lblProgram.Name = "lblProgram"
        Me.lblProgram.Size = New System.Drawing.Size(480, 24)
        Me.lblProgram.TabIndex = 53
        Me.lblProgram.Tag = "40"
        Me.lblProgram.Text = "$Messwerte aufzeichnen"
        '
        'ckbTemp
        '
        Me.ckbTemp.AutoSize = True
        Me.ckbTemp.BackColor = System.Drawing.Color.Transparent
        Me.ckbTemp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DeviceLogSettingsBindingSource, "Probe1Temp", True))
        Me.ckbTemp.Location = New System.Drawing.Point(396, 148)
        Me.ckbTemp.Name = "ckbTemp"
        Me.ckbTemp.Size = New System.Drawing.Size(98, 20)
        Me.ckbTemp.TabIndex = 217
        Me.ckbTemp.Tag = "54"
        Me.ckbTemp.Text = "$Temperatur"
        Me.ckbTemp.UseVisualStyleBackColor = False
        Me.ckbTemp.Visible = False
        '
        'lblStatusData
        '
        Me.lblStatusData.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusData.ForeColor = System.Drawing.Color.Navy
        Me.lblStatusData.Location = New System.Drawing.Point(168, 61)
        Me.lblStatusData.Name = "lblStatusData"
        Me.lblStatusData.Size = New System.Drawing.Size(163, 18)
        Me.lblStatusData.TabIndex = 1
        Me.lblStatusData.Text = "$gestoppt"
        '
        'pnlWarning
        '
        Me.pnlWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlWarning.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlWarning.Controls.Add(Me.Label44)
        Me.pnlWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWarning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlWarning.ForeColor = System.Drawing.Color.Navy
        Me.pnlWarning.Location = New System.Drawing.Point(0, 0)
        Me.pnlWarning.Name = "pnlWarning"
        Me.pnlWarning.Size = New System.Drawing.Size(510, 300)
        Me.pnlWarning.TabIndex = 170
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Navy
        Me.Label44.Location = New System.Drawing.Point(3, 15)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(480, 24)
        Me.Label44.TabIndex = 191
        Me.Label44.Tag = "8"
        Me.Label44.Text = "$Loggen nicht vorhanden"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 103
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "$Schliessen"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 2250
        Me.ToolTip1.InitialDelay = 225
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 45
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
        '
        'frmHP23Log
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
        Me.Name = "frmHP23Log"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$HP23"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlBatchRead.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DeviceLogSettingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceStatusInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBatchProg.ResumeLayout(False)
        Me.pnlBatchProg.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlDownload.ResumeLayout(False)
        Me.pnlDownload.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.pnlProgram.ResumeLayout(False)
        Me.pnlProgram.PerformLayout()
        Me.flp1.ResumeLayout(False)
        Me.flp1.PerformLayout()
        Me.pnlWarning.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
