Partial Class uCtrlAlarmConfig
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
    Me.gbEmailServer = New System.Windows.Forms.GroupBox
    Me.cbSSl = New System.Windows.Forms.CheckBox
    Me.bsMail = New System.Windows.Forms.BindingSource(Me.components)
    Me.Label25 = New System.Windows.Forms.Label
    Me.Label26 = New System.Windows.Forms.Label
    Me.Label22 = New System.Windows.Forms.Label
    Me.TextBox11 = New System.Windows.Forms.TextBox
    Me.llTestEmail = New System.Windows.Forms.LinkLabel
    Me.Label4 = New System.Windows.Forms.Label
    Me.TextBox3 = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.TextBox2 = New System.Windows.Forms.TextBox
    Me.Label5 = New System.Windows.Forms.Label
    Me.txtSMTPServer = New System.Windows.Forms.TextBox
    Me.rbSmtp = New System.Windows.Forms.RadioButton
    Me.rbMapi = New System.Windows.Forms.RadioButton
    Me.gbCommonSettings = New System.Windows.Forms.GroupBox
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.lblNotiCFCardError = New System.Windows.Forms.Label
    Me.lblNotiSensorError = New System.Windows.Forms.Label
    Me.lblNotiSimulatorError = New System.Windows.Forms.Label
    Me.lblNotiPwrSupplyError = New System.Windows.Forms.Label
    Me.lblNotiBattError = New System.Windows.Forms.Label
    Me.lblNotiMeasureError = New System.Windows.Forms.Label
    Me.lblNotiCommError = New System.Windows.Forms.Label
    Me.lblNotiTestError = New System.Windows.Forms.Label
    Me.lblNotiRunControlError = New System.Windows.Forms.Label
    Me.lblNotiPathError = New System.Windows.Forms.Label
    Me.lblNotiSoftwareError = New System.Windows.Forms.Label
    Me.cbNotiCFCardError = New System.Windows.Forms.CheckBox
    Me.bsAlarmSettings = New System.Windows.Forms.BindingSource(Me.components)
    Me.cbNotiSimulatorError = New System.Windows.Forms.CheckBox
    Me.cbNotiSensorError = New System.Windows.Forms.CheckBox
    Me.cbNotiPwrSupplyError = New System.Windows.Forms.CheckBox
    Me.cbNotiBattError = New System.Windows.Forms.CheckBox
    Me.cbNotiMeasureError = New System.Windows.Forms.CheckBox
    Me.cbNotiCommError = New System.Windows.Forms.CheckBox
    Me.cbNotiTestError = New System.Windows.Forms.CheckBox
    Me.cbNotiRunControlError = New System.Windows.Forms.CheckBox
    Me.cbNotiPathError = New System.Windows.Forms.CheckBox
    Me.cbNotiSoftwareError = New System.Windows.Forms.CheckBox
    Me.gbAlarmPrioColors = New System.Windows.Forms.GroupBox
    Me.btHighPrioColor = New System.Windows.Forms.Button
    Me.btMidPrioColor = New System.Windows.Forms.Button
    Me.btLowPrioColor = New System.Windows.Forms.Button
    Me.lblHighPrioColor = New System.Windows.Forms.Label
    Me.lblMidPrioColor = New System.Windows.Forms.Label
    Me.lblLowPrioColor = New System.Windows.Forms.Label
    Me.Label14 = New System.Windows.Forms.Label
    Me.TextBox10 = New System.Windows.Forms.TextBox
    Me.Label11 = New System.Windows.Forms.Label
    Me.TextBox9 = New System.Windows.Forms.TextBox
    Me.Label10 = New System.Windows.Forms.Label
    Me.TextBox7 = New System.Windows.Forms.TextBox
    Me.lblGpBattAlarm = New System.Windows.Forms.Label
    Me.Label9 = New System.Windows.Forms.Label
    Me.tbGpBatAlarm = New System.Windows.Forms.TextBox
    Me.TextBox5 = New System.Windows.Forms.TextBox
    Me.Label6 = New System.Windows.Forms.Label
    Me.llTestAlarm = New System.Windows.Forms.LinkLabel
    Me.gbAlarmSchema = New System.Windows.Forms.GroupBox
    Me.DataGridView1 = New System.Windows.Forms.DataGridView
    Me.CollumnAlarm = New System.Windows.Forms.DataGridViewComboBoxColumn
    Me.CollumnPriority = New System.Windows.Forms.DataGridViewComboBoxColumn
    Me.CollumnTime = New System.Windows.Forms.DataGridViewComboBoxColumn
    Me.CollumnEvent = New System.Windows.Forms.DataGridViewComboBoxColumn
    Me.bsAlarmEntry = New System.Windows.Forms.BindingSource(Me.components)
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.txtSchemaName = New System.Windows.Forms.TextBox
    Me.bsAlarmSchema = New System.Windows.Forms.BindingSource(Me.components)
    Me.Panel2 = New System.Windows.Forms.Panel
    Me.btnAddAlarm = New System.Windows.Forms.Button
    Me.btnRemoveAlarm = New System.Windows.Forms.Button
    Me.gbUserAlarm = New System.Windows.Forms.GroupBox
    Me.uxUserAlarmPanel = New System.Windows.Forms.FlowLayoutPanel
    Me.CheckBox4 = New System.Windows.Forms.CheckBox
    Me.bsCondition = New System.Windows.Forms.BindingSource(Me.components)
    Me.gbCondition = New System.Windows.Forms.GroupBox
    Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
    Me.Label21 = New System.Windows.Forms.Label
    Me.Label20 = New System.Windows.Forms.Label
    Me.Label8 = New System.Windows.Forms.Label
    Me.cbDigitalInput = New System.Windows.Forms.ComboBox
    Me.cbDigitalInputIndex = New System.Windows.Forms.ComboBox
    Me.Panel3 = New System.Windows.Forms.Panel
    Me.lblProbe = New System.Windows.Forms.Label
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.bsAlarmProfil = New System.Windows.Forms.BindingSource(Me.components)
    Me.Label1 = New System.Windows.Forms.Label
    Me.gbTimeProfile = New System.Windows.Forms.GroupBox
    Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
    Me.CheckBox6 = New System.Windows.Forms.CheckBox
    Me.bsTimeProfil = New System.Windows.Forms.BindingSource(Me.components)
    Me.uxDelayGroup = New System.Windows.Forms.GroupBox
    Me.RadioButton2 = New System.Windows.Forms.RadioButton
    Me.RadioButton1 = New System.Windows.Forms.RadioButton
    Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
    Me.TextBox19 = New System.Windows.Forms.TextBox
    Me.CheckBox14 = New System.Windows.Forms.CheckBox
    Me.uxRepeatGroup = New System.Windows.Forms.GroupBox
    Me.Label19 = New System.Windows.Forms.Label
    Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker
    Me.TextBox4 = New System.Windows.Forms.TextBox
    Me.CheckBox15 = New System.Windows.Forms.CheckBox
    Me.Label12 = New System.Windows.Forms.Label
    Me.ckbUseActivetime = New System.Windows.Forms.CheckBox
    Me.uxActivTimeGroup = New System.Windows.Forms.GroupBox
    Me.ckbSo = New System.Windows.Forms.CheckBox
    Me.ckbSa = New System.Windows.Forms.CheckBox
    Me.ckbFr = New System.Windows.Forms.CheckBox
    Me.ckbDo = New System.Windows.Forms.CheckBox
    Me.ckbMi = New System.Windows.Forms.CheckBox
    Me.ckbDi = New System.Windows.Forms.CheckBox
    Me.ckbMo = New System.Windows.Forms.CheckBox
    Me.dtpStop = New System.Windows.Forms.DateTimePicker
    Me.dtpStart = New System.Windows.Forms.DateTimePicker
    Me.ckbNightMode = New System.Windows.Forms.CheckBox
    Me.lblStart = New System.Windows.Forms.Label
    Me.lblStop = New System.Windows.Forms.Label
    Me.Label23 = New System.Windows.Forms.Label
    Me.TextBox20 = New System.Windows.Forms.TextBox
    Me.Label24 = New System.Windows.Forms.Label
    Me.gbEvent = New System.Windows.Forms.GroupBox
    Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
    Me.uxEmailCheck = New System.Windows.Forms.CheckBox
    Me.bsEventProfil = New System.Windows.Forms.BindingSource(Me.components)
    Me.uxEmailGroup = New System.Windows.Forms.GroupBox
    Me.uxTestEmail = New System.Windows.Forms.LinkLabel
    Me.TextBox6 = New System.Windows.Forms.TextBox
    Me.Label13 = New System.Windows.Forms.Label
    Me.CheckBox1 = New System.Windows.Forms.CheckBox
    Me.uxSoundCheck = New System.Windows.Forms.CheckBox
    Me.uxSoundGroup = New System.Windows.Forms.GroupBox
    Me.uxTestSound = New System.Windows.Forms.LinkLabel
    Me.TextBox8 = New System.Windows.Forms.TextBox
    Me.btnOpenSound = New System.Windows.Forms.Button
    Me.Label16 = New System.Windows.Forms.Label
    Me.uxPrintCheck = New System.Windows.Forms.CheckBox
    Me.uxPrintGroup = New System.Windows.Forms.GroupBox
    Me.uxTestPrinter = New System.Windows.Forms.LinkLabel
    Me.cbPrinters = New System.Windows.Forms.ComboBox
    Me.Label15 = New System.Windows.Forms.Label
    Me.uxAppCheck = New System.Windows.Forms.CheckBox
    Me.uxAppGroup = New System.Windows.Forms.GroupBox
    Me.llTestApplication = New System.Windows.Forms.LinkLabel
    Me.txtApplicationName = New System.Windows.Forms.TextBox
    Me.btnOpenApplication = New System.Windows.Forms.Button
    Me.Label7 = New System.Windows.Forms.Label
    Me.uxSwitchRelais = New System.Windows.Forms.CheckBox
    Me.uxRelaisGroup = New System.Windows.Forms.GroupBox
    Me.llRelaisOff = New System.Windows.Forms.LinkLabel
    Me.clbRelais = New System.Windows.Forms.CheckedListBox
    Me.llRelaisOn = New System.Windows.Forms.LinkLabel
    Me.Label17 = New System.Windows.Forms.Label
    Me.Label18 = New System.Windows.Forms.Label
    Me.TextBox15 = New System.Windows.Forms.TextBox
    Me.gbDevice = New System.Windows.Forms.GroupBox
    Me.DataGridView2 = New System.Windows.Forms.DataGridView
    Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.Panel4 = New System.Windows.Forms.Panel
    Me.Label2 = New System.Windows.Forms.Label
    Me.gbAddRemove = New System.Windows.Forms.GroupBox
    Me.cbDelete = New System.Windows.Forms.ComboBox
    Me.lblAddRemoveTitle = New System.Windows.Forms.Label
    Me.btnDelete = New System.Windows.Forms.Button
    Me.btnCopy = New System.Windows.Forms.Button
    Me.btnAdd = New System.Windows.Forms.Button
    Me.cbCopy = New System.Windows.Forms.ComboBox
    Me.bsProbeAlarm = New System.Windows.Forms.BindingSource(Me.components)
    Me.cbSendMailEnd = New System.Windows.Forms.CheckBox
    Me.AlarmTreeView1 = New HW4.uCtrlAlarmConfigTreeView
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.gbEmailServer.SuspendLayout()
    CType(Me.bsMail, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.gbCommonSettings.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    CType(Me.bsAlarmSettings, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.gbAlarmPrioColors.SuspendLayout()
    Me.gbAlarmSchema.SuspendLayout()
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.bsAlarmEntry, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    CType(Me.bsAlarmSchema, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel2.SuspendLayout()
    Me.gbUserAlarm.SuspendLayout()
    Me.uxUserAlarmPanel.SuspendLayout()
    CType(Me.bsCondition, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.gbCondition.SuspendLayout()
    CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel3.SuspendLayout()
    CType(Me.bsAlarmProfil, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.gbTimeProfile.SuspendLayout()
    Me.FlowLayoutPanel2.SuspendLayout()
    CType(Me.bsTimeProfil, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.uxDelayGroup.SuspendLayout()
    Me.uxRepeatGroup.SuspendLayout()
    Me.uxActivTimeGroup.SuspendLayout()
    Me.gbEvent.SuspendLayout()
    Me.FlowLayoutPanel1.SuspendLayout()
    CType(Me.bsEventProfil, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.uxEmailGroup.SuspendLayout()
    Me.uxSoundGroup.SuspendLayout()
    Me.uxPrintGroup.SuspendLayout()
    Me.uxAppGroup.SuspendLayout()
    Me.uxRelaisGroup.SuspendLayout()
    Me.gbDevice.SuspendLayout()
    CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel4.SuspendLayout()
    Me.gbAddRemove.SuspendLayout()
    CType(Me.bsProbeAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
    Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.SplitContainer1.Name = "SplitContainer1"
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.AlarmTreeView1)
    Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(4)
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbEvent)
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbEmailServer)
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbCommonSettings)
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbAlarmSchema)
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbUserAlarm)
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbTimeProfile)
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbDevice)
    Me.SplitContainer1.Panel2.Controls.Add(Me.gbAddRemove)
    Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(4)
    Me.SplitContainer1.Size = New System.Drawing.Size(782, 684)
    Me.SplitContainer1.SplitterDistance = 176
    Me.SplitContainer1.TabIndex = 0
    '
    'gbEmailServer
    '
    Me.gbEmailServer.Controls.Add(Me.cbSSl)
    Me.gbEmailServer.Controls.Add(Me.Label25)
    Me.gbEmailServer.Controls.Add(Me.Label26)
    Me.gbEmailServer.Controls.Add(Me.Label22)
    Me.gbEmailServer.Controls.Add(Me.TextBox11)
    Me.gbEmailServer.Controls.Add(Me.llTestEmail)
    Me.gbEmailServer.Controls.Add(Me.Label4)
    Me.gbEmailServer.Controls.Add(Me.TextBox3)
    Me.gbEmailServer.Controls.Add(Me.Label3)
    Me.gbEmailServer.Controls.Add(Me.TextBox2)
    Me.gbEmailServer.Controls.Add(Me.Label5)
    Me.gbEmailServer.Controls.Add(Me.txtSMTPServer)
    Me.gbEmailServer.Controls.Add(Me.rbSmtp)
    Me.gbEmailServer.Controls.Add(Me.rbMapi)
    Me.gbEmailServer.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbEmailServer.Location = New System.Drawing.Point(4, 4)
    Me.gbEmailServer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbEmailServer.Name = "gbEmailServer"
    Me.gbEmailServer.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbEmailServer.Size = New System.Drawing.Size(594, 676)
    Me.gbEmailServer.TabIndex = 235
    Me.gbEmailServer.TabStop = False
    Me.gbEmailServer.Tag = "20"
    Me.gbEmailServer.Text = "$Email Settings"
    '
    'cbSSl
    '
    Me.cbSSl.AutoSize = True
    Me.cbSSl.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsMail, "EnableSsl", True))
    Me.cbSSl.Location = New System.Drawing.Point(233, 143)
    Me.cbSSl.Name = "cbSSl"
    Me.cbSSl.Size = New System.Drawing.Size(15, 14)
    Me.cbSSl.TabIndex = 131
    Me.cbSSl.UseVisualStyleBackColor = True
    '
    'bsMail
    '
    Me.bsMail.DataSource = GetType(Alarm.MailSettings)
    '
    'Label25
    '
    Me.Label25.AutoSize = True
    Me.Label25.Location = New System.Drawing.Point(88, 49)
    Me.Label25.Name = "Label25"
    Me.Label25.Size = New System.Drawing.Size(78, 13)
    Me.Label25.TabIndex = 130
    Me.Label25.Tag = "320"
    Me.Label25.Text = "$Server  Name"
    '
    'Label26
    '
    Me.Label26.AutoSize = True
    Me.Label26.Location = New System.Drawing.Point(88, 143)
    Me.Label26.Name = "Label26"
    Me.Label26.Size = New System.Drawing.Size(82, 13)
    Me.Label26.TabIndex = 129
    Me.Label26.Tag = "330"
    Me.Label26.Text = "$SSL aktivieren"
    '
    'Label22
    '
    Me.Label22.AutoSize = True
    Me.Label22.Location = New System.Drawing.Point(88, 121)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(99, 13)
    Me.Label22.TabIndex = 129
    Me.Label22.Tag = "321"
    Me.Label22.Text = "$Absender Adresse"
    '
    'TextBox11
    '
    Me.TextBox11.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsMail, "SenderAddress", True))
    Me.TextBox11.Location = New System.Drawing.Point(234, 118)
    Me.TextBox11.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox11.Name = "TextBox11"
    Me.TextBox11.Size = New System.Drawing.Size(147, 20)
    Me.TextBox11.TabIndex = 128
    '
    'llTestEmail
    '
    Me.llTestEmail.AutoSize = True
    Me.llTestEmail.Location = New System.Drawing.Point(11, 166)
    Me.llTestEmail.Name = "llTestEmail"
    Me.llTestEmail.Size = New System.Drawing.Size(94, 13)
    Me.llTestEmail.TabIndex = 10
    Me.llTestEmail.TabStop = True
    Me.llTestEmail.Tag = "24"
    Me.llTestEmail.Text = "$Test Mail senden"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(88, 97)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(56, 13)
    Me.Label4.TabIndex = 127
    Me.Label4.Tag = "23"
    Me.Label4.Text = "$Passwort"
    '
    'TextBox3
    '
    Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsMail, "DecPassword", True))
    Me.TextBox3.Location = New System.Drawing.Point(234, 94)
    Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.Size = New System.Drawing.Size(147, 20)
    Me.TextBox3.TabIndex = 9
    Me.TextBox3.Text = "password"
    Me.TextBox3.UseSystemPasswordChar = True
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(88, 73)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(61, 13)
    Me.Label3.TabIndex = 125
    Me.Label3.Tag = "22"
    Me.Label3.Text = "$Username"
    '
    'TextBox2
    '
    Me.TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsMail, "UserName", True))
    Me.TextBox2.Location = New System.Drawing.Point(234, 70)
    Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Size = New System.Drawing.Size(147, 20)
    Me.TextBox2.TabIndex = 8
    Me.TextBox2.Text = "username"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(88, 23)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(92, 13)
    Me.Label5.TabIndex = 123
    Me.Label5.Tag = "21"
    Me.Label5.Text = "$Benötigt Outlook"
    '
    'txtSMTPServer
    '
    Me.txtSMTPServer.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsMail, "ServerName", True))
    Me.txtSMTPServer.Location = New System.Drawing.Point(234, 46)
    Me.txtSMTPServer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.txtSMTPServer.Name = "txtSMTPServer"
    Me.txtSMTPServer.Size = New System.Drawing.Size(147, 20)
    Me.txtSMTPServer.TabIndex = 7
    Me.txtSMTPServer.Text = "smtp.example.com"
    '
    'rbSmtp
    '
    Me.rbSmtp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsMail, "EnableSMTP", True))
    Me.rbSmtp.Location = New System.Drawing.Point(14, 48)
    Me.rbSmtp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.rbSmtp.Name = "rbSmtp"
    Me.rbSmtp.Size = New System.Drawing.Size(70, 15)
    Me.rbSmtp.TabIndex = 6
    Me.rbSmtp.Text = "SMTP"
    Me.rbSmtp.UseVisualStyleBackColor = False
    '
    'rbMapi
    '
    Me.rbMapi.Checked = True
    Me.rbMapi.Location = New System.Drawing.Point(14, 22)
    Me.rbMapi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.rbMapi.Name = "rbMapi"
    Me.rbMapi.Size = New System.Drawing.Size(70, 15)
    Me.rbMapi.TabIndex = 5
    Me.rbMapi.TabStop = True
    Me.rbMapi.Text = "MAPI"
    Me.rbMapi.UseVisualStyleBackColor = False
    '
    'gbCommonSettings
    '
    Me.gbCommonSettings.Controls.Add(Me.GroupBox1)
    Me.gbCommonSettings.Controls.Add(Me.gbAlarmPrioColors)
    Me.gbCommonSettings.Controls.Add(Me.Label14)
    Me.gbCommonSettings.Controls.Add(Me.TextBox10)
    Me.gbCommonSettings.Controls.Add(Me.Label11)
    Me.gbCommonSettings.Controls.Add(Me.TextBox9)
    Me.gbCommonSettings.Controls.Add(Me.Label10)
    Me.gbCommonSettings.Controls.Add(Me.TextBox7)
    Me.gbCommonSettings.Controls.Add(Me.lblGpBattAlarm)
    Me.gbCommonSettings.Controls.Add(Me.Label9)
    Me.gbCommonSettings.Controls.Add(Me.tbGpBatAlarm)
    Me.gbCommonSettings.Controls.Add(Me.TextBox5)
    Me.gbCommonSettings.Controls.Add(Me.Label6)
    Me.gbCommonSettings.Controls.Add(Me.llTestAlarm)
    Me.gbCommonSettings.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbCommonSettings.Location = New System.Drawing.Point(4, 4)
    Me.gbCommonSettings.Name = "gbCommonSettings"
    Me.gbCommonSettings.Size = New System.Drawing.Size(594, 676)
    Me.gbCommonSettings.TabIndex = 237
    Me.gbCommonSettings.TabStop = False
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.lblNotiCFCardError)
    Me.GroupBox1.Controls.Add(Me.lblNotiSensorError)
    Me.GroupBox1.Controls.Add(Me.lblNotiSimulatorError)
    Me.GroupBox1.Controls.Add(Me.lblNotiPwrSupplyError)
    Me.GroupBox1.Controls.Add(Me.lblNotiBattError)
    Me.GroupBox1.Controls.Add(Me.lblNotiMeasureError)
    Me.GroupBox1.Controls.Add(Me.lblNotiCommError)
    Me.GroupBox1.Controls.Add(Me.lblNotiTestError)
    Me.GroupBox1.Controls.Add(Me.lblNotiRunControlError)
    Me.GroupBox1.Controls.Add(Me.lblNotiPathError)
    Me.GroupBox1.Controls.Add(Me.lblNotiSoftwareError)
    Me.GroupBox1.Controls.Add(Me.cbNotiCFCardError)
    Me.GroupBox1.Controls.Add(Me.cbNotiSimulatorError)
    Me.GroupBox1.Controls.Add(Me.cbNotiSensorError)
    Me.GroupBox1.Controls.Add(Me.cbNotiPwrSupplyError)
    Me.GroupBox1.Controls.Add(Me.cbNotiBattError)
    Me.GroupBox1.Controls.Add(Me.cbNotiMeasureError)
    Me.GroupBox1.Controls.Add(Me.cbNotiCommError)
    Me.GroupBox1.Controls.Add(Me.cbNotiTestError)
    Me.GroupBox1.Controls.Add(Me.cbNotiRunControlError)
    Me.GroupBox1.Controls.Add(Me.cbNotiPathError)
    Me.GroupBox1.Controls.Add(Me.cbNotiSoftwareError)
    Me.GroupBox1.Location = New System.Drawing.Point(23, 293)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(490, 168)
    Me.GroupBox1.TabIndex = 246
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Tag = "332"
    Me.GroupBox1.Text = "$Alarm Benachrichtigungen"
    '
    'lblNotiCFCardError
    '
    Me.lblNotiCFCardError.AutoSize = True
    Me.lblNotiCFCardError.Location = New System.Drawing.Point(264, 141)
    Me.lblNotiCFCardError.Name = "lblNotiCFCardError"
    Me.lblNotiCFCardError.Size = New System.Drawing.Size(115, 13)
    Me.lblNotiCFCardError.TabIndex = 1
    Me.lblNotiCFCardError.Tag = "216"
    Me.lblNotiCFCardError.Text = "$Compact Flash Fehler"
    '
    'lblNotiSensorError
    '
    Me.lblNotiSensorError.AutoSize = True
    Me.lblNotiSensorError.Location = New System.Drawing.Point(264, 101)
    Me.lblNotiSensorError.Name = "lblNotiSensorError"
    Me.lblNotiSensorError.Size = New System.Drawing.Size(78, 13)
    Me.lblNotiSensorError.TabIndex = 1
    Me.lblNotiSensorError.Tag = "214"
    Me.lblNotiSensorError.Text = "$Sensor Fehler"
    '
    'lblNotiSimulatorError
    '
    Me.lblNotiSimulatorError.AutoSize = True
    Me.lblNotiSimulatorError.Location = New System.Drawing.Point(264, 121)
    Me.lblNotiSimulatorError.Name = "lblNotiSimulatorError"
    Me.lblNotiSimulatorError.Size = New System.Drawing.Size(85, 13)
    Me.lblNotiSimulatorError.TabIndex = 1
    Me.lblNotiSimulatorError.Tag = "215"
    Me.lblNotiSimulatorError.Text = "$Simulator Alarm"
    '
    'lblNotiPwrSupplyError
    '
    Me.lblNotiPwrSupplyError.AutoSize = True
    Me.lblNotiPwrSupplyError.Location = New System.Drawing.Point(264, 81)
    Me.lblNotiPwrSupplyError.Name = "lblNotiPwrSupplyError"
    Me.lblNotiPwrSupplyError.Size = New System.Drawing.Size(80, 13)
    Me.lblNotiPwrSupplyError.TabIndex = 1
    Me.lblNotiPwrSupplyError.Tag = "213"
    Me.lblNotiPwrSupplyError.Text = "$Netzteil Fehler"
    '
    'lblNotiBattError
    '
    Me.lblNotiBattError.AutoSize = True
    Me.lblNotiBattError.Location = New System.Drawing.Point(264, 61)
    Me.lblNotiBattError.Name = "lblNotiBattError"
    Me.lblNotiBattError.Size = New System.Drawing.Size(81, 13)
    Me.lblNotiBattError.TabIndex = 1
    Me.lblNotiBattError.Tag = "212"
    Me.lblNotiBattError.Text = "$Batterie Fehler"
    '
    'lblNotiMeasureError
    '
    Me.lblNotiMeasureError.AutoSize = True
    Me.lblNotiMeasureError.Location = New System.Drawing.Point(264, 41)
    Me.lblNotiMeasureError.Name = "lblNotiMeasureError"
    Me.lblNotiMeasureError.Size = New System.Drawing.Size(87, 13)
    Me.lblNotiMeasureError.TabIndex = 1
    Me.lblNotiMeasureError.Tag = "211"
    Me.lblNotiMeasureError.Text = "$Messwert Alarm"
    '
    'lblNotiCommError
    '
    Me.lblNotiCommError.AutoSize = True
    Me.lblNotiCommError.Location = New System.Drawing.Point(264, 21)
    Me.lblNotiCommError.Name = "lblNotiCommError"
    Me.lblNotiCommError.Size = New System.Drawing.Size(116, 13)
    Me.lblNotiCommError.TabIndex = 1
    Me.lblNotiCommError.Tag = "210"
    Me.lblNotiCommError.Text = "$Kommunikationsfehler"
    '
    'lblNotiTestError
    '
    Me.lblNotiTestError.AutoSize = True
    Me.lblNotiTestError.Location = New System.Drawing.Point(28, 83)
    Me.lblNotiTestError.Name = "lblNotiTestError"
    Me.lblNotiTestError.Size = New System.Drawing.Size(63, 13)
    Me.lblNotiTestError.TabIndex = 1
    Me.lblNotiTestError.Tag = "223"
    Me.lblNotiTestError.Text = "$Test Alarm"
    '
    'lblNotiRunControlError
    '
    Me.lblNotiRunControlError.AutoSize = True
    Me.lblNotiRunControlError.Location = New System.Drawing.Point(28, 63)
    Me.lblNotiRunControlError.Name = "lblNotiRunControlError"
    Me.lblNotiRunControlError.Size = New System.Drawing.Size(69, 13)
    Me.lblNotiRunControlError.TabIndex = 1
    Me.lblNotiRunControlError.Tag = "222"
    Me.lblNotiRunControlError.Text = "$Run Control"
    '
    'lblNotiPathError
    '
    Me.lblNotiPathError.AutoSize = True
    Me.lblNotiPathError.Location = New System.Drawing.Point(28, 43)
    Me.lblNotiPathError.Name = "lblNotiPathError"
    Me.lblNotiPathError.Size = New System.Drawing.Size(112, 13)
    Me.lblNotiPathError.TabIndex = 1
    Me.lblNotiPathError.Tag = "221"
    Me.lblNotiPathError.Text = "$Speicher Pfad Fehler"
    '
    'lblNotiSoftwareError
    '
    Me.lblNotiSoftwareError.AutoSize = True
    Me.lblNotiSoftwareError.Location = New System.Drawing.Point(28, 23)
    Me.lblNotiSoftwareError.Name = "lblNotiSoftwareError"
    Me.lblNotiSoftwareError.Size = New System.Drawing.Size(81, 13)
    Me.lblNotiSoftwareError.TabIndex = 1
    Me.lblNotiSoftwareError.Tag = "220"
    Me.lblNotiSoftwareError.Text = "$Softwarefehler"
    '
    'cbNotiCFCardError
    '
    Me.cbNotiCFCardError.AutoSize = True
    Me.cbNotiCFCardError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowFlashCardAlarmNotifications", True))
    Me.cbNotiCFCardError.Location = New System.Drawing.Point(243, 142)
    Me.cbNotiCFCardError.Name = "cbNotiCFCardError"
    Me.cbNotiCFCardError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiCFCardError.TabIndex = 0
    Me.cbNotiCFCardError.UseVisualStyleBackColor = True
    '
    'bsAlarmSettings
    '
    Me.bsAlarmSettings.DataSource = GetType(Alarm.AlarmSettings)
    '
    'cbNotiSimulatorError
    '
    Me.cbNotiSimulatorError.AutoSize = True
    Me.cbNotiSimulatorError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowSimulatorAlarmNotifications", True))
    Me.cbNotiSimulatorError.Location = New System.Drawing.Point(243, 122)
    Me.cbNotiSimulatorError.Name = "cbNotiSimulatorError"
    Me.cbNotiSimulatorError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiSimulatorError.TabIndex = 0
    Me.cbNotiSimulatorError.UseVisualStyleBackColor = True
    '
    'cbNotiSensorError
    '
    Me.cbNotiSensorError.AutoSize = True
    Me.cbNotiSensorError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowSensorErrorAlarmNotifications", True))
    Me.cbNotiSensorError.Location = New System.Drawing.Point(243, 102)
    Me.cbNotiSensorError.Name = "cbNotiSensorError"
    Me.cbNotiSensorError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiSensorError.TabIndex = 0
    Me.cbNotiSensorError.UseVisualStyleBackColor = True
    '
    'cbNotiPwrSupplyError
    '
    Me.cbNotiPwrSupplyError.AutoSize = True
    Me.cbNotiPwrSupplyError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowPowerSupplyAlarmNotifications", True))
    Me.cbNotiPwrSupplyError.Location = New System.Drawing.Point(243, 82)
    Me.cbNotiPwrSupplyError.Name = "cbNotiPwrSupplyError"
    Me.cbNotiPwrSupplyError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiPwrSupplyError.TabIndex = 0
    Me.cbNotiPwrSupplyError.UseVisualStyleBackColor = True
    '
    'cbNotiBattError
    '
    Me.cbNotiBattError.AutoSize = True
    Me.cbNotiBattError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowBatteryAlarmNotifications", True))
    Me.cbNotiBattError.Location = New System.Drawing.Point(243, 62)
    Me.cbNotiBattError.Name = "cbNotiBattError"
    Me.cbNotiBattError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiBattError.TabIndex = 0
    Me.cbNotiBattError.UseVisualStyleBackColor = True
    '
    'cbNotiMeasureError
    '
    Me.cbNotiMeasureError.AutoSize = True
    Me.cbNotiMeasureError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowMeasureAlarmNotifications", True))
    Me.cbNotiMeasureError.Location = New System.Drawing.Point(243, 42)
    Me.cbNotiMeasureError.Name = "cbNotiMeasureError"
    Me.cbNotiMeasureError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiMeasureError.TabIndex = 0
    Me.cbNotiMeasureError.UseVisualStyleBackColor = True
    '
    'cbNotiCommError
    '
    Me.cbNotiCommError.AutoSize = True
    Me.cbNotiCommError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowCommunicationAlarmNotifications", True))
    Me.cbNotiCommError.Location = New System.Drawing.Point(243, 22)
    Me.cbNotiCommError.Name = "cbNotiCommError"
    Me.cbNotiCommError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiCommError.TabIndex = 0
    Me.cbNotiCommError.UseVisualStyleBackColor = True
    '
    'cbNotiTestError
    '
    Me.cbNotiTestError.AutoSize = True
    Me.cbNotiTestError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowTestAlarmNotifications", True))
    Me.cbNotiTestError.Location = New System.Drawing.Point(11, 82)
    Me.cbNotiTestError.Name = "cbNotiTestError"
    Me.cbNotiTestError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiTestError.TabIndex = 0
    Me.cbNotiTestError.UseVisualStyleBackColor = True
    '
    'cbNotiRunControlError
    '
    Me.cbNotiRunControlError.AutoSize = True
    Me.cbNotiRunControlError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowRunControlAlarmNotifications", True))
    Me.cbNotiRunControlError.Location = New System.Drawing.Point(11, 62)
    Me.cbNotiRunControlError.Name = "cbNotiRunControlError"
    Me.cbNotiRunControlError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiRunControlError.TabIndex = 0
    Me.cbNotiRunControlError.UseVisualStyleBackColor = True
    '
    'cbNotiPathError
    '
    Me.cbNotiPathError.AutoSize = True
    Me.cbNotiPathError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowPathAlarmNotifications", True))
    Me.cbNotiPathError.Location = New System.Drawing.Point(11, 42)
    Me.cbNotiPathError.Name = "cbNotiPathError"
    Me.cbNotiPathError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiPathError.TabIndex = 0
    Me.cbNotiPathError.UseVisualStyleBackColor = True
    '
    'cbNotiSoftwareError
    '
    Me.cbNotiSoftwareError.AutoSize = True
    Me.cbNotiSoftwareError.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsAlarmSettings, "ShowSoftwareAlarmNotifications", True))
    Me.cbNotiSoftwareError.Location = New System.Drawing.Point(11, 22)
    Me.cbNotiSoftwareError.Name = "cbNotiSoftwareError"
    Me.cbNotiSoftwareError.Size = New System.Drawing.Size(15, 14)
    Me.cbNotiSoftwareError.TabIndex = 0
    Me.cbNotiSoftwareError.UseVisualStyleBackColor = True
    '
    'gbAlarmPrioColors
    '
    Me.gbAlarmPrioColors.Controls.Add(Me.btHighPrioColor)
    Me.gbAlarmPrioColors.Controls.Add(Me.btMidPrioColor)
    Me.gbAlarmPrioColors.Controls.Add(Me.btLowPrioColor)
    Me.gbAlarmPrioColors.Controls.Add(Me.lblHighPrioColor)
    Me.gbAlarmPrioColors.Controls.Add(Me.lblMidPrioColor)
    Me.gbAlarmPrioColors.Controls.Add(Me.lblLowPrioColor)
    Me.gbAlarmPrioColors.Location = New System.Drawing.Point(23, 182)
    Me.gbAlarmPrioColors.Name = "gbAlarmPrioColors"
    Me.gbAlarmPrioColors.Size = New System.Drawing.Size(490, 105)
    Me.gbAlarmPrioColors.TabIndex = 246
    Me.gbAlarmPrioColors.TabStop = False
    Me.gbAlarmPrioColors.Tag = "322"
    Me.gbAlarmPrioColors.Text = "$Farbeinstellungen"
    '
    'btHighPrioColor
    '
    Me.btHighPrioColor.BackColor = System.Drawing.Color.Red
    Me.btHighPrioColor.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btHighPrioColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btHighPrioColor.ForeColor = System.Drawing.Color.Red
    Me.btHighPrioColor.Location = New System.Drawing.Point(154, 73)
    Me.btHighPrioColor.Name = "btHighPrioColor"
    Me.btHighPrioColor.Size = New System.Drawing.Size(75, 15)
    Me.btHighPrioColor.TabIndex = 1
    Me.btHighPrioColor.UseVisualStyleBackColor = False
    '
    'btMidPrioColor
    '
    Me.btMidPrioColor.BackColor = System.Drawing.Color.Orange
    Me.btMidPrioColor.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btMidPrioColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btMidPrioColor.ForeColor = System.Drawing.Color.Orange
    Me.btMidPrioColor.Location = New System.Drawing.Point(154, 50)
    Me.btMidPrioColor.Name = "btMidPrioColor"
    Me.btMidPrioColor.Size = New System.Drawing.Size(75, 15)
    Me.btMidPrioColor.TabIndex = 1
    Me.btMidPrioColor.UseVisualStyleBackColor = False
    '
    'btLowPrioColor
    '
    Me.btLowPrioColor.BackColor = System.Drawing.Color.Yellow
    Me.btLowPrioColor.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btLowPrioColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btLowPrioColor.ForeColor = System.Drawing.Color.Yellow
    Me.btLowPrioColor.Location = New System.Drawing.Point(154, 27)
    Me.btLowPrioColor.Name = "btLowPrioColor"
    Me.btLowPrioColor.Size = New System.Drawing.Size(75, 15)
    Me.btLowPrioColor.TabIndex = 1
    Me.btLowPrioColor.UseVisualStyleBackColor = False
    '
    'lblHighPrioColor
    '
    Me.lblHighPrioColor.AutoSize = True
    Me.lblHighPrioColor.Location = New System.Drawing.Point(8, 74)
    Me.lblHighPrioColor.Name = "lblHighPrioColor"
    Me.lblHighPrioColor.Size = New System.Drawing.Size(105, 13)
    Me.lblHighPrioColor.TabIndex = 0
    Me.lblHighPrioColor.Tag = "325"
    Me.lblHighPrioColor.Text = "$Farbe hohe Priorität"
    '
    'lblMidPrioColor
    '
    Me.lblMidPrioColor.AutoSize = True
    Me.lblMidPrioColor.Location = New System.Drawing.Point(8, 51)
    Me.lblMidPrioColor.Name = "lblMidPrioColor"
    Me.lblMidPrioColor.Size = New System.Drawing.Size(114, 13)
    Me.lblMidPrioColor.TabIndex = 0
    Me.lblMidPrioColor.Tag = "324"
    Me.lblMidPrioColor.Text = "$Farbe mittlere Priorität"
    '
    'lblLowPrioColor
    '
    Me.lblLowPrioColor.AutoSize = True
    Me.lblLowPrioColor.Location = New System.Drawing.Point(8, 28)
    Me.lblLowPrioColor.Name = "lblLowPrioColor"
    Me.lblLowPrioColor.Size = New System.Drawing.Size(101, 13)
    Me.lblLowPrioColor.TabIndex = 0
    Me.lblLowPrioColor.Tag = "323"
    Me.lblLowPrioColor.Text = "$Farbe tiefe Priorität"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(20, 111)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(148, 13)
    Me.Label14.TabIndex = 245
    Me.Label14.Tag = "13"
    Me.Label14.Text = "$Test Alarm Interval [stunden]"
    '
    'TextBox10
    '
    Me.TextBox10.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsAlarmSettings, "TestAlarmInterval", True))
    Me.TextBox10.Location = New System.Drawing.Point(281, 108)
    Me.TextBox10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox10.Name = "TextBox10"
    Me.TextBox10.Size = New System.Drawing.Size(70, 20)
    Me.TextBox10.TabIndex = 3
    Me.TextBox10.Text = "10"
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(20, 88)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(135, 13)
    Me.Label11.TabIndex = 243
    Me.Label11.Tag = "12"
    Me.Label11.Text = "$Run Control Timeout [min]"
    '
    'TextBox9
    '
    Me.TextBox9.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsAlarmSettings, "RunControlTimeout", True))
    Me.TextBox9.Location = New System.Drawing.Point(281, 85)
    Me.TextBox9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox9.Name = "TextBox9"
    Me.TextBox9.Size = New System.Drawing.Size(70, 20)
    Me.TextBox9.TabIndex = 2
    Me.TextBox9.Text = "10"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(20, 65)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(113, 13)
    Me.Label10.TabIndex = 241
    Me.Label10.Tag = "11"
    Me.Label10.Text = "$Max grösse Archivfile"
    '
    'TextBox7
    '
    Me.TextBox7.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsAlarmSettings, "ArchiveMaxAlarmCount", True))
    Me.TextBox7.Location = New System.Drawing.Point(281, 62)
    Me.TextBox7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox7.Name = "TextBox7"
    Me.TextBox7.Size = New System.Drawing.Size(70, 20)
    Me.TextBox7.TabIndex = 1
    Me.TextBox7.Text = "5000"
    '
    'lblGpBattAlarm
    '
    Me.lblGpBattAlarm.AutoSize = True
    Me.lblGpBattAlarm.Location = New System.Drawing.Point(20, 157)
    Me.lblGpBattAlarm.Name = "lblGpBattAlarm"
    Me.lblGpBattAlarm.Size = New System.Drawing.Size(136, 13)
    Me.lblGpBattAlarm.TabIndex = 239
    Me.lblGpBattAlarm.Tag = "15"
    Me.lblGpBattAlarm.Text = "$Wireless battery alarm limit"
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(20, 42)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(172, 13)
    Me.Label9.TabIndex = 239
    Me.Label9.Tag = "10"
    Me.Label9.Text = "$Alarme archivieren nach [Monate]"
    '
    'tbGpBatAlarm
    '
    Me.tbGpBatAlarm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsAlarmSettings, "WirelessAlarmBatteryLowLimit", True))
    Me.tbGpBatAlarm.Location = New System.Drawing.Point(281, 154)
    Me.tbGpBatAlarm.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.tbGpBatAlarm.Name = "tbGpBatAlarm"
    Me.tbGpBatAlarm.Size = New System.Drawing.Size(70, 20)
    Me.tbGpBatAlarm.TabIndex = 0
    Me.tbGpBatAlarm.Text = "3"
    '
    'TextBox5
    '
    Me.TextBox5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsAlarmSettings, "MonthsBeforeArchive", True))
    Me.TextBox5.Location = New System.Drawing.Point(281, 39)
    Me.TextBox5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox5.Name = "TextBox5"
    Me.TextBox5.Size = New System.Drawing.Size(70, 20)
    Me.TextBox5.TabIndex = 0
    Me.TextBox5.Text = "3"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.BackColor = System.Drawing.Color.Transparent
    Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.Location = New System.Drawing.Point(14, 16)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(123, 19)
    Me.Label6.TabIndex = 237
    Me.Label6.Tag = "1"
    Me.Label6.Text = "$Einstellungen"
    '
    'llTestAlarm
    '
    Me.llTestAlarm.AutoSize = True
    Me.llTestAlarm.Location = New System.Drawing.Point(20, 134)
    Me.llTestAlarm.Name = "llTestAlarm"
    Me.llTestAlarm.Size = New System.Drawing.Size(130, 13)
    Me.llTestAlarm.TabIndex = 4
    Me.llTestAlarm.TabStop = True
    Me.llTestAlarm.Tag = "14"
    Me.llTestAlarm.Text = "$Test Alarm jetzt auslösen"
    '
    'gbAlarmSchema
    '
    Me.gbAlarmSchema.Controls.Add(Me.DataGridView1)
    Me.gbAlarmSchema.Controls.Add(Me.Panel1)
    Me.gbAlarmSchema.Controls.Add(Me.Panel2)
    Me.gbAlarmSchema.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbAlarmSchema.Location = New System.Drawing.Point(4, 4)
    Me.gbAlarmSchema.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbAlarmSchema.Name = "gbAlarmSchema"
    Me.gbAlarmSchema.Padding = New System.Windows.Forms.Padding(7, 2, 7, 2)
    Me.gbAlarmSchema.Size = New System.Drawing.Size(594, 676)
    Me.gbAlarmSchema.TabIndex = 3
    Me.gbAlarmSchema.TabStop = False
    '
    'DataGridView1
    '
    Me.DataGridView1.AllowUserToAddRows = False
    Me.DataGridView1.AllowUserToDeleteRows = False
    Me.DataGridView1.AllowUserToResizeRows = False
    Me.DataGridView1.AutoGenerateColumns = False
    Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
    Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
    Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
    Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CollumnAlarm, Me.CollumnPriority, Me.CollumnTime, Me.CollumnEvent})
    Me.DataGridView1.DataSource = Me.bsAlarmEntry
    Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
    Me.DataGridView1.Location = New System.Drawing.Point(7, 47)
    Me.DataGridView1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DataGridView1.MultiSelect = False
    Me.DataGridView1.Name = "DataGridView1"
    Me.DataGridView1.RowHeadersVisible = False
    Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
    Me.DataGridView1.Size = New System.Drawing.Size(580, 551)
    Me.DataGridView1.TabIndex = 1
    '
    'CollumnAlarm
    '
    Me.CollumnAlarm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.CollumnAlarm.DataPropertyName = "AlarmID"
    Me.CollumnAlarm.FillWeight = 30.0!
    Me.CollumnAlarm.HeaderText = "$Alarm"
    Me.CollumnAlarm.MaxDropDownItems = 20
    Me.CollumnAlarm.Name = "CollumnAlarm"
    Me.CollumnAlarm.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.CollumnAlarm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    '
    'CollumnPriority
    '
    Me.CollumnPriority.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.CollumnPriority.DataPropertyName = "AlarmPriority"
    Me.CollumnPriority.FillWeight = 10.0!
    Me.CollumnPriority.HeaderText = "$Priority"
    Me.CollumnPriority.Name = "CollumnPriority"
    '
    'CollumnTime
    '
    Me.CollumnTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.CollumnTime.DataPropertyName = "TimeProfil"
    Me.CollumnTime.FillWeight = 30.0!
    Me.CollumnTime.HeaderText = "$TimeProfil"
    Me.CollumnTime.MaxDropDownItems = 12
    Me.CollumnTime.Name = "CollumnTime"
    Me.CollumnTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.CollumnTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    '
    'CollumnEvent
    '
    Me.CollumnEvent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.CollumnEvent.DataPropertyName = "EventProfil"
    Me.CollumnEvent.FillWeight = 30.0!
    Me.CollumnEvent.HeaderText = "$EventProfil"
    Me.CollumnEvent.MaxDropDownItems = 12
    Me.CollumnEvent.Name = "CollumnEvent"
    Me.CollumnEvent.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.CollumnEvent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    '
    'bsAlarmEntry
    '
    Me.bsAlarmEntry.DataSource = GetType(Alarm.AlarmEntry)
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.txtSchemaName)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(7, 15)
    Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(580, 32)
    Me.Panel1.TabIndex = 235
    '
    'txtSchemaName
    '
    Me.txtSchemaName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsAlarmSchema, "Name", True))
    Me.txtSchemaName.Dock = System.Windows.Forms.DockStyle.Top
    Me.txtSchemaName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSchemaName.Location = New System.Drawing.Point(0, 0)
    Me.txtSchemaName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.txtSchemaName.MaxLength = 32
    Me.txtSchemaName.Name = "txtSchemaName"
    Me.txtSchemaName.Size = New System.Drawing.Size(580, 26)
    Me.txtSchemaName.TabIndex = 235
    Me.txtSchemaName.Text = "$Name"
    '
    'bsAlarmSchema
    '
    Me.bsAlarmSchema.DataSource = GetType(Alarm.AlarmSchema)
    '
    'Panel2
    '
    Me.Panel2.Controls.Add(Me.btnAddAlarm)
    Me.Panel2.Controls.Add(Me.btnRemoveAlarm)
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel2.Location = New System.Drawing.Point(7, 598)
    Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(580, 76)
    Me.Panel2.TabIndex = 0
    '
    'btnAddAlarm
    '
    Me.btnAddAlarm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnAddAlarm.Location = New System.Drawing.Point(403, 11)
    Me.btnAddAlarm.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.btnAddAlarm.Name = "btnAddAlarm"
    Me.btnAddAlarm.Size = New System.Drawing.Size(170, 23)
    Me.btnAddAlarm.TabIndex = 0
    Me.btnAddAlarm.Tag = "42"
    Me.btnAddAlarm.Text = "$Alarm hinzufügen"
    Me.btnAddAlarm.UseVisualStyleBackColor = True
    '
    'btnRemoveAlarm
    '
    Me.btnRemoveAlarm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnRemoveAlarm.Location = New System.Drawing.Point(403, 38)
    Me.btnRemoveAlarm.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.btnRemoveAlarm.Name = "btnRemoveAlarm"
    Me.btnRemoveAlarm.Size = New System.Drawing.Size(170, 23)
    Me.btnRemoveAlarm.TabIndex = 1
    Me.btnRemoveAlarm.Tag = "43"
    Me.btnRemoveAlarm.Text = "$Alarm löschen"
    Me.btnRemoveAlarm.UseVisualStyleBackColor = True
    '
    'gbUserAlarm
    '
    Me.gbUserAlarm.Controls.Add(Me.uxUserAlarmPanel)
    Me.gbUserAlarm.Controls.Add(Me.Panel3)
    Me.gbUserAlarm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbUserAlarm.Location = New System.Drawing.Point(4, 4)
    Me.gbUserAlarm.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbUserAlarm.Name = "gbUserAlarm"
    Me.gbUserAlarm.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbUserAlarm.Size = New System.Drawing.Size(594, 676)
    Me.gbUserAlarm.TabIndex = 210
    Me.gbUserAlarm.TabStop = False
    '
    'uxUserAlarmPanel
    '
    Me.uxUserAlarmPanel.AutoScroll = True
    Me.uxUserAlarmPanel.Controls.Add(Me.CheckBox4)
    Me.uxUserAlarmPanel.Controls.Add(Me.gbCondition)
    Me.uxUserAlarmPanel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.uxUserAlarmPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
    Me.uxUserAlarmPanel.Location = New System.Drawing.Point(3, 90)
    Me.uxUserAlarmPanel.Name = "uxUserAlarmPanel"
    Me.uxUserAlarmPanel.Size = New System.Drawing.Size(588, 584)
    Me.uxUserAlarmPanel.TabIndex = 233
    '
    'CheckBox4
    '
    Me.CheckBox4.AutoSize = True
    Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
    Me.CheckBox4.Checked = True
    Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
    Me.CheckBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsCondition, "Enable", True))
    Me.CheckBox4.Location = New System.Drawing.Point(13, 2)
    Me.CheckBox4.Margin = New System.Windows.Forms.Padding(13, 2, 3, 0)
    Me.CheckBox4.Name = "CheckBox4"
    Me.CheckBox4.Size = New System.Drawing.Size(83, 17)
    Me.CheckBox4.TabIndex = 3
    Me.CheckBox4.Tag = "309"
    Me.CheckBox4.Text = "$Bedingung"
    Me.CheckBox4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.CheckBox4.UseVisualStyleBackColor = True
    '
    'bsCondition
    '
    Me.bsCondition.DataSource = GetType(Alarm.Condition)
    '
    'gbCondition
    '
    Me.gbCondition.Controls.Add(Me.NumericUpDown2)
    Me.gbCondition.Controls.Add(Me.Label21)
    Me.gbCondition.Controls.Add(Me.Label20)
    Me.gbCondition.Controls.Add(Me.Label8)
    Me.gbCondition.Controls.Add(Me.cbDigitalInput)
    Me.gbCondition.Controls.Add(Me.cbDigitalInputIndex)
    Me.gbCondition.Location = New System.Drawing.Point(31, 19)
    Me.gbCondition.Margin = New System.Windows.Forms.Padding(31, 0, 3, 8)
    Me.gbCondition.Name = "gbCondition"
    Me.gbCondition.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbCondition.Size = New System.Drawing.Size(300, 95)
    Me.gbCondition.TabIndex = 4
    Me.gbCondition.TabStop = False
    Me.gbCondition.Tag = ""
    Me.gbCondition.Visible = False
    '
    'NumericUpDown2
    '
    Me.NumericUpDown2.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsCondition, "TriggerValue", True))
    Me.NumericUpDown2.Location = New System.Drawing.Point(143, 64)
    Me.NumericUpDown2.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.NumericUpDown2.Name = "NumericUpDown2"
    Me.NumericUpDown2.Size = New System.Drawing.Size(48, 20)
    Me.NumericUpDown2.TabIndex = 5
    '
    'Label21
    '
    Me.Label21.AutoSize = True
    Me.Label21.Location = New System.Drawing.Point(10, 66)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.Size(50, 13)
    Me.Label21.TabIndex = 4
    Me.Label21.Tag = "312"
    Me.Label21.Text = "$Sollwert"
    '
    'Label20
    '
    Me.Label20.AutoSize = True
    Me.Label20.Location = New System.Drawing.Point(9, 42)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(69, 13)
    Me.Label20.TabIndex = 3
    Me.Label20.Tag = "311"
    Me.Label20.Text = "$Eingang Nr."
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(9, 19)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(39, 13)
    Me.Label8.TabIndex = 2
    Me.Label8.Tag = "310"
    Me.Label8.Text = "$Gerät"
    '
    'cbDigitalInput
    '
    Me.cbDigitalInput.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCondition, "DeviceSerial", True))
    Me.cbDigitalInput.FormattingEnabled = True
    Me.cbDigitalInput.Location = New System.Drawing.Point(143, 15)
    Me.cbDigitalInput.Name = "cbDigitalInput"
    Me.cbDigitalInput.Size = New System.Drawing.Size(145, 21)
    Me.cbDigitalInput.TabIndex = 0
    '
    'cbDigitalInputIndex
    '
    Me.cbDigitalInputIndex.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsCondition, "InputIndex", True))
    Me.cbDigitalInputIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbDigitalInputIndex.FormattingEnabled = True
    Me.cbDigitalInputIndex.Location = New System.Drawing.Point(143, 40)
    Me.cbDigitalInputIndex.Name = "cbDigitalInputIndex"
    Me.cbDigitalInputIndex.Size = New System.Drawing.Size(145, 21)
    Me.cbDigitalInputIndex.TabIndex = 6
    '
    'Panel3
    '
    Me.Panel3.Controls.Add(Me.lblProbe)
    Me.Panel3.Controls.Add(Me.TextBox1)
    Me.Panel3.Controls.Add(Me.Label1)
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel3.Location = New System.Drawing.Point(3, 15)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(588, 75)
    Me.Panel3.TabIndex = 234
    '
    'lblProbe
    '
    Me.lblProbe.AutoSize = True
    Me.lblProbe.BackColor = System.Drawing.Color.Transparent
    Me.lblProbe.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblProbe.Location = New System.Drawing.Point(12, 2)
    Me.lblProbe.Name = "lblProbe"
    Me.lblProbe.Size = New System.Drawing.Size(101, 19)
    Me.lblProbe.TabIndex = 206
    Me.lblProbe.Tag = "70"
    Me.lblProbe.Text = "$User Alarm"
    '
    'TextBox1
    '
    Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsAlarmProfil, "Name", True))
    Me.TextBox1.Location = New System.Drawing.Point(12, 45)
    Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox1.MaxLength = 32
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(292, 20)
    Me.TextBox1.TabIndex = 204
    Me.TextBox1.Text = "$Name"
    '
    'bsAlarmProfil
    '
    Me.bsAlarmProfil.DataSource = GetType(Alarm.UserAlarm)
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Location = New System.Drawing.Point(12, 30)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(67, 13)
    Me.Label1.TabIndex = 205
    Me.Label1.Tag = "71"
    Me.Label1.Text = "$Name"
    '
    'gbTimeProfile
    '
    Me.gbTimeProfile.Controls.Add(Me.FlowLayoutPanel2)
    Me.gbTimeProfile.Controls.Add(Me.Label23)
    Me.gbTimeProfile.Controls.Add(Me.TextBox20)
    Me.gbTimeProfile.Controls.Add(Me.Label24)
    Me.gbTimeProfile.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbTimeProfile.Location = New System.Drawing.Point(4, 4)
    Me.gbTimeProfile.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbTimeProfile.Name = "gbTimeProfile"
    Me.gbTimeProfile.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbTimeProfile.Size = New System.Drawing.Size(594, 676)
    Me.gbTimeProfile.TabIndex = 289
    Me.gbTimeProfile.TabStop = False
    '
    'FlowLayoutPanel2
    '
    Me.FlowLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.FlowLayoutPanel2.Controls.Add(Me.CheckBox6)
    Me.FlowLayoutPanel2.Controls.Add(Me.uxDelayGroup)
    Me.FlowLayoutPanel2.Controls.Add(Me.CheckBox14)
    Me.FlowLayoutPanel2.Controls.Add(Me.uxRepeatGroup)
    Me.FlowLayoutPanel2.Controls.Add(Me.ckbUseActivetime)
    Me.FlowLayoutPanel2.Controls.Add(Me.uxActivTimeGroup)
    Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
    Me.FlowLayoutPanel2.Location = New System.Drawing.Point(14, 93)
    Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
    Me.FlowLayoutPanel2.Size = New System.Drawing.Size(577, 578)
    Me.FlowLayoutPanel2.TabIndex = 3
    '
    'CheckBox6
    '
    Me.CheckBox6.AutoSize = True
    Me.CheckBox6.BackColor = System.Drawing.Color.Transparent
    Me.CheckBox6.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "EnableTimeDelay", True))
    Me.CheckBox6.Location = New System.Drawing.Point(3, 2)
    Me.CheckBox6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.CheckBox6.Name = "CheckBox6"
    Me.CheckBox6.Size = New System.Drawing.Size(92, 17)
    Me.CheckBox6.TabIndex = 0
    Me.CheckBox6.Tag = "93"
    Me.CheckBox6.Text = "$Verzögerung"
    Me.CheckBox6.UseVisualStyleBackColor = False
    '
    'bsTimeProfil
    '
    Me.bsTimeProfil.DataSource = GetType(Alarm.TimeProfil)
    '
    'uxDelayGroup
    '
    Me.uxDelayGroup.Controls.Add(Me.RadioButton2)
    Me.uxDelayGroup.Controls.Add(Me.RadioButton1)
    Me.uxDelayGroup.Controls.Add(Me.DateTimePicker2)
    Me.uxDelayGroup.Controls.Add(Me.TextBox19)
    Me.uxDelayGroup.Location = New System.Drawing.Point(20, 21)
    Me.uxDelayGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 8)
    Me.uxDelayGroup.Name = "uxDelayGroup"
    Me.uxDelayGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxDelayGroup.Size = New System.Drawing.Size(300, 63)
    Me.uxDelayGroup.TabIndex = 1
    Me.uxDelayGroup.TabStop = False
    Me.uxDelayGroup.Tag = ""
    Me.uxDelayGroup.Visible = False
    '
    'RadioButton2
    '
    Me.RadioButton2.AutoSize = True
    Me.RadioButton2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "EnableOccurrenceDelay", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
    Me.RadioButton2.Location = New System.Drawing.Point(10, 35)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(122, 17)
    Me.RadioButton2.TabIndex = 2
    Me.RadioButton2.Tag = "94"
    Me.RadioButton2.Text = "$nach Anzahl Fehler"
    Me.RadioButton2.UseVisualStyleBackColor = True
    '
    'RadioButton1
    '
    Me.RadioButton1.AutoSize = True
    Me.RadioButton1.Checked = True
    Me.RadioButton1.Location = New System.Drawing.Point(10, 14)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(161, 17)
    Me.RadioButton1.TabIndex = 0
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Tag = "92"
    Me.RadioButton1.Text = "$Zeitverzögerung [hh:mm:ss]"
    Me.RadioButton1.UseVisualStyleBackColor = True
    '
    'DateTimePicker2
    '
    Me.DateTimePicker2.CustomFormat = "HH:mm:ss"
    Me.DateTimePicker2.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsTimeProfil, "TimeDelay", True))
    Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.DateTimePicker2.Location = New System.Drawing.Point(209, 14)
    Me.DateTimePicker2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DateTimePicker2.Name = "DateTimePicker2"
    Me.DateTimePicker2.ShowUpDown = True
    Me.DateTimePicker2.Size = New System.Drawing.Size(66, 20)
    Me.DateTimePicker2.TabIndex = 1
    Me.DateTimePicker2.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
    '
    'TextBox19
    '
    Me.TextBox19.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsTimeProfil, "OccurrenceDelay", True))
    Me.TextBox19.Location = New System.Drawing.Point(209, 35)
    Me.TextBox19.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox19.MaxLength = 4
    Me.TextBox19.Name = "TextBox19"
    Me.TextBox19.Size = New System.Drawing.Size(66, 20)
    Me.TextBox19.TabIndex = 3
    Me.TextBox19.Text = "0"
    Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CheckBox14
    '
    Me.CheckBox14.AutoSize = True
    Me.CheckBox14.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "RepeatEnable", True))
    Me.CheckBox14.Location = New System.Drawing.Point(3, 94)
    Me.CheckBox14.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.CheckBox14.Name = "CheckBox14"
    Me.CheckBox14.Size = New System.Drawing.Size(92, 17)
    Me.CheckBox14.TabIndex = 2
    Me.CheckBox14.Tag = "95"
    Me.CheckBox14.Text = "$Wiederholen"
    Me.CheckBox14.UseVisualStyleBackColor = True
    '
    'uxRepeatGroup
    '
    Me.uxRepeatGroup.Controls.Add(Me.Label19)
    Me.uxRepeatGroup.Controls.Add(Me.DateTimePicker5)
    Me.uxRepeatGroup.Controls.Add(Me.TextBox4)
    Me.uxRepeatGroup.Controls.Add(Me.CheckBox15)
    Me.uxRepeatGroup.Controls.Add(Me.Label12)
    Me.uxRepeatGroup.Location = New System.Drawing.Point(20, 113)
    Me.uxRepeatGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 8)
    Me.uxRepeatGroup.Name = "uxRepeatGroup"
    Me.uxRepeatGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxRepeatGroup.Size = New System.Drawing.Size(300, 81)
    Me.uxRepeatGroup.TabIndex = 3
    Me.uxRepeatGroup.TabStop = False
    Me.uxRepeatGroup.Tag = ""
    Me.uxRepeatGroup.Visible = False
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.BackColor = System.Drawing.Color.Transparent
    Me.Label19.Location = New System.Drawing.Point(12, 36)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(138, 13)
    Me.Label19.TabIndex = 277
    Me.Label19.Tag = "98"
    Me.Label19.Text = "$Max. Anz. wiederholungen"
    '
    'DateTimePicker5
    '
    Me.DateTimePicker5.CustomFormat = "HH:mm:ss"
    Me.DateTimePicker5.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsTimeProfil, "RepeatInterval", True))
    Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.DateTimePicker5.Location = New System.Drawing.Point(209, 53)
    Me.DateTimePicker5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DateTimePicker5.Name = "DateTimePicker5"
    Me.DateTimePicker5.ShowUpDown = True
    Me.DateTimePicker5.Size = New System.Drawing.Size(66, 20)
    Me.DateTimePicker5.TabIndex = 2
    Me.DateTimePicker5.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
    '
    'TextBox4
    '
    Me.TextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsTimeProfil, "RepeatMaxCount", True))
    Me.TextBox4.Location = New System.Drawing.Point(209, 32)
    Me.TextBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox4.MaxLength = 4
    Me.TextBox4.Name = "TextBox4"
    Me.TextBox4.Size = New System.Drawing.Size(66, 20)
    Me.TextBox4.TabIndex = 1
    Me.TextBox4.Text = "0"
    Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CheckBox15
    '
    Me.CheckBox15.AutoSize = True
    Me.CheckBox15.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "RepeatConfirmed", True))
    Me.CheckBox15.Location = New System.Drawing.Point(14, 13)
    Me.CheckBox15.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.CheckBox15.Name = "CheckBox15"
    Me.CheckBox15.Size = New System.Drawing.Size(174, 17)
    Me.CheckBox15.TabIndex = 0
    Me.CheckBox15.Tag = "97"
    Me.CheckBox15.Text = "$Wiederholen bis Alarm quittiert"
    Me.CheckBox15.UseVisualStyleBackColor = True
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.BackColor = System.Drawing.Color.Transparent
    Me.Label12.Location = New System.Drawing.Point(12, 57)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(105, 13)
    Me.Label12.TabIndex = 224
    Me.Label12.Tag = "99"
    Me.Label12.Text = "$Abstand [hh:mm:ss]"
    '
    'ckbUseActivetime
    '
    Me.ckbUseActivetime.AutoSize = True
    Me.ckbUseActivetime.BackColor = System.Drawing.Color.Transparent
    Me.ckbUseActivetime.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "EnableTimeWindow", True))
    Me.ckbUseActivetime.Location = New System.Drawing.Point(3, 204)
    Me.ckbUseActivetime.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbUseActivetime.Name = "ckbUseActivetime"
    Me.ckbUseActivetime.Size = New System.Drawing.Size(72, 17)
    Me.ckbUseActivetime.TabIndex = 4
    Me.ckbUseActivetime.Tag = "100"
    Me.ckbUseActivetime.Text = "$Aktivzeit"
    Me.ckbUseActivetime.UseVisualStyleBackColor = False
    '
    'uxActivTimeGroup
    '
    Me.uxActivTimeGroup.Controls.Add(Me.ckbSo)
    Me.uxActivTimeGroup.Controls.Add(Me.ckbSa)
    Me.uxActivTimeGroup.Controls.Add(Me.ckbFr)
    Me.uxActivTimeGroup.Controls.Add(Me.ckbDo)
    Me.uxActivTimeGroup.Controls.Add(Me.ckbMi)
    Me.uxActivTimeGroup.Controls.Add(Me.ckbDi)
    Me.uxActivTimeGroup.Controls.Add(Me.ckbMo)
    Me.uxActivTimeGroup.Controls.Add(Me.dtpStop)
    Me.uxActivTimeGroup.Controls.Add(Me.dtpStart)
    Me.uxActivTimeGroup.Controls.Add(Me.ckbNightMode)
    Me.uxActivTimeGroup.Controls.Add(Me.lblStart)
    Me.uxActivTimeGroup.Controls.Add(Me.lblStop)
    Me.uxActivTimeGroup.Location = New System.Drawing.Point(20, 223)
    Me.uxActivTimeGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 8)
    Me.uxActivTimeGroup.Name = "uxActivTimeGroup"
    Me.uxActivTimeGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxActivTimeGroup.Size = New System.Drawing.Size(300, 190)
    Me.uxActivTimeGroup.TabIndex = 5
    Me.uxActivTimeGroup.TabStop = False
    Me.uxActivTimeGroup.Tag = ""
    Me.uxActivTimeGroup.Visible = False
    '
    'ckbSo
    '
    Me.ckbSo.BackColor = System.Drawing.Color.Transparent
    Me.ckbSo.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "Sunday", True))
    Me.ckbSo.Location = New System.Drawing.Point(14, 122)
    Me.ckbSo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbSo.Name = "ckbSo"
    Me.ckbSo.Size = New System.Drawing.Size(273, 17)
    Me.ckbSo.TabIndex = 7
    Me.ckbSo.Tag = "109"
    Me.ckbSo.Text = "$So"
    Me.ckbSo.UseVisualStyleBackColor = False
    '
    'ckbSa
    '
    Me.ckbSa.BackColor = System.Drawing.Color.Transparent
    Me.ckbSa.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "Saturday", True))
    Me.ckbSa.Location = New System.Drawing.Point(14, 107)
    Me.ckbSa.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbSa.Name = "ckbSa"
    Me.ckbSa.Size = New System.Drawing.Size(273, 17)
    Me.ckbSa.TabIndex = 6
    Me.ckbSa.Tag = "108"
    Me.ckbSa.Text = "$Sa"
    Me.ckbSa.UseVisualStyleBackColor = False
    '
    'ckbFr
    '
    Me.ckbFr.BackColor = System.Drawing.Color.Transparent
    Me.ckbFr.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "Friday", True))
    Me.ckbFr.Location = New System.Drawing.Point(14, 92)
    Me.ckbFr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbFr.Name = "ckbFr"
    Me.ckbFr.Size = New System.Drawing.Size(273, 17)
    Me.ckbFr.TabIndex = 5
    Me.ckbFr.Tag = "107"
    Me.ckbFr.Text = "$Fr"
    Me.ckbFr.UseVisualStyleBackColor = False
    '
    'ckbDo
    '
    Me.ckbDo.BackColor = System.Drawing.Color.Transparent
    Me.ckbDo.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "Thursday", True))
    Me.ckbDo.Location = New System.Drawing.Point(14, 77)
    Me.ckbDo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbDo.Name = "ckbDo"
    Me.ckbDo.Size = New System.Drawing.Size(273, 17)
    Me.ckbDo.TabIndex = 4
    Me.ckbDo.Tag = "106"
    Me.ckbDo.Text = "$Do"
    Me.ckbDo.UseVisualStyleBackColor = False
    '
    'ckbMi
    '
    Me.ckbMi.BackColor = System.Drawing.Color.Transparent
    Me.ckbMi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "Wednesday", True))
    Me.ckbMi.Location = New System.Drawing.Point(14, 62)
    Me.ckbMi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbMi.Name = "ckbMi"
    Me.ckbMi.Size = New System.Drawing.Size(273, 17)
    Me.ckbMi.TabIndex = 3
    Me.ckbMi.Tag = "105"
    Me.ckbMi.Text = "$Mi"
    Me.ckbMi.UseVisualStyleBackColor = False
    '
    'ckbDi
    '
    Me.ckbDi.BackColor = System.Drawing.Color.Transparent
    Me.ckbDi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "Tuesday", True))
    Me.ckbDi.Location = New System.Drawing.Point(14, 47)
    Me.ckbDi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbDi.Name = "ckbDi"
    Me.ckbDi.Size = New System.Drawing.Size(273, 17)
    Me.ckbDi.TabIndex = 2
    Me.ckbDi.Tag = "104"
    Me.ckbDi.Text = "$Dienstag"
    Me.ckbDi.UseVisualStyleBackColor = False
    '
    'ckbMo
    '
    Me.ckbMo.BackColor = System.Drawing.Color.Transparent
    Me.ckbMo.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "Monday", True))
    Me.ckbMo.Location = New System.Drawing.Point(14, 32)
    Me.ckbMo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbMo.Name = "ckbMo"
    Me.ckbMo.Size = New System.Drawing.Size(273, 17)
    Me.ckbMo.TabIndex = 1
    Me.ckbMo.Tag = "103"
    Me.ckbMo.Text = "$Montag"
    Me.ckbMo.UseVisualStyleBackColor = False
    '
    'dtpStop
    '
    Me.dtpStop.CustomFormat = "HH:mm"
    Me.dtpStop.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsTimeProfil, "TimeWindowEnd", True))
    Me.dtpStop.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpStop.Location = New System.Drawing.Point(219, 162)
    Me.dtpStop.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.dtpStop.Name = "dtpStop"
    Me.dtpStop.ShowUpDown = True
    Me.dtpStop.Size = New System.Drawing.Size(55, 20)
    Me.dtpStop.TabIndex = 9
    Me.dtpStop.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
    '
    'dtpStart
    '
    Me.dtpStart.CustomFormat = "HH:mm"
    Me.dtpStart.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsTimeProfil, "TimeWindowBegin", True))
    Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpStart.Location = New System.Drawing.Point(219, 141)
    Me.dtpStart.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.dtpStart.Name = "dtpStart"
    Me.dtpStart.ShowUpDown = True
    Me.dtpStart.Size = New System.Drawing.Size(55, 20)
    Me.dtpStart.TabIndex = 8
    Me.dtpStart.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
    '
    'ckbNightMode
    '
    Me.ckbNightMode.BackColor = System.Drawing.Color.Transparent
    Me.ckbNightMode.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsTimeProfil, "InvertTimeWindow", True))
    Me.ckbNightMode.Location = New System.Drawing.Point(14, 13)
    Me.ckbNightMode.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ckbNightMode.Name = "ckbNightMode"
    Me.ckbNightMode.Size = New System.Drawing.Size(273, 17)
    Me.ckbNightMode.TabIndex = 0
    Me.ckbNightMode.Tag = "102"
    Me.ckbNightMode.Text = "$Aktivzeit invertieren (Nachtmodus)"
    Me.ckbNightMode.UseVisualStyleBackColor = False
    '
    'lblStart
    '
    Me.lblStart.AutoSize = True
    Me.lblStart.BackColor = System.Drawing.Color.Transparent
    Me.lblStart.Location = New System.Drawing.Point(12, 144)
    Me.lblStart.Name = "lblStart"
    Me.lblStart.Size = New System.Drawing.Size(91, 13)
    Me.lblStart.TabIndex = 276
    Me.lblStart.Tag = "110"
    Me.lblStart.Text = "$Startzeit [hh:mm]"
    '
    'lblStop
    '
    Me.lblStop.AutoSize = True
    Me.lblStop.BackColor = System.Drawing.Color.Transparent
    Me.lblStop.Location = New System.Drawing.Point(12, 164)
    Me.lblStop.Name = "lblStop"
    Me.lblStop.Size = New System.Drawing.Size(91, 13)
    Me.lblStop.TabIndex = 277
    Me.lblStop.Tag = "111"
    Me.lblStop.Text = "$Stopzeit [hh:mm]"
    '
    'Label23
    '
    Me.Label23.AutoSize = True
    Me.Label23.BackColor = System.Drawing.Color.Transparent
    Me.Label23.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label23.Location = New System.Drawing.Point(14, 17)
    Me.Label23.Name = "Label23"
    Me.Label23.Size = New System.Drawing.Size(108, 19)
    Me.Label23.TabIndex = 0
    Me.Label23.Tag = "90"
    Me.Label23.Text = "$Time Profile"
    '
    'TextBox20
    '
    Me.TextBox20.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsTimeProfil, "Name", True))
    Me.TextBox20.Location = New System.Drawing.Point(14, 59)
    Me.TextBox20.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox20.MaxLength = 32
    Me.TextBox20.Name = "TextBox20"
    Me.TextBox20.Size = New System.Drawing.Size(292, 20)
    Me.TextBox20.TabIndex = 2
    Me.TextBox20.Text = "$Name"
    '
    'Label24
    '
    Me.Label24.BackColor = System.Drawing.Color.Transparent
    Me.Label24.Location = New System.Drawing.Point(14, 44)
    Me.Label24.Name = "Label24"
    Me.Label24.Size = New System.Drawing.Size(67, 13)
    Me.Label24.TabIndex = 1
    Me.Label24.Tag = "91"
    Me.Label24.Text = "$Name"
    '
    'gbEvent
    '
    Me.gbEvent.Controls.Add(Me.FlowLayoutPanel1)
    Me.gbEvent.Controls.Add(Me.Label17)
    Me.gbEvent.Controls.Add(Me.Label18)
    Me.gbEvent.Controls.Add(Me.TextBox15)
    Me.gbEvent.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbEvent.Location = New System.Drawing.Point(4, 4)
    Me.gbEvent.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbEvent.Name = "gbEvent"
    Me.gbEvent.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbEvent.Size = New System.Drawing.Size(594, 676)
    Me.gbEvent.TabIndex = 0
    Me.gbEvent.TabStop = False
    '
    'FlowLayoutPanel1
    '
    Me.FlowLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxEmailCheck)
    Me.FlowLayoutPanel1.Controls.Add(Me.cbSendMailEnd)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxEmailGroup)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxSoundCheck)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxSoundGroup)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxPrintCheck)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxPrintGroup)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxAppCheck)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxAppGroup)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxSwitchRelais)
    Me.FlowLayoutPanel1.Controls.Add(Me.uxRelaisGroup)
    Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
    Me.FlowLayoutPanel1.Location = New System.Drawing.Point(14, 90)
    Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
    Me.FlowLayoutPanel1.Size = New System.Drawing.Size(577, 581)
    Me.FlowLayoutPanel1.TabIndex = 276
    '
    'uxEmailCheck
    '
    Me.uxEmailCheck.AutoSize = True
    Me.uxEmailCheck.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsEventProfil, "SendMail", True))
    Me.uxEmailCheck.Location = New System.Drawing.Point(3, 2)
    Me.uxEmailCheck.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxEmailCheck.Name = "uxEmailCheck"
    Me.uxEmailCheck.Size = New System.Drawing.Size(95, 17)
    Me.uxEmailCheck.TabIndex = 0
    Me.uxEmailCheck.Tag = "52"
    Me.uxEmailCheck.Text = "$Email senden"
    Me.uxEmailCheck.UseVisualStyleBackColor = True
    '
    'bsEventProfil
    '
    Me.bsEventProfil.DataSource = GetType(Alarm.EventProfil)
    '
    'uxEmailGroup
    '
    Me.uxEmailGroup.Controls.Add(Me.uxTestEmail)
    Me.uxEmailGroup.Controls.Add(Me.TextBox6)
    Me.uxEmailGroup.Controls.Add(Me.Label13)
    Me.uxEmailGroup.Controls.Add(Me.CheckBox1)
    Me.uxEmailGroup.Location = New System.Drawing.Point(20, 42)
    Me.uxEmailGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 10)
    Me.uxEmailGroup.Name = "uxEmailGroup"
    Me.uxEmailGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxEmailGroup.Size = New System.Drawing.Size(300, 156)
    Me.uxEmailGroup.TabIndex = 1
    Me.uxEmailGroup.TabStop = False
    Me.uxEmailGroup.Tag = ""
    Me.uxEmailGroup.Visible = False
    '
    'uxTestEmail
    '
    Me.uxTestEmail.Location = New System.Drawing.Point(156, 133)
    Me.uxTestEmail.Name = "uxTestEmail"
    Me.uxTestEmail.Size = New System.Drawing.Size(122, 13)
    Me.uxTestEmail.TabIndex = 2
    Me.uxTestEmail.TabStop = True
    Me.uxTestEmail.Tag = "65"
    Me.uxTestEmail.Text = "$Test"
    Me.uxTestEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'TextBox6
    '
    Me.TextBox6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsEventProfil, "MailAdresses", True))
    Me.TextBox6.Location = New System.Drawing.Point(14, 29)
    Me.TextBox6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox6.MaxLength = 512
    Me.TextBox6.Multiline = True
    Me.TextBox6.Name = "TextBox6"
    Me.TextBox6.Size = New System.Drawing.Size(268, 96)
    Me.TextBox6.TabIndex = 1
    Me.TextBox6.Text = "Name@provider.com"
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.BackColor = System.Drawing.Color.Transparent
    Me.Label13.Location = New System.Drawing.Point(14, 16)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(145, 13)
    Me.Label13.TabIndex = 0
    Me.Label13.Tag = "56"
    Me.Label13.Text = "$Email Adresse(n) Empfänger"
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsEventProfil, "SmsMode", True))
    Me.CheckBox1.Location = New System.Drawing.Point(15, 130)
    Me.CheckBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(90, 17)
    Me.CheckBox1.TabIndex = 3
    Me.CheckBox1.Tag = "306"
    Me.CheckBox1.Text = "$SMS Modus"
    Me.CheckBox1.UseVisualStyleBackColor = True
    '
    'uxSoundCheck
    '
    Me.uxSoundCheck.AutoSize = True
    Me.uxSoundCheck.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsEventProfil, "PlaySound", True))
    Me.uxSoundCheck.Location = New System.Drawing.Point(3, 210)
    Me.uxSoundCheck.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxSoundCheck.Name = "uxSoundCheck"
    Me.uxSoundCheck.Size = New System.Drawing.Size(111, 17)
    Me.uxSoundCheck.TabIndex = 2
    Me.uxSoundCheck.Tag = "53"
    Me.uxSoundCheck.Text = "$Sound abspielen"
    Me.uxSoundCheck.UseVisualStyleBackColor = True
    '
    'uxSoundGroup
    '
    Me.uxSoundGroup.Controls.Add(Me.uxTestSound)
    Me.uxSoundGroup.Controls.Add(Me.TextBox8)
    Me.uxSoundGroup.Controls.Add(Me.btnOpenSound)
    Me.uxSoundGroup.Controls.Add(Me.Label16)
    Me.uxSoundGroup.Location = New System.Drawing.Point(20, 229)
    Me.uxSoundGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 10)
    Me.uxSoundGroup.Name = "uxSoundGroup"
    Me.uxSoundGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxSoundGroup.Size = New System.Drawing.Size(300, 80)
    Me.uxSoundGroup.TabIndex = 3
    Me.uxSoundGroup.TabStop = False
    Me.uxSoundGroup.Tag = ""
    Me.uxSoundGroup.Visible = False
    '
    'uxTestSound
    '
    Me.uxTestSound.AutoSize = True
    Me.uxTestSound.Location = New System.Drawing.Point(14, 55)
    Me.uxTestSound.Name = "uxTestSound"
    Me.uxTestSound.Size = New System.Drawing.Size(34, 13)
    Me.uxTestSound.TabIndex = 2
    Me.uxTestSound.TabStop = True
    Me.uxTestSound.Tag = "65"
    Me.uxTestSound.Text = "$Test"
    '
    'TextBox8
    '
    Me.TextBox8.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsEventProfil, "SoundFile", True))
    Me.TextBox8.Location = New System.Drawing.Point(14, 30)
    Me.TextBox8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox8.MaxLength = 256
    Me.TextBox8.Name = "TextBox8"
    Me.TextBox8.Size = New System.Drawing.Size(268, 20)
    Me.TextBox8.TabIndex = 1
    Me.TextBox8.Text = "Alarm.wav"
    '
    'btnOpenSound
    '
    Me.btnOpenSound.Location = New System.Drawing.Point(166, 51)
    Me.btnOpenSound.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.btnOpenSound.Name = "btnOpenSound"
    Me.btnOpenSound.Size = New System.Drawing.Size(115, 22)
    Me.btnOpenSound.TabIndex = 3
    Me.btnOpenSound.Tag = "58"
    Me.btnOpenSound.Text = "$Durchsuchen"
    Me.btnOpenSound.UseVisualStyleBackColor = True
    '
    'Label16
    '
    Me.Label16.AutoSize = True
    Me.Label16.BackColor = System.Drawing.Color.Transparent
    Me.Label16.Location = New System.Drawing.Point(14, 16)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(92, 13)
    Me.Label16.TabIndex = 0
    Me.Label16.Tag = "60"
    Me.Label16.Text = "$Datei auswählen"
    '
    'uxPrintCheck
    '
    Me.uxPrintCheck.AutoSize = True
    Me.uxPrintCheck.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsEventProfil, "PrintProtocoll", True))
    Me.uxPrintCheck.Location = New System.Drawing.Point(3, 321)
    Me.uxPrintCheck.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxPrintCheck.Name = "uxPrintCheck"
    Me.uxPrintCheck.Size = New System.Drawing.Size(117, 17)
    Me.uxPrintCheck.TabIndex = 4
    Me.uxPrintCheck.Tag = "54"
    Me.uxPrintCheck.Text = "$Protokoll Drucken"
    Me.uxPrintCheck.UseVisualStyleBackColor = True
    '
    'uxPrintGroup
    '
    Me.uxPrintGroup.Controls.Add(Me.uxTestPrinter)
    Me.uxPrintGroup.Controls.Add(Me.cbPrinters)
    Me.uxPrintGroup.Controls.Add(Me.Label15)
    Me.uxPrintGroup.Location = New System.Drawing.Point(20, 340)
    Me.uxPrintGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 8)
    Me.uxPrintGroup.Name = "uxPrintGroup"
    Me.uxPrintGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxPrintGroup.Size = New System.Drawing.Size(300, 76)
    Me.uxPrintGroup.TabIndex = 5
    Me.uxPrintGroup.TabStop = False
    Me.uxPrintGroup.Tag = ""
    Me.uxPrintGroup.Visible = False
    '
    'uxTestPrinter
    '
    Me.uxTestPrinter.AutoSize = True
    Me.uxTestPrinter.Location = New System.Drawing.Point(14, 55)
    Me.uxTestPrinter.Name = "uxTestPrinter"
    Me.uxTestPrinter.Size = New System.Drawing.Size(34, 13)
    Me.uxTestPrinter.TabIndex = 2
    Me.uxTestPrinter.TabStop = True
    Me.uxTestPrinter.Tag = "65"
    Me.uxTestPrinter.Text = "$Test"
    '
    'cbPrinters
    '
    Me.cbPrinters.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsEventProfil, "PrinterName", True))
    Me.cbPrinters.FormattingEnabled = True
    Me.cbPrinters.Location = New System.Drawing.Point(14, 30)
    Me.cbPrinters.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.cbPrinters.Name = "cbPrinters"
    Me.cbPrinters.Size = New System.Drawing.Size(268, 21)
    Me.cbPrinters.TabIndex = 1
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.BackColor = System.Drawing.Color.Transparent
    Me.Label15.Location = New System.Drawing.Point(14, 16)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(105, 13)
    Me.Label15.TabIndex = 0
    Me.Label15.Tag = "61"
    Me.Label15.Text = "$Drucker auswählen"
    '
    'uxAppCheck
    '
    Me.uxAppCheck.AutoSize = True
    Me.uxAppCheck.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsEventProfil, "ExecuteApplication", True))
    Me.uxAppCheck.Location = New System.Drawing.Point(3, 426)
    Me.uxAppCheck.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxAppCheck.Name = "uxAppCheck"
    Me.uxAppCheck.Size = New System.Drawing.Size(119, 17)
    Me.uxAppCheck.TabIndex = 6
    Me.uxAppCheck.Tag = "300"
    Me.uxAppCheck.Text = "$Applikation starten"
    Me.uxAppCheck.UseVisualStyleBackColor = True
    '
    'uxAppGroup
    '
    Me.uxAppGroup.Controls.Add(Me.llTestApplication)
    Me.uxAppGroup.Controls.Add(Me.txtApplicationName)
    Me.uxAppGroup.Controls.Add(Me.btnOpenApplication)
    Me.uxAppGroup.Controls.Add(Me.Label7)
    Me.uxAppGroup.Location = New System.Drawing.Point(20, 445)
    Me.uxAppGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 10)
    Me.uxAppGroup.Name = "uxAppGroup"
    Me.uxAppGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxAppGroup.Size = New System.Drawing.Size(300, 80)
    Me.uxAppGroup.TabIndex = 7
    Me.uxAppGroup.TabStop = False
    Me.uxAppGroup.Tag = ""
    Me.uxAppGroup.Visible = False
    '
    'llTestApplication
    '
    Me.llTestApplication.AutoSize = True
    Me.llTestApplication.Location = New System.Drawing.Point(14, 55)
    Me.llTestApplication.Name = "llTestApplication"
    Me.llTestApplication.Size = New System.Drawing.Size(34, 13)
    Me.llTestApplication.TabIndex = 2
    Me.llTestApplication.TabStop = True
    Me.llTestApplication.Tag = "65"
    Me.llTestApplication.Text = "$Test"
    '
    'txtApplicationName
    '
    Me.txtApplicationName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsEventProfil, "ApplicationName", True))
    Me.txtApplicationName.Location = New System.Drawing.Point(14, 30)
    Me.txtApplicationName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.txtApplicationName.MaxLength = 256
    Me.txtApplicationName.Name = "txtApplicationName"
    Me.txtApplicationName.Size = New System.Drawing.Size(268, 20)
    Me.txtApplicationName.TabIndex = 1
    Me.txtApplicationName.Text = "app.exe"
    '
    'btnOpenApplication
    '
    Me.btnOpenApplication.Location = New System.Drawing.Point(166, 51)
    Me.btnOpenApplication.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.btnOpenApplication.Name = "btnOpenApplication"
    Me.btnOpenApplication.Size = New System.Drawing.Size(115, 22)
    Me.btnOpenApplication.TabIndex = 3
    Me.btnOpenApplication.Tag = "58"
    Me.btnOpenApplication.Text = "$Durchsuchen"
    Me.btnOpenApplication.UseVisualStyleBackColor = True
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.BackColor = System.Drawing.Color.Transparent
    Me.Label7.Location = New System.Drawing.Point(14, 16)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(92, 13)
    Me.Label7.TabIndex = 0
    Me.Label7.Tag = "60"
    Me.Label7.Text = "$Datei auswählen"
    '
    'uxSwitchRelais
    '
    Me.uxSwitchRelais.AutoSize = True
    Me.uxSwitchRelais.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsEventProfil, "SwitchRelais", True))
    Me.uxSwitchRelais.Location = New System.Drawing.Point(3, 537)
    Me.uxSwitchRelais.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxSwitchRelais.Name = "uxSwitchRelais"
    Me.uxSwitchRelais.Size = New System.Drawing.Size(104, 17)
    Me.uxSwitchRelais.TabIndex = 8
    Me.uxSwitchRelais.Tag = "301"
    Me.uxSwitchRelais.Text = "$Relais schalten"
    Me.uxSwitchRelais.UseVisualStyleBackColor = True
    '
    'uxRelaisGroup
    '
    Me.uxRelaisGroup.Controls.Add(Me.llRelaisOff)
    Me.uxRelaisGroup.Controls.Add(Me.clbRelais)
    Me.uxRelaisGroup.Controls.Add(Me.llRelaisOn)
    Me.uxRelaisGroup.Location = New System.Drawing.Point(343, 0)
    Me.uxRelaisGroup.Margin = New System.Windows.Forms.Padding(20, 0, 3, 10)
    Me.uxRelaisGroup.Name = "uxRelaisGroup"
    Me.uxRelaisGroup.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.uxRelaisGroup.Size = New System.Drawing.Size(300, 156)
    Me.uxRelaisGroup.TabIndex = 9
    Me.uxRelaisGroup.TabStop = False
    Me.uxRelaisGroup.Tag = ""
    Me.uxRelaisGroup.Visible = False
    '
    'llRelaisOff
    '
    Me.llRelaisOff.AutoSize = True
    Me.llRelaisOff.Location = New System.Drawing.Point(225, 135)
    Me.llRelaisOff.Name = "llRelaisOff"
    Me.llRelaisOff.Size = New System.Drawing.Size(60, 13)
    Me.llRelaisOff.TabIndex = 4
    Me.llRelaisOff.TabStop = True
    Me.llRelaisOff.Tag = "303"
    Me.llRelaisOff.Text = "$Test (aus)"
    '
    'clbRelais
    '
    Me.clbRelais.FormattingEnabled = True
    Me.clbRelais.Location = New System.Drawing.Point(14, 18)
    Me.clbRelais.Name = "clbRelais"
    Me.clbRelais.Size = New System.Drawing.Size(268, 109)
    Me.clbRelais.TabIndex = 3
    '
    'llRelaisOn
    '
    Me.llRelaisOn.AutoSize = True
    Me.llRelaisOn.Location = New System.Drawing.Point(14, 135)
    Me.llRelaisOn.Name = "llRelaisOn"
    Me.llRelaisOn.Size = New System.Drawing.Size(57, 13)
    Me.llRelaisOn.TabIndex = 2
    Me.llRelaisOn.TabStop = True
    Me.llRelaisOn.Tag = "302"
    Me.llRelaisOn.Text = "$Test (ein)"
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.BackColor = System.Drawing.Color.Transparent
    Me.Label17.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label17.Location = New System.Drawing.Point(14, 16)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(67, 19)
    Me.Label17.TabIndex = 0
    Me.Label17.Tag = "50"
    Me.Label17.Text = "$Aktion"
    '
    'Label18
    '
    Me.Label18.BackColor = System.Drawing.Color.Transparent
    Me.Label18.Location = New System.Drawing.Point(14, 44)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(67, 13)
    Me.Label18.TabIndex = 1
    Me.Label18.Tag = "51"
    Me.Label18.Text = "$Name"
    '
    'TextBox15
    '
    Me.TextBox15.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsEventProfil, "Name", True))
    Me.TextBox15.Location = New System.Drawing.Point(14, 59)
    Me.TextBox15.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TextBox15.MaxLength = 32
    Me.TextBox15.Name = "TextBox15"
    Me.TextBox15.Size = New System.Drawing.Size(301, 20)
    Me.TextBox15.TabIndex = 2
    Me.TextBox15.Text = "$Name"
    '
    'gbDevice
    '
    Me.gbDevice.Controls.Add(Me.DataGridView2)
    Me.gbDevice.Controls.Add(Me.Panel4)
    Me.gbDevice.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbDevice.Location = New System.Drawing.Point(4, 4)
    Me.gbDevice.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbDevice.Name = "gbDevice"
    Me.gbDevice.Padding = New System.Windows.Forms.Padding(7, 2, 7, 7)
    Me.gbDevice.Size = New System.Drawing.Size(594, 676)
    Me.gbDevice.TabIndex = 290
    Me.gbDevice.TabStop = False
    '
    'DataGridView2
    '
    Me.DataGridView2.AllowUserToAddRows = False
    Me.DataGridView2.AllowUserToDeleteRows = False
    Me.DataGridView2.AllowUserToResizeRows = False
    Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
    Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Window
    Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.DataGridView2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
    Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn2})
    Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
    Me.DataGridView2.Location = New System.Drawing.Point(7, 47)
    Me.DataGridView2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DataGridView2.MultiSelect = False
    Me.DataGridView2.Name = "DataGridView2"
    Me.DataGridView2.RowHeadersVisible = False
    Me.DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
    Me.DataGridView2.Size = New System.Drawing.Size(580, 622)
    Me.DataGridView2.TabIndex = 1
    '
    'DataGridViewComboBoxColumn2
    '
    Me.DataGridViewComboBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.DataGridViewComboBoxColumn2.DataPropertyName = "AlarmPriority"
    Me.DataGridViewComboBoxColumn2.FillWeight = 10.0!
    Me.DataGridViewComboBoxColumn2.HeaderText = "$kein Alarm Schema"
    Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
    Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.DataGridViewComboBoxColumn2.Width = 110
    '
    'Panel4
    '
    Me.Panel4.Controls.Add(Me.Label2)
    Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel4.Location = New System.Drawing.Point(7, 15)
    Me.Panel4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(580, 32)
    Me.Panel4.TabIndex = 235
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(10, 3)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(139, 19)
    Me.Label2.TabIndex = 1
    Me.Label2.Tag = "6"
    Me.Label2.Text = "$Alarm zuweisen"
    '
    'gbAddRemove
    '
    Me.gbAddRemove.Controls.Add(Me.cbDelete)
    Me.gbAddRemove.Controls.Add(Me.lblAddRemoveTitle)
    Me.gbAddRemove.Controls.Add(Me.btnDelete)
    Me.gbAddRemove.Controls.Add(Me.btnCopy)
    Me.gbAddRemove.Controls.Add(Me.btnAdd)
    Me.gbAddRemove.Controls.Add(Me.cbCopy)
    Me.gbAddRemove.Dock = System.Windows.Forms.DockStyle.Fill
    Me.gbAddRemove.Location = New System.Drawing.Point(4, 4)
    Me.gbAddRemove.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbAddRemove.Name = "gbAddRemove"
    Me.gbAddRemove.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.gbAddRemove.Size = New System.Drawing.Size(594, 676)
    Me.gbAddRemove.TabIndex = 238
    Me.gbAddRemove.TabStop = False
    '
    'cbDelete
    '
    Me.cbDelete.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbDelete.FormattingEnabled = True
    Me.cbDelete.Location = New System.Drawing.Point(153, 111)
    Me.cbDelete.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.cbDelete.Name = "cbDelete"
    Me.cbDelete.Size = New System.Drawing.Size(157, 21)
    Me.cbDelete.TabIndex = 234
    '
    'lblAddRemoveTitle
    '
    Me.lblAddRemoveTitle.AutoSize = True
    Me.lblAddRemoveTitle.BackColor = System.Drawing.Color.Transparent
    Me.lblAddRemoveTitle.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAddRemoveTitle.Location = New System.Drawing.Point(14, 16)
    Me.lblAddRemoveTitle.Name = "lblAddRemoveTitle"
    Me.lblAddRemoveTitle.Size = New System.Drawing.Size(50, 19)
    Me.lblAddRemoveTitle.TabIndex = 233
    Me.lblAddRemoveTitle.Tag = ""
    Me.lblAddRemoveTitle.Text = "$Title"
    '
    'btnDelete
    '
    Me.btnDelete.Location = New System.Drawing.Point(14, 110)
    Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.btnDelete.Name = "btnDelete"
    Me.btnDelete.Size = New System.Drawing.Size(131, 23)
    Me.btnDelete.TabIndex = 231
    Me.btnDelete.Tag = "32"
    Me.btnDelete.Text = "$löschen"
    Me.btnDelete.UseVisualStyleBackColor = True
    '
    'btnCopy
    '
    Me.btnCopy.Location = New System.Drawing.Point(14, 81)
    Me.btnCopy.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.btnCopy.Name = "btnCopy"
    Me.btnCopy.Size = New System.Drawing.Size(131, 23)
    Me.btnCopy.TabIndex = 230
    Me.btnCopy.Tag = "31"
    Me.btnCopy.Text = "$Kopie erstellen"
    Me.btnCopy.UseVisualStyleBackColor = True
    '
    'btnAdd
    '
    Me.btnAdd.Location = New System.Drawing.Point(14, 52)
    Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(131, 23)
    Me.btnAdd.TabIndex = 229
    Me.btnAdd.Tag = "30"
    Me.btnAdd.Text = "$Neu hinzufügen"
    Me.btnAdd.UseVisualStyleBackColor = True
    '
    'cbCopy
    '
    Me.cbCopy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbCopy.FormattingEnabled = True
    Me.cbCopy.Location = New System.Drawing.Point(153, 82)
    Me.cbCopy.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.cbCopy.Name = "cbCopy"
    Me.cbCopy.Size = New System.Drawing.Size(157, 21)
    Me.cbCopy.TabIndex = 232
    '
    'bsProbeAlarm
    '
    Me.bsProbeAlarm.DataSource = GetType(Alarm.ManualProbeAlarm)
    '
    'cbSendMailEnd
    '
    Me.cbSendMailEnd.AutoSize = True
    Me.cbSendMailEnd.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsEventProfil, "SendMailEnd", True))
    Me.cbSendMailEnd.Location = New System.Drawing.Point(3, 23)
    Me.cbSendMailEnd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.cbSendMailEnd.Name = "cbSendMailEnd"
    Me.cbSendMailEnd.Size = New System.Drawing.Size(122, 17)
    Me.cbSendMailEnd.TabIndex = 0
    Me.cbSendMailEnd.Tag = "334"
    Me.cbSendMailEnd.Text = "$Email senden ende"
    Me.cbSendMailEnd.UseVisualStyleBackColor = True
    '
    'AlarmTreeView1
    '
    Me.AlarmTreeView1.AllowDrop = True
    Me.AlarmTreeView1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.AlarmTreeView1.HideSelection = False
    Me.AlarmTreeView1.Location = New System.Drawing.Point(4, 4)
    Me.AlarmTreeView1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.AlarmTreeView1.Name = "AlarmTreeView1"
    Me.AlarmTreeView1.Settings = Nothing
    Me.AlarmTreeView1.Size = New System.Drawing.Size(168, 676)
    Me.AlarmTreeView1.TabIndex = 4
    '
    'uCtrlAlarmConfig
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.SplitContainer1)
    Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.Name = "uCtrlAlarmConfig"
    Me.Size = New System.Drawing.Size(782, 684)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    Me.SplitContainer1.ResumeLayout(False)
    Me.gbEmailServer.ResumeLayout(False)
    Me.gbEmailServer.PerformLayout()
    CType(Me.bsMail, System.ComponentModel.ISupportInitialize).EndInit()
    Me.gbCommonSettings.ResumeLayout(False)
    Me.gbCommonSettings.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    CType(Me.bsAlarmSettings, System.ComponentModel.ISupportInitialize).EndInit()
    Me.gbAlarmPrioColors.ResumeLayout(False)
    Me.gbAlarmPrioColors.PerformLayout()
    Me.gbAlarmSchema.ResumeLayout(False)
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.bsAlarmEntry, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    CType(Me.bsAlarmSchema, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel2.ResumeLayout(False)
    Me.gbUserAlarm.ResumeLayout(False)
    Me.uxUserAlarmPanel.ResumeLayout(False)
    Me.uxUserAlarmPanel.PerformLayout()
    CType(Me.bsCondition, System.ComponentModel.ISupportInitialize).EndInit()
    Me.gbCondition.ResumeLayout(False)
    Me.gbCondition.PerformLayout()
    CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel3.ResumeLayout(False)
    Me.Panel3.PerformLayout()
    CType(Me.bsAlarmProfil, System.ComponentModel.ISupportInitialize).EndInit()
    Me.gbTimeProfile.ResumeLayout(False)
    Me.gbTimeProfile.PerformLayout()
    Me.FlowLayoutPanel2.ResumeLayout(False)
    Me.FlowLayoutPanel2.PerformLayout()
    CType(Me.bsTimeProfil, System.ComponentModel.ISupportInitialize).EndInit()
    Me.uxDelayGroup.ResumeLayout(False)
    Me.uxDelayGroup.PerformLayout()
    Me.uxRepeatGroup.ResumeLayout(False)
    Me.uxRepeatGroup.PerformLayout()
    Me.uxActivTimeGroup.ResumeLayout(False)
    Me.uxActivTimeGroup.PerformLayout()
    Me.gbEvent.ResumeLayout(False)
    Me.gbEvent.PerformLayout()
    Me.FlowLayoutPanel1.ResumeLayout(False)
    Me.FlowLayoutPanel1.PerformLayout()
    CType(Me.bsEventProfil, System.ComponentModel.ISupportInitialize).EndInit()
    Me.uxEmailGroup.ResumeLayout(False)
    Me.uxEmailGroup.PerformLayout()
    Me.uxSoundGroup.ResumeLayout(False)
    Me.uxSoundGroup.PerformLayout()
    Me.uxPrintGroup.ResumeLayout(False)
    Me.uxPrintGroup.PerformLayout()
    Me.uxAppGroup.ResumeLayout(False)
    Me.uxAppGroup.PerformLayout()
    Me.uxRelaisGroup.ResumeLayout(False)
    Me.uxRelaisGroup.PerformLayout()
    Me.gbDevice.ResumeLayout(False)
    CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel4.ResumeLayout(False)
    Me.Panel4.PerformLayout()
    Me.gbAddRemove.ResumeLayout(False)
    Me.gbAddRemove.PerformLayout()
    CType(Me.bsProbeAlarm, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

End Sub
End Class
