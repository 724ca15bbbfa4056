<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGplLog
    Inherits MyBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Auslesen")
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlDownload = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btStartLog = New System.Windows.Forms.Button
        Me.btDelFlash = New System.Windows.Forms.Button
        Me.btStartDownload = New System.Windows.Forms.Button
        Me.btChangeIntervall = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.dtpInterval = New System.Windows.Forms.DateTimePicker
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblFlashFullTime = New System.Windows.Forms.Label
        Me.lblDownloadTime = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblFileSize = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblDownload = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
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
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlDownload.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDownload)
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
        TreeNode30.Name = "pnlDownload"
        TreeNode30.Tag = "31"
        TreeNode30.Text = "$Auslesen"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode30})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlDownload
        '
        Me.pnlDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDownload.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDownload.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlDownload.Controls.Add(Me.Panel1)
        Me.pnlDownload.Controls.Add(Me.dtpInterval)
        Me.pnlDownload.Controls.Add(Me.lblStatus)
        Me.pnlDownload.Controls.Add(Me.lblFlashFullTime)
        Me.pnlDownload.Controls.Add(Me.lblDownloadTime)
        Me.pnlDownload.Controls.Add(Me.ProgressBar1)
        Me.pnlDownload.Controls.Add(Me.lblFileSize)
        Me.pnlDownload.Controls.Add(Me.Label3)
        Me.pnlDownload.Controls.Add(Me.Label1)
        Me.pnlDownload.Controls.Add(Me.Label11)
        Me.pnlDownload.Controls.Add(Me.Label6)
        Me.pnlDownload.Controls.Add(Me.Label5)
        Me.pnlDownload.Controls.Add(Me.Label7)
        Me.pnlDownload.Controls.Add(Me.lblDownload)
        Me.pnlDownload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDownload.Location = New System.Drawing.Point(0, 0)
        Me.pnlDownload.Name = "pnlDownload"
        Me.pnlDownload.Size = New System.Drawing.Size(510, 300)
        Me.pnlDownload.TabIndex = 167
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.btStartLog)
        Me.FlowLayoutPanel1.Controls.Add(Me.btDelFlash)
        Me.FlowLayoutPanel1.Controls.Add(Me.btStartDownload)
        Me.FlowLayoutPanel1.Controls.Add(Me.btChangeIntervall)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.FlowLayoutPanel1.ForeColor = System.Drawing.Color.Navy
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 264)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(506, 32)
        Me.FlowLayoutPanel1.TabIndex = 238
        '
        'btStartLog
        '
        Me.btStartLog.AutoSize = True
        Me.btStartLog.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btStartLog.Location = New System.Drawing.Point(3, 3)
        Me.btStartLog.Name = "btStartLog"
        Me.btStartLog.Size = New System.Drawing.Size(140, 26)
        Me.btStartLog.TabIndex = 0
        Me.btStartLog.Tag = ""
        Me.btStartLog.Text = "$Aufzeichnen starten"
        Me.btStartLog.UseVisualStyleBackColor = True
        '
        'btDelFlash
        '
        Me.btDelFlash.AutoSize = True
        Me.btDelFlash.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelFlash.Location = New System.Drawing.Point(149, 3)
        Me.btDelFlash.Name = "btDelFlash"
        Me.btDelFlash.Size = New System.Drawing.Size(106, 26)
        Me.btDelFlash.TabIndex = 0
        Me.btDelFlash.Tag = "255"
        Me.btDelFlash.Text = "$Flash löschen"
        Me.btDelFlash.UseVisualStyleBackColor = True
        '
        'btStartDownload
        '
        Me.btStartDownload.AutoSize = True
        Me.btStartDownload.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btStartDownload.Location = New System.Drawing.Point(261, 3)
        Me.btStartDownload.Name = "btStartDownload"
        Me.btStartDownload.Size = New System.Drawing.Size(123, 26)
        Me.btStartDownload.TabIndex = 0
        Me.btStartDownload.Tag = "67"
        Me.btStartDownload.Text = "$Auslesen starten"
        Me.btStartDownload.UseVisualStyleBackColor = True
        '
        'btChangeIntervall
        '
        Me.btChangeIntervall.AutoSize = True
        Me.btChangeIntervall.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btChangeIntervall.Location = New System.Drawing.Point(390, 3)
        Me.btChangeIntervall.Name = "btChangeIntervall"
        Me.btChangeIntervall.Size = New System.Drawing.Size(111, 26)
        Me.btChangeIntervall.TabIndex = 1
        Me.btChangeIntervall.Tag = "69"
        Me.btChangeIntervall.Text = "$Intervall ändern"
        Me.btChangeIntervall.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ProgressBar2)
        Me.Panel1.Location = New System.Drawing.Point(153, 98)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 100)
        Me.Panel1.TabIndex = 234
        Me.Panel1.Visible = False
        '
        'ProgressBar2
        '
        Me.ProgressBar2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ProgressBar2.Location = New System.Drawing.Point(13, 41)
        Me.ProgressBar2.MarqueeAnimationSpeed = 200
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(172, 16)
        Me.ProgressBar2.TabIndex = 0
        Me.ProgressBar2.Value = 50
        '
        'dtpInterval
        '
        Me.dtpInterval.CustomFormat = "HH:mm:ss"
        Me.dtpInterval.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInterval.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInterval.Location = New System.Drawing.Point(198, 93)
        Me.dtpInterval.Name = "dtpInterval"
        Me.dtpInterval.ShowUpDown = True
        Me.dtpInterval.Size = New System.Drawing.Size(100, 22)
        Me.dtpInterval.TabIndex = 224
        Me.dtpInterval.Value = New Date(2000, 1, 1, 0, 10, 0, 0)
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblStatus.Location = New System.Drawing.Point(196, 46)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(312, 20)
        Me.lblStatus.TabIndex = 236
        Me.lblStatus.Tag = ""
        Me.lblStatus.Text = "$Aktiv"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFlashFullTime
        '
        Me.lblFlashFullTime.BackColor = System.Drawing.Color.Transparent
        Me.lblFlashFullTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFlashFullTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlashFullTime.ForeColor = System.Drawing.Color.Navy
        Me.lblFlashFullTime.Location = New System.Drawing.Point(196, 118)
        Me.lblFlashFullTime.Name = "lblFlashFullTime"
        Me.lblFlashFullTime.Size = New System.Drawing.Size(307, 20)
        Me.lblFlashFullTime.TabIndex = 232
        Me.lblFlashFullTime.Tag = ""
        Me.lblFlashFullTime.Text = "$01.12.2011"
        Me.lblFlashFullTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDownloadTime
        '
        Me.lblDownloadTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDownloadTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloadTime.ForeColor = System.Drawing.Color.Navy
        Me.lblDownloadTime.Location = New System.Drawing.Point(196, 153)
        Me.lblDownloadTime.Name = "lblDownloadTime"
        Me.lblDownloadTime.Size = New System.Drawing.Size(192, 20)
        Me.lblDownloadTime.TabIndex = 217
        Me.lblDownloadTime.Tag = ""
        Me.lblDownloadTime.Text = "$23s"
        Me.lblDownloadTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Blue
        Me.ProgressBar1.Location = New System.Drawing.Point(198, 181)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(190, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 214
        '
        'lblFileSize
        '
        Me.lblFileSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFileSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFileSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize.ForeColor = System.Drawing.Color.Navy
        Me.lblFileSize.Location = New System.Drawing.Point(196, 70)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(309, 20)
        Me.lblFileSize.TabIndex = 210
        Me.lblFileSize.Tag = ""
        Me.lblFileSize.Text = "$0"
        Me.lblFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(12, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 20)
        Me.Label3.TabIndex = 235
        Me.Label3.Tag = "251"
        Me.Label3.Text = "$Status"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(12, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(187, 20)
        Me.Label1.TabIndex = 231
        Me.Label1.Tag = "72"
        Me.Label1.Text = "$Speicher voll am"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(12, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(286, 20)
        Me.Label11.TabIndex = 222
        Me.Label11.Tag = "64"
        Me.Label11.Text = "$Interval"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(12, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 20)
        Me.Label6.TabIndex = 215
        Me.Label6.Tag = "66"
        Me.Label6.Text = "$Fortschritt"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(12, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(187, 20)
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
        Me.Label7.Location = New System.Drawing.Point(12, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(187, 20)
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
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(674, 54)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(45, 49)
        Me.tsslStatus.Text = "$Status"
        Me.tsslStatus.TextAlign = System.Drawing.ContentAlignment.BottomLeft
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
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SchliessenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "3"
        Me.DateiToolStripMenuItem.Text = "$Datei"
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
        'frmGplLog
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
        Me.Name = "frmGplLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$GplLog"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlDownload.ResumeLayout(False)
        Me.pnlDownload.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlDownload As System.Windows.Forms.Panel
    Friend WithEvents lblDownload As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tsmExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDownloadTime As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpInterval As System.Windows.Forms.DateTimePicker
    Friend WithEvents FileFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmBinaryFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchliessenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProtokollErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFlashFullTime As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btStartLog As System.Windows.Forms.Button
    Friend WithEvents btDelFlash As System.Windows.Forms.Button
    Friend WithEvents btStartDownload As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btChangeIntervall As System.Windows.Forms.Button
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
End Class
