<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFastConfLogger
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFastConfLogger))
        Me.btNextOk = New System.Windows.Forms.Button()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDeviceDescription = New System.Windows.Forms.TextBox()
        Me.SettingsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDeviceTime = New System.Windows.Forms.Label()
        Me.cbUpdateTime = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblBatteryTitle = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblBattery = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btFactory = New System.Windows.Forms.Button()
        Me.lblLockStartStopTitle = New System.Windows.Forms.Label()
        Me.cbLockStartStop = New System.Windows.Forms.CheckBox()
        Me.pnlLogging = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblLogModeTitle = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbLoggingMode = New System.Windows.Forms.ComboBox()
        Me.dtInterval = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.lblAutostart = New System.Windows.Forms.Label()
        Me.lblAutostop = New System.Windows.Forms.Label()
        Me.dtAutoStopTime = New System.Windows.Forms.DateTimePicker()
        Me.dtAutoStartTime = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbAutoStart = New System.Windows.Forms.CheckBox()
        Me.dtAutoStartDate = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbAutoStop = New System.Windows.Forms.CheckBox()
        Me.dtAutoStopDate = New System.Windows.Forms.DateTimePicker()
        Me.pnlAlarms = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbAlarm4 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbAlarm3 = New System.Windows.Forms.CheckBox()
        Me.cbAlarm2 = New System.Windows.Forms.CheckBox()
        Me.cbAlarm1 = New System.Windows.Forms.CheckBox()
        Me.tbLowAlarm3 = New System.Windows.Forms.TextBox()
        Me.tbLowAlarm2 = New System.Windows.Forms.TextBox()
        Me.tbLowAlarm1 = New System.Windows.Forms.TextBox()
        Me.tbHiAlarm3 = New System.Windows.Forms.TextBox()
        Me.tbHiAlarm2 = New System.Windows.Forms.TextBox()
        Me.tbHiAlarm1 = New System.Windows.Forms.TextBox()
        Me.tbHyAlarm3 = New System.Windows.Forms.TextBox()
        Me.tbHyAlarm2 = New System.Windows.Forms.TextBox()
        Me.tbHyAlarm1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbLowAlarm4 = New System.Windows.Forms.TextBox()
        Me.tbHiAlarm4 = New System.Windows.Forms.TextBox()
        Me.tbHyAlarm4 = New System.Windows.Forms.TextBox()
        Me.tlpProg = New System.Windows.Forms.TableLayoutPanel()
        Me.pbProg = New System.Windows.Forms.ProgressBar()
        Me.lblProgInfo = New System.Windows.Forms.Label()
        Me.tmrUpdateTime = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btSaveTemplate = New System.Windows.Forms.Button()
        Me.btLoadTemplate = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlSettings.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.SettingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLogging.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.pnlAlarms.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tlpProg.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btNextOk
        '
        Me.btNextOk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btNextOk.AutoSize = True
        Me.btNextOk.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btNextOk.Location = New System.Drawing.Point(203, 7)
        Me.btNextOk.MinimumSize = New System.Drawing.Size(120, 0)
        Me.btNextOk.Name = "btNextOk"
        Me.btNextOk.Size = New System.Drawing.Size(120, 25)
        Me.btNextOk.TabIndex = 0
        Me.btNextOk.Tag = "23"
        Me.btNextOk.Text = "$Weiter"
        Me.btNextOk.UseVisualStyleBackColor = True
        '
        'pnlSettings
        '
        Me.pnlSettings.BackColor = System.Drawing.Color.Transparent
        Me.pnlSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSettings.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlSettings.Location = New System.Drawing.Point(12, 45)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(505, 188)
        Me.pnlSettings.TabIndex = 0
        Me.pnlSettings.Tag = "3"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.tbDeviceDescription, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblDeviceTime, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.cbUpdateTime, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.lblBatteryTitle, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label19, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label20, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblBattery, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label18, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label21, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.btFactory, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 8
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(503, 186)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'tbDeviceDescription
        '
        Me.tbDeviceDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDeviceDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "DeviceDescription", True))
        Me.tbDeviceDescription.Location = New System.Drawing.Point(183, 127)
        Me.tbDeviceDescription.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.tbDeviceDescription.MaxLength = 12
        Me.tbDeviceDescription.Name = "tbDeviceDescription"
        Me.tbDeviceDescription.Size = New System.Drawing.Size(144, 23)
        Me.tbDeviceDescription.TabIndex = 3
        '
        'SettingsBindingSource
        '
        Me.SettingsBindingSource.DataSource = GetType(FastConfigSettings)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(12, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(12, 0, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(165, 35)
        Me.Label9.TabIndex = 4
        Me.Label9.Tag = "3"
        Me.Label9.Text = "$Allgemein"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeviceTime
        '
        Me.lblDeviceTime.AutoSize = True
        Me.lblDeviceTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeviceTime.Location = New System.Drawing.Point(183, 153)
        Me.lblDeviceTime.Name = "lblDeviceTime"
        Me.lblDeviceTime.Size = New System.Drawing.Size(144, 28)
        Me.lblDeviceTime.TabIndex = 4
        Me.lblDeviceTime.Text = "26.10.2009 14:35"
        Me.lblDeviceTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbUpdateTime
        '
        Me.cbUpdateTime.AutoSize = True
        Me.cbUpdateTime.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "DoUpdateTime", True))
        Me.cbUpdateTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbUpdateTime.Location = New System.Drawing.Point(333, 156)
        Me.cbUpdateTime.Name = "cbUpdateTime"
        Me.cbUpdateTime.Size = New System.Drawing.Size(167, 22)
        Me.cbUpdateTime.TabIndex = 5
        Me.cbUpdateTime.Tag = "203"
        Me.cbUpdateTime.Text = "$Aktualisieren"
        Me.cbUpdateTime.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(3, 153)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(174, 28)
        Me.Label7.TabIndex = 0
        Me.Label7.Tag = "202"
        Me.Label7.Text = "$Zeit"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(3, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(174, 28)
        Me.Label6.TabIndex = 0
        Me.Label6.Tag = "201"
        Me.Label6.Text = "$Beschreibung"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBatteryTitle
        '
        Me.lblBatteryTitle.AutoSize = True
        Me.lblBatteryTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBatteryTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBatteryTitle.Location = New System.Drawing.Point(3, 97)
        Me.lblBatteryTitle.Name = "lblBatteryTitle"
        Me.lblBatteryTitle.Size = New System.Drawing.Size(174, 28)
        Me.lblBatteryTitle.TabIndex = 0
        Me.lblBatteryTitle.Tag = "204"
        Me.lblBatteryTitle.Text = "$Battery"
        Me.lblBatteryTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.Location = New System.Drawing.Point(3, 41)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(174, 28)
        Me.Label19.TabIndex = 5
        Me.Label19.Tag = "205"
        Me.Label19.Text = "$Gerät"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label20.Location = New System.Drawing.Point(3, 69)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(174, 28)
        Me.Label20.TabIndex = 5
        Me.Label20.Tag = "206"
        Me.Label20.Text = "$Serienummer"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBattery
        '
        Me.lblBattery.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lblBattery, 2)
        Me.lblBattery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBattery.Location = New System.Drawing.Point(183, 97)
        Me.lblBattery.Name = "lblBattery"
        Me.lblBattery.Size = New System.Drawing.Size(317, 28)
        Me.lblBattery.TabIndex = 2
        Me.lblBattery.Text = "$99%"
        Me.lblBattery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label18, 2)
        Me.Label18.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "DeviceName", True))
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Location = New System.Drawing.Point(183, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(317, 28)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "$HL1"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label21, 2)
        Me.Label21.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "DeviceSerial", True))
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Location = New System.Drawing.Point(183, 69)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(317, 28)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "$12345678"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btFactory
        '
        Me.btFactory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btFactory.AutoSize = True
        Me.btFactory.Location = New System.Drawing.Point(425, 5)
        Me.btFactory.Name = "btFactory"
        Me.btFactory.Size = New System.Drawing.Size(75, 25)
        Me.btFactory.TabIndex = 6
        Me.btFactory.Tag = "27"
        Me.btFactory.Text = "$Factory"
        Me.btFactory.UseVisualStyleBackColor = True
        '
        'lblLockStartStopTitle
        '
        Me.lblLockStartStopTitle.AutoSize = True
        Me.lblLockStartStopTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLockStartStopTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLockStartStopTitle.Location = New System.Drawing.Point(3, 181)
        Me.lblLockStartStopTitle.Name = "lblLockStartStopTitle"
        Me.lblLockStartStopTitle.Size = New System.Drawing.Size(144, 28)
        Me.lblLockStartStopTitle.TabIndex = 8
        Me.lblLockStartStopTitle.Tag = "207"
        Me.lblLockStartStopTitle.Text = "$StartStopLock"
        Me.lblLockStartStopTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbLockStartStop
        '
        Me.cbLockStartStop.AutoSize = True
        Me.cbLockStartStop.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "LockStartStop", True))
        Me.cbLockStartStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbLockStartStop.Location = New System.Drawing.Point(153, 184)
        Me.cbLockStartStop.Name = "cbLockStartStop"
        Me.cbLockStartStop.Size = New System.Drawing.Size(144, 22)
        Me.cbLockStartStop.TabIndex = 6
        Me.cbLockStartStop.UseVisualStyleBackColor = True
        '
        'pnlLogging
        '
        Me.pnlLogging.BackColor = System.Drawing.Color.Transparent
        Me.pnlLogging.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLogging.Controls.Add(Me.TableLayoutPanel4)
        Me.pnlLogging.Location = New System.Drawing.Point(12, 426)
        Me.pnlLogging.Name = "pnlLogging"
        Me.pnlLogging.Size = New System.Drawing.Size(504, 216)
        Me.pnlLogging.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.lblLockStartStopTitle, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblLogModeTitle, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.cbLoggingMode, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.dtInterval, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.CheckBox5, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.lblAutostart, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.lblAutostop, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.dtAutoStopTime, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.dtAutoStartTime, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.cbLockStartStop, 1, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel7, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel8, 1, 6)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 9
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(502, 214)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(12, 0)
        Me.Label10.Margin = New System.Windows.Forms.Padding(12, 0, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 35)
        Me.Label10.TabIndex = 0
        Me.Label10.Tag = "5"
        Me.Label10.Text = "$Loggen"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLogModeTitle
        '
        Me.lblLogModeTitle.AutoSize = True
        Me.lblLogModeTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLogModeTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLogModeTitle.Location = New System.Drawing.Point(3, 41)
        Me.lblLogModeTitle.Name = "lblLogModeTitle"
        Me.lblLogModeTitle.Size = New System.Drawing.Size(144, 28)
        Me.lblLogModeTitle.TabIndex = 0
        Me.lblLogModeTitle.Tag = "401"
        Me.lblLogModeTitle.Text = "$Modus"
        Me.lblLogModeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(3, 69)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(144, 28)
        Me.Label12.TabIndex = 0
        Me.Label12.Tag = "402"
        Me.Label12.Text = "$Interval"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(3, 97)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(144, 28)
        Me.Label16.TabIndex = 0
        Me.Label16.Tag = "403"
        Me.Label16.Text = "$Aktivieren"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbLoggingMode
        '
        Me.cbLoggingMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbLoggingMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLoggingMode.FormattingEnabled = True
        Me.cbLoggingMode.Location = New System.Drawing.Point(153, 44)
        Me.cbLoggingMode.Name = "cbLoggingMode"
        Me.cbLoggingMode.Size = New System.Drawing.Size(144, 23)
        Me.cbLoggingMode.TabIndex = 0
        '
        'dtInterval
        '
        Me.dtInterval.CustomFormat = "HH:mm:ss"
        Me.dtInterval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtInterval.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtInterval.Location = New System.Drawing.Point(153, 72)
        Me.dtInterval.Name = "dtInterval"
        Me.dtInterval.ShowUpDown = True
        Me.dtInterval.Size = New System.Drawing.Size(144, 23)
        Me.dtInterval.TabIndex = 1
        Me.dtInterval.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "DoStartLogging", True))
        Me.CheckBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox5.Location = New System.Drawing.Point(153, 100)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(144, 22)
        Me.CheckBox5.TabIndex = 2
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'lblAutostart
        '
        Me.lblAutostart.AutoSize = True
        Me.lblAutostart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAutostart.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAutostart.Location = New System.Drawing.Point(3, 125)
        Me.lblAutostart.Name = "lblAutostart"
        Me.lblAutostart.Size = New System.Drawing.Size(144, 28)
        Me.lblAutostart.TabIndex = 0
        Me.lblAutostart.Tag = "406"
        Me.lblAutostart.Text = "$Autostart"
        Me.lblAutostart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAutostop
        '
        Me.lblAutostop.AutoSize = True
        Me.lblAutostop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAutostop.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAutostop.Location = New System.Drawing.Point(3, 153)
        Me.lblAutostop.Name = "lblAutostop"
        Me.lblAutostop.Size = New System.Drawing.Size(144, 28)
        Me.lblAutostop.TabIndex = 0
        Me.lblAutostop.Tag = "407"
        Me.lblAutostop.Text = "$Autostop"
        Me.lblAutostop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtAutoStopTime
        '
        Me.dtAutoStopTime.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.SettingsBindingSource, "AutoStopLogTime", True))
        Me.dtAutoStopTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtAutoStopTime.Location = New System.Drawing.Point(303, 156)
        Me.dtAutoStopTime.Name = "dtAutoStopTime"
        Me.dtAutoStopTime.ShowUpDown = True
        Me.dtAutoStopTime.Size = New System.Drawing.Size(95, 23)
        Me.dtAutoStopTime.TabIndex = 4
        Me.dtAutoStopTime.Value = New Date(2000, 1, 1, 14, 0, 0, 0)
        '
        'dtAutoStartTime
        '
        Me.dtAutoStartTime.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.SettingsBindingSource, "AutoStartLogTime", True))
        Me.dtAutoStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtAutoStartTime.Location = New System.Drawing.Point(303, 128)
        Me.dtAutoStartTime.Name = "dtAutoStartTime"
        Me.dtAutoStartTime.ShowUpDown = True
        Me.dtAutoStartTime.Size = New System.Drawing.Size(95, 23)
        Me.dtAutoStartTime.TabIndex = 3
        Me.dtAutoStartTime.Value = New Date(2000, 1, 1, 19, 0, 0, 0)
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.cbAutoStart, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.dtAutoStartDate, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(150, 125)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(150, 28)
        Me.TableLayoutPanel7.TabIndex = 4
        '
        'cbAutoStart
        '
        Me.cbAutoStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbAutoStart.AutoSize = True
        Me.cbAutoStart.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "AutoStartLog", True))
        Me.cbAutoStart.Location = New System.Drawing.Point(3, 3)
        Me.cbAutoStart.Name = "cbAutoStart"
        Me.cbAutoStart.Size = New System.Drawing.Size(15, 22)
        Me.cbAutoStart.TabIndex = 0
        Me.cbAutoStart.UseVisualStyleBackColor = True
        '
        'dtAutoStartDate
        '
        Me.dtAutoStartDate.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.SettingsBindingSource, "AutoStartLogTime", True))
        Me.dtAutoStartDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtAutoStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtAutoStartDate.Location = New System.Drawing.Point(24, 3)
        Me.dtAutoStartDate.Name = "dtAutoStartDate"
        Me.dtAutoStartDate.Size = New System.Drawing.Size(123, 23)
        Me.dtAutoStartDate.TabIndex = 1
        Me.dtAutoStartDate.Value = New Date(2015, 7, 2, 0, 0, 0, 0)
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.cbAutoStop, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.dtAutoStopDate, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(150, 153)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(150, 28)
        Me.TableLayoutPanel8.TabIndex = 4
        '
        'cbAutoStop
        '
        Me.cbAutoStop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbAutoStop.AutoSize = True
        Me.cbAutoStop.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "AutoStopLog", True))
        Me.cbAutoStop.Location = New System.Drawing.Point(3, 3)
        Me.cbAutoStop.Name = "cbAutoStop"
        Me.cbAutoStop.Size = New System.Drawing.Size(15, 22)
        Me.cbAutoStop.TabIndex = 0
        Me.cbAutoStop.UseVisualStyleBackColor = True
        '
        'dtAutoStopDate
        '
        Me.dtAutoStopDate.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.SettingsBindingSource, "AutoStopLogTime", True))
        Me.dtAutoStopDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtAutoStopDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtAutoStopDate.Location = New System.Drawing.Point(24, 3)
        Me.dtAutoStopDate.Name = "dtAutoStopDate"
        Me.dtAutoStopDate.Size = New System.Drawing.Size(123, 23)
        Me.dtAutoStopDate.TabIndex = 1
        Me.dtAutoStopDate.Value = New Date(2015, 7, 5, 0, 0, 0, 0)
        '
        'pnlAlarms
        '
        Me.pnlAlarms.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlarms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAlarms.Controls.Add(Me.TableLayoutPanel2)
        Me.pnlAlarms.Location = New System.Drawing.Point(12, 237)
        Me.pnlAlarms.Name = "pnlAlarms"
        Me.pnlAlarms.Size = New System.Drawing.Size(505, 185)
        Me.pnlAlarms.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.cbAlarm4, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbAlarm3, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cbAlarm2, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cbAlarm1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.tbLowAlarm3, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbLowAlarm2, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbLowAlarm1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHiAlarm3, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHiAlarm2, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHiAlarm1, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHyAlarm3, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHyAlarm2, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHyAlarm1, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tbLowAlarm4, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHiAlarm4, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.tbHyAlarm4, 3, 6)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(503, 183)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cbAlarm4
        '
        Me.cbAlarm4.AutoSize = True
        Me.cbAlarm4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "AlarmValue4Enable", True))
        Me.cbAlarm4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAlarm4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cbAlarm4.Location = New System.Drawing.Point(3, 156)
        Me.cbAlarm4.Name = "cbAlarm4"
        Me.cbAlarm4.Size = New System.Drawing.Size(144, 22)
        Me.cbAlarm4.TabIndex = 15
        Me.cbAlarm4.Tag = "307"
        Me.cbAlarm4.Text = "$CO2"
        Me.cbAlarm4.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(12, 0)
        Me.Label8.Margin = New System.Windows.Forms.Padding(12, 0, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 35)
        Me.Label8.TabIndex = 0
        Me.Label8.Tag = "4"
        Me.Label8.Text = "$Alarme"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbAlarm3
        '
        Me.cbAlarm3.AutoSize = True
        Me.cbAlarm3.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "AlarmValue3Enable", True))
        Me.cbAlarm3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAlarm3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cbAlarm3.Location = New System.Drawing.Point(3, 128)
        Me.cbAlarm3.Name = "cbAlarm3"
        Me.cbAlarm3.Size = New System.Drawing.Size(144, 22)
        Me.cbAlarm3.TabIndex = 11
        Me.cbAlarm3.Tag = "303"
        Me.cbAlarm3.Text = "$Berechnung"
        Me.cbAlarm3.UseVisualStyleBackColor = True
        '
        'cbAlarm2
        '
        Me.cbAlarm2.AutoSize = True
        Me.cbAlarm2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "AlarmValue2Enable", True))
        Me.cbAlarm2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAlarm2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cbAlarm2.Location = New System.Drawing.Point(3, 100)
        Me.cbAlarm2.Name = "cbAlarm2"
        Me.cbAlarm2.Size = New System.Drawing.Size(144, 22)
        Me.cbAlarm2.TabIndex = 7
        Me.cbAlarm2.Tag = "302"
        Me.cbAlarm2.Text = "$Temperatur"
        Me.cbAlarm2.UseVisualStyleBackColor = True
        '
        'cbAlarm1
        '
        Me.cbAlarm1.AutoSize = True
        Me.cbAlarm1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.SettingsBindingSource, "AlarmValue1Enable", True))
        Me.cbAlarm1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAlarm1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cbAlarm1.Location = New System.Drawing.Point(3, 72)
        Me.cbAlarm1.Name = "cbAlarm1"
        Me.cbAlarm1.Size = New System.Drawing.Size(144, 22)
        Me.cbAlarm1.TabIndex = 3
        Me.cbAlarm1.Tag = "301"
        Me.cbAlarm1.Text = "$Feuchte"
        Me.cbAlarm1.UseVisualStyleBackColor = True
        '
        'tbLowAlarm3
        '
        Me.tbLowAlarm3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue3Low", True))
        Me.tbLowAlarm3.Location = New System.Drawing.Point(153, 128)
        Me.tbLowAlarm3.Name = "tbLowAlarm3"
        Me.tbLowAlarm3.Size = New System.Drawing.Size(69, 23)
        Me.tbLowAlarm3.TabIndex = 12
        '
        'tbLowAlarm2
        '
        Me.tbLowAlarm2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue2Low", True))
        Me.tbLowAlarm2.Location = New System.Drawing.Point(153, 100)
        Me.tbLowAlarm2.Name = "tbLowAlarm2"
        Me.tbLowAlarm2.Size = New System.Drawing.Size(69, 23)
        Me.tbLowAlarm2.TabIndex = 8
        '
        'tbLowAlarm1
        '
        Me.tbLowAlarm1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue1Low", True))
        Me.tbLowAlarm1.Location = New System.Drawing.Point(153, 72)
        Me.tbLowAlarm1.Name = "tbLowAlarm1"
        Me.tbLowAlarm1.Size = New System.Drawing.Size(69, 23)
        Me.tbLowAlarm1.TabIndex = 4
        '
        'tbHiAlarm3
        '
        Me.tbHiAlarm3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue3Hi", True))
        Me.tbHiAlarm3.Location = New System.Drawing.Point(253, 128)
        Me.tbHiAlarm3.Name = "tbHiAlarm3"
        Me.tbHiAlarm3.Size = New System.Drawing.Size(69, 23)
        Me.tbHiAlarm3.TabIndex = 13
        '
        'tbHiAlarm2
        '
        Me.tbHiAlarm2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue2Hi", True))
        Me.tbHiAlarm2.Location = New System.Drawing.Point(253, 100)
        Me.tbHiAlarm2.Name = "tbHiAlarm2"
        Me.tbHiAlarm2.Size = New System.Drawing.Size(69, 23)
        Me.tbHiAlarm2.TabIndex = 9
        '
        'tbHiAlarm1
        '
        Me.tbHiAlarm1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue1Hi", True))
        Me.tbHiAlarm1.Location = New System.Drawing.Point(253, 72)
        Me.tbHiAlarm1.Name = "tbHiAlarm1"
        Me.tbHiAlarm1.Size = New System.Drawing.Size(69, 23)
        Me.tbHiAlarm1.TabIndex = 5
        '
        'tbHyAlarm3
        '
        Me.tbHyAlarm3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue3Hy", True))
        Me.tbHyAlarm3.Location = New System.Drawing.Point(353, 128)
        Me.tbHyAlarm3.Name = "tbHyAlarm3"
        Me.tbHyAlarm3.Size = New System.Drawing.Size(69, 23)
        Me.tbHyAlarm3.TabIndex = 14
        '
        'tbHyAlarm2
        '
        Me.tbHyAlarm2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue2Hy", True))
        Me.tbHyAlarm2.Location = New System.Drawing.Point(353, 100)
        Me.tbHyAlarm2.Name = "tbHyAlarm2"
        Me.tbHyAlarm2.Size = New System.Drawing.Size(69, 23)
        Me.tbHyAlarm2.TabIndex = 10
        '
        'tbHyAlarm1
        '
        Me.tbHyAlarm1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue1Hy", True))
        Me.tbHyAlarm1.Location = New System.Drawing.Point(353, 72)
        Me.tbHyAlarm1.Name = "tbHyAlarm1"
        Me.tbHyAlarm1.Size = New System.Drawing.Size(69, 23)
        Me.tbHyAlarm1.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(353, 41)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(147, 28)
        Me.Label15.TabIndex = 0
        Me.Label15.Tag = "306"
        Me.Label15.Text = "$Hysterese"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(253, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 28)
        Me.Label14.TabIndex = 0
        Me.Label14.Tag = "305"
        Me.Label14.Text = "$High-Alarm"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(153, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 28)
        Me.Label13.TabIndex = 0
        Me.Label13.Tag = "304"
        Me.Label13.Text = "$Low-Alarm"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbLowAlarm4
        '
        Me.tbLowAlarm4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue4Low", True))
        Me.tbLowAlarm4.Location = New System.Drawing.Point(153, 156)
        Me.tbLowAlarm4.Name = "tbLowAlarm4"
        Me.tbLowAlarm4.Size = New System.Drawing.Size(69, 23)
        Me.tbLowAlarm4.TabIndex = 16
        '
        'tbHiAlarm4
        '
        Me.tbHiAlarm4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue4Hi", True))
        Me.tbHiAlarm4.Location = New System.Drawing.Point(253, 156)
        Me.tbHiAlarm4.Name = "tbHiAlarm4"
        Me.tbHiAlarm4.Size = New System.Drawing.Size(69, 23)
        Me.tbHiAlarm4.TabIndex = 17
        '
        'tbHyAlarm4
        '
        Me.tbHyAlarm4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SettingsBindingSource, "AlarmValue4Hy", True))
        Me.tbHyAlarm4.Location = New System.Drawing.Point(353, 156)
        Me.tbHyAlarm4.Name = "tbHyAlarm4"
        Me.tbHyAlarm4.Size = New System.Drawing.Size(69, 23)
        Me.tbHyAlarm4.TabIndex = 18
        '
        'tlpProg
        '
        Me.tlpProg.BackColor = System.Drawing.Color.Transparent
        Me.tlpProg.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpProg.ColumnCount = 1
        Me.tlpProg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpProg.Controls.Add(Me.pbProg, 0, 1)
        Me.tlpProg.Controls.Add(Me.lblProgInfo, 0, 0)
        Me.tlpProg.Location = New System.Drawing.Point(40, 272)
        Me.tlpProg.Name = "tlpProg"
        Me.tlpProg.RowCount = 2
        Me.tlpProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 58.0!))
        Me.tlpProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 42.0!))
        Me.tlpProg.Size = New System.Drawing.Size(446, 100)
        Me.tlpProg.TabIndex = 1
        '
        'pbProg
        '
        Me.pbProg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbProg.Location = New System.Drawing.Point(4, 61)
        Me.pbProg.Name = "pbProg"
        Me.pbProg.Size = New System.Drawing.Size(438, 35)
        Me.pbProg.TabIndex = 0
        '
        'lblProgInfo
        '
        Me.lblProgInfo.AutoSize = True
        Me.lblProgInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblProgInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgInfo.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblProgInfo.Location = New System.Drawing.Point(4, 1)
        Me.lblProgInfo.Name = "lblProgInfo"
        Me.lblProgInfo.Size = New System.Drawing.Size(438, 56)
        Me.lblProgInfo.TabIndex = 1
        Me.lblProgInfo.Text = "$..."
        Me.lblProgInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrUpdateTime
        '
        Me.tmrUpdateTime.Enabled = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.btSaveTemplate, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btLoadTemplate, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(526, 40)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'btSaveTemplate
        '
        Me.btSaveTemplate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btSaveTemplate.AutoSize = True
        Me.btSaveTemplate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btSaveTemplate.Location = New System.Drawing.Point(334, 7)
        Me.btSaveTemplate.MinimumSize = New System.Drawing.Size(120, 0)
        Me.btSaveTemplate.Name = "btSaveTemplate"
        Me.btSaveTemplate.Size = New System.Drawing.Size(120, 25)
        Me.btSaveTemplate.TabIndex = 1
        Me.btSaveTemplate.Tag = "26"
        Me.btSaveTemplate.Text = "$Vorlage speichern"
        Me.btSaveTemplate.UseVisualStyleBackColor = True
        '
        'btLoadTemplate
        '
        Me.btLoadTemplate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btLoadTemplate.AutoSize = True
        Me.btLoadTemplate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btLoadTemplate.Location = New System.Drawing.Point(71, 7)
        Me.btLoadTemplate.MinimumSize = New System.Drawing.Size(120, 0)
        Me.btLoadTemplate.Name = "btLoadTemplate"
        Me.btLoadTemplate.Size = New System.Drawing.Size(120, 25)
        Me.btLoadTemplate.TabIndex = 0
        Me.btLoadTemplate.Tag = "25"
        Me.btLoadTemplate.Text = "$Vorlage laden"
        Me.btLoadTemplate.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btNextOk, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 649)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(526, 40)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'frmFastConfLogger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 689)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Controls.Add(Me.pnlLogging)
        Me.Controls.Add(Me.pnlAlarms)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.tlpProg)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFastConfLogger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "$Konfiguration"
        Me.pnlSettings.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.SettingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLogging.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.pnlAlarms.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tlpProg.ResumeLayout(False)
        Me.tlpProg.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btNextOk As System.Windows.Forms.Button
    Friend WithEvents pnlLogging As System.Windows.Forms.Panel
    Friend WithEvents pnlAlarms As System.Windows.Forms.Panel
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceTime As System.Windows.Forms.Label
    Friend WithEvents cbUpdateTime As System.Windows.Forms.CheckBox
    Friend WithEvents tbDeviceDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SettingsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents tmrUpdateTime As System.Windows.Forms.Timer
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbAlarm1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbAlarm2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbAlarm3 As System.Windows.Forms.CheckBox
    Friend WithEvents tbLowAlarm1 As System.Windows.Forms.TextBox
    Friend WithEvents tbHiAlarm1 As System.Windows.Forms.TextBox
    Friend WithEvents tbHyAlarm1 As System.Windows.Forms.TextBox
    Friend WithEvents tbLowAlarm2 As System.Windows.Forms.TextBox
    Friend WithEvents tbHiAlarm2 As System.Windows.Forms.TextBox
    Friend WithEvents tbHyAlarm2 As System.Windows.Forms.TextBox
    Friend WithEvents tbLowAlarm3 As System.Windows.Forms.TextBox
    Friend WithEvents tbHiAlarm3 As System.Windows.Forms.TextBox
    Friend WithEvents tbHyAlarm3 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblLogModeTitle As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbLoggingMode As System.Windows.Forms.ComboBox
    Friend WithEvents dtInterval As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents pbProg As System.Windows.Forms.ProgressBar
    Friend WithEvents lblBatteryTitle As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblBattery As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents tlpProg As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblProgInfo As System.Windows.Forms.Label
    Friend WithEvents lblAutostart As System.Windows.Forms.Label
    Friend WithEvents lblAutostop As System.Windows.Forms.Label
    Friend WithEvents dtAutoStopTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtAutoStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents dtAutoStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbAutoStop As System.Windows.Forms.CheckBox
    Friend WithEvents dtAutoStopDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblLockStartStopTitle As System.Windows.Forms.Label
    Friend WithEvents cbLockStartStop As System.Windows.Forms.CheckBox
    Friend WithEvents cbAlarm4 As System.Windows.Forms.CheckBox
    Friend WithEvents tbLowAlarm4 As System.Windows.Forms.TextBox
    Friend WithEvents tbHiAlarm4 As System.Windows.Forms.TextBox
    Friend WithEvents tbHyAlarm4 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btLoadTemplate As System.Windows.Forms.Button
    Friend WithEvents btSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btFactory As System.Windows.Forms.Button
End Class
