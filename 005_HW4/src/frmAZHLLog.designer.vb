<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAZHLLog
    Inherits MyBaseForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Programmieren")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Auslesen")
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.pnlProgram = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btStartLog = New System.Windows.Forms.Button()
        Me.btStopLog = New System.Windows.Forms.Button()
        Me.btWriteSettings = New System.Windows.Forms.Button()
        Me.cbLockKey = New System.Windows.Forms.CheckBox()
        Me.cbAutoStop = New System.Windows.Forms.CheckBox()
        Me.cbAutoStart = New System.Windows.Forms.CheckBox()
        Me.dtAutoStopTime = New System.Windows.Forms.DateTimePicker()
        Me.dtAutoStopDate = New System.Windows.Forms.DateTimePicker()
        Me.dtAutoStartTime = New System.Windows.Forms.DateTimePicker()
        Me.dtAutoStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFileSize = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpInterval = New System.Windows.Forms.DateTimePicker()
        Me.cbMode = New System.Windows.Forms.ComboBox()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.lblStartTimeTitle = New System.Windows.Forms.Label()
        Me.lblDeviceDescription = New System.Windows.Forms.Label()
        Me.lblAutoStop = New System.Windows.Forms.Label()
        Me.lblAutoStart = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDeviceSerial = New System.Windows.Forms.Label()
        Me.lblDeviceVersion = New System.Windows.Forms.Label()
        Me.lblStatusData = New System.Windows.Forms.Label()
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me.lblProgram = New System.Windows.Forms.Label()
        Me.pnlDownload = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btDownloadData = New System.Windows.Forms.Button()
        Me.btDelData = New System.Windows.Forms.Button()
        Me.lblDownloadTime = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblFileSize2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDownload = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTextFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmBinaryFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGenProt = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlProgram.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlDownload.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 104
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProgram)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlDownload)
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
        TreeNode1.Name = "pnlProgram"
        TreeNode1.Tag = "30"
        TreeNode1.Text = "$Programmieren"
        TreeNode2.Name = "pnlDownload"
        TreeNode2.Tag = "31"
        TreeNode2.Text = "$Auslesen"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 0
        '
        'pnlProgram
        '
        Me.pnlProgram.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProgram.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProgram.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlProgram.Controls.Add(Me.cbLockKey)
        Me.pnlProgram.Controls.Add(Me.cbAutoStop)
        Me.pnlProgram.Controls.Add(Me.cbAutoStart)
        Me.pnlProgram.Controls.Add(Me.dtAutoStopTime)
        Me.pnlProgram.Controls.Add(Me.dtAutoStopDate)
        Me.pnlProgram.Controls.Add(Me.dtAutoStartTime)
        Me.pnlProgram.Controls.Add(Me.dtAutoStartDate)
        Me.pnlProgram.Controls.Add(Me.lblFileSize)
        Me.pnlProgram.Controls.Add(Me.Label3)
        Me.pnlProgram.Controls.Add(Me.dtpInterval)
        Me.pnlProgram.Controls.Add(Me.cbMode)
        Me.pnlProgram.Controls.Add(Me.lblStartTime)
        Me.pnlProgram.Controls.Add(Me.lblStartTimeTitle)
        Me.pnlProgram.Controls.Add(Me.lblDeviceDescription)
        Me.pnlProgram.Controls.Add(Me.lblAutoStop)
        Me.pnlProgram.Controls.Add(Me.lblAutoStart)
        Me.pnlProgram.Controls.Add(Me.Label1)
        Me.pnlProgram.Controls.Add(Me.lblDeviceSerial)
        Me.pnlProgram.Controls.Add(Me.lblDeviceVersion)
        Me.pnlProgram.Controls.Add(Me.lblStatusData)
        Me.pnlProgram.Controls.Add(Me.lblDeviceName)
        Me.pnlProgram.Controls.Add(Me.lblProgram)
        Me.pnlProgram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgram.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlProgram.ForeColor = System.Drawing.Color.Navy
        Me.pnlProgram.Location = New System.Drawing.Point(0, 0)
        Me.pnlProgram.Name = "pnlProgram"
        Me.pnlProgram.Size = New System.Drawing.Size(510, 300)
        Me.pnlProgram.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.btStartLog)
        Me.FlowLayoutPanel1.Controls.Add(Me.btStopLog)
        Me.FlowLayoutPanel1.Controls.Add(Me.btWriteSettings)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 264)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(506, 32)
        Me.FlowLayoutPanel1.TabIndex = 230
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
        'btWriteSettings
        '
        Me.btWriteSettings.AutoSize = True
        Me.btWriteSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btWriteSettings.Location = New System.Drawing.Point(120, 3)
        Me.btWriteSettings.Name = "btWriteSettings"
        Me.btWriteSettings.Size = New System.Drawing.Size(106, 26)
        Me.btWriteSettings.TabIndex = 0
        Me.btWriteSettings.Tag = "51"
        Me.btWriteSettings.Text = "$Write settings"
        Me.btWriteSettings.UseVisualStyleBackColor = True
        '
        'cbLockKey
        '
        Me.cbLockKey.AutoSize = True
        Me.cbLockKey.Location = New System.Drawing.Point(181, 127)
        Me.cbLockKey.Name = "cbLockKey"
        Me.cbLockKey.Size = New System.Drawing.Size(15, 14)
        Me.cbLockKey.TabIndex = 2
        Me.cbLockKey.Tag = ""
        Me.cbLockKey.UseVisualStyleBackColor = True
        '
        'cbAutoStop
        '
        Me.cbAutoStop.AutoSize = True
        Me.cbAutoStop.Checked = True
        Me.cbAutoStop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAutoStop.Location = New System.Drawing.Point(181, 179)
        Me.cbAutoStop.Name = "cbAutoStop"
        Me.cbAutoStop.Size = New System.Drawing.Size(15, 14)
        Me.cbAutoStop.TabIndex = 6
        Me.cbAutoStop.UseVisualStyleBackColor = True
        '
        'cbAutoStart
        '
        Me.cbAutoStart.AutoSize = True
        Me.cbAutoStart.Checked = True
        Me.cbAutoStart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAutoStart.Location = New System.Drawing.Point(181, 153)
        Me.cbAutoStart.Name = "cbAutoStart"
        Me.cbAutoStart.Size = New System.Drawing.Size(15, 14)
        Me.cbAutoStart.TabIndex = 3
        Me.cbAutoStart.UseVisualStyleBackColor = True
        '
        'dtAutoStopTime
        '
        Me.dtAutoStopTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtAutoStopTime.Location = New System.Drawing.Point(325, 175)
        Me.dtAutoStopTime.Name = "dtAutoStopTime"
        Me.dtAutoStopTime.ShowUpDown = True
        Me.dtAutoStopTime.Size = New System.Drawing.Size(119, 22)
        Me.dtAutoStopTime.TabIndex = 8
        Me.dtAutoStopTime.Value = New Date(2015, 7, 2, 14, 0, 0, 0)
        '
        'dtAutoStopDate
        '
        Me.dtAutoStopDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtAutoStopDate.Location = New System.Drawing.Point(202, 175)
        Me.dtAutoStopDate.Name = "dtAutoStopDate"
        Me.dtAutoStopDate.Size = New System.Drawing.Size(119, 22)
        Me.dtAutoStopDate.TabIndex = 7
        Me.dtAutoStopDate.Value = New Date(2015, 7, 5, 18, 25, 0, 0)
        '
        'dtAutoStartTime
        '
        Me.dtAutoStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtAutoStartTime.Location = New System.Drawing.Point(325, 149)
        Me.dtAutoStartTime.Name = "dtAutoStartTime"
        Me.dtAutoStartTime.ShowUpDown = True
        Me.dtAutoStartTime.Size = New System.Drawing.Size(119, 22)
        Me.dtAutoStartTime.TabIndex = 5
        Me.dtAutoStartTime.Value = New Date(2015, 7, 2, 19, 0, 0, 0)
        '
        'dtAutoStartDate
        '
        Me.dtAutoStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtAutoStartDate.Location = New System.Drawing.Point(202, 149)
        Me.dtAutoStartDate.Name = "dtAutoStartDate"
        Me.dtAutoStartDate.Size = New System.Drawing.Size(119, 22)
        Me.dtAutoStartDate.TabIndex = 4
        '
        'lblFileSize
        '
        Me.lblFileSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFileSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize.ForeColor = System.Drawing.Color.Navy
        Me.lblFileSize.Location = New System.Drawing.Point(178, 204)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(143, 18)
        Me.lblFileSize.TabIndex = 229
        Me.lblFileSize.Text = "0"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(322, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 228
        Me.Label3.Tag = "46"
        Me.Label3.Text = "$[hh:mm:ss]"
        '
        'dtpInterval
        '
        Me.dtpInterval.CustomFormat = "HH:mm:ss"
        Me.dtpInterval.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInterval.Location = New System.Drawing.Point(181, 98)
        Me.dtpInterval.MaxDate = New Date(2000, 1, 1, 23, 59, 0, 0)
        Me.dtpInterval.MinDate = New Date(2000, 1, 1, 0, 0, 30, 0)
        Me.dtpInterval.Name = "dtpInterval"
        Me.dtpInterval.ShowUpDown = True
        Me.dtpInterval.Size = New System.Drawing.Size(140, 22)
        Me.dtpInterval.TabIndex = 1
        Me.dtpInterval.Value = New Date(2000, 1, 1, 0, 10, 0, 0)
        '
        'cbMode
        '
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMode.Location = New System.Drawing.Point(181, 71)
        Me.cbMode.Name = "cbMode"
        Me.cbMode.Size = New System.Drawing.Size(140, 24)
        Me.cbMode.TabIndex = 0
        '
        'lblStartTime
        '
        Me.lblStartTime.BackColor = System.Drawing.Color.Transparent
        Me.lblStartTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.ForeColor = System.Drawing.Color.Navy
        Me.lblStartTime.Location = New System.Drawing.Point(178, 226)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(224, 18)
        Me.lblStartTime.TabIndex = 8
        Me.lblStartTime.Text = "0"
        '
        'lblStartTimeTitle
        '
        Me.lblStartTimeTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblStartTimeTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTimeTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblStartTimeTitle.Location = New System.Drawing.Point(12, 226)
        Me.lblStartTimeTitle.Name = "lblStartTimeTitle"
        Me.lblStartTimeTitle.Size = New System.Drawing.Size(160, 16)
        Me.lblStartTimeTitle.TabIndex = 225
        Me.lblStartTimeTitle.Tag = "45"
        Me.lblStartTimeTitle.Text = "$Startzeit"
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(12, 204)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(163, 16)
        Me.lblDeviceDescription.TabIndex = 224
        Me.lblDeviceDescription.Tag = "44"
        Me.lblDeviceDescription.Text = "$Dateigrösse"
        '
        'lblAutoStop
        '
        Me.lblAutoStop.BackColor = System.Drawing.Color.Transparent
        Me.lblAutoStop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoStop.ForeColor = System.Drawing.Color.Navy
        Me.lblAutoStop.Location = New System.Drawing.Point(12, 178)
        Me.lblAutoStop.Name = "lblAutoStop"
        Me.lblAutoStop.Size = New System.Drawing.Size(152, 16)
        Me.lblAutoStop.TabIndex = 223
        Me.lblAutoStop.Tag = "241"
        Me.lblAutoStop.Text = "$Autostop"
        '
        'lblAutoStart
        '
        Me.lblAutoStart.BackColor = System.Drawing.Color.Transparent
        Me.lblAutoStart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoStart.ForeColor = System.Drawing.Color.Navy
        Me.lblAutoStart.Location = New System.Drawing.Point(12, 152)
        Me.lblAutoStart.Name = "lblAutoStart"
        Me.lblAutoStart.Size = New System.Drawing.Size(162, 16)
        Me.lblAutoStart.TabIndex = 223
        Me.lblAutoStart.Tag = "240"
        Me.lblAutoStart.Text = "$Autostart"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(12, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 16)
        Me.Label1.TabIndex = 223
        Me.Label1.Tag = "250"
        Me.Label1.Text = "$Start/Stop Taste gesperrt"
        '
        'lblDeviceSerial
        '
        Me.lblDeviceSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerial.Location = New System.Drawing.Point(12, 98)
        Me.lblDeviceSerial.Name = "lblDeviceSerial"
        Me.lblDeviceSerial.Size = New System.Drawing.Size(163, 16)
        Me.lblDeviceSerial.TabIndex = 223
        Me.lblDeviceSerial.Tag = "43"
        Me.lblDeviceSerial.Text = "$Intervall"
        '
        'lblDeviceVersion
        '
        Me.lblDeviceVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersion.Location = New System.Drawing.Point(12, 74)
        Me.lblDeviceVersion.Name = "lblDeviceVersion"
        Me.lblDeviceVersion.Size = New System.Drawing.Size(163, 16)
        Me.lblDeviceVersion.TabIndex = 222
        Me.lblDeviceVersion.Tag = "42"
        Me.lblDeviceVersion.Text = "$Modus"
        '
        'lblStatusData
        '
        Me.lblStatusData.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusData.ForeColor = System.Drawing.Color.Navy
        Me.lblStatusData.Location = New System.Drawing.Point(178, 50)
        Me.lblStatusData.Name = "lblStatusData"
        Me.lblStatusData.Size = New System.Drawing.Size(328, 18)
        Me.lblStatusData.TabIndex = 217
        Me.lblStatusData.Text = "$gestoppt"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceName.Location = New System.Drawing.Point(12, 50)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(162, 16)
        Me.lblDeviceName.TabIndex = 221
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
        Me.lblProgram.TabIndex = 220
        Me.lblProgram.Tag = "40"
        Me.lblProgram.Text = "$Messwerte aufzeichnen"
        '
        'pnlDownload
        '
        Me.pnlDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDownload.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDownload.Controls.Add(Me.FlowLayoutPanel2)
        Me.pnlDownload.Controls.Add(Me.lblDownloadTime)
        Me.pnlDownload.Controls.Add(Me.Label6)
        Me.pnlDownload.Controls.Add(Me.ProgressBar1)
        Me.pnlDownload.Controls.Add(Me.Label5)
        Me.pnlDownload.Controls.Add(Me.lblFileSize2)
        Me.pnlDownload.Controls.Add(Me.Label7)
        Me.pnlDownload.Controls.Add(Me.lblDownload)
        Me.pnlDownload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDownload.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlDownload.ForeColor = System.Drawing.Color.Navy
        Me.pnlDownload.Location = New System.Drawing.Point(0, 0)
        Me.pnlDownload.Name = "pnlDownload"
        Me.pnlDownload.Size = New System.Drawing.Size(510, 300)
        Me.pnlDownload.TabIndex = 1
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.Controls.Add(Me.btDownloadData)
        Me.FlowLayoutPanel2.Controls.Add(Me.btDelData)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 264)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(506, 32)
        Me.FlowLayoutPanel2.TabIndex = 232
        '
        'btDownloadData
        '
        Me.btDownloadData.AutoSize = True
        Me.btDownloadData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDownloadData.Location = New System.Drawing.Point(3, 3)
        Me.btDownloadData.Name = "btDownloadData"
        Me.btDownloadData.Size = New System.Drawing.Size(81, 26)
        Me.btDownloadData.TabIndex = 0
        Me.btDownloadData.Tag = "67"
        Me.btDownloadData.Text = "$Download"
        Me.btDownloadData.UseVisualStyleBackColor = True
        '
        'btDelData
        '
        Me.btDelData.AutoSize = True
        Me.btDelData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDelData.Location = New System.Drawing.Point(90, 3)
        Me.btDelData.Name = "btDelData"
        Me.btDelData.Size = New System.Drawing.Size(62, 26)
        Me.btDelData.TabIndex = 0
        Me.btDelData.Tag = "69"
        Me.btDelData.Text = "$Delete"
        Me.btDelData.UseVisualStyleBackColor = True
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
        Me.lblDownloadTime.TabIndex = 231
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
        Me.Label6.TabIndex = 230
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
        Me.ProgressBar1.TabIndex = 0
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
        Me.Label5.TabIndex = 228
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
        Me.lblFileSize2.TabIndex = 226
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
        Me.Label7.TabIndex = 225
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
        Me.lblDownload.TabIndex = 224
        Me.lblDownload.Tag = "60"
        Me.lblDownload.Text = "$Logdatei auslesen"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(674, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSave, Me.ToolStripSeparator1, Me.tsmClose})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "3"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(134, 22)
        Me.tsmOpen.Tag = "4"
        Me.tsmOpen.Text = "$Oeffnen"
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.Size = New System.Drawing.Size(134, 22)
        Me.tsmSave.Tag = "5"
        Me.tsmSave.Text = "$Speichern"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(131, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(134, 22)
        Me.tsmClose.Tag = "2"
        Me.tsmClose.Text = "$Schliessen"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileFormatToolStripMenuItem, Me.tsmGenProt})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ExtrasToolStripMenuItem.Tag = "15"
        Me.ExtrasToolStripMenuItem.Text = "$Extras"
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
        Me.tsmTextFile.Size = New System.Drawing.Size(151, 22)
        Me.tsmTextFile.Tag = "17"
        Me.tsmTextFile.Text = "$Textfile [xls]"
        '
        'tsmBinaryFile
        '
        Me.tsmBinaryFile.Name = "tsmBinaryFile"
        Me.tsmBinaryFile.Size = New System.Drawing.Size(151, 22)
        Me.tsmBinaryFile.Tag = "18"
        Me.tsmBinaryFile.Text = "$Binärfile [log]"
        '
        'tsmGenProt
        '
        Me.tsmGenProt.Name = "tsmGenProt"
        Me.tsmGenProt.Size = New System.Drawing.Size(175, 22)
        Me.tsmGenProt.Tag = "19"
        Me.tsmGenProt.Text = "$Protokoll erstellen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmHelp, Me.ToolStripSeparator2, Me.tsmAbout})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.HilfeToolStripMenuItem.Tag = "20"
        Me.HilfeToolStripMenuItem.Text = "$Hilfe"
        '
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(133, 22)
        Me.tsmHelp.Tag = "21"
        Me.tsmHelp.Text = "$Hilfe"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(130, 6)
        '
        'tsmAbout
        '
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.Size = New System.Drawing.Size(133, 22)
        Me.tsmAbout.Tag = "22"
        Me.tsmAbout.Text = "$über HW4"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(674, 54)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(45, 49)
        Me.tsslStatus.Text = "$Status"
        Me.tsslStatus.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'frmAZHLLog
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
        Me.Name = "frmAZHLLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$frmAZHLLog"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlProgram.ResumeLayout(False)
        Me.pnlProgram.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlDownload.ResumeLayout(False)
        Me.pnlDownload.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents pnlDownload As System.Windows.Forms.Panel
    Friend WithEvents pnlProgram As System.Windows.Forms.Panel
    Friend WithEvents tsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGenProt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmBinaryFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpInterval As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblStartTimeTitle As System.Windows.Forms.Label
    Friend WithEvents lblDeviceDescription As System.Windows.Forms.Label
    Friend WithEvents lblDeviceSerial As System.Windows.Forms.Label
    Friend WithEvents lblDeviceVersion As System.Windows.Forms.Label
    Friend WithEvents lblStatusData As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblProgram As System.Windows.Forms.Label
    Friend WithEvents lblDownloadTime As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblFileSize2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDownload As System.Windows.Forms.Label
    Friend WithEvents cbAutoStop As System.Windows.Forms.CheckBox
    Friend WithEvents cbAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents dtAutoStopTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtAutoStopDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtAutoStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtAutoStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAutoStop As System.Windows.Forms.Label
    Friend WithEvents lblAutoStart As System.Windows.Forms.Label
    Friend WithEvents cbLockKey As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btStartLog As System.Windows.Forms.Button
    Friend WithEvents btStopLog As System.Windows.Forms.Button
    Friend WithEvents btWriteSettings As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btDownloadData As System.Windows.Forms.Button
    Friend WithEvents btDelData As System.Windows.Forms.Button

End Class
