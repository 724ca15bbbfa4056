<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAZHL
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
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Settings")
        Me.StatusBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PropertiesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ProbeDataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MeasurementBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnOK = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.llUpdateTime = New System.Windows.Forms.LinkLabel
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.tbDescription = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cbUnitTemperature = New System.Windows.Forms.ComboBox
        Me.lblTempUnit = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblProbe = New System.Windows.Forms.Label
        Me.lblLowAlert = New System.Windows.Forms.Label
        Me.lblHighAlert = New System.Windows.Forms.Label
        Me.lblHysterese = New System.Windows.Forms.Label
        Me.cbAlertTemp = New System.Windows.Forms.CheckBox
        Me.tbTempHysterese = New System.Windows.Forms.TextBox
        Me.tbHumiHysterese = New System.Windows.Forms.TextBox
        Me.tbTempHigh = New System.Windows.Forms.TextBox
        Me.tbHumiHigh = New System.Windows.Forms.TextBox
        Me.tbTempLow = New System.Windows.Forms.TextBox
        Me.tbHumiLow = New System.Windows.Forms.TextBox
        Me.cbAlertHumi = New System.Windows.Forms.CheckBox
        Me.pnlSystem = New System.Windows.Forms.Panel
        Me.lblBattStat = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.lblProtectionData = New System.Windows.Forms.Label
        Me.llChangeProtection = New System.Windows.Forms.LinkLabel
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.lblDeviceSerialData = New System.Windows.Forms.Label
        Me.lblDeviceVersionData = New System.Windows.Forms.Label
        Me.lblDeviceSerial = New System.Windows.Forms.Label
        Me.lblDeviceVersion = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblDeviceInfo = New System.Windows.Forms.Label
        Me.lblDeviceNameData = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmGenerateProtocol = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFactory = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.btAdopt = New System.Windows.Forms.Button
        CType(Me.StatusBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PropertiesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProbeDataBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasurementBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.pnlSystem.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBindingSource
        '
        Me.StatusBindingSource.DataSource = GetType(IxlaVia.HL1.HL1DeviceStatus)
        '
        'PropertiesBindingSource
        '
        Me.PropertiesBindingSource.DataSource = GetType(IxlaVia.HL1.HL1DeviceProperties)
        '
        'ProbeDataBindingSource
        '
        Me.ProbeDataBindingSource.DataSource = GetType(IxlaVia.HL1.HL1DeviceMeasurement.ProbeData)
        '
        'MeasurementBindingSource
        '
        Me.MeasurementBindingSource.DataSource = GetType(IxlaVia.HL1.HL1DeviceMeasurement)
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(361, 342)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 108
        Me.btnOK.Tag = "2"
        Me.btnOK.Text = "$OK"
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSettings)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSystem)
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
        TreeNode1.Name = "pnlSystem"
        TreeNode1.Tag = "30"
        TreeNode1.Text = "$System"
        TreeNode2.Name = "pnlSettings"
        TreeNode2.Tag = "35"
        TreeNode2.Text = "$Settings"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 0
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.llUpdateTime)
        Me.pnlSettings.Controls.Add(Me.Label30)
        Me.pnlSettings.Controls.Add(Me.Label60)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.tbDescription)
        Me.pnlSettings.Controls.Add(Me.Label16)
        Me.pnlSettings.Controls.Add(Me.cbUnitTemperature)
        Me.pnlSettings.Controls.Add(Me.lblTempUnit)
        Me.pnlSettings.Controls.Add(Me.Label3)
        Me.pnlSettings.Controls.Add(Me.Label6)
        Me.pnlSettings.Controls.Add(Me.lblProbe)
        Me.pnlSettings.Controls.Add(Me.lblLowAlert)
        Me.pnlSettings.Controls.Add(Me.lblHighAlert)
        Me.pnlSettings.Controls.Add(Me.lblHysterese)
        Me.pnlSettings.Controls.Add(Me.cbAlertTemp)
        Me.pnlSettings.Controls.Add(Me.tbTempHysterese)
        Me.pnlSettings.Controls.Add(Me.tbHumiHysterese)
        Me.pnlSettings.Controls.Add(Me.tbTempHigh)
        Me.pnlSettings.Controls.Add(Me.tbHumiHigh)
        Me.pnlSettings.Controls.Add(Me.tbTempLow)
        Me.pnlSettings.Controls.Add(Me.tbHumiLow)
        Me.pnlSettings.Controls.Add(Me.cbAlertHumi)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 1
        '
        'llUpdateTime
        '
        Me.llUpdateTime.BackColor = System.Drawing.Color.Transparent
        Me.llUpdateTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llUpdateTime.Location = New System.Drawing.Point(339, 107)
        Me.llUpdateTime.Name = "llUpdateTime"
        Me.llUpdateTime.Size = New System.Drawing.Size(144, 18)
        Me.llUpdateTime.TabIndex = 229
        Me.llUpdateTime.TabStop = True
        Me.llUpdateTime.Tag = "38"
        Me.llUpdateTime.Text = "$aktualisieren"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.StatusBindingSource, "DeviceDateTime", True))
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Navy
        Me.Label30.Location = New System.Drawing.Point(149, 107)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(185, 18)
        Me.Label30.TabIndex = 228
        Me.Label30.Text = "$26.10.2009 14:35"
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Navy
        Me.Label60.Location = New System.Drawing.Point(11, 109)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(154, 16)
        Me.Label60.TabIndex = 230
        Me.Label60.Tag = "37"
        Me.Label60.Text = "$Geräte Zeit"
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(12, 45)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(136, 16)
        Me.lblDeviceDescription.TabIndex = 227
        Me.lblDeviceDescription.Tag = "43"
        Me.lblDeviceDescription.Text = "$Benutzer Text"
        '
        'tbDescription
        '
        Me.tbDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBindingSource, "Description", True))
        Me.tbDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDescription.Location = New System.Drawing.Point(150, 42)
        Me.tbDescription.MaxLength = 8
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.Size = New System.Drawing.Size(184, 22)
        Me.tbDescription.TabIndex = 226
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(3, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(480, 24)
        Me.Label16.TabIndex = 225
        Me.Label16.Tag = "35"
        Me.Label16.Text = "$Einstellungen"
        '
        'cbUnitTemperature
        '
        Me.cbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnitTemperature.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbUnitTemperature.Location = New System.Drawing.Point(150, 74)
        Me.cbUnitTemperature.Name = "cbUnitTemperature"
        Me.cbUnitTemperature.Size = New System.Drawing.Size(104, 23)
        Me.cbUnitTemperature.TabIndex = 224
        '
        'lblTempUnit
        '
        Me.lblTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblTempUnit.Location = New System.Drawing.Point(11, 76)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(137, 18)
        Me.lblTempUnit.TabIndex = 223
        Me.lblTempUnit.Tag = "136"
        Me.lblTempUnit.Text = "$Temperatur Einheit"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeDataBindingSource, "HumiUnit", True))
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(367, 233)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 18)
        Me.Label3.TabIndex = 213
        Me.Label3.Tag = ""
        Me.Label3.Text = "$%rH"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ProbeDataBindingSource, "TempUnit", True))
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(367, 260)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 18)
        Me.Label6.TabIndex = 214
        Me.Label6.Tag = ""
        Me.Label6.Text = "$°C"
        '
        'lblProbe
        '
        Me.lblProbe.BackColor = System.Drawing.Color.Transparent
        Me.lblProbe.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbe.ForeColor = System.Drawing.Color.Navy
        Me.lblProbe.Location = New System.Drawing.Point(3, 188)
        Me.lblProbe.Name = "lblProbe"
        Me.lblProbe.Size = New System.Drawing.Size(480, 26)
        Me.lblProbe.TabIndex = 212
        Me.lblProbe.Tag = "32"
        Me.lblProbe.Text = "$Alarm"
        '
        'lblLowAlert
        '
        Me.lblLowAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblLowAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblLowAlert.Location = New System.Drawing.Point(145, 212)
        Me.lblLowAlert.Name = "lblLowAlert"
        Me.lblLowAlert.Size = New System.Drawing.Size(79, 18)
        Me.lblLowAlert.TabIndex = 211
        Me.lblLowAlert.Tag = "158"
        Me.lblLowAlert.Text = "$Lo-Alarm"
        '
        'lblHighAlert
        '
        Me.lblHighAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblHighAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblHighAlert.Location = New System.Drawing.Point(225, 212)
        Me.lblHighAlert.Name = "lblHighAlert"
        Me.lblHighAlert.Size = New System.Drawing.Size(79, 18)
        Me.lblHighAlert.TabIndex = 210
        Me.lblHighAlert.Tag = "159"
        Me.lblHighAlert.Text = "$Hi-Alarm"
        '
        'lblHysterese
        '
        Me.lblHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblHysterese.Location = New System.Drawing.Point(305, 212)
        Me.lblHysterese.Name = "lblHysterese"
        Me.lblHysterese.Size = New System.Drawing.Size(144, 18)
        Me.lblHysterese.TabIndex = 209
        Me.lblHysterese.Tag = "160"
        Me.lblHysterese.Text = "$Hysterese"
        '
        'cbAlertTemp
        '
        Me.cbAlertTemp.BackColor = System.Drawing.Color.Transparent
        Me.cbAlertTemp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBindingSource, "Alarm2Enable", True))
        Me.cbAlertTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAlertTemp.ForeColor = System.Drawing.Color.Navy
        Me.cbAlertTemp.Location = New System.Drawing.Point(7, 259)
        Me.cbAlertTemp.Name = "cbAlertTemp"
        Me.cbAlertTemp.Size = New System.Drawing.Size(134, 22)
        Me.cbAlertTemp.TabIndex = 205
        Me.cbAlertTemp.Tag = "156"
        Me.cbAlertTemp.Text = "$Temperatur"
        Me.cbAlertTemp.UseVisualStyleBackColor = False
        '
        'tbTempHysterese
        '
        Me.tbTempHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBindingSource, "Alarm2Hy", True))
        Me.tbTempHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTempHysterese.Location = New System.Drawing.Point(305, 257)
        Me.tbTempHysterese.MaxLength = 4
        Me.tbTempHysterese.Name = "tbTempHysterese"
        Me.tbTempHysterese.Size = New System.Drawing.Size(56, 22)
        Me.tbTempHysterese.TabIndex = 208
        Me.tbTempHysterese.Text = "0"
        '
        'tbHumiHysterese
        '
        Me.tbHumiHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBindingSource, "Alarm1Hy", True))
        Me.tbHumiHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbHumiHysterese.Location = New System.Drawing.Point(305, 231)
        Me.tbHumiHysterese.MaxLength = 4
        Me.tbHumiHysterese.Name = "tbHumiHysterese"
        Me.tbHumiHysterese.Size = New System.Drawing.Size(56, 22)
        Me.tbHumiHysterese.TabIndex = 204
        Me.tbHumiHysterese.Text = "0"
        '
        'tbTempHigh
        '
        Me.tbTempHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBindingSource, "Alarm2Hi", True))
        Me.tbTempHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTempHigh.Location = New System.Drawing.Point(225, 257)
        Me.tbTempHigh.MaxLength = 6
        Me.tbTempHigh.Name = "tbTempHigh"
        Me.tbTempHigh.Size = New System.Drawing.Size(56, 22)
        Me.tbTempHigh.TabIndex = 207
        Me.tbTempHigh.Text = "0"
        '
        'tbHumiHigh
        '
        Me.tbHumiHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBindingSource, "Alarm1Hi", True))
        Me.tbHumiHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbHumiHigh.Location = New System.Drawing.Point(225, 231)
        Me.tbHumiHigh.MaxLength = 6
        Me.tbHumiHigh.Name = "tbHumiHigh"
        Me.tbHumiHigh.Size = New System.Drawing.Size(56, 22)
        Me.tbHumiHigh.TabIndex = 203
        Me.tbHumiHigh.Text = "0"
        '
        'tbTempLow
        '
        Me.tbTempLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBindingSource, "Alarm2Low", True))
        Me.tbTempLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTempLow.Location = New System.Drawing.Point(145, 257)
        Me.tbTempLow.MaxLength = 6
        Me.tbTempLow.Name = "tbTempLow"
        Me.tbTempLow.Size = New System.Drawing.Size(56, 22)
        Me.tbTempLow.TabIndex = 206
        Me.tbTempLow.Text = "0"
        '
        'tbHumiLow
        '
        Me.tbHumiLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBindingSource, "Alarm1Low", True))
        Me.tbHumiLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbHumiLow.Location = New System.Drawing.Point(145, 231)
        Me.tbHumiLow.MaxLength = 6
        Me.tbHumiLow.Name = "tbHumiLow"
        Me.tbHumiLow.Size = New System.Drawing.Size(56, 22)
        Me.tbHumiLow.TabIndex = 202
        Me.tbHumiLow.Text = "0"
        '
        'cbAlertHumi
        '
        Me.cbAlertHumi.BackColor = System.Drawing.Color.Transparent
        Me.cbAlertHumi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBindingSource, "Alarm1Enable", True))
        Me.cbAlertHumi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAlertHumi.ForeColor = System.Drawing.Color.Navy
        Me.cbAlertHumi.Location = New System.Drawing.Point(7, 233)
        Me.cbAlertHumi.Name = "cbAlertHumi"
        Me.cbAlertHumi.Size = New System.Drawing.Size(134, 22)
        Me.cbAlertHumi.TabIndex = 201
        Me.cbAlertHumi.Tag = "155"
        Me.cbAlertHumi.Text = "$Feuchte"
        Me.cbAlertHumi.UseVisualStyleBackColor = False
        '
        'pnlSystem
        '
        Me.pnlSystem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSystem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSystem.Controls.Add(Me.lblBattStat)
        Me.pnlSystem.Controls.Add(Me.Label62)
        Me.pnlSystem.Controls.Add(Me.lblProtectionData)
        Me.pnlSystem.Controls.Add(Me.llChangeProtection)
        Me.pnlSystem.Controls.Add(Me.lblDeviceLock)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerialData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersionData)
        Me.pnlSystem.Controls.Add(Me.lblDeviceSerial)
        Me.pnlSystem.Controls.Add(Me.lblDeviceVersion)
        Me.pnlSystem.Controls.Add(Me.lblDeviceName)
        Me.pnlSystem.Controls.Add(Me.lblDeviceInfo)
        Me.pnlSystem.Controls.Add(Me.lblDeviceNameData)
        Me.pnlSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystem.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystem.Name = "pnlSystem"
        Me.pnlSystem.Size = New System.Drawing.Size(510, 300)
        Me.pnlSystem.TabIndex = 0
        '
        'lblBattStat
        '
        Me.lblBattStat.AutoSize = True
        Me.lblBattStat.BackColor = System.Drawing.Color.Transparent
        Me.lblBattStat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBattStat.ForeColor = System.Drawing.Color.Navy
        Me.lblBattStat.Location = New System.Drawing.Point(168, 232)
        Me.lblBattStat.Name = "lblBattStat"
        Me.lblBattStat.Size = New System.Drawing.Size(34, 16)
        Me.lblBattStat.TabIndex = 130
        Me.lblBattStat.Text = "$OK"
        Me.lblBattStat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Navy
        Me.Label62.Location = New System.Drawing.Point(12, 232)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(154, 16)
        Me.Label62.TabIndex = 131
        Me.Label62.Tag = "69"
        Me.Label62.Text = "$Batterie"
        '
        'lblProtectionData
        '
        Me.lblProtectionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProtectionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtectionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProtectionData.Location = New System.Drawing.Point(168, 256)
        Me.lblProtectionData.Name = "lblProtectionData"
        Me.lblProtectionData.Size = New System.Drawing.Size(127, 18)
        Me.lblProtectionData.TabIndex = 129
        Me.lblProtectionData.Text = "?"
        '
        'llChangeProtection
        '
        Me.llChangeProtection.BackColor = System.Drawing.Color.Transparent
        Me.llChangeProtection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeProtection.Location = New System.Drawing.Point(307, 256)
        Me.llChangeProtection.Name = "llChangeProtection"
        Me.llChangeProtection.Size = New System.Drawing.Size(198, 18)
        Me.llChangeProtection.TabIndex = 128
        Me.llChangeProtection.TabStop = True
        Me.llChangeProtection.Tag = "39"
        Me.llChangeProtection.Text = "$ändern"
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(12, 256)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(154, 16)
        Me.lblDeviceLock.TabIndex = 127
        Me.lblDeviceLock.Tag = "45"
        Me.lblDeviceLock.Text = "$Schreibschutz"
        '
        'lblDeviceSerialData
        '
        Me.lblDeviceSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerialData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MeasurementBindingSource, "Serialnumber", True))
        Me.lblDeviceSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerialData.Location = New System.Drawing.Point(168, 104)
        Me.lblDeviceSerialData.Name = "lblDeviceSerialData"
        Me.lblDeviceSerialData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceSerialData.TabIndex = 122
        Me.lblDeviceSerialData.Text = "???"
        '
        'lblDeviceVersionData
        '
        Me.lblDeviceVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceVersionData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MeasurementBindingSource, "Version", True))
        Me.lblDeviceVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceVersionData.Location = New System.Drawing.Point(168, 80)
        Me.lblDeviceVersionData.Name = "lblDeviceVersionData"
        Me.lblDeviceVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceVersionData.TabIndex = 121
        Me.lblDeviceVersionData.Text = "???"
        '
        'lblDeviceSerial
        '
        Me.lblDeviceSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerial.Location = New System.Drawing.Point(12, 104)
        Me.lblDeviceSerial.Name = "lblDeviceSerial"
        Me.lblDeviceSerial.Size = New System.Drawing.Size(154, 16)
        Me.lblDeviceSerial.TabIndex = 126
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
        Me.lblDeviceVersion.TabIndex = 125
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
        Me.lblDeviceName.TabIndex = 124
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
        Me.lblDeviceInfo.TabIndex = 123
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
        Me.lblDeviceNameData.TabIndex = 120
        Me.lblDeviceNameData.Text = "???"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(565, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 107
        Me.btnCancel.Tag = "3"
        Me.btnCancel.Text = "$Cancel"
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
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSaveAs, Me.ToolStripSeparator1, Me.tsmClose})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "10"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(170, 22)
        Me.tsmOpen.Tag = "11"
        Me.tsmOpen.Text = "$Öffnen"
        '
        'tsmSaveAs
        '
        Me.tsmSaveAs.Name = "tsmSaveAs"
        Me.tsmSaveAs.Size = New System.Drawing.Size(170, 22)
        Me.tsmSaveAs.Tag = "12"
        Me.tsmSaveAs.Text = "$Speichern untern"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(170, 22)
        Me.tsmClose.Tag = "13"
        Me.tsmClose.Text = "$Schliessen"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmGenerateProtocol, Me.tsmFactory})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ExtrasToolStripMenuItem.Tag = "15"
        Me.ExtrasToolStripMenuItem.Text = "$Extras"
        '
        'tsmGenerateProtocol
        '
        Me.tsmGenerateProtocol.Name = "tsmGenerateProtocol"
        Me.tsmGenerateProtocol.Size = New System.Drawing.Size(183, 22)
        Me.tsmGenerateProtocol.Tag = "17"
        Me.tsmGenerateProtocol.Text = "$Protokoll erstelllen"
        '
        'tsmFactory
        '
        Me.tsmFactory.Name = "tsmFactory"
        Me.tsmFactory.Size = New System.Drawing.Size(183, 22)
        Me.tsmFactory.Tag = "18"
        Me.tsmFactory.Text = "$Werkseinstellungen"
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
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pbProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 324)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(674, 54)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 106
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 49)
        Me.lblStatus.Text = "$Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pbProgress
        '
        Me.pbProgress.AutoSize = False
        Me.pbProgress.ForeColor = System.Drawing.Color.Blue
        Me.pbProgress.Margin = New System.Windows.Forms.Padding(4, 35, 1, 3)
        Me.pbProgress.Maximum = 1000
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(120, 16)
        Me.pbProgress.Value = 400
        Me.pbProgress.Visible = False
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 108
        Me.btAdopt.Tag = "304"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmAZHL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.btAdopt)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmAZHL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "*$HL1"
        CType(Me.StatusBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PropertiesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProbeDataBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasurementBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.pnlSystem.ResumeLayout(False)
        Me.pnlSystem.PerformLayout()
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
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents pnlSystem As System.Windows.Forms.Panel
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents tsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblBattStat As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents lblProtectionData As System.Windows.Forms.Label
    Friend WithEvents llChangeProtection As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDeviceLock As System.Windows.Forms.Label
    Friend WithEvents lblDeviceSerialData As System.Windows.Forms.Label
    Friend WithEvents lblDeviceVersionData As System.Windows.Forms.Label
    Friend WithEvents lblDeviceSerial As System.Windows.Forms.Label
    Friend WithEvents lblDeviceVersion As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblDeviceInfo As System.Windows.Forms.Label
    Friend WithEvents lblDeviceNameData As System.Windows.Forms.Label
    Friend WithEvents MeasurementBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblProbe As System.Windows.Forms.Label
    Friend WithEvents lblLowAlert As System.Windows.Forms.Label
    Friend WithEvents lblHighAlert As System.Windows.Forms.Label
    Friend WithEvents lblHysterese As System.Windows.Forms.Label
    Friend WithEvents cbAlertTemp As System.Windows.Forms.CheckBox
    Friend WithEvents tbTempHysterese As System.Windows.Forms.TextBox
    Friend WithEvents tbHumiHysterese As System.Windows.Forms.TextBox
    Friend WithEvents tbTempHigh As System.Windows.Forms.TextBox
    Friend WithEvents tbHumiHigh As System.Windows.Forms.TextBox
    Friend WithEvents tbTempLow As System.Windows.Forms.TextBox
    Friend WithEvents tbHumiLow As System.Windows.Forms.TextBox
    Friend WithEvents cbAlertHumi As System.Windows.Forms.CheckBox
    Friend WithEvents PropertiesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents llUpdateTime As System.Windows.Forms.LinkLabel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceDescription As System.Windows.Forms.Label
    Friend WithEvents tbDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbUnitTemperature As System.Windows.Forms.ComboBox
    Friend WithEvents lblTempUnit As System.Windows.Forms.Label
    Friend WithEvents StatusBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents tsmGenerateProtocol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProbeDataBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents tsmFactory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btAdopt As System.Windows.Forms.Button
End Class
