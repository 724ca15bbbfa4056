<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLowDp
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Alarm")
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.gbZeroPoint = New System.Windows.Forms.GroupBox
        Me.cbZeroCompEnable = New System.Windows.Forms.CheckBox
        Me.PropertiesBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.cbCalc = New System.Windows.Forms.ComboBox
        Me.lblCalc = New System.Windows.Forms.Label
        Me.lblDeviceDescription = New System.Windows.Forms.Label
        Me.txtDeviceDescription = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbUnitTemperature = New System.Windows.Forms.ComboBox
        Me.lblTempUnit = New System.Windows.Forms.Label
        Me.pnlSystem = New System.Windows.Forms.Panel
        Me.llChangeAddress = New System.Windows.Forms.LinkLabel
        Me.lblAddressData = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblFWUpdID = New System.Windows.Forms.Label
        Me.lblFWUpdDate = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblFdaId = New System.Windows.Forms.Label
        Me.lblFdaDate = New System.Windows.Forms.Label
        Me.lblDeviceID = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblHWVersionData = New System.Windows.Forms.Label
        Me.lblHWVersion = New System.Windows.Forms.Label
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
        Me.pnlProbe = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblProbe = New System.Windows.Forms.Label
        Me.lblLowAlert = New System.Windows.Forms.Label
        Me.lblHighAlert = New System.Windows.Forms.Label
        Me.lblHysterese = New System.Windows.Forms.Label
        Me.ckbAlertCalc = New System.Windows.Forms.CheckBox
        Me.ckbAlertTemp = New System.Windows.Forms.CheckBox
        Me.txtCalcHysterese = New System.Windows.Forms.TextBox
        Me.txtTempHysterese = New System.Windows.Forms.TextBox
        Me.txtCalcHigh = New System.Windows.Forms.TextBox
        Me.txtTempHigh = New System.Windows.Forms.TextBox
        Me.txtCalcLow = New System.Windows.Forms.TextBox
        Me.txtTempLow = New System.Windows.Forms.TextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmProtokoll = New System.Windows.Forms.ToolStripMenuItem
        Me.SerienummerÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusInfoBinding = New System.Windows.Forms.BindingSource(Me.components)
        Me.btAdopt = New System.Windows.Forms.Button
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.gbZeroPoint.SuspendLayout()
        CType(Me.PropertiesBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSystem.SuspendLayout()
        Me.pnlProbe.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlProbe)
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
        TreeNode1.Name = "pnlSystem"
        TreeNode1.Tag = "30"
        TreeNode1.Text = "$System Info"
        TreeNode2.Name = "pnlSettings"
        TreeNode2.Tag = "35"
        TreeNode2.Text = "$Einstellungen"
        TreeNode3.Name = "pnlProbe"
        TreeNode3.Tag = "32"
        TreeNode3.Text = "$Alarm"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Me.TreeView1.Size = New System.Drawing.Size(160, 300)
        Me.TreeView1.TabIndex = 1
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.gbZeroPoint)
        Me.pnlSettings.Controls.Add(Me.cbCalc)
        Me.pnlSettings.Controls.Add(Me.lblCalc)
        Me.pnlSettings.Controls.Add(Me.lblDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.txtDeviceDescription)
        Me.pnlSettings.Controls.Add(Me.Label16)
        Me.pnlSettings.Controls.Add(Me.cmbUnitTemperature)
        Me.pnlSettings.Controls.Add(Me.lblTempUnit)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 170
        '
        'gbZeroPoint
        '
        Me.gbZeroPoint.BackColor = System.Drawing.Color.Transparent
        Me.gbZeroPoint.Controls.Add(Me.cbZeroCompEnable)
        Me.gbZeroPoint.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.gbZeroPoint.ForeColor = System.Drawing.Color.Navy
        Me.gbZeroPoint.Location = New System.Drawing.Point(14, 211)
        Me.gbZeroPoint.Name = "gbZeroPoint"
        Me.gbZeroPoint.Size = New System.Drawing.Size(469, 72)
        Me.gbZeroPoint.TabIndex = 210
        Me.gbZeroPoint.TabStop = False
        Me.gbZeroPoint.Tag = "308"
        Me.gbZeroPoint.Text = "$Automatische Driftkompensation"
        Me.gbZeroPoint.Visible = False
        '
        'cbZeroCompEnable
        '
        Me.cbZeroCompEnable.BackColor = System.Drawing.Color.Transparent
        Me.cbZeroCompEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "ZeroCompEnable", True))
        Me.cbZeroCompEnable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbZeroCompEnable.ForeColor = System.Drawing.Color.Navy
        Me.cbZeroCompEnable.Location = New System.Drawing.Point(19, 33)
        Me.cbZeroCompEnable.Name = "cbZeroCompEnable"
        Me.cbZeroCompEnable.Size = New System.Drawing.Size(129, 20)
        Me.cbZeroCompEnable.TabIndex = 209
        Me.cbZeroCompEnable.Tag = "309"
        Me.cbZeroCompEnable.Text = "$aktiv"
        Me.cbZeroCompEnable.UseVisualStyleBackColor = False
        '
        'PropertiesBinding
        '
        Me.PropertiesBinding.DataSource = GetType(IxlaVia.LowDp.DeviceProperties)
        '
        'cbCalc
        '
        Me.cbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCalc.Items.AddRange(New Object() {"$Taupunkt (Dp)", "$Frostpunkt (Fp)"})
        Me.cbCalc.Location = New System.Drawing.Point(150, 88)
        Me.cbCalc.MaxDropDownItems = 11
        Me.cbCalc.Name = "cbCalc"
        Me.cbCalc.Size = New System.Drawing.Size(184, 23)
        Me.cbCalc.TabIndex = 207
        '
        'lblCalc
        '
        Me.lblCalc.BackColor = System.Drawing.Color.Transparent
        Me.lblCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc.ForeColor = System.Drawing.Color.Navy
        Me.lblCalc.Location = New System.Drawing.Point(11, 91)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(137, 18)
        Me.lblCalc.TabIndex = 208
        Me.lblCalc.Tag = "305"
        Me.lblCalc.Text = "$Taupunkt"
        '
        'lblDeviceDescription
        '
        Me.lblDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceDescription.Location = New System.Drawing.Point(12, 62)
        Me.lblDeviceDescription.Name = "lblDeviceDescription"
        Me.lblDeviceDescription.Size = New System.Drawing.Size(136, 16)
        Me.lblDeviceDescription.TabIndex = 206
        Me.lblDeviceDescription.Tag = "43"
        Me.lblDeviceDescription.Text = "$Benutzer Text"
        '
        'txtDeviceDescription
        '
        Me.txtDeviceDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Description", True))
        Me.txtDeviceDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeviceDescription.Location = New System.Drawing.Point(150, 59)
        Me.txtDeviceDescription.MaxLength = 12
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
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(150, 120)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 23)
        Me.cmbUnitTemperature.TabIndex = 202
        '
        'lblTempUnit
        '
        Me.lblTempUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblTempUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblTempUnit.Location = New System.Drawing.Point(12, 122)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(137, 18)
        Me.lblTempUnit.TabIndex = 201
        Me.lblTempUnit.Tag = "136"
        Me.lblTempUnit.Text = "$Temperatur Einheit"
        '
        'pnlSystem
        '
        Me.pnlSystem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSystem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSystem.Controls.Add(Me.llChangeAddress)
        Me.pnlSystem.Controls.Add(Me.lblAddressData)
        Me.pnlSystem.Controls.Add(Me.lblAddress)
        Me.pnlSystem.Controls.Add(Me.Label45)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdID)
        Me.pnlSystem.Controls.Add(Me.lblFWUpdDate)
        Me.pnlSystem.Controls.Add(Me.Label36)
        Me.pnlSystem.Controls.Add(Me.lblFdaId)
        Me.pnlSystem.Controls.Add(Me.lblFdaDate)
        Me.pnlSystem.Controls.Add(Me.lblDeviceID)
        Me.pnlSystem.Controls.Add(Me.Label28)
        Me.pnlSystem.Controls.Add(Me.lblHWVersionData)
        Me.pnlSystem.Controls.Add(Me.lblHWVersion)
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
        Me.pnlSystem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSystem.ForeColor = System.Drawing.Color.Navy
        Me.pnlSystem.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystem.Name = "pnlSystem"
        Me.pnlSystem.Size = New System.Drawing.Size(510, 300)
        Me.pnlSystem.TabIndex = 34
        '
        'llChangeAddress
        '
        Me.llChangeAddress.BackColor = System.Drawing.Color.Transparent
        Me.llChangeAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeAddress.Location = New System.Drawing.Point(307, 235)
        Me.llChangeAddress.Name = "llChangeAddress"
        Me.llChangeAddress.Size = New System.Drawing.Size(198, 18)
        Me.llChangeAddress.TabIndex = 128
        Me.llChangeAddress.TabStop = True
        Me.llChangeAddress.Tag = "46"
        Me.llChangeAddress.Text = "$ändern"
        '
        'lblAddressData
        '
        Me.lblAddressData.BackColor = System.Drawing.Color.Transparent
        Me.lblAddressData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressData.ForeColor = System.Drawing.Color.Navy
        Me.lblAddressData.Location = New System.Drawing.Point(168, 235)
        Me.lblAddressData.Name = "lblAddressData"
        Me.lblAddressData.Size = New System.Drawing.Size(56, 18)
        Me.lblAddressData.TabIndex = 127
        Me.lblAddressData.Text = "0"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Navy
        Me.lblAddress.Location = New System.Drawing.Point(12, 235)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(164, 16)
        Me.lblAddress.TabIndex = 129
        Me.lblAddress.Tag = "44"
        Me.lblAddress.Text = "$Netzwerkadresse"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Navy
        Me.Label45.Location = New System.Drawing.Point(12, 200)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(154, 16)
        Me.Label45.TabIndex = 116
        Me.Label45.Tag = "68"
        Me.Label45.Text = "$Firmware Update"
        '
        'lblFWUpdID
        '
        Me.lblFWUpdID.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdID.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdID.Location = New System.Drawing.Point(307, 200)
        Me.lblFWUpdID.Name = "lblFWUpdID"
        Me.lblFWUpdID.Size = New System.Drawing.Size(115, 16)
        Me.lblFWUpdID.TabIndex = 115
        Me.lblFWUpdID.Text = "00002138"
        '
        'lblFWUpdDate
        '
        Me.lblFWUpdDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFWUpdDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFWUpdDate.ForeColor = System.Drawing.Color.Navy
        Me.lblFWUpdDate.Location = New System.Drawing.Point(168, 200)
        Me.lblFWUpdDate.Name = "lblFWUpdDate"
        Me.lblFWUpdDate.Size = New System.Drawing.Size(142, 16)
        Me.lblFWUpdDate.TabIndex = 114
        Me.lblFWUpdDate.Text = "01.12.2007 16:38"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(12, 176)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(154, 16)
        Me.Label36.TabIndex = 113
        Me.Label36.Tag = "65"
        Me.Label36.Text = "$Programmierdatum"
        '
        'lblFdaId
        '
        Me.lblFdaId.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaId.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaId.Location = New System.Drawing.Point(307, 176)
        Me.lblFdaId.Name = "lblFdaId"
        Me.lblFdaId.Size = New System.Drawing.Size(115, 16)
        Me.lblFdaId.TabIndex = 112
        Me.lblFdaId.Text = "00002138"
        '
        'lblFdaDate
        '
        Me.lblFdaDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFdaDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdaDate.ForeColor = System.Drawing.Color.Navy
        Me.lblFdaDate.Location = New System.Drawing.Point(168, 176)
        Me.lblFdaDate.Name = "lblFdaDate"
        Me.lblFdaDate.Size = New System.Drawing.Size(142, 16)
        Me.lblFdaDate.TabIndex = 111
        Me.lblFdaDate.Text = "01.12.2007 16:38"
        '
        'lblDeviceID
        '
        Me.lblDeviceID.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceID.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceID.Location = New System.Drawing.Point(168, 152)
        Me.lblDeviceID.Name = "lblDeviceID"
        Me.lblDeviceID.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceID.TabIndex = 81
        Me.lblDeviceID.Text = "???"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Navy
        Me.Label28.Location = New System.Drawing.Point(12, 152)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(154, 16)
        Me.Label28.TabIndex = 82
        Me.Label28.Tag = "49"
        Me.Label28.Text = "$ID Nummer"
        '
        'lblHWVersionData
        '
        Me.lblHWVersionData.BackColor = System.Drawing.Color.Transparent
        Me.lblHWVersionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersionData.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersionData.Location = New System.Drawing.Point(168, 104)
        Me.lblHWVersionData.Name = "lblHWVersionData"
        Me.lblHWVersionData.Size = New System.Drawing.Size(328, 18)
        Me.lblHWVersionData.TabIndex = 79
        Me.lblHWVersionData.Text = "???"
        '
        'lblHWVersion
        '
        Me.lblHWVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblHWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHWVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblHWVersion.Location = New System.Drawing.Point(12, 104)
        Me.lblHWVersion.Name = "lblHWVersion"
        Me.lblHWVersion.Size = New System.Drawing.Size(154, 16)
        Me.lblHWVersion.TabIndex = 80
        Me.lblHWVersion.Tag = "48"
        Me.lblHWVersion.Text = "$Hardware Release"
        '
        'lblProtectionData
        '
        Me.lblProtectionData.BackColor = System.Drawing.Color.Transparent
        Me.lblProtectionData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtectionData.ForeColor = System.Drawing.Color.Navy
        Me.lblProtectionData.Location = New System.Drawing.Point(168, 256)
        Me.lblProtectionData.Name = "lblProtectionData"
        Me.lblProtectionData.Size = New System.Drawing.Size(127, 18)
        Me.lblProtectionData.TabIndex = 78
        Me.lblProtectionData.Text = "?"
        '
        'llChangeProtection
        '
        Me.llChangeProtection.BackColor = System.Drawing.Color.Transparent
        Me.llChangeProtection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeProtection.Location = New System.Drawing.Point(307, 256)
        Me.llChangeProtection.Name = "llChangeProtection"
        Me.llChangeProtection.Size = New System.Drawing.Size(198, 18)
        Me.llChangeProtection.TabIndex = 77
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
        Me.lblDeviceLock.TabIndex = 73
        Me.lblDeviceLock.Tag = "45"
        Me.lblDeviceLock.Text = "$Schreibschutz"
        '
        'lblDeviceSerialData
        '
        Me.lblDeviceSerialData.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceSerialData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceSerialData.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceSerialData.Location = New System.Drawing.Point(168, 128)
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
        Me.lblDeviceSerial.Location = New System.Drawing.Point(12, 128)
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
        'pnlProbe
        '
        Me.pnlProbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlProbe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProbe.Controls.Add(Me.Label4)
        Me.pnlProbe.Controls.Add(Me.Label6)
        Me.pnlProbe.Controls.Add(Me.lblProbe)
        Me.pnlProbe.Controls.Add(Me.lblLowAlert)
        Me.pnlProbe.Controls.Add(Me.lblHighAlert)
        Me.pnlProbe.Controls.Add(Me.lblHysterese)
        Me.pnlProbe.Controls.Add(Me.ckbAlertCalc)
        Me.pnlProbe.Controls.Add(Me.ckbAlertTemp)
        Me.pnlProbe.Controls.Add(Me.txtCalcHysterese)
        Me.pnlProbe.Controls.Add(Me.txtTempHysterese)
        Me.pnlProbe.Controls.Add(Me.txtCalcHigh)
        Me.pnlProbe.Controls.Add(Me.txtTempHigh)
        Me.pnlProbe.Controls.Add(Me.txtCalcLow)
        Me.pnlProbe.Controls.Add(Me.txtTempLow)
        Me.pnlProbe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProbe.Location = New System.Drawing.Point(0, 0)
        Me.pnlProbe.Name = "pnlProbe"
        Me.pnlProbe.Size = New System.Drawing.Size(510, 300)
        Me.pnlProbe.TabIndex = 166
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "TempUnitString", True))
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(368, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 16)
        Me.Label4.TabIndex = 199
        Me.Label4.Tag = ""
        Me.Label4.Text = "$°C"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "TempUnitString", True))
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(368, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 16)
        Me.Label6.TabIndex = 198
        Me.Label6.Tag = ""
        Me.Label6.Text = "$°C"
        '
        'lblProbe
        '
        Me.lblProbe.BackColor = System.Drawing.Color.Transparent
        Me.lblProbe.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbe.ForeColor = System.Drawing.Color.Navy
        Me.lblProbe.Location = New System.Drawing.Point(3, 15)
        Me.lblProbe.Name = "lblProbe"
        Me.lblProbe.Size = New System.Drawing.Size(480, 24)
        Me.lblProbe.TabIndex = 191
        Me.lblProbe.Tag = "32"
        Me.lblProbe.Text = "$Alarm"
        '
        'lblLowAlert
        '
        Me.lblLowAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblLowAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblLowAlert.Location = New System.Drawing.Point(146, 90)
        Me.lblLowAlert.Name = "lblLowAlert"
        Me.lblLowAlert.Size = New System.Drawing.Size(79, 16)
        Me.lblLowAlert.TabIndex = 188
        Me.lblLowAlert.Tag = "158"
        Me.lblLowAlert.Text = "$Lo-Alarm"
        '
        'lblHighAlert
        '
        Me.lblHighAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblHighAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblHighAlert.Location = New System.Drawing.Point(226, 90)
        Me.lblHighAlert.Name = "lblHighAlert"
        Me.lblHighAlert.Size = New System.Drawing.Size(79, 16)
        Me.lblHighAlert.TabIndex = 187
        Me.lblHighAlert.Tag = "159"
        Me.lblHighAlert.Text = "$Hi-Alarm"
        '
        'lblHysterese
        '
        Me.lblHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblHysterese.Location = New System.Drawing.Point(306, 90)
        Me.lblHysterese.Name = "lblHysterese"
        Me.lblHysterese.Size = New System.Drawing.Size(144, 16)
        Me.lblHysterese.TabIndex = 186
        Me.lblHysterese.Tag = "160"
        Me.lblHysterese.Text = "$Hysterese"
        '
        'ckbAlertCalc
        '
        Me.ckbAlertCalc.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertCalc.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm3Enable", True))
        Me.ckbAlertCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertCalc.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertCalc.Location = New System.Drawing.Point(8, 110)
        Me.ckbAlertCalc.Name = "ckbAlertCalc"
        Me.ckbAlertCalc.Size = New System.Drawing.Size(134, 20)
        Me.ckbAlertCalc.TabIndex = 176
        Me.ckbAlertCalc.Tag = "305"
        Me.ckbAlertCalc.Text = "$Taupunkt"
        Me.ckbAlertCalc.UseVisualStyleBackColor = False
        '
        'ckbAlertTemp
        '
        Me.ckbAlertTemp.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertTemp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PropertiesBinding, "Alarm2Enable", True))
        Me.ckbAlertTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertTemp.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertTemp.Location = New System.Drawing.Point(8, 134)
        Me.ckbAlertTemp.Name = "ckbAlertTemp"
        Me.ckbAlertTemp.Size = New System.Drawing.Size(134, 20)
        Me.ckbAlertTemp.TabIndex = 172
        Me.ckbAlertTemp.Tag = "156"
        Me.ckbAlertTemp.Text = "$Temperatur"
        Me.ckbAlertTemp.UseVisualStyleBackColor = False
        '
        'txtCalcHysterese
        '
        Me.txtCalcHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Hy", True))
        Me.txtCalcHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHysterese.Location = New System.Drawing.Point(306, 108)
        Me.txtCalcHysterese.MaxLength = 4
        Me.txtCalcHysterese.Name = "txtCalcHysterese"
        Me.txtCalcHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHysterese.TabIndex = 179
        Me.txtCalcHysterese.Text = "0"
        '
        'txtTempHysterese
        '
        Me.txtTempHysterese.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Hy", True))
        Me.txtTempHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHysterese.Location = New System.Drawing.Point(306, 132)
        Me.txtTempHysterese.MaxLength = 4
        Me.txtTempHysterese.Name = "txtTempHysterese"
        Me.txtTempHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHysterese.TabIndex = 175
        Me.txtTempHysterese.Text = "0"
        '
        'txtCalcHigh
        '
        Me.txtCalcHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Hi", True))
        Me.txtCalcHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHigh.Location = New System.Drawing.Point(226, 108)
        Me.txtCalcHigh.MaxLength = 6
        Me.txtCalcHigh.Name = "txtCalcHigh"
        Me.txtCalcHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHigh.TabIndex = 178
        Me.txtCalcHigh.Text = "0"
        '
        'txtTempHigh
        '
        Me.txtTempHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Hi", True))
        Me.txtTempHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHigh.Location = New System.Drawing.Point(226, 132)
        Me.txtTempHigh.MaxLength = 6
        Me.txtTempHigh.Name = "txtTempHigh"
        Me.txtTempHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHigh.TabIndex = 174
        Me.txtTempHigh.Text = "0"
        '
        'txtCalcLow
        '
        Me.txtCalcLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm3Low", True))
        Me.txtCalcLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcLow.Location = New System.Drawing.Point(146, 108)
        Me.txtCalcLow.MaxLength = 6
        Me.txtCalcLow.Name = "txtCalcLow"
        Me.txtCalcLow.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcLow.TabIndex = 177
        Me.txtCalcLow.Text = "0"
        '
        'txtTempLow
        '
        Me.txtTempLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PropertiesBinding, "Alarm2Low", True))
        Me.txtTempLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempLow.Location = New System.Drawing.Point(146, 132)
        Me.txtTempLow.MaxLength = 6
        Me.txtTempLow.Name = "txtTempLow"
        Me.txtTempLow.Size = New System.Drawing.Size(56, 22)
        Me.txtTempLow.TabIndex = 173
        Me.txtTempLow.Text = "0"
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
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSaveAs, Me.ToolStripMenuItem1, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(52, 20)
        Me.tsmFile.Tag = "10"
        Me.tsmFile.Text = "$Datei"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(163, 22)
        Me.tsmOpen.Tag = "11"
        Me.tsmOpen.Text = "$Oeffnen"
        '
        'tsmSaveAs
        '
        Me.tsmSaveAs.Name = "tsmSaveAs"
        Me.tsmSaveAs.Size = New System.Drawing.Size(163, 22)
        Me.tsmSaveAs.Tag = "12"
        Me.tsmSaveAs.Text = "$Speichern unter"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(163, 22)
        Me.tsmClose.Tag = "13"
        Me.tsmClose.Text = "$Schliessen"
        '
        'tsmExtras
        '
        Me.tsmExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUpdate, Me.tsmProtokoll, Me.SerienummerÄndernToolStripMenuItem})
        Me.tsmExtras.Name = "tsmExtras"
        Me.tsmExtras.Size = New System.Drawing.Size(55, 20)
        Me.tsmExtras.Tag = "15"
        Me.tsmExtras.Text = "$Extras"
        '
        'tsmUpdate
        '
        Me.tsmUpdate.Name = "tsmUpdate"
        Me.tsmUpdate.Size = New System.Drawing.Size(191, 22)
        Me.tsmUpdate.Tag = "16"
        Me.tsmUpdate.Text = "$Firmware update"
        '
        'tsmProtokoll
        '
        Me.tsmProtokoll.Name = "tsmProtokoll"
        Me.tsmProtokoll.Size = New System.Drawing.Size(191, 22)
        Me.tsmProtokoll.Tag = "17"
        Me.tsmProtokoll.Text = "$Protokoll erstellen"
        '
        'SerienummerÄndernToolStripMenuItem
        '
        Me.SerienummerÄndernToolStripMenuItem.Name = "SerienummerÄndernToolStripMenuItem"
        Me.SerienummerÄndernToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SerienummerÄndernToolStripMenuItem.Tag = "19"
        Me.SerienummerÄndernToolStripMenuItem.Text = "$Serienummer ändern"
        Me.SerienummerÄndernToolStripMenuItem.Visible = False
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
        'StatusInfoBinding
        '
        Me.StatusInfoBinding.DataSource = GetType(IxlaVia.LowDp.DeviceStatusInfo)
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 105
        Me.btAdopt.Tag = "313"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmLowDp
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
        Me.Name = "frmLowDp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1"
        Me.Text = "$LowDp"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.gbZeroPoint.ResumeLayout(False)
        CType(Me.PropertiesBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSystem.ResumeLayout(False)
        Me.pnlProbe.ResumeLayout(False)
        Me.pnlProbe.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.StatusInfoBinding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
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
    Friend WithEvents tsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlProbe As System.Windows.Forms.Panel
    Friend WithEvents lblProbe As System.Windows.Forms.Label
    Friend WithEvents lblLowAlert As System.Windows.Forms.Label
    Friend WithEvents lblHighAlert As System.Windows.Forms.Label
    Friend WithEvents lblHysterese As System.Windows.Forms.Label
    Friend WithEvents ckbAlertCalc As System.Windows.Forms.CheckBox
    Friend WithEvents ckbAlertTemp As System.Windows.Forms.CheckBox
    Friend WithEvents txtCalcHysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtTempHysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtCalcHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtTempHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtCalcLow As System.Windows.Forms.TextBox
    Friend WithEvents txtTempLow As System.Windows.Forms.TextBox
    Friend WithEvents PropertiesBinding As System.Windows.Forms.BindingSource
    Friend WithEvents StatusInfoBinding As System.Windows.Forms.BindingSource
    Friend WithEvents lblProtectionData As System.Windows.Forms.Label
    Friend WithEvents llChangeProtection As System.Windows.Forms.LinkLabel
    Friend WithEvents tsmExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblHWVersionData As System.Windows.Forms.Label
    Friend WithEvents lblHWVersion As System.Windows.Forms.Label
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents lblDeviceDescription As System.Windows.Forms.Label
    Friend WithEvents txtDeviceDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbUnitTemperature As System.Windows.Forms.ComboBox
    Friend WithEvents lblTempUnit As System.Windows.Forms.Label
    Friend WithEvents tsmProtokoll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblDeviceID As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblFdaId As System.Windows.Forms.Label
    Friend WithEvents lblFdaDate As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdID As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdDate As System.Windows.Forms.Label
    Friend WithEvents SerienummerÄndernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents llChangeAddress As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAddressData As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents gbZeroPoint As System.Windows.Forms.GroupBox
    Friend WithEvents cbZeroCompEnable As System.Windows.Forms.CheckBox
    Friend WithEvents btAdopt As System.Windows.Forms.Button
End Class
