<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAwTherm
    Inherits MyBaseForm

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
        Dim tvNavigation_Node0 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Systeminfo")
        Dim tvNavigation_Node1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Einstellungen")
        Dim tvNavigation_Node2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Temperatursteuerung")
        Me.scMain = New System.Windows.Forms.SplitContainer()
        Me.tvNavigation = New System.Windows.Forms.TreeView()
        Me.pnlTempControl = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbTempControl = New System.Windows.Forms.ComboBox()
        Me.btSetSetpoint = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTempUnit = New System.Windows.Forms.Label()
        Me.tbSetpoint = New System.Windows.Forms.TextBox()
        Me.pnlSystemInfo = New System.Windows.Forms.Panel()
        Me.tlpSystemInfo = New System.Windows.Forms.TableLayoutPanel()
        Me.btUpdateDevTime = New System.Windows.Forms.Button()
        Me.lblSysInfoTitle = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me.lblSWVersion = New System.Windows.Forms.Label()
        Me.AwThermInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.lblDeviceDateTime = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btPowerOff = New System.Windows.Forms.Button()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbTrendIndicator = New System.Windows.Forms.ComboBox()
        Me.cbButtonVolume = New System.Windows.Forms.ComboBox()
        Me.cbPadSensivity = New System.Windows.Forms.ComboBox()
        Me.cbDispContrast = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbShowTime = New System.Windows.Forms.ComboBox()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tslblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbStatus = New System.Windows.Forms.ToolStripProgressBar()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernUnternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SchliessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtokollErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ÜberHW4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btAdpot = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.pnlTempControl.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.pnlSystemInfo.SuspendLayout()
        Me.tlpSystemInfo.SuspendLayout()
        CType(Me.AwThermInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.msMain.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'scMain
        '
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scMain.IsSplitterFixed = True
        Me.scMain.Location = New System.Drawing.Point(0, 24)
        Me.scMain.Name = "scMain"
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.tvNavigation)
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.pnlTempControl)
        Me.scMain.Panel2.Controls.Add(Me.pnlSystemInfo)
        Me.scMain.Panel2.Controls.Add(Me.pnlSettings)
        Me.scMain.Size = New System.Drawing.Size(674, 300)
        Me.scMain.SplitterDistance = 160
        Me.scMain.TabIndex = 108
        '
        'tvNavigation
        '
        Me.tvNavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvNavigation.HideSelection = False
        Me.tvNavigation.Location = New System.Drawing.Point(0, 0)
        Me.tvNavigation.Name = "tvNavigation"
        tvNavigation_Node0.Name = "pnlSystemInfo"
        tvNavigation_Node0.Tag = "40"
        tvNavigation_Node0.Text = "$Systeminfo"
        tvNavigation_Node1.Name = "pnlSettings"
        tvNavigation_Node1.Tag = "41"
        tvNavigation_Node1.Text = "$Einstellungen"
        tvNavigation_Node2.Name = "pnlTempControl"
        tvNavigation_Node2.Tag = "42"
        tvNavigation_Node2.Text = "$Temperatursteuerung"
        Me.tvNavigation.Nodes.AddRange(New System.Windows.Forms.TreeNode() {tvNavigation_Node0, tvNavigation_Node1, tvNavigation_Node2})
        Me.tvNavigation.Size = New System.Drawing.Size(160, 300)
        Me.tvNavigation.TabIndex = 1
        '
        'pnlTempControl
        '
        Me.pnlTempControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlTempControl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTempControl.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlTempControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempControl.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlTempControl.ForeColor = System.Drawing.Color.Navy
        Me.pnlTempControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempControl.Name = "pnlTempControl"
        Me.pnlTempControl.Size = New System.Drawing.Size(510, 300)
        Me.pnlTempControl.TabIndex = 111
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cbTempControl, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.btSetSetpoint, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 1, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label8, 3)
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(13, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(480, 25)
        Me.Label8.TabIndex = 0
        Me.Label8.Tag = "42"
        Me.Label8.Text = "$Temp Control"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(13, 47)
        Me.Label9.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 24)
        Me.Label9.TabIndex = 1
        Me.Label9.Tag = "300"
        Me.Label9.Text = "$Steuerung"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(13, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 24)
        Me.Label10.TabIndex = 112
        Me.Label10.Tag = "310"
        Me.Label10.Text = "$Setpoint"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbTempControl
        '
        Me.cbTempControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTempControl.FormattingEnabled = True
        Me.cbTempControl.Location = New System.Drawing.Point(169, 48)
        Me.cbTempControl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbTempControl.Name = "cbTempControl"
        Me.cbTempControl.Size = New System.Drawing.Size(150, 24)
        Me.cbTempControl.TabIndex = 117
        '
        'btSetSetpoint
        '
        Me.btSetSetpoint.AutoSize = True
        Me.btSetSetpoint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btSetSetpoint.Location = New System.Drawing.Point(325, 71)
        Me.btSetSetpoint.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btSetSetpoint.Name = "btSetSetpoint"
        Me.btSetSetpoint.Size = New System.Drawing.Size(43, 24)
        Me.btSetSetpoint.TabIndex = 119
        Me.btSetSetpoint.Tag = "311"
        Me.btSetSetpoint.Text = "$set"
        Me.btSetSetpoint.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.lblTempUnit, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbSetpoint, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(166, 71)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(156, 24)
        Me.TableLayoutPanel5.TabIndex = 120
        '
        'lblTempUnit
        '
        Me.lblTempUnit.AutoSize = True
        Me.lblTempUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTempUnit.Location = New System.Drawing.Point(123, 0)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(30, 24)
        Me.lblTempUnit.TabIndex = 0
        Me.lblTempUnit.Text = "[°C]"
        Me.lblTempUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbSetpoint
        '
        Me.tbSetpoint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSetpoint.Location = New System.Drawing.Point(3, 3)
        Me.tbSetpoint.Name = "tbSetpoint"
        Me.tbSetpoint.Size = New System.Drawing.Size(114, 22)
        Me.tbSetpoint.TabIndex = 118
        '
        'pnlSystemInfo
        '
        Me.pnlSystemInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSystemInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSystemInfo.Controls.Add(Me.tlpSystemInfo)
        Me.pnlSystemInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystemInfo.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlSystemInfo.ForeColor = System.Drawing.Color.Navy
        Me.pnlSystemInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystemInfo.Name = "pnlSystemInfo"
        Me.pnlSystemInfo.Size = New System.Drawing.Size(510, 300)
        Me.pnlSystemInfo.TabIndex = 0
        '
        'tlpSystemInfo
        '
        Me.tlpSystemInfo.BackColor = System.Drawing.Color.Transparent
        Me.tlpSystemInfo.ColumnCount = 3
        Me.tlpSystemInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpSystemInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpSystemInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpSystemInfo.Controls.Add(Me.btUpdateDevTime, 2, 7)
        Me.tlpSystemInfo.Controls.Add(Me.lblSysInfoTitle, 0, 0)
        Me.tlpSystemInfo.Controls.Add(Me.Label1, 0, 2)
        Me.tlpSystemInfo.Controls.Add(Me.Label2, 0, 4)
        Me.tlpSystemInfo.Controls.Add(Me.Label4, 0, 5)
        Me.tlpSystemInfo.Controls.Add(Me.Label6, 0, 7)
        Me.tlpSystemInfo.Controls.Add(Me.lblDeviceName, 1, 2)
        Me.tlpSystemInfo.Controls.Add(Me.lblSWVersion, 1, 4)
        Me.tlpSystemInfo.Controls.Add(Me.lblSerial, 1, 5)
        Me.tlpSystemInfo.Controls.Add(Me.lblDeviceDateTime, 1, 7)
        Me.tlpSystemInfo.Controls.Add(Me.TableLayoutPanel2, 0, 9)
        Me.tlpSystemInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSystemInfo.Location = New System.Drawing.Point(0, 0)
        Me.tlpSystemInfo.Name = "tlpSystemInfo"
        Me.tlpSystemInfo.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.tlpSystemInfo.RowCount = 10
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSystemInfo.Size = New System.Drawing.Size(506, 296)
        Me.tlpSystemInfo.TabIndex = 0
        '
        'btUpdateDevTime
        '
        Me.btUpdateDevTime.AutoSize = True
        Me.btUpdateDevTime.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btUpdateDevTime.Location = New System.Drawing.Point(327, 143)
        Me.btUpdateDevTime.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btUpdateDevTime.Name = "btUpdateDevTime"
        Me.btUpdateDevTime.Size = New System.Drawing.Size(123, 24)
        Me.btUpdateDevTime.TabIndex = 6
        Me.btUpdateDevTime.Tag = "104"
        Me.btUpdateDevTime.Text = "$Zeit aktualisieren"
        Me.btUpdateDevTime.UseVisualStyleBackColor = True
        '
        'lblSysInfoTitle
        '
        Me.lblSysInfoTitle.AutoSize = True
        Me.tlpSystemInfo.SetColumnSpan(Me.lblSysInfoTitle, 3)
        Me.lblSysInfoTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSysInfoTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblSysInfoTitle.Location = New System.Drawing.Point(13, 10)
        Me.lblSysInfoTitle.Name = "lblSysInfoTitle"
        Me.lblSysInfoTitle.Size = New System.Drawing.Size(480, 25)
        Me.lblSysInfoTitle.TabIndex = 0
        Me.lblSysInfoTitle.Tag = "40"
        Me.lblSysInfoTitle.Text = "$SystemInfo"
        Me.lblSysInfoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(13, 47)
        Me.Label1.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "100"
        Me.Label1.Text = "$Gerätename"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(13, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "101"
        Me.Label2.Text = "$Software Release"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(13, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 24)
        Me.Label4.TabIndex = 1
        Me.Label4.Tag = "102"
        Me.Label4.Text = "$Seriennummer"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(13, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 24)
        Me.Label6.TabIndex = 1
        Me.Label6.Tag = "103"
        Me.Label6.Text = "$Uhrzeit"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDeviceName.Location = New System.Drawing.Point(171, 47)
        Me.lblDeviceName.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblDeviceName.MinimumSize = New System.Drawing.Size(150, 0)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(150, 24)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Tag = "106"
        Me.lblDeviceName.Text = "$???"
        Me.lblDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSWVersion
        '
        Me.lblSWVersion.AutoSize = True
        Me.lblSWVersion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.AwThermInfoBindingSource, "FirmwareVersion", True))
        Me.lblSWVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSWVersion.Location = New System.Drawing.Point(171, 83)
        Me.lblSWVersion.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblSWVersion.Name = "lblSWVersion"
        Me.lblSWVersion.Size = New System.Drawing.Size(150, 24)
        Me.lblSWVersion.TabIndex = 2
        Me.lblSWVersion.Text = "$???"
        Me.lblSWVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AwThermInfoBindingSource
        '
        Me.AwThermInfoBindingSource.DataSource = GetType(IxlaVia.AwTherm.AwThermInfo)
        '
        'lblSerial
        '
        Me.lblSerial.AutoSize = True
        Me.lblSerial.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.AwThermInfoBindingSource, "UnitNr", True))
        Me.lblSerial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSerial.Location = New System.Drawing.Point(171, 107)
        Me.lblSerial.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(150, 24)
        Me.lblSerial.TabIndex = 4
        Me.lblSerial.Text = "$???"
        Me.lblSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeviceDateTime
        '
        Me.lblDeviceDateTime.AutoSize = True
        Me.lblDeviceDateTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeviceDateTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDeviceDateTime.Location = New System.Drawing.Point(171, 143)
        Me.lblDeviceDateTime.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblDeviceDateTime.Name = "lblDeviceDateTime"
        Me.lblDeviceDateTime.Size = New System.Drawing.Size(150, 24)
        Me.lblDeviceDateTime.TabIndex = 5
        Me.lblDeviceDateTime.Text = "$01.12.2007 12:05"
        Me.lblDeviceDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.tlpSystemInfo.SetColumnSpan(Me.TableLayoutPanel2, 3)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btPowerOff, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(200, 264)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(106, 32)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'btPowerOff
        '
        Me.btPowerOff.AutoSize = True
        Me.btPowerOff.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btPowerOff.Location = New System.Drawing.Point(3, 3)
        Me.btPowerOff.MinimumSize = New System.Drawing.Size(100, 0)
        Me.btPowerOff.Name = "btPowerOff"
        Me.btPowerOff.Size = New System.Drawing.Size(100, 26)
        Me.btPowerOff.TabIndex = 6
        Me.btPowerOff.Tag = "105"
        Me.btPowerOff.Text = "$Power off"
        Me.btPowerOff.UseVisualStyleBackColor = True
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlSettings.ForeColor = System.Drawing.Color.Navy
        Me.pnlSettings.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(510, 300)
        Me.pnlSettings.TabIndex = 110
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label139, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label140, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cbTrendIndicator, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbButtonVolume, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbPadSensivity, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cbDispContrast, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cbShowTime, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label139, 3)
        Me.Label139.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label139.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label139.Location = New System.Drawing.Point(13, 10)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(480, 25)
        Me.Label139.TabIndex = 0
        Me.Label139.Tag = "41"
        Me.Label139.Text = "$Einstellungen"
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label140.Location = New System.Drawing.Point(13, 47)
        Me.Label140.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(150, 24)
        Me.Label140.TabIndex = 1
        Me.Label140.Tag = "210"
        Me.Label140.Text = "$Trend Indikator"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(13, 71)
        Me.Label3.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Tag = "220"
        Me.Label3.Text = "$Tastenlautstärke"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(13, 95)
        Me.Label5.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 24)
        Me.Label5.TabIndex = 3
        Me.Label5.Tag = "230"
        Me.Label5.Text = "$Kontrast"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(13, 119)
        Me.Label7.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 24)
        Me.Label7.TabIndex = 3
        Me.Label7.Tag = "240"
        Me.Label7.Text = "$Pad Sensitivität"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbTrendIndicator
        '
        Me.cbTrendIndicator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTrendIndicator.FormattingEnabled = True
        Me.cbTrendIndicator.Location = New System.Drawing.Point(169, 48)
        Me.cbTrendIndicator.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbTrendIndicator.MinimumSize = New System.Drawing.Size(150, 0)
        Me.cbTrendIndicator.Name = "cbTrendIndicator"
        Me.cbTrendIndicator.Size = New System.Drawing.Size(150, 24)
        Me.cbTrendIndicator.TabIndex = 2
        '
        'cbButtonVolume
        '
        Me.cbButtonVolume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbButtonVolume.FormattingEnabled = True
        Me.cbButtonVolume.Location = New System.Drawing.Point(169, 72)
        Me.cbButtonVolume.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbButtonVolume.MinimumSize = New System.Drawing.Size(150, 0)
        Me.cbButtonVolume.Name = "cbButtonVolume"
        Me.cbButtonVolume.Size = New System.Drawing.Size(150, 24)
        Me.cbButtonVolume.TabIndex = 2
        '
        'cbPadSensivity
        '
        Me.cbPadSensivity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPadSensivity.FormattingEnabled = True
        Me.cbPadSensivity.Location = New System.Drawing.Point(169, 120)
        Me.cbPadSensivity.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbPadSensivity.MinimumSize = New System.Drawing.Size(150, 0)
        Me.cbPadSensivity.Name = "cbPadSensivity"
        Me.cbPadSensivity.Size = New System.Drawing.Size(150, 24)
        Me.cbPadSensivity.TabIndex = 2
        '
        'cbDispContrast
        '
        Me.cbDispContrast.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispContrast.FormattingEnabled = True
        Me.cbDispContrast.Location = New System.Drawing.Point(169, 96)
        Me.cbDispContrast.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDispContrast.MinimumSize = New System.Drawing.Size(150, 0)
        Me.cbDispContrast.Name = "cbDispContrast"
        Me.cbDispContrast.Size = New System.Drawing.Size(150, 24)
        Me.cbDispContrast.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(13, 143)
        Me.Label11.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 24)
        Me.Label11.TabIndex = 4
        Me.Label11.Tag = "250"
        Me.Label11.Text = "$Zeit anzeigen"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbShowTime
        '
        Me.cbShowTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbShowTime.FormattingEnabled = True
        Me.cbShowTime.Location = New System.Drawing.Point(169, 144)
        Me.cbShowTime.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbShowTime.MinimumSize = New System.Drawing.Size(150, 0)
        Me.cbShowTime.Name = "cbShowTime"
        Me.cbShowTime.Size = New System.Drawing.Size(150, 24)
        Me.cbShowTime.TabIndex = 2
        '
        'btCancel
        '
        Me.btCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btCancel.AutoSize = True
        Me.btCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(207, 3)
        Me.btCancel.MinimumSize = New System.Drawing.Size(96, 0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(96, 23)
        Me.btCancel.TabIndex = 106
        Me.btCancel.Tag = "3"
        Me.btCancel.Text = "$Cancel"
        '
        'btOK
        '
        Me.btOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btOK.AutoSize = True
        Me.btOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btOK.Location = New System.Drawing.Point(3, 3)
        Me.btOK.MinimumSize = New System.Drawing.Size(96, 0)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(96, 23)
        Me.btOK.TabIndex = 107
        Me.btOK.Tag = "2"
        Me.btOK.Text = "$OK"
        '
        'ssMain
        '
        Me.ssMain.AutoSize = False
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblStatus, Me.pbStatus})
        Me.ssMain.Location = New System.Drawing.Point(0, 324)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(674, 54)
        Me.ssMain.SizingGrip = False
        Me.ssMain.TabIndex = 1
        Me.ssMain.Text = "StatusStrip1"
        '
        'tslblStatus
        '
        Me.tslblStatus.Name = "tslblStatus"
        Me.tslblStatus.Size = New System.Drawing.Size(45, 49)
        Me.tslblStatus.Text = "$Status"
        Me.tslblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pbStatus
        '
        Me.pbStatus.AutoSize = False
        Me.pbStatus.ForeColor = System.Drawing.Color.Blue
        Me.pbStatus.Margin = New System.Windows.Forms.Padding(4, 35, 1, 3)
        Me.pbStatus.Maximum = 1000
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(120, 16)
        Me.pbStatus.Value = 400
        Me.pbStatus.Visible = False
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(674, 24)
        Me.msMain.TabIndex = 0
        Me.msMain.Text = "MainMenu"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernUnternToolStripMenuItem, Me.ToolStripMenuItem1, Me.SchliessenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "10"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ÖffnenToolStripMenuItem.Tag = "11"
        Me.ÖffnenToolStripMenuItem.Text = "$Öffnen"
        '
        'SpeichernUnternToolStripMenuItem
        '
        Me.SpeichernUnternToolStripMenuItem.Name = "SpeichernUnternToolStripMenuItem"
        Me.SpeichernUnternToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SpeichernUnternToolStripMenuItem.Tag = "12"
        Me.SpeichernUnternToolStripMenuItem.Text = "$Speichern untern"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(167, 6)
        '
        'SchliessenToolStripMenuItem
        '
        Me.SchliessenToolStripMenuItem.Name = "SchliessenToolStripMenuItem"
        Me.SchliessenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SchliessenToolStripMenuItem.Tag = "13"
        Me.SchliessenToolStripMenuItem.Text = "$Schliessen"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProtokollErstellenToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ExtrasToolStripMenuItem.Tag = "20"
        Me.ExtrasToolStripMenuItem.Text = "$Extras"
        '
        'ProtokollErstellenToolStripMenuItem
        '
        Me.ProtokollErstellenToolStripMenuItem.Name = "ProtokollErstellenToolStripMenuItem"
        Me.ProtokollErstellenToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ProtokollErstellenToolStripMenuItem.Tag = "22"
        Me.ProtokollErstellenToolStripMenuItem.Text = "$Protokoll erstellen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ÜberHW4ToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.HilfeToolStripMenuItem.Tag = "30"
        Me.HilfeToolStripMenuItem.Text = "$Hilfe"
        '
        'HilfeToolStripMenuItem1
        '
        Me.HilfeToolStripMenuItem1.Name = "HilfeToolStripMenuItem1"
        Me.HilfeToolStripMenuItem1.Size = New System.Drawing.Size(133, 22)
        Me.HilfeToolStripMenuItem1.Tag = "31"
        Me.HilfeToolStripMenuItem1.Text = "$Hilfe"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(130, 6)
        '
        'ÜberHW4ToolStripMenuItem
        '
        Me.ÜberHW4ToolStripMenuItem.Name = "ÜberHW4ToolStripMenuItem"
        Me.ÜberHW4ToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ÜberHW4ToolStripMenuItem.Tag = "32"
        Me.ÜberHW4ToolStripMenuItem.Text = "$über HW4"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.btCancel, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btOK, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btAdpot, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(356, 337)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(306, 29)
        Me.TableLayoutPanel4.TabIndex = 109
        '
        'btAdpot
        '
        Me.btAdpot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btAdpot.AutoSize = True
        Me.btAdpot.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btAdpot.Location = New System.Drawing.Point(105, 3)
        Me.btAdpot.MinimumSize = New System.Drawing.Size(96, 0)
        Me.btAdpot.Name = "btAdpot"
        Me.btAdpot.Size = New System.Drawing.Size(96, 23)
        Me.btAdpot.TabIndex = 107
        Me.btAdpot.Tag = "4"
        Me.btAdpot.Text = "$Adopt"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
        '
        'frmAwTherm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.msMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmAwTherm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "$AwTherm"
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        Me.scMain.ResumeLayout(False)
        Me.pnlTempControl.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.pnlSystemInfo.ResumeLayout(False)
        Me.tlpSystemInfo.ResumeLayout(False)
        Me.tlpSystemInfo.PerformLayout()
        CType(Me.AwThermInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tslblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbStatus As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernUnternToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SchliessenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scMain As System.Windows.Forms.SplitContainer
    Friend WithEvents tvNavigation As System.Windows.Forms.TreeView
    Friend WithEvents pnlSystemInfo As System.Windows.Forms.Panel
    Friend WithEvents tlpSystemInfo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSysInfoTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblSWVersion As System.Windows.Forms.Label
    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents lblDeviceDateTime As System.Windows.Forms.Label
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProtokollErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ÜberHW4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btUpdateDevTime As System.Windows.Forms.Button
    Friend WithEvents cbTrendIndicator As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbButtonVolume As System.Windows.Forms.ComboBox
    Friend WithEvents cbPadSensivity As System.Windows.Forms.ComboBox
    Friend WithEvents cbDispContrast As System.Windows.Forms.ComboBox
    Friend WithEvents btPowerOff As System.Windows.Forms.Button
    Friend WithEvents pnlTempControl As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbTempControl As System.Windows.Forms.ComboBox
    Friend WithEvents tbSetpoint As System.Windows.Forms.TextBox
    Friend WithEvents btSetSetpoint As System.Windows.Forms.Button
    Friend WithEvents AwThermInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btAdpot As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbShowTime As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTempUnit As System.Windows.Forms.Label
End Class
