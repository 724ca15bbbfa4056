<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRoPcbLog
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Programmieren")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Auslesen")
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
        Me.pnlDownload = New System.Windows.Forms.Panel
        Me.btEditTime = New System.Windows.Forms.Button
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.btDownload = New System.Windows.Forms.Button
        Me.dtpLastEntryTime = New System.Windows.Forms.DateTimePicker
        Me.dtpFirstEntryTime = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblDownloadTime = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblFileSize2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblDownload = New System.Windows.Forms.Label
        Me.dtpLastEntry = New System.Windows.Forms.DateTimePicker
        Me.dtpFirstEntry = New System.Windows.Forms.DateTimePicker
        Me.dtpInterval2 = New System.Windows.Forms.DateTimePicker
        Me.lblFirstEntry = New System.Windows.Forms.Label
        Me.lblLastEntry = New System.Windows.Forms.Label
        Me.lblInterval = New System.Windows.Forms.Label
        Me.pnlProgram = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btStartLog = New System.Windows.Forms.Button
        Me.btStopLog = New System.Windows.Forms.Button
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblFdaID = New System.Windows.Forms.Label
        Me.lblFdaDate = New System.Windows.Forms.Label
        Me.lblFileSize = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpInterval = New System.Windows.Forms.DateTimePicker
        Me.cbMode = New System.Windows.Forms.ComboBox
        Me.lblStartTime = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblStatusData = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblProgram = New System.Windows.Forms.Label
        Me.pnlNotAvailable = New System.Windows.Forms.Panel
        Me.Label20 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlDownload.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlProgram.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlNotAvailable.SuspendLayout()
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDownload)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProgram)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNotAvailable)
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
        TreeNode1.Tag = "30"
        TreeNode1.Text = "$Programmieren"
        TreeNode2.Name = "pnlDownload"
        TreeNode2.Tag = "31"
        TreeNode2.Text = "$Auslesen"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlDownload
        '
        Me.pnlDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDownload.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDownload.Controls.Add(Me.btEditTime)
        Me.pnlDownload.Controls.Add(Me.FlowLayoutPanel2)
        Me.pnlDownload.Controls.Add(Me.dtpLastEntryTime)
        Me.pnlDownload.Controls.Add(Me.dtpFirstEntryTime)
        Me.pnlDownload.Controls.Add(Me.Label11)
        Me.pnlDownload.Controls.Add(Me.Label9)
        Me.pnlDownload.Controls.Add(Me.Label4)
        Me.pnlDownload.Controls.Add(Me.lblDownloadTime)
        Me.pnlDownload.Controls.Add(Me.Label6)
        Me.pnlDownload.Controls.Add(Me.ProgressBar1)
        Me.pnlDownload.Controls.Add(Me.Label5)
        Me.pnlDownload.Controls.Add(Me.lblFileSize2)
        Me.pnlDownload.Controls.Add(Me.Label7)
        Me.pnlDownload.Controls.Add(Me.lblDownload)
        Me.pnlDownload.Controls.Add(Me.dtpLastEntry)
        Me.pnlDownload.Controls.Add(Me.dtpFirstEntry)
        Me.pnlDownload.Controls.Add(Me.dtpInterval2)
        Me.pnlDownload.Controls.Add(Me.lblFirstEntry)
        Me.pnlDownload.Controls.Add(Me.lblLastEntry)
        Me.pnlDownload.Controls.Add(Me.lblInterval)
        Me.pnlDownload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDownload.Location = New System.Drawing.Point(0, 0)
        Me.pnlDownload.Name = "pnlDownload"
        Me.pnlDownload.Size = New System.Drawing.Size(510, 300)
        Me.pnlDownload.TabIndex = 167
        '
        'btEditTime
        '
        Me.btEditTime.AutoSize = True
        Me.btEditTime.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btEditTime.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.btEditTime.ForeColor = System.Drawing.Color.Navy
        Me.btEditTime.Location = New System.Drawing.Point(378, 73)
        Me.btEditTime.Name = "btEditTime"
        Me.btEditTime.Size = New System.Drawing.Size(75, 24)
        Me.btEditTime.TabIndex = 231
        Me.btEditTime.Tag = "68"
        Me.btEditTime.Text = "$Bearbeiten"
        Me.btEditTime.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.Controls.Add(Me.btDownload)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.FlowLayoutPanel2.ForeColor = System.Drawing.Color.Navy
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 264)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(506, 32)
        Me.FlowLayoutPanel2.TabIndex = 230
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
        'dtpLastEntryTime
        '
        Me.dtpLastEntryTime.CustomFormat = "HH:mm:ss"
        Me.dtpLastEntryTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpLastEntryTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpLastEntryTime.Location = New System.Drawing.Point(286, 98)
        Me.dtpLastEntryTime.Name = "dtpLastEntryTime"
        Me.dtpLastEntryTime.ShowUpDown = True
        Me.dtpLastEntryTime.Size = New System.Drawing.Size(86, 22)
        Me.dtpLastEntryTime.TabIndex = 227
        Me.dtpLastEntryTime.Value = New Date(2000, 1, 1, 0, 10, 0, 0)
        Me.dtpLastEntryTime.Visible = False
        '
        'dtpFirstEntryTime
        '
        Me.dtpFirstEntryTime.CustomFormat = "HH:mm:ss"
        Me.dtpFirstEntryTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFirstEntryTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpFirstEntryTime.Location = New System.Drawing.Point(286, 74)
        Me.dtpFirstEntryTime.Name = "dtpFirstEntryTime"
        Me.dtpFirstEntryTime.ShowUpDown = True
        Me.dtpFirstEntryTime.Size = New System.Drawing.Size(86, 22)
        Me.dtpFirstEntryTime.TabIndex = 228
        Me.dtpFirstEntryTime.Value = New Date(2001, 1, 1, 12, 10, 0, 0)
        Me.dtpFirstEntryTime.Visible = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(12, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 20)
        Me.Label11.TabIndex = 222
        Me.Label11.Tag = "64"
        Me.Label11.Text = "$Interval"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(12, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(152, 20)
        Me.Label9.TabIndex = 220
        Me.Label9.Tag = "63"
        Me.Label9.Text = "$Letzter Eintrag"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(12, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 20)
        Me.Label4.TabIndex = 218
        Me.Label4.Tag = "62"
        Me.Label4.Text = "$Erster Eintrag"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDownloadTime
        '
        Me.lblDownloadTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDownloadTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloadTime.ForeColor = System.Drawing.Color.Navy
        Me.lblDownloadTime.Location = New System.Drawing.Point(179, 180)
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
        Me.Label6.Size = New System.Drawing.Size(152, 20)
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
        Me.Label5.Location = New System.Drawing.Point(12, 178)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 20)
        Me.Label5.TabIndex = 213
        Me.Label5.Tag = "65"
        Me.Label5.Text = "$Auslesezeit"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFileSize2
        '
        Me.lblFileSize2.BackColor = System.Drawing.Color.Transparent
        Me.lblFileSize2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFileSize2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize2.ForeColor = System.Drawing.Color.Navy
        Me.lblFileSize2.Location = New System.Drawing.Point(180, 52)
        Me.lblFileSize2.Name = "lblFileSize2"
        Me.lblFileSize2.Size = New System.Drawing.Size(160, 16)
        Me.lblFileSize2.TabIndex = 210
        Me.lblFileSize2.Tag = "175"
        Me.lblFileSize2.Text = "$0"
        Me.lblFileSize2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(12, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 20)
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
        'dtpLastEntry
        '
        Me.dtpLastEntry.CustomFormat = "HH:mm:ss"
        Me.dtpLastEntry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpLastEntry.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpLastEntry.Location = New System.Drawing.Point(180, 98)
        Me.dtpLastEntry.Name = "dtpLastEntry"
        Me.dtpLastEntry.Size = New System.Drawing.Size(100, 22)
        Me.dtpLastEntry.TabIndex = 225
        Me.dtpLastEntry.Value = New Date(2000, 1, 1, 0, 10, 0, 0)
        Me.dtpLastEntry.Visible = False
        '
        'dtpFirstEntry
        '
        Me.dtpFirstEntry.CustomFormat = "HH:mm:ss"
        Me.dtpFirstEntry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFirstEntry.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFirstEntry.Location = New System.Drawing.Point(180, 74)
        Me.dtpFirstEntry.Name = "dtpFirstEntry"
        Me.dtpFirstEntry.Size = New System.Drawing.Size(100, 22)
        Me.dtpFirstEntry.TabIndex = 226
        Me.dtpFirstEntry.Value = New Date(2001, 1, 1, 12, 10, 0, 0)
        Me.dtpFirstEntry.Visible = False
        '
        'dtpInterval2
        '
        Me.dtpInterval2.CustomFormat = "HH:mm:ss"
        Me.dtpInterval2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInterval2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpInterval2.Location = New System.Drawing.Point(180, 122)
        Me.dtpInterval2.Name = "dtpInterval2"
        Me.dtpInterval2.ShowUpDown = True
        Me.dtpInterval2.Size = New System.Drawing.Size(100, 22)
        Me.dtpInterval2.TabIndex = 224
        Me.dtpInterval2.Value = New Date(2000, 1, 1, 0, 10, 0, 0)
        Me.dtpInterval2.Visible = False
        '
        'lblFirstEntry
        '
        Me.lblFirstEntry.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstEntry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFirstEntry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstEntry.ForeColor = System.Drawing.Color.Navy
        Me.lblFirstEntry.Location = New System.Drawing.Point(180, 76)
        Me.lblFirstEntry.Name = "lblFirstEntry"
        Me.lblFirstEntry.Size = New System.Drawing.Size(160, 16)
        Me.lblFirstEntry.TabIndex = 219
        Me.lblFirstEntry.Tag = "175"
        Me.lblFirstEntry.Text = "$12.04.2007 15:10"
        Me.lblFirstEntry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastEntry
        '
        Me.lblLastEntry.BackColor = System.Drawing.Color.Transparent
        Me.lblLastEntry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLastEntry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastEntry.ForeColor = System.Drawing.Color.Navy
        Me.lblLastEntry.Location = New System.Drawing.Point(180, 100)
        Me.lblLastEntry.Name = "lblLastEntry"
        Me.lblLastEntry.Size = New System.Drawing.Size(160, 16)
        Me.lblLastEntry.TabIndex = 221
        Me.lblLastEntry.Tag = "175"
        Me.lblLastEntry.Text = "$21.09.2007 16:10"
        Me.lblLastEntry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInterval
        '
        Me.lblInterval.BackColor = System.Drawing.Color.Transparent
        Me.lblInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInterval.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInterval.ForeColor = System.Drawing.Color.Navy
        Me.lblInterval.Location = New System.Drawing.Point(180, 124)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(160, 16)
        Me.lblInterval.TabIndex = 223
        Me.lblInterval.Tag = "175"
        Me.lblInterval.Text = "$00:10:00"
        Me.lblInterval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProgram
        '
        Me.pnlProgram.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProgram.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProgram.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlProgram.Controls.Add(Me.Label36)
        Me.pnlProgram.Controls.Add(Me.lblFdaID)
        Me.pnlProgram.Controls.Add(Me.lblFdaDate)
        Me.pnlProgram.Controls.Add(Me.lblFileSize)
        Me.pnlProgram.Controls.Add(Me.Label3)
        Me.pnlProgram.Controls.Add(Me.dtpInterval)
        Me.pnlProgram.Controls.Add(Me.cbMode)
        Me.pnlProgram.Controls.Add(Me.lblStartTime)
        Me.pnlProgram.Controls.Add(Me.lblAddress)
        Me.pnlProgram.Controls.Add(Me.lblDeviceDescription)
        Me.pnlProgram.Controls.Add(Me.lblDeviceSerial)
        Me.pnlProgram.Controls.Add(Me.lblDeviceVersion)
        Me.pnlProgram.Controls.Add(Me.lblStatusData)
        Me.pnlProgram.Controls.Add(Me.lblDeviceName)
        Me.pnlProgram.Controls.Add(Me.lblProgram)
        Me.pnlProgram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgram.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlProgram.ForeColor = System.Drawing.Color.Navy
        Me.pnlProgram.Location = New System.Drawing.Point(0, 0)
        Me.pnlProgram.Name = "pnlProgram"
        Me.pnlProgram.Size = New System.Drawing.Size(510, 300)
        Me.pnlProgram.TabIndex = 34
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.btStartLog)
        Me.FlowLayoutPanel1.Controls.Add(Me.btStopLog)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 264)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(506, 32)
        Me.FlowLayoutPanel1.TabIndex = 216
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
        Me.btStopLog.TabIndex = 0
        Me.btStopLog.Tag = "47"
        Me.btStopLog.Text = "$Stop"
        Me.btStopLog.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(12, 193)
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
        Me.lblFdaID.Location = New System.Drawing.Point(307, 193)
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
        Me.lblFdaDate.Location = New System.Drawing.Point(168, 193)
        Me.lblFdaDate.Name = "lblFdaDate"
        Me.lblFdaDate.Size = New System.Drawing.Size(143, 18)
        Me.lblFdaDate.TabIndex = 213
        Me.lblFdaDate.Text = "01.12.2007 16:38"
        '
        'lblFileSize
        '
        Me.lblFileSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFileSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize.ForeColor = System.Drawing.Color.Navy
        Me.lblFileSize.Location = New System.Drawing.Point(168, 149)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(143, 18)
        Me.lblFileSize.TabIndex = 212
        Me.lblFileSize.Text = "0"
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
        Me.dtpInterval.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInterval.Location = New System.Drawing.Point(171, 109)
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
        'lblStartTime
        '
        Me.lblStartTime.BackColor = System.Drawing.Color.Transparent
        Me.lblStartTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.ForeColor = System.Drawing.Color.Navy
        Me.lblStartTime.Location = New System.Drawing.Point(168, 171)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(224, 18)
        Me.lblStartTime.TabIndex = 5
        Me.lblStartTime.Text = "0"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Navy
        Me.lblAddress.Location = New System.Drawing.Point(12, 171)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(128, 16)
        Me.lblAddress.TabIndex = 65
        Me.lblAddress.Tag = "45"
        Me.lblAddress.Text = "$Startzeit"
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(12, 149)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(136, 16)
        Me.lblDeviceDescription.TabIndex = 61
        Me.lblDeviceDescription.Tag = "44"
        Me.lblDeviceDescription.Text = "$Dateigrösse"
        '
        'lblDeviceSerial
        '
        Me.lblDeviceSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerial.Location = New System.Drawing.Point(12, 109)
        Me.lblDeviceSerial.Name = "lblDeviceSerial"
        Me.lblDeviceSerial.Size = New System.Drawing.Size(136, 16)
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
        Me.lblDeviceVersion.Size = New System.Drawing.Size(136, 16)
        Me.lblDeviceVersion.TabIndex = 56
        Me.lblDeviceVersion.Tag = "42"
        Me.lblDeviceVersion.Text = "$Modus"
        '
        'lblStatusData
        '
        Me.lblStatusData.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusData.ForeColor = System.Drawing.Color.Navy
        Me.lblStatusData.Location = New System.Drawing.Point(168, 61)
        Me.lblStatusData.Name = "lblStatusData"
        Me.lblStatusData.Size = New System.Drawing.Size(328, 18)
        Me.lblStatusData.TabIndex = 1
        Me.lblStatusData.Text = "$gestoppt"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceName.Location = New System.Drawing.Point(12, 61)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(136, 16)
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
        'pnlNotAvailable
        '
        Me.pnlNotAvailable.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlNotAvailable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlNotAvailable.Controls.Add(Me.Label20)
        Me.pnlNotAvailable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNotAvailable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNotAvailable.ForeColor = System.Drawing.Color.Navy
        Me.pnlNotAvailable.Location = New System.Drawing.Point(0, 0)
        Me.pnlNotAvailable.Name = "pnlNotAvailable"
        Me.pnlNotAvailable.Size = New System.Drawing.Size(510, 300)
        Me.pnlNotAvailable.TabIndex = 168
        Me.pnlNotAvailable.Visible = False
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(3, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(492, 107)
        Me.Label20.TabIndex = 53
        Me.Label20.Tag = "8"
        Me.Label20.Text = "$Diese Funktion ist für dieses Gerät nicht verfügbar"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'frmRoPcbLog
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
        Me.Name = "frmRoPcbLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$RoPCB"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlDownload.ResumeLayout(False)
        Me.pnlDownload.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.pnlProgram.ResumeLayout(False)
        Me.pnlProgram.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlNotAvailable.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents pnlProgram As System.Windows.Forms.Panel
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblDeviceDescription As System.Windows.Forms.Label
    Friend WithEvents lblDeviceSerial As System.Windows.Forms.Label
    Friend WithEvents lblDeviceVersion As System.Windows.Forms.Label
    Friend WithEvents lblStatusData As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblProgram As System.Windows.Forms.Label
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlDownload As System.Windows.Forms.Panel
    Friend WithEvents lblDownload As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tsmExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFileSize2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpInterval As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDownloadTime As System.Windows.Forms.Label
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblLastEntry As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblFirstEntry As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFirstEntry As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpLastEntry As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpInterval2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents FileFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmBinaryFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtpLastEntryTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFirstEntryTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OeffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SchliessenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProtokollErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblFdaID As System.Windows.Forms.Label
    Friend WithEvents lblFdaDate As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlNotAvailable As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btStartLog As System.Windows.Forms.Button
    Friend WithEvents btStopLog As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btDownload As System.Windows.Forms.Button
    Friend WithEvents btEditTime As System.Windows.Forms.Button
End Class
