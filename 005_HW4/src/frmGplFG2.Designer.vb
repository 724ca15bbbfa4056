<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGplFG2
    Inherits MyBaseForm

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
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Temperatur Justierung")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$CO2 Justierung")
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmProtokoll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.tvNavigation = New System.Windows.Forms.TreeView
        Me.pnlSystem = New System.Windows.Forms.Panel
        Me.llChangeWriteProtection = New System.Windows.Forms.LinkLabel
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblProtection = New System.Windows.Forms.Label
        Me.llChangeBattery = New System.Windows.Forms.LinkLabel
        Me.llUpdateTime = New System.Windows.Forms.LinkLabel
        Me.lblTime_ = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblEndOfBatt = New System.Windows.Forms.Label
        Me.lblBattery = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblRssi = New System.Windows.Forms.Label
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.lblDeviceSerialData = New System.Windows.Forms.Label
        Me.lblDeviceVersionData = New System.Windows.Forms.Label
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblDeviceInfo = New System.Windows.Forms.Label
        Me.lblDeviceNameData = New System.Windows.Forms.Label
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.tbCO2AlHy = New System.Windows.Forms.TextBox
        Me.tbCO2AlHi = New System.Windows.Forms.TextBox
        Me.tbCO2AlLow = New System.Windows.Forms.TextBox
        Me.cbCO2AlarmEn = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCalcHyst = New System.Windows.Forms.TextBox
        Me.txtTempHyst = New System.Windows.Forms.TextBox
        Me.txtHumiHyst = New System.Windows.Forms.TextBox
        Me.txtCalcHi = New System.Windows.Forms.TextBox
        Me.txtCalcLo = New System.Windows.Forms.TextBox
        Me.lblPressureUnit = New System.Windows.Forms.Label
        Me.cbCalc = New System.Windows.Forms.ComboBox
        Me.lblCalcTitle = New System.Windows.Forms.Label
        Me.lblPressureConstTitle = New System.Windows.Forms.Label
        Me.txtPressure = New System.Windows.Forms.TextBox
        Me.cbLiveMode = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTempHi = New System.Windows.Forms.TextBox
        Me.txtTempLo = New System.Windows.Forms.TextBox
        Me.txtHumiHi = New System.Windows.Forms.TextBox
        Me.txtHumiLo = New System.Windows.Forms.TextBox
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbHumiAlarmEn = New System.Windows.Forms.CheckBox
        Me.cbTempAlarmEn = New System.Windows.Forms.CheckBox
        Me.cbCalcAlarmEn = New System.Windows.Forms.CheckBox
        Me.pnlCO2Adjust = New System.Windows.Forms.Panel
        Me.llAdjustCO2 = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbCO2AdjRefValue = New System.Windows.Forms.TextBox
        Me.lblCO2RefUnit = New System.Windows.Forms.Label
        Me.lblCO2Value = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.pnlTempAdjust = New System.Windows.Forms.Panel
        Me.llResetTempAdjust = New System.Windows.Forms.LinkLabel
        Me.llAdjustTemp = New System.Windows.Forms.LinkLabel
        Me.Label14 = New System.Windows.Forms.Label
        Me.tbTempAdjustIn = New System.Windows.Forms.TextBox
        Me.lblAdjustTempUnit = New System.Windows.Forms.Label
        Me.lblTemp = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btAdopt = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSystem.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.pnlCO2Adjust.SuspendLayout()
        Me.pnlTempAdjust.SuspendLayout()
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
        'tsmExtras
        '
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUpdate, Me.tsmProtokoll})
        Me.tsmExtras.Name = "tsmExtras"
        Me.tsmExtras.Size = New System.Drawing.Size(55, 20)
        Me.tsmExtras.Tag = "15"
        Me.tsmExtras.Text = "$Extras"
        '
        'tsmUpdate
        '
        Me.tsmUpdate.Name = "tsmUpdate"
        Me.tsmUpdate.Size = New System.Drawing.Size(175, 22)
        Me.tsmUpdate.Tag = "16"
        Me.tsmUpdate.Text = "$Firmware update"
        '
        'tsmProtokoll
        '
        Me.tsmProtokoll.Name = "tsmProtokoll"
        Me.tsmProtokoll.Size = New System.Drawing.Size(175, 22)
        Me.tsmProtokoll.Tag = "17"
        Me.tsmProtokoll.Text = "$Protokoll erstellen"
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
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 49)
        Me.lblStatus.Text = "$Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblStatus.Visible = False
        '
        'pbProgress
        '
        Me.pbProgress.AutoSize = False
        Me.pbProgress.ForeColor = System.Drawing.Color.Blue
        Me.pbProgress.Margin = New System.Windows.Forms.Padding(4, 35, 1, 3)
        Me.pbProgress.Maximum = 2
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(120, 16)
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbProgress.Value = 1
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvNavigation)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSystem)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSettings)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlCO2Adjust)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTempAdjust)
        Me.SplitContainer1.Size = New System.Drawing.Size(674, 300)
        Me.SplitContainer1.SplitterDistance = 160
        Me.SplitContainer1.TabIndex = 2
        '
        'tvNavigation
        '
        Me.tvNavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvNavigation.HideSelection = False
        Me.tvNavigation.Location = New System.Drawing.Point(0, 0)
        Me.tvNavigation.Name = "tvNavigation"
        TreeNode2.Name = "pnlSystem"
        TreeNode2.Tag = "30"
        TreeNode2.Text = "$System Info"
        TreeNode3.Name = "pnlSettings"
        TreeNode3.Tag = "35"
        TreeNode3.Text = "$Einstellungen"
        TreeNode4.Name = "pnlTempAdjust"
        TreeNode4.Tag = "130"
        TreeNode4.Text = "$Temperatur Justierung"
        TreeNode5.Name = "pnlCO2Adjust"
        TreeNode5.Tag = "147"
        TreeNode5.Text = "$CO2 Justierung"
        Me.tvNavigation.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Me.tvNavigation.Size = New System.Drawing.Size(160, 300)
        Me.tvNavigation.TabIndex = 1
        '
        'pnlSystem
        '
        Me.pnlSystem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSystem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSystem.Controls.Add(Me.llChangeWriteProtection)
        Me.pnlSystem.Controls.Add(Me.Label9)
        Me.pnlSystem.Controls.Add(Me.lblProtection)
        Me.pnlSystem.Controls.Add(Me.llChangeBattery)
        Me.pnlSystem.Controls.Add(Me.llUpdateTime)
        Me.pnlSystem.Controls.Add(Me.lblTime_)
        Me.pnlSystem.Controls.Add(Me.lblTime)
        Me.pnlSystem.Controls.Add(Me.lblEndOfBatt)
        Me.pnlSystem.Controls.Add(Me.lblBattery)
        Me.pnlSystem.Controls.Add(Me.Label10)
        Me.pnlSystem.Controls.Add(Me.Label2)
        Me.pnlSystem.Controls.Add(Me.lblRssi)
        Me.pnlSystem.Controls.Add(Me.lblDeviceLock)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerialData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersionData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerial)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersion)
        Me.pnlSystem.Controls.Add(Me.lblDeviceName)
        Me.pnlSystem.Controls.Add(Me.lblDeviceInfo)
        Me.pnlSystem.Controls.Add(Me.lblDeviceNameData)
        Me.pnlSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSystem.ForeColor = System.Drawing.Color.Navy
        Me.pnlSystem.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystem.Name = "pnlSystem"
        Me.pnlSystem.Size = New System.Drawing.Size(510, 300)
        Me.pnlSystem.TabIndex = 34
        '
        'llChangeWriteProtection
        '
        Me.llChangeWriteProtection.BackColor = System.Drawing.Color.Transparent
        Me.llChangeWriteProtection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeWriteProtection.Location = New System.Drawing.Point(297, 178)
        Me.llChangeWriteProtection.Name = "llChangeWriteProtection"
        Me.llChangeWriteProtection.Size = New System.Drawing.Size(200, 18)
        Me.llChangeWriteProtection.TabIndex = 211
        Me.llChangeWriteProtection.TabStop = True
        Me.llChangeWriteProtection.Tag = "73"
        Me.llChangeWriteProtection.Text = "$ändern"
        Me.llChangeWriteProtection.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(12, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(154, 16)
        Me.Label9.TabIndex = 209
        Me.Label9.Tag = "67"
        Me.Label9.Text = "$Schreibschutz"
        '
        'lblProtection
        '
        Me.lblProtection.BackColor = System.Drawing.Color.Transparent
        Me.lblProtection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtection.ForeColor = System.Drawing.Color.Navy
        Me.lblProtection.Location = New System.Drawing.Point(168, 180)
        Me.lblProtection.Name = "lblProtection"
        Me.lblProtection.Size = New System.Drawing.Size(225, 18)
        Me.lblProtection.TabIndex = 210
        Me.lblProtection.Text = "?"
        '
        'llChangeBattery
        '
        Me.llChangeBattery.BackColor = System.Drawing.Color.Transparent
        Me.llChangeBattery.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeBattery.Location = New System.Drawing.Point(295, 246)
        Me.llChangeBattery.Name = "llChangeBattery"
        Me.llChangeBattery.Size = New System.Drawing.Size(200, 18)
        Me.llChangeBattery.TabIndex = 207
        Me.llChangeBattery.TabStop = True
        Me.llChangeBattery.Tag = "142"
        Me.llChangeBattery.Text = "$wechseln"
        Me.llChangeBattery.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'llUpdateTime
        '
        Me.llUpdateTime.BackColor = System.Drawing.Color.Transparent
        Me.llUpdateTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llUpdateTime.Location = New System.Drawing.Point(297, 202)
        Me.llUpdateTime.Name = "llUpdateTime"
        Me.llUpdateTime.Size = New System.Drawing.Size(200, 18)
        Me.llUpdateTime.TabIndex = 207
        Me.llUpdateTime.TabStop = True
        Me.llUpdateTime.Tag = "39"
        Me.llUpdateTime.Text = "$aktualisieren"
        Me.llUpdateTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTime_
        '
        Me.lblTime_.BackColor = System.Drawing.Color.Transparent
        Me.lblTime_.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime_.ForeColor = System.Drawing.Color.Navy
        Me.lblTime_.Location = New System.Drawing.Point(12, 202)
        Me.lblTime_.Name = "lblTime_"
        Me.lblTime_.Size = New System.Drawing.Size(154, 16)
        Me.lblTime_.TabIndex = 200
        Me.lblTime_.Tag = "46"
        Me.lblTime_.Text = "$Zeit "
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Navy
        Me.lblTime.Location = New System.Drawing.Point(168, 202)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(225, 18)
        Me.lblTime.TabIndex = 208
        Me.lblTime.Text = "?"
        '
        'lblEndOfBatt
        '
        Me.lblEndOfBatt.BackColor = System.Drawing.Color.Transparent
        Me.lblEndOfBatt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndOfBatt.ForeColor = System.Drawing.Color.Navy
        Me.lblEndOfBatt.Location = New System.Drawing.Point(168, 268)
        Me.lblEndOfBatt.Name = "lblEndOfBatt"
        Me.lblEndOfBatt.Size = New System.Drawing.Size(127, 18)
        Me.lblEndOfBatt.TabIndex = 80
        Me.lblEndOfBatt.Text = "?"
        '
        'lblBattery
        '
        Me.lblBattery.BackColor = System.Drawing.Color.Transparent
        Me.lblBattery.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBattery.ForeColor = System.Drawing.Color.Navy
        Me.lblBattery.Location = New System.Drawing.Point(168, 246)
        Me.lblBattery.Name = "lblBattery"
        Me.lblBattery.Size = New System.Drawing.Size(127, 18)
        Me.lblBattery.TabIndex = 80
        Me.lblBattery.Text = "?"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(12, 268)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(154, 16)
        Me.Label10.TabIndex = 79
        Me.Label10.Tag = "146"
        Me.Label10.Text = "$Erwartete Lbensdauer"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(12, 246)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 16)
        Me.Label2.TabIndex = 79
        Me.Label2.Tag = "43"
        Me.Label2.Text = "$Batterie"
        '
        'lblRssi
        '
        Me.lblRssi.BackColor = System.Drawing.Color.Transparent
        Me.lblRssi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRssi.ForeColor = System.Drawing.Color.Navy
        Me.lblRssi.Location = New System.Drawing.Point(168, 224)
        Me.lblRssi.Name = "lblRssi"
        Me.lblRssi.Size = New System.Drawing.Size(127, 18)
        Me.lblRssi.TabIndex = 78
        Me.lblRssi.Text = "?"
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(12, 224)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(154, 16)
        Me.lblDeviceLock.TabIndex = 73
        Me.lblDeviceLock.Tag = "44"
        Me.lblDeviceLock.Text = "$Feldstärke"
        '
        'lblDeviceSerialData
        '
        Me.lblDeviceSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerialData.Location = New System.Drawing.Point(169, 104)
        Me.lblDeviceSerialData.Name = "lblDeviceSerialData"
        Me.lblDeviceSerialData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceSerialData.TabIndex = 3
        Me.lblDeviceSerialData.Text = "???"
        '
        'lblDeviceVersionData
        '
        Me.lblDeviceVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersionData.Location = New System.Drawing.Point(168, 80)
        Me.lblDeviceVersionData.Name = "lblDeviceVersionData"
        Me.lblDeviceVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceVersionData.TabIndex = 2
        Me.lblDeviceVersionData.Text = "???"
        '
        'lblDeviceSerial
        '
        Me.lblDeviceSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerial.Location = New System.Drawing.Point(13, 104)
        Me.lblDeviceSerial.Name = "lblDeviceSerial"
        Me.lblDeviceSerial.Size = New System.Drawing.Size(154, 16)
        Me.lblDeviceSerial.TabIndex = 57
        Me.lblDeviceSerial.Tag = "42"
        Me.lblDeviceSerial.Text = "$Serienummer"
        '
        'lblDeviceVersion
        '
        Me.lblDeviceVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersion.Location = New System.Drawing.Point(12, 80)
        Me.lblDeviceVersion.Name = "lblDeviceVersion"
        Me.lblDeviceVersion.Size = New System.Drawing.Size(154, 16)
        Me.lblDeviceVersion.TabIndex = 56
        Me.lblDeviceVersion.Tag = "41"
        Me.lblDeviceVersion.Text = "$Software Release"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceName.Location = New System.Drawing.Point(12, 56)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(154, 16)
        Me.lblDeviceName.TabIndex = 54
        Me.lblDeviceName.Tag = "40"
        Me.lblDeviceName.Text = "$Geräte Name"
        '
        'lblDeviceInfo
        '
        Me.lblDeviceInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceInfo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceInfo.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceInfo.Location = New System.Drawing.Point(3, 15)
        Me.lblDeviceInfo.Name = "lblDeviceInfo"
        Me.lblDeviceInfo.Size = New System.Drawing.Size(480, 24)
        Me.lblDeviceInfo.TabIndex = 53
        Me.lblDeviceInfo.Tag = "30"
        Me.lblDeviceInfo.Text = "$System Info"
        '
        'lblDeviceNameData
        '
        Me.lblDeviceNameData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceNameData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNameData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceNameData.Location = New System.Drawing.Point(168, 56)
        Me.lblDeviceNameData.Name = "lblDeviceNameData"
        Me.lblDeviceNameData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceNameData.TabIndex = 1
        Me.lblDeviceNameData.Text = "???"
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.tbCO2AlHy)
        Me.pnlSettings.Controls.Add(Me.tbCO2AlHi)
        Me.pnlSettings.Controls.Add(Me.tbCO2AlLow)
        Me.pnlSettings.Controls.Add(Me.cbCO2AlarmEn)
        Me.pnlSettings.Controls.Add(Me.Label8)
        Me.pnlSettings.Controls.Add(Me.Label6)
        Me.pnlSettings.Controls.Add(Me.txtCalcHyst)
        Me.pnlSettings.Controls.Add(Me.txtTempHyst)
        Me.pnlSettings.Controls.Add(Me.txtHumiHyst)
        Me.pnlSettings.Controls.Add(Me.txtCalcHi)
        Me.pnlSettings.Controls.Add(Me.txtCalcLo)
        Me.pnlSettings.Controls.Add(Me.lblPressureUnit)
        Me.pnlSettings.Controls.Add(Me.cbCalc)
        Me.pnlSettings.Controls.Add(Me.lblCalcTitle)
        Me.pnlSettings.Controls.Add(Me.lblPressureConstTitle)
        Me.pnlSettings.Controls.Add(Me.txtPressure)
        Me.pnlSettings.Controls.Add(Me.cbLiveMode)
        Me.pnlSettings.Controls.Add(Me.Label7)
        Me.pnlSettings.Controls.Add(Me.txtTempHi)
        Me.pnlSettings.Controls.Add(Me.txtTempLo)
        Me.pnlSettings.Controls.Add(Me.txtHumiHi)
        Me.pnlSettings.Controls.Add(Me.txtHumiLo)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.txtDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.Label16)
        Me.pnlSettings.Controls.Add(Me.Label5)
        Me.pnlSettings.Controls.Add(Me.Label3)
        Me.pnlSettings.Controls.Add(Me.cbHumiAlarmEn)
        Me.pnlSettings.Controls.Add(Me.cbTempAlarmEn)
        Me.pnlSettings.Controls.Add(Me.cbCalcAlarmEn)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 170
        '
        'tbCO2AlHy
        '
        Me.tbCO2AlHy.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCO2AlHy.Location = New System.Drawing.Point(318, 268)
        Me.tbCO2AlHy.MaxLength = 6
        Me.tbCO2AlHy.Name = "tbCO2AlHy"
        Me.tbCO2AlHy.Size = New System.Drawing.Size(62, 22)
        Me.tbCO2AlHy.TabIndex = 240
        Me.tbCO2AlHy.Text = "0.5"
        '
        'tbCO2AlHi
        '
        Me.tbCO2AlHi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCO2AlHi.Location = New System.Drawing.Point(236, 268)
        Me.tbCO2AlHi.MaxLength = 6
        Me.tbCO2AlHi.Name = "tbCO2AlHi"
        Me.tbCO2AlHi.Size = New System.Drawing.Size(62, 22)
        Me.tbCO2AlHi.TabIndex = 238
        Me.tbCO2AlHi.Text = "100"
        '
        'tbCO2AlLow
        '
        Me.tbCO2AlLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCO2AlLow.Location = New System.Drawing.Point(150, 268)
        Me.tbCO2AlLow.MaxLength = 6
        Me.tbCO2AlLow.Name = "tbCO2AlLow"
        Me.tbCO2AlLow.Size = New System.Drawing.Size(62, 22)
        Me.tbCO2AlLow.TabIndex = 237
        Me.tbCO2AlLow.Text = "0"
        '
        'cbCO2AlarmEn
        '
        Me.cbCO2AlarmEn.AutoSize = True
        Me.cbCO2AlarmEn.BackColor = System.Drawing.Color.Transparent
        Me.cbCO2AlarmEn.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.cbCO2AlarmEn.ForeColor = System.Drawing.Color.Navy
        Me.cbCO2AlarmEn.Location = New System.Drawing.Point(16, 270)
        Me.cbCO2AlarmEn.Name = "cbCO2AlarmEn"
        Me.cbCO2AlarmEn.Size = New System.Drawing.Size(60, 20)
        Me.cbCO2AlarmEn.TabIndex = 239
        Me.cbCO2AlarmEn.Tag = "144"
        Me.cbCO2AlarmEn.Text = "$CO2"
        Me.cbCO2AlarmEn.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(315, 175)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(188, 16)
        Me.Label8.TabIndex = 236
        Me.Label8.Tag = "58"
        Me.Label8.Text = "$Hysterese"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(233, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 235
        Me.Label6.Tag = "57"
        Me.Label6.Text = "$High"
        '
        'txtCalcHyst
        '
        Me.txtCalcHyst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHyst.Location = New System.Drawing.Point(318, 243)
        Me.txtCalcHyst.MaxLength = 6
        Me.txtCalcHyst.Name = "txtCalcHyst"
        Me.txtCalcHyst.Size = New System.Drawing.Size(62, 22)
        Me.txtCalcHyst.TabIndex = 233
        Me.txtCalcHyst.Text = "0.5"
        '
        'txtTempHyst
        '
        Me.txtTempHyst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHyst.Location = New System.Drawing.Point(318, 218)
        Me.txtTempHyst.MaxLength = 6
        Me.txtTempHyst.Name = "txtTempHyst"
        Me.txtTempHyst.Size = New System.Drawing.Size(62, 22)
        Me.txtTempHyst.TabIndex = 232
        Me.txtTempHyst.Text = "0.5"
        '
        'txtHumiHyst
        '
        Me.txtHumiHyst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHyst.Location = New System.Drawing.Point(318, 193)
        Me.txtHumiHyst.MaxLength = 6
        Me.txtHumiHyst.Name = "txtHumiHyst"
        Me.txtHumiHyst.Size = New System.Drawing.Size(62, 22)
        Me.txtHumiHyst.TabIndex = 231
        Me.txtHumiHyst.Text = "0.5"
        '
        'txtCalcHi
        '
        Me.txtCalcHi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHi.Location = New System.Drawing.Point(236, 243)
        Me.txtCalcHi.MaxLength = 6
        Me.txtCalcHi.Name = "txtCalcHi"
        Me.txtCalcHi.Size = New System.Drawing.Size(62, 22)
        Me.txtCalcHi.TabIndex = 228
        Me.txtCalcHi.Text = "100"
        '
        'txtCalcLo
        '
        Me.txtCalcLo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcLo.Location = New System.Drawing.Point(150, 243)
        Me.txtCalcLo.MaxLength = 6
        Me.txtCalcLo.Name = "txtCalcLo"
        Me.txtCalcLo.Size = New System.Drawing.Size(62, 22)
        Me.txtCalcLo.TabIndex = 227
        Me.txtCalcLo.Text = "0"
        '
        'lblPressureUnit
        '
        Me.lblPressureUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureUnit.Location = New System.Drawing.Point(334, 114)
        Me.lblPressureUnit.Name = "lblPressureUnit"
        Me.lblPressureUnit.Size = New System.Drawing.Size(161, 16)
        Me.lblPressureUnit.TabIndex = 226
        Me.lblPressureUnit.Tag = "54"
        Me.lblPressureUnit.Text = "$hPa"
        '
        'cbCalc
        '
        Me.cbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc.FormattingEnabled = True
        Me.cbCalc.Location = New System.Drawing.Point(150, 139)
        Me.cbCalc.MaxDropDownItems = 11
        Me.cbCalc.Name = "cbCalc"
        Me.cbCalc.Size = New System.Drawing.Size(184, 21)
        Me.cbCalc.TabIndex = 225
        '
        'lblCalcTitle
        '
        Me.lblCalcTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblCalcTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalcTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblCalcTitle.Location = New System.Drawing.Point(13, 140)
        Me.lblCalcTitle.Name = "lblCalcTitle"
        Me.lblCalcTitle.Size = New System.Drawing.Size(136, 16)
        Me.lblCalcTitle.TabIndex = 224
        Me.lblCalcTitle.Tag = "55"
        Me.lblCalcTitle.Text = "$Berechnung"
        '
        'lblPressureConstTitle
        '
        Me.lblPressureConstTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureConstTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureConstTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureConstTitle.Location = New System.Drawing.Point(12, 114)
        Me.lblPressureConstTitle.Name = "lblPressureConstTitle"
        Me.lblPressureConstTitle.Size = New System.Drawing.Size(136, 16)
        Me.lblPressureConstTitle.TabIndex = 223
        Me.lblPressureConstTitle.Tag = "54"
        Me.lblPressureConstTitle.Text = "$Druck Konstante"
        '
        'txtPressure
        '
        Me.txtPressure.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPressure.Location = New System.Drawing.Point(150, 111)
        Me.txtPressure.MaxLength = 12
        Me.txtPressure.Name = "txtPressure"
        Me.txtPressure.Size = New System.Drawing.Size(184, 22)
        Me.txtPressure.TabIndex = 222
        '
        'cbLiveMode
        '
        Me.cbLiveMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLiveMode.FormattingEnabled = True
        Me.cbLiveMode.Location = New System.Drawing.Point(150, 73)
        Me.cbLiveMode.Name = "cbLiveMode"
        Me.cbLiveMode.Size = New System.Drawing.Size(184, 21)
        Me.cbLiveMode.TabIndex = 219
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(13, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 16)
        Me.Label7.TabIndex = 218
        Me.Label7.Tag = "47"
        Me.Label7.Text = "$Live Modus"
        '
        'txtTempHi
        '
        Me.txtTempHi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHi.Location = New System.Drawing.Point(236, 218)
        Me.txtTempHi.MaxLength = 6
        Me.txtTempHi.Name = "txtTempHi"
        Me.txtTempHi.Size = New System.Drawing.Size(62, 22)
        Me.txtTempHi.TabIndex = 216
        Me.txtTempHi.Text = "100"
        '
        'txtTempLo
        '
        Me.txtTempLo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempLo.Location = New System.Drawing.Point(150, 218)
        Me.txtTempLo.MaxLength = 6
        Me.txtTempLo.Name = "txtTempLo"
        Me.txtTempLo.Size = New System.Drawing.Size(62, 22)
        Me.txtTempLo.TabIndex = 215
        Me.txtTempLo.Text = "0"
        '
        'txtHumiHi
        '
        Me.txtHumiHi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHi.Location = New System.Drawing.Point(236, 193)
        Me.txtHumiHi.MaxLength = 6
        Me.txtHumiHi.Name = "txtHumiHi"
        Me.txtHumiHi.Size = New System.Drawing.Size(62, 22)
        Me.txtHumiHi.TabIndex = 212
        Me.txtHumiHi.Text = "100"
        '
        'txtHumiLo
        '
        Me.txtHumiLo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiLo.Location = New System.Drawing.Point(150, 193)
        Me.txtHumiLo.MaxLength = 6
        Me.txtHumiLo.Name = "txtHumiLo"
        Me.txtHumiLo.Size = New System.Drawing.Size(62, 22)
        Me.txtHumiLo.TabIndex = 209
        Me.txtHumiLo.Text = "0"
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(12, 48)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(136, 16)
        Me.lblDeviceDescription.TabIndex = 206
        Me.lblDeviceDescription.Tag = "45"
        Me.lblDeviceDescription.Text = "$Benutzer Text"
        '
        'txtDeviceDescription
        '
        Me.txtDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeviceDescription.Location = New System.Drawing.Point(150, 45)
        Me.txtDeviceDescription.MaxLength = 20
        Me.txtDeviceDescription.Name = "txtDeviceDescription"
        Me.txtDeviceDescription.Size = New System.Drawing.Size(184, 22)
        Me.txtDeviceDescription.TabIndex = 205
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(3, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(480, 24)
        Me.Label16.TabIndex = 204
        Me.Label16.Tag = "35"
        Me.Label16.Text = "$Einstellungen"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(148, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 234
        Me.Label5.Tag = "56"
        Me.Label5.Text = "$Low"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(13, 175)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 211
        Me.Label3.Tag = "48"
        Me.Label3.Text = "$Alarm Limiten"
        '
        'cbHumiAlarmEn
        '
        Me.cbHumiAlarmEn.AutoSize = True
        Me.cbHumiAlarmEn.BackColor = System.Drawing.Color.Transparent
        Me.cbHumiAlarmEn.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.cbHumiAlarmEn.ForeColor = System.Drawing.Color.Navy
        Me.cbHumiAlarmEn.Location = New System.Drawing.Point(16, 195)
        Me.cbHumiAlarmEn.Name = "cbHumiAlarmEn"
        Me.cbHumiAlarmEn.Size = New System.Drawing.Size(81, 20)
        Me.cbHumiAlarmEn.TabIndex = 220
        Me.cbHumiAlarmEn.Tag = "49"
        Me.cbHumiAlarmEn.Text = "$Feuchte"
        Me.cbHumiAlarmEn.UseVisualStyleBackColor = False
        '
        'cbTempAlarmEn
        '
        Me.cbTempAlarmEn.AutoSize = True
        Me.cbTempAlarmEn.BackColor = System.Drawing.Color.Transparent
        Me.cbTempAlarmEn.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.cbTempAlarmEn.ForeColor = System.Drawing.Color.Navy
        Me.cbTempAlarmEn.Location = New System.Drawing.Point(16, 220)
        Me.cbTempAlarmEn.Name = "cbTempAlarmEn"
        Me.cbTempAlarmEn.Size = New System.Drawing.Size(98, 20)
        Me.cbTempAlarmEn.TabIndex = 221
        Me.cbTempAlarmEn.Tag = "50"
        Me.cbTempAlarmEn.Text = "$Temperatur"
        Me.cbTempAlarmEn.UseVisualStyleBackColor = False
        '
        'cbCalcAlarmEn
        '
        Me.cbCalcAlarmEn.AutoSize = True
        Me.cbCalcAlarmEn.BackColor = System.Drawing.Color.Transparent
        Me.cbCalcAlarmEn.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.cbCalcAlarmEn.ForeColor = System.Drawing.Color.Navy
        Me.cbCalcAlarmEn.Location = New System.Drawing.Point(16, 245)
        Me.cbCalcAlarmEn.Name = "cbCalcAlarmEn"
        Me.cbCalcAlarmEn.Size = New System.Drawing.Size(103, 20)
        Me.cbCalcAlarmEn.TabIndex = 230
        Me.cbCalcAlarmEn.Tag = "55"
        Me.cbCalcAlarmEn.Text = "$Berechnung"
        Me.cbCalcAlarmEn.UseVisualStyleBackColor = False
        '
        'pnlCO2Adjust
        '
        Me.pnlCO2Adjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlCO2Adjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCO2Adjust.Controls.Add(Me.llAdjustCO2)
        Me.pnlCO2Adjust.Controls.Add(Me.Label1)
        Me.pnlCO2Adjust.Controls.Add(Me.tbCO2AdjRefValue)
        Me.pnlCO2Adjust.Controls.Add(Me.lblCO2RefUnit)
        Me.pnlCO2Adjust.Controls.Add(Me.lblCO2Value)
        Me.pnlCO2Adjust.Controls.Add(Me.Label12)
        Me.pnlCO2Adjust.Controls.Add(Me.Label13)
        Me.pnlCO2Adjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCO2Adjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlCO2Adjust.Name = "pnlCO2Adjust"
        Me.pnlCO2Adjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlCO2Adjust.TabIndex = 172
        '
        'llAdjustCO2
        '
        Me.llAdjustCO2.AutoSize = True
        Me.llAdjustCO2.BackColor = System.Drawing.Color.Transparent
        Me.llAdjustCO2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.llAdjustCO2.Location = New System.Drawing.Point(148, 109)
        Me.llAdjustCO2.Name = "llAdjustCO2"
        Me.llAdjustCO2.Size = New System.Drawing.Size(67, 16)
        Me.llAdjustCO2.TabIndex = 224
        Me.llAdjustCO2.TabStop = True
        Me.llAdjustCO2.Tag = "133"
        Me.llAdjustCO2.Text = "$Justieren"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(12, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 223
        Me.Label1.Tag = "132"
        Me.Label1.Text = "$Referenzwert"
        '
        'tbCO2AdjRefValue
        '
        Me.tbCO2AdjRefValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCO2AdjRefValue.Location = New System.Drawing.Point(150, 75)
        Me.tbCO2AdjRefValue.MaxLength = 12
        Me.tbCO2AdjRefValue.Name = "tbCO2AdjRefValue"
        Me.tbCO2AdjRefValue.Size = New System.Drawing.Size(53, 22)
        Me.tbCO2AdjRefValue.TabIndex = 222
        '
        'lblCO2RefUnit
        '
        Me.lblCO2RefUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblCO2RefUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCO2RefUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblCO2RefUnit.Location = New System.Drawing.Point(206, 78)
        Me.lblCO2RefUnit.Name = "lblCO2RefUnit"
        Me.lblCO2RefUnit.Size = New System.Drawing.Size(136, 16)
        Me.lblCO2RefUnit.TabIndex = 206
        Me.lblCO2RefUnit.Tag = ""
        Me.lblCO2RefUnit.Text = "-"
        '
        'lblCO2Value
        '
        Me.lblCO2Value.BackColor = System.Drawing.Color.Transparent
        Me.lblCO2Value.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCO2Value.ForeColor = System.Drawing.Color.Navy
        Me.lblCO2Value.Location = New System.Drawing.Point(147, 48)
        Me.lblCO2Value.Name = "lblCO2Value"
        Me.lblCO2Value.Size = New System.Drawing.Size(136, 16)
        Me.lblCO2Value.TabIndex = 206
        Me.lblCO2Value.Tag = ""
        Me.lblCO2Value.Text = "-"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(12, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 16)
        Me.Label12.TabIndex = 206
        Me.Label12.Tag = "131"
        Me.Label12.Text = "$Aktueller Messwert"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(3, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(480, 24)
        Me.Label13.TabIndex = 204
        Me.Label13.Tag = "147"
        Me.Label13.Text = "CO2 Adjust"
        '
        'pnlTempAdjust
        '
        Me.pnlTempAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempAdjust.Controls.Add(Me.llResetTempAdjust)
        Me.pnlTempAdjust.Controls.Add(Me.llAdjustTemp)
        Me.pnlTempAdjust.Controls.Add(Me.Label14)
        Me.pnlTempAdjust.Controls.Add(Me.tbTempAdjustIn)
        Me.pnlTempAdjust.Controls.Add(Me.lblAdjustTempUnit)
        Me.pnlTempAdjust.Controls.Add(Me.lblTemp)
        Me.pnlTempAdjust.Controls.Add(Me.Label17)
        Me.pnlTempAdjust.Controls.Add(Me.Label18)
        Me.pnlTempAdjust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempAdjust.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempAdjust.Name = "pnlTempAdjust"
        Me.pnlTempAdjust.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempAdjust.TabIndex = 171
        '
        'llResetTempAdjust
        '
        Me.llResetTempAdjust.AutoSize = True
        Me.llResetTempAdjust.BackColor = System.Drawing.Color.Transparent
        Me.llResetTempAdjust.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.llResetTempAdjust.Location = New System.Drawing.Point(148, 134)
        Me.llResetTempAdjust.Name = "llResetTempAdjust"
        Me.llResetTempAdjust.Size = New System.Drawing.Size(183, 16)
        Me.llResetTempAdjust.TabIndex = 224
        Me.llResetTempAdjust.TabStop = True
        Me.llResetTempAdjust.Tag = "134"
        Me.llResetTempAdjust.Text = "$Defaultwerte wiederherstellen"
        '
        'llAdjustTemp
        '
        Me.llAdjustTemp.AutoSize = True
        Me.llAdjustTemp.BackColor = System.Drawing.Color.Transparent
        Me.llAdjustTemp.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.llAdjustTemp.Location = New System.Drawing.Point(148, 109)
        Me.llAdjustTemp.Name = "llAdjustTemp"
        Me.llAdjustTemp.Size = New System.Drawing.Size(67, 16)
        Me.llAdjustTemp.TabIndex = 224
        Me.llAdjustTemp.TabStop = True
        Me.llAdjustTemp.Tag = "133"
        Me.llAdjustTemp.Text = "$Justieren"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(12, 78)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 16)
        Me.Label14.TabIndex = 223
        Me.Label14.Tag = "132"
        Me.Label14.Text = "$Referenzwert"
        '
        'tbTempAdjustIn
        '
        Me.tbTempAdjustIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTempAdjustIn.Location = New System.Drawing.Point(150, 75)
        Me.tbTempAdjustIn.MaxLength = 12
        Me.tbTempAdjustIn.Name = "tbTempAdjustIn"
        Me.tbTempAdjustIn.Size = New System.Drawing.Size(53, 22)
        Me.tbTempAdjustIn.TabIndex = 222
        '
        'lblAdjustTempUnit
        '
        Me.lblAdjustTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblAdjustTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblAdjustTempUnit.Location = New System.Drawing.Point(206, 78)
        Me.lblAdjustTempUnit.Name = "lblAdjustTempUnit"
        Me.lblAdjustTempUnit.Size = New System.Drawing.Size(136, 16)
        Me.lblAdjustTempUnit.TabIndex = 206
        Me.lblAdjustTempUnit.Tag = ""
        Me.lblAdjustTempUnit.Text = "-"
        '
        'lblTemp
        '
        Me.lblTemp.BackColor = System.Drawing.Color.Transparent
        Me.lblTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblTemp.Location = New System.Drawing.Point(147, 48)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.Size = New System.Drawing.Size(136, 16)
        Me.lblTemp.TabIndex = 206
        Me.lblTemp.Tag = ""
        Me.lblTemp.Text = "23.00"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(12, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(136, 16)
        Me.Label17.TabIndex = 206
        Me.Label17.Tag = "131"
        Me.Label17.Text = "$Aktueller Messwert"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(3, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(480, 24)
        Me.Label18.TabIndex = 204
        Me.Label18.Tag = "130"
        Me.Label18.Text = "$Temperaturjustierung"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 103
        Me.btnCancel.Tag = "3"
        Me.btnCancel.Text = "$Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(361, 342)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 105
        Me.btnOK.Tag = "2"
        Me.btnOK.Text = "$OK"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 105
        Me.btAdopt.Tag = "149"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmGplFG2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.btAdopt)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmGplFG2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$Gpl"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlSystem.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.pnlCO2Adjust.ResumeLayout(False)
        Me.pnlCO2Adjust.PerformLayout()
        Me.pnlTempAdjust.ResumeLayout(False)
        Me.pnlTempAdjust.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tvNavigation As System.Windows.Forms.TreeView
    Friend WithEvents pnlSystem As System.Windows.Forms.Panel
    Friend WithEvents lblDeviceLock As System.Windows.Forms.Label
    Friend WithEvents lblDeviceSerialData As System.Windows.Forms.Label
    Friend WithEvents lblDeviceVersionData As System.Windows.Forms.Label
    Friend WithEvents lblDeviceSerial As System.Windows.Forms.Label
    Friend WithEvents lblDeviceVersion As System.Windows.Forms.Label
    Friend WithEvents lblDeviceNameData As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblDeviceInfo As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRssi As System.Windows.Forms.Label
    Friend WithEvents tsmExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents lblDeviceDescription As System.Windows.Forms.Label
    Friend WithEvents txtDeviceDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblTime_ As System.Windows.Forms.Label
    Friend WithEvents tsmProtokoll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents llUpdateTime As System.Windows.Forms.LinkLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblBattery As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbLiveMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTempHi As System.Windows.Forms.TextBox
    Friend WithEvents txtTempLo As System.Windows.Forms.TextBox
    Friend WithEvents txtHumiHi As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHumiLo As System.Windows.Forms.TextBox
    Friend WithEvents cbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents lblCalcTitle As System.Windows.Forms.Label
    Friend WithEvents lblPressureConstTitle As System.Windows.Forms.Label
    Friend WithEvents txtPressure As System.Windows.Forms.TextBox
    Friend WithEvents cbTempAlarmEn As System.Windows.Forms.CheckBox
    Friend WithEvents cbHumiAlarmEn As System.Windows.Forms.CheckBox
    Friend WithEvents lblPressureUnit As System.Windows.Forms.Label
    Friend WithEvents cbCalcAlarmEn As System.Windows.Forms.CheckBox
    Friend WithEvents txtCalcHi As System.Windows.Forms.TextBox
    Friend WithEvents txtCalcLo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCalcHyst As System.Windows.Forms.TextBox
    Friend WithEvents txtTempHyst As System.Windows.Forms.TextBox
    Friend WithEvents txtHumiHyst As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents llChangeWriteProtection As System.Windows.Forms.LinkLabel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblProtection As System.Windows.Forms.Label
    Friend WithEvents pnlTempAdjust As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbTempAdjustIn As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents llResetTempAdjust As System.Windows.Forms.LinkLabel
    Friend WithEvents llAdjustTemp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTemp As System.Windows.Forms.Label
    Friend WithEvents lblAdjustTempUnit As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents llChangeBattery As System.Windows.Forms.LinkLabel
    Friend WithEvents tbCO2AlHy As System.Windows.Forms.TextBox
    Friend WithEvents tbCO2AlHi As System.Windows.Forms.TextBox
    Friend WithEvents tbCO2AlLow As System.Windows.Forms.TextBox
    Friend WithEvents cbCO2AlarmEn As System.Windows.Forms.CheckBox
    Friend WithEvents lblEndOfBatt As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlCO2Adjust As System.Windows.Forms.Panel
    Friend WithEvents llAdjustCO2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbCO2AdjRefValue As System.Windows.Forms.TextBox
    Friend WithEvents lblCO2RefUnit As System.Windows.Forms.Label
    Friend WithEvents lblCO2Value As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btAdopt As System.Windows.Forms.Button
End Class
