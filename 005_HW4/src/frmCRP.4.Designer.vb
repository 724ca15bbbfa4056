Partial Class frmCRP
    Inherits MyBaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'Label109
        '
        Label109.Location = New System.Drawing.Point(13, 143)
        Label109.Name = "Label109"
        Label109.Size = New System.Drawing.Size(166, 24)
        Label109.TabIndex = 1
        Label109.Tag = "704"
        Label109.Text = "$Ausschalttimeout"
        Label109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel3Desc
        '
        tlpRelais3.SetColumnSpan(tbRel3Desc, 3)
        tbRel3Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "DescriptionRelay3", True))
        tbRel3Desc.Dock = System.Windows.Forms.DockStyle.Fill
        tbRel3Desc.Location = New System.Drawing.Point(185, 48)
        tbRel3Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel3Desc.MaxLength = 12
        tbRel3Desc.MinimumSize = New System.Drawing.Size(200, 4)
        tbRel3Desc.Name = "tbRel3Desc"
        tbRel3Desc.Size = New System.Drawing.Size(200, 22)
        tbRel3Desc.TabIndex = 2
        '
        'cbRel3Source
        '
        tlpRelais3.SetColumnSpan(cbRel3Source, 3)
        cbRel3Source.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel3Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbRel3Source.Font = New System.Drawing.Font("Arial", 9.0!)
        cbRel3Source.FormattingEnabled = True
        cbRel3Source.Location = New System.Drawing.Point(185, 84)
        cbRel3Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        cbRel3Source.Name = "cbRel3Source"
        cbRel3Source.Size = New System.Drawing.Size(200, 23)
        cbRel3Source.TabIndex = 4
        '
        'tbRel3Delay
        '
        tbRel3Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "Relais3AlarmOnDelay", True))
        tbRel3Delay.Location = New System.Drawing.Point(185, 120)
        tbRel3Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel3Delay.Name = "tbRel3Delay"
        tbRel3Delay.Size = New System.Drawing.Size(60, 22)
        tbRel3Delay.TabIndex = 5
        '
        'tbRel3Timeout
        '
        tbRel3Timeout.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "Relais3AlarmTimeout", True))
        tbRel3Timeout.Location = New System.Drawing.Point(185, 144)
        tbRel3Timeout.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel3Timeout.Name = "tbRel3Timeout"
        tbRel3Timeout.Size = New System.Drawing.Size(60, 22)
        tbRel3Timeout.TabIndex = 5
        '
        'Label110
        '
        Label110.AutoSize = True
        Label110.Dock = System.Windows.Forms.DockStyle.Fill
        Label110.Location = New System.Drawing.Point(251, 119)
        Label110.Name = "Label110"
        Label110.Size = New System.Drawing.Size(23, 24)
        Label110.TabIndex = 6
        Label110.Text = "[s]"
        Label110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label111
        '
        Label111.AutoSize = True
        Label111.Dock = System.Windows.Forms.DockStyle.Fill
        Label111.Location = New System.Drawing.Point(251, 143)
        Label111.Name = "Label111"
        Label111.Size = New System.Drawing.Size(23, 24)
        Label111.TabIndex = 6
        Label111.Text = "[s]"
        Label111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label112
        '
        Label112.AutoSize = True
        Label112.Dock = System.Windows.Forms.DockStyle.Fill
        Label112.Location = New System.Drawing.Point(13, 179)
        Label112.Name = "Label112"
        Label112.Size = New System.Drawing.Size(166, 24)
        Label112.TabIndex = 7
        Label112.Tag = "705"
        Label112.Text = "$Auschalten bei Alarmende"
        Label112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label113
        '
        Label113.AutoSize = True
        Label113.Dock = System.Windows.Forms.DockStyle.Fill
        Label113.Location = New System.Drawing.Point(13, 203)
        Label113.Name = "Label113"
        Label113.Size = New System.Drawing.Size(166, 24)
        Label113.TabIndex = 7
        Label113.Tag = "706"
        Label113.Text = "$Auschalten bei Timeout"
        Label113.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel3OffAlarmEnd
        '
        cbRel3OffAlarmEnd.AutoSize = True
        cbRel3OffAlarmEnd.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "Relais3OffEndOfAlarm", True))
        cbRel3OffAlarmEnd.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel3OffAlarmEnd.Location = New System.Drawing.Point(185, 182)
        cbRel3OffAlarmEnd.Name = "cbRel3OffAlarmEnd"
        cbRel3OffAlarmEnd.Size = New System.Drawing.Size(60, 18)
        cbRel3OffAlarmEnd.TabIndex = 8
        cbRel3OffAlarmEnd.UseVisualStyleBackColor = True
        '
        'cbRel3OffTimeout
        '
        cbRel3OffTimeout.AutoSize = True
        cbRel3OffTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "Relais3OffAfterMaxTime", True))
        cbRel3OffTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel3OffTimeout.Location = New System.Drawing.Point(185, 206)
        cbRel3OffTimeout.Name = "cbRel3OffTimeout"
        cbRel3OffTimeout.Size = New System.Drawing.Size(60, 18)
        cbRel3OffTimeout.TabIndex = 8
        cbRel3OffTimeout.UseVisualStyleBackColor = True
        '
        'llSetRelais3
        '
        llSetRelais3.AutoSize = True
        tlpRelais3.SetColumnSpan(llSetRelais3, 2)
        llSetRelais3.Dock = System.Windows.Forms.DockStyle.Fill
        llSetRelais3.Font = New System.Drawing.Font("Arial", 8.0!)
        llSetRelais3.Location = New System.Drawing.Point(280, 119)
        llSetRelais3.Name = "llSetRelais3"
        llSetRelais3.Size = New System.Drawing.Size(213, 24)
        llSetRelais3.TabIndex = 9
        llSetRelais3.TabStop = True
        llSetRelais3.Tag = "707"
        llSetRelais3.Text = "$Einschalten"
        llSetRelais3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llResetRelais3
        '
        llResetRelais3.AutoSize = True
        tlpRelais3.SetColumnSpan(llResetRelais3, 2)
        llResetRelais3.Dock = System.Windows.Forms.DockStyle.Fill
        llResetRelais3.Font = New System.Drawing.Font("Arial", 8.0!)
        llResetRelais3.Location = New System.Drawing.Point(280, 227)
        llResetRelais3.Name = "llResetRelais3"
        llResetRelais3.Size = New System.Drawing.Size(213, 24)
        llResetRelais3.TabIndex = 9
        llResetRelais3.TabStop = True
        llResetRelais3.Tag = "708"
        llResetRelais3.Text = "$Ausschalten"
        llResetRelais3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel3OffManual
        '
        cbRel3OffManual.AutoSize = True
        cbRel3OffManual.Checked = True
        cbRel3OffManual.CheckState = System.Windows.Forms.CheckState.Checked
        cbRel3OffManual.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel3OffManual.Enabled = False
        cbRel3OffManual.Location = New System.Drawing.Point(185, 230)
        cbRel3OffManual.Name = "cbRel3OffManual"
        cbRel3OffManual.Size = New System.Drawing.Size(60, 18)
        cbRel3OffManual.TabIndex = 10
        cbRel3OffManual.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Label34.Location = New System.Drawing.Point(13, 227)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(166, 24)
        Label34.TabIndex = 11
        Label34.Tag = "709"
        Label34.Text = "$Auschalten Manuell"
        Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRelais2
        '
        pnlRelais2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        pnlRelais2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        pnlRelais2.Controls.Add(tlpRelais2)
        pnlRelais2.Dock = System.Windows.Forms.DockStyle.Fill
        pnlRelais2.Font = New System.Drawing.Font("Arial", 9.75!)
        pnlRelais2.ForeColor = System.Drawing.Color.Navy
        pnlRelais2.Location = New System.Drawing.Point(0, 0)
        pnlRelais2.Name = "pnlRelais2"
        pnlRelais2.Size = New System.Drawing.Size(510, 300)
        pnlRelais2.TabIndex = 114
        '
        'tlpRelais2
        '
        tlpRelais2.BackColor = System.Drawing.Color.Transparent
        tlpRelais2.ColumnCount = 5
        tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais2.Controls.Add(Label40, 0, 0)
        tlpRelais2.Controls.Add(Label41, 0, 2)
        tlpRelais2.Controls.Add(Label43, 0, 4)
        tlpRelais2.Controls.Add(Label51, 0, 6)
        tlpRelais2.Controls.Add(Label57, 0, 7)
        tlpRelais2.Controls.Add(tbRel2Desc, 1, 2)
        tlpRelais2.Controls.Add(cbRel2Source, 1, 4)
        tlpRelais2.Controls.Add(tbRel2Delay, 1, 6)
        tlpRelais2.Controls.Add(tbRel2Timeout, 1, 7)
        tlpRelais2.Controls.Add(Label64, 2, 6)
        tlpRelais2.Controls.Add(Label76, 2, 7)
        tlpRelais2.Controls.Add(Label80, 0, 9)
        tlpRelais2.Controls.Add(Label96, 0, 10)
        tlpRelais2.Controls.Add(cbRel2OffAlarmEnd, 1, 9)
        tlpRelais2.Controls.Add(cbRel2OffTimeout, 1, 10)
        tlpRelais2.Controls.Add(llSetRelais2, 3, 6)
        tlpRelais2.Controls.Add(llResetRelais2, 3, 11)
        tlpRelais2.Controls.Add(cbRel2OffManual, 1, 11)
        tlpRelais2.Controls.Add(Label33, 0, 11)
        tlpRelais2.Dock = System.Windows.Forms.DockStyle.Fill
        tlpRelais2.Location = New System.Drawing.Point(0, 0)
        tlpRelais2.Name = "tlpRelais2"
        tlpRelais2.Padding = New System.Windows.Forms.Padding(10)
        tlpRelais2.RowCount = 13
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        tlpRelais2.Size = New System.Drawing.Size(506, 296)
        tlpRelais2.TabIndex = 0
        '
        'Label40
        '
        Label40.AutoSize = True
        Label40.Dock = System.Windows.Forms.DockStyle.Fill
        Label40.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Label40.Location = New System.Drawing.Point(13, 10)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(166, 25)
        Label40.TabIndex = 0
        Label40.Tag = "50"
        Label40.Text = "$Relais 2"
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Label41.AutoSize = True
        Label41.Dock = System.Windows.Forms.DockStyle.Fill
        Label41.Location = New System.Drawing.Point(13, 47)
        Label41.MinimumSize = New System.Drawing.Size(150, 0)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(166, 24)
        Label41.TabIndex = 1
        Label41.Tag = "700"
        Label41.Text = "$Beschreibung"
        Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Label43.AutoSize = True
        Label43.Dock = System.Windows.Forms.DockStyle.Fill
        Label43.Location = New System.Drawing.Point(13, 83)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(166, 24)
        Label43.TabIndex = 1
        Label43.Tag = "701"
        Label43.Text = "$Quelle"
        Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label51
        '
        Label51.AutoSize = True
        Label51.Dock = System.Windows.Forms.DockStyle.Fill
        Label51.Location = New System.Drawing.Point(13, 119)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(166, 24)
        Label51.TabIndex = 1
        Label51.Tag = "703"
        Label51.Text = "$Einschaltverzögerung"
        Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label57
        '
        Label57.AutoSize = True
        Label57.Dock = System.Windows.Forms.DockStyle.Fill
        Label57.Location = New System.Drawing.Point(13, 143)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(166, 24)
        Label57.TabIndex = 1
        Label57.Tag = "704"
        Label57.Text = "$Ausschalttimeout"
        Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel2Desc
        '
        tlpRelais2.SetColumnSpan(tbRel2Desc, 3)
        tbRel2Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "DescriptionRelay2", True))
        tbRel2Desc.Dock = System.Windows.Forms.DockStyle.Fill
        tbRel2Desc.Location = New System.Drawing.Point(185, 48)
        tbRel2Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel2Desc.MaxLength = 12
        tbRel2Desc.MinimumSize = New System.Drawing.Size(200, 4)
        tbRel2Desc.Name = "tbRel2Desc"
        tbRel2Desc.Size = New System.Drawing.Size(200, 22)
        tbRel2Desc.TabIndex = 2
        '
        'cbRel2Source
        '
        tlpRelais2.SetColumnSpan(cbRel2Source, 3)
        cbRel2Source.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel2Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbRel2Source.Font = New System.Drawing.Font("Arial", 9.0!)
        cbRel2Source.FormattingEnabled = True
        cbRel2Source.Location = New System.Drawing.Point(185, 84)
        cbRel2Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        cbRel2Source.Name = "cbRel2Source"
        cbRel2Source.Size = New System.Drawing.Size(200, 23)
        cbRel2Source.TabIndex = 4
        '
        'tbRel2Delay
        '
        tbRel2Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "Relais2AlarmOnDelay", True))
        tbRel2Delay.Location = New System.Drawing.Point(185, 120)
        tbRel2Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel2Delay.Name = "tbRel2Delay"
        tbRel2Delay.Size = New System.Drawing.Size(60, 22)
        tbRel2Delay.TabIndex = 5
        '
        'tbRel2Timeout
        '
        tbRel2Timeout.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "Relais2AlarmTimeout", True))
        tbRel2Timeout.Location = New System.Drawing.Point(185, 144)
        tbRel2Timeout.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel2Timeout.Name = "tbRel2Timeout"
        tbRel2Timeout.Size = New System.Drawing.Size(60, 22)
        tbRel2Timeout.TabIndex = 5
        '
        'Label64
        '
        Label64.AutoSize = True
        Label64.Dock = System.Windows.Forms.DockStyle.Fill
        Label64.Location = New System.Drawing.Point(251, 119)
        Label64.Name = "Label64"
        Label64.Size = New System.Drawing.Size(23, 24)
        Label64.TabIndex = 6
        Label64.Text = "[s]"
        Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label76
        '
        Label76.AutoSize = True
        Label76.Dock = System.Windows.Forms.DockStyle.Fill
        Label76.Location = New System.Drawing.Point(251, 143)
        Label76.Name = "Label76"
        Label76.Size = New System.Drawing.Size(23, 24)
        Label76.TabIndex = 6
        Label76.Text = "[s]"
        Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label80
        '
        Label80.AutoSize = True
        Label80.Dock = System.Windows.Forms.DockStyle.Fill
        Label80.Location = New System.Drawing.Point(13, 179)
        Label80.Name = "Label80"
        Label80.Size = New System.Drawing.Size(166, 24)
        Label80.TabIndex = 7
        Label80.Tag = "705"
        Label80.Text = "$Auschalten bei Alarmende"
        Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label96
        '
        Label96.AutoSize = True
        Label96.Dock = System.Windows.Forms.DockStyle.Fill
        Label96.Location = New System.Drawing.Point(13, 203)
        Label96.Name = "Label96"
        Label96.Size = New System.Drawing.Size(166, 24)
        Label96.TabIndex = 7
        Label96.Tag = "706"
        Label96.Text = "$Auschalten bei Timeout"
        Label96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel2OffAlarmEnd
        '
        cbRel2OffAlarmEnd.AutoSize = True
        cbRel2OffAlarmEnd.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "Relais2OffEndOfAlarm", True))
        cbRel2OffAlarmEnd.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel2OffAlarmEnd.Location = New System.Drawing.Point(185, 182)
        cbRel2OffAlarmEnd.Name = "cbRel2OffAlarmEnd"
        cbRel2OffAlarmEnd.Size = New System.Drawing.Size(60, 18)
        cbRel2OffAlarmEnd.TabIndex = 8
        cbRel2OffAlarmEnd.UseVisualStyleBackColor = True
        '
        'cbRel2OffTimeout
        '
        cbRel2OffTimeout.AutoSize = True
        cbRel2OffTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "Relais2OffAfterMaxTime", True))
        cbRel2OffTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel2OffTimeout.Location = New System.Drawing.Point(185, 206)
        cbRel2OffTimeout.Name = "cbRel2OffTimeout"
        cbRel2OffTimeout.Size = New System.Drawing.Size(60, 18)
        cbRel2OffTimeout.TabIndex = 8
        cbRel2OffTimeout.UseVisualStyleBackColor = True
        '
        'llSetRelais2
        '
        llSetRelais2.AutoSize = True
        tlpRelais2.SetColumnSpan(llSetRelais2, 2)
        llSetRelais2.Dock = System.Windows.Forms.DockStyle.Fill
        llSetRelais2.Font = New System.Drawing.Font("Arial", 8.0!)
        llSetRelais2.Location = New System.Drawing.Point(280, 119)
        llSetRelais2.Name = "llSetRelais2"
        llSetRelais2.Size = New System.Drawing.Size(213, 24)
        llSetRelais2.TabIndex = 9
        llSetRelais2.TabStop = True
        llSetRelais2.Tag = "707"
        llSetRelais2.Text = "$Einschalten"
        llSetRelais2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llResetRelais2
        '
        llResetRelais2.AutoSize = True
        tlpRelais2.SetColumnSpan(llResetRelais2, 2)
        llResetRelais2.Dock = System.Windows.Forms.DockStyle.Fill
        llResetRelais2.Font = New System.Drawing.Font("Arial", 8.0!)
        llResetRelais2.Location = New System.Drawing.Point(280, 227)
        llResetRelais2.Name = "llResetRelais2"
        llResetRelais2.Size = New System.Drawing.Size(213, 24)
        llResetRelais2.TabIndex = 9
        llResetRelais2.TabStop = True
        llResetRelais2.Tag = "708"
        llResetRelais2.Text = "$Ausschalten"
        llResetRelais2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel2OffManual
        '
        cbRel2OffManual.AutoSize = True
        cbRel2OffManual.Checked = True
        cbRel2OffManual.CheckState = System.Windows.Forms.CheckState.Checked
        cbRel2OffManual.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel2OffManual.Enabled = False
        cbRel2OffManual.Location = New System.Drawing.Point(185, 230)
        cbRel2OffManual.Name = "cbRel2OffManual"
        cbRel2OffManual.Size = New System.Drawing.Size(60, 18)
        cbRel2OffManual.TabIndex = 10
        cbRel2OffManual.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Label33.Location = New System.Drawing.Point(13, 227)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(166, 24)
        Label33.TabIndex = 11
        Label33.Tag = "709"
        Label33.Text = "$Auschalten Manuell"
        Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRelais1
        '
        pnlRelais1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        pnlRelais1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        pnlRelais1.Controls.Add(tlpRelais1)
        pnlRelais1.Dock = System.Windows.Forms.DockStyle.Fill
        pnlRelais1.Font = New System.Drawing.Font("Arial", 9.75!)
        pnlRelais1.ForeColor = System.Drawing.Color.Navy
        pnlRelais1.Location = New System.Drawing.Point(0, 0)
        pnlRelais1.Name = "pnlRelais1"
        pnlRelais1.Size = New System.Drawing.Size(510, 300)
        pnlRelais1.TabIndex = 113
        '
        'tlpRelais1
        '
        tlpRelais1.BackColor = System.Drawing.Color.Transparent
        tlpRelais1.ColumnCount = 5
        tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpRelais1.Controls.Add(Label92, 0, 0)
        tlpRelais1.Controls.Add(Label93, 0, 2)
        tlpRelais1.Controls.Add(Label94, 0, 4)
        tlpRelais1.Controls.Add(Label97, 0, 6)
        tlpRelais1.Controls.Add(Label98, 0, 7)
        tlpRelais1.Controls.Add(tbRel1Desc, 1, 2)
        tlpRelais1.Controls.Add(cbRel1Source, 1, 4)
        tlpRelais1.Controls.Add(tbRel1Delay, 1, 6)
        tlpRelais1.Controls.Add(tbRel1Timeout, 1, 7)
        tlpRelais1.Controls.Add(Label72, 2, 6)
        tlpRelais1.Controls.Add(Label87, 2, 7)
        tlpRelais1.Controls.Add(Label38, 0, 9)
        tlpRelais1.Controls.Add(Label39, 0, 10)
        tlpRelais1.Controls.Add(cbRel1OffAlarmEnd, 1, 9)
        tlpRelais1.Controls.Add(cbRel1OffTimeout, 1, 10)
        tlpRelais1.Controls.Add(llSetRelais1, 3, 6)
        tlpRelais1.Controls.Add(llResetRelais1, 3, 11)
        tlpRelais1.Controls.Add(Label32, 0, 11)
        tlpRelais1.Controls.Add(cbRel1OffManual, 1, 11)
        tlpRelais1.Dock = System.Windows.Forms.DockStyle.Fill
        tlpRelais1.Location = New System.Drawing.Point(0, 0)
        tlpRelais1.Name = "tlpRelais1"
        tlpRelais1.Padding = New System.Windows.Forms.Padding(10)
        tlpRelais1.RowCount = 13
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpRelais1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        tlpRelais1.Size = New System.Drawing.Size(506, 296)
        tlpRelais1.TabIndex = 0
        '
        'Label92
        '
        Label92.AutoSize = True
        Label92.Dock = System.Windows.Forms.DockStyle.Fill
        Label92.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Label92.Location = New System.Drawing.Point(13, 10)
        Label92.Name = "Label92"
        Label92.Size = New System.Drawing.Size(166, 25)
        Label92.TabIndex = 0
        Label92.Tag = "49"
        Label92.Text = "$Relais 1"
        Label92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label93
        '
        Label93.AutoSize = True
        Label93.Dock = System.Windows.Forms.DockStyle.Fill
        Label93.Location = New System.Drawing.Point(13, 47)
        Label93.MinimumSize = New System.Drawing.Size(150, 0)
        Label93.Name = "Label93"
        Label93.Size = New System.Drawing.Size(166, 24)
        Label93.TabIndex = 1
        Label93.Tag = "700"
        Label93.Text = "$Beschreibung"
        Label93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label94
        '
        Label94.AutoSize = True
        Label94.Dock = System.Windows.Forms.DockStyle.Fill
        Label94.Location = New System.Drawing.Point(13, 83)
        Label94.Name = "Label94"
        Label94.Size = New System.Drawing.Size(166, 24)
        Label94.TabIndex = 1
        Label94.Tag = "701"
        Label94.Text = "$Quelle"
        Label94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label97
        '
        Label97.AutoSize = True
        Label97.Dock = System.Windows.Forms.DockStyle.Fill
        Label97.Location = New System.Drawing.Point(13, 119)
        Label97.Name = "Label97"
        Label97.Size = New System.Drawing.Size(166, 24)
        Label97.TabIndex = 1
        Label97.Tag = "703"
        Label97.Text = "$Einschaltverzögerung"
        Label97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label98
        '
        Label98.AutoSize = True
        Label98.Dock = System.Windows.Forms.DockStyle.Fill
        Label98.Location = New System.Drawing.Point(13, 143)
        Label98.Name = "Label98"
        Label98.Size = New System.Drawing.Size(166, 24)
        Label98.TabIndex = 1
        Label98.Tag = "704"
        Label98.Text = "$Ausschalttimeout"
        Label98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel1Desc
        '
        tlpRelais1.SetColumnSpan(tbRel1Desc, 3)
        tbRel1Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "DescriptionRelay1", True))
        tbRel1Desc.Dock = System.Windows.Forms.DockStyle.Fill
        tbRel1Desc.Location = New System.Drawing.Point(185, 48)
        tbRel1Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel1Desc.MaxLength = 12
        tbRel1Desc.MinimumSize = New System.Drawing.Size(200, 4)
        tbRel1Desc.Name = "tbRel1Desc"
        tbRel1Desc.Size = New System.Drawing.Size(200, 22)
        tbRel1Desc.TabIndex = 2
        '
        'cbRel1Source
        '
        tlpRelais1.SetColumnSpan(cbRel1Source, 3)
        cbRel1Source.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel1Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbRel1Source.Font = New System.Drawing.Font("Arial", 9.0!)
        cbRel1Source.FormattingEnabled = True
        cbRel1Source.Location = New System.Drawing.Point(185, 84)
        cbRel1Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        cbRel1Source.Name = "cbRel1Source"
        cbRel1Source.Size = New System.Drawing.Size(200, 23)
        cbRel1Source.TabIndex = 4
        '
        'tbRel1Delay
        '
        tbRel1Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "Relais1AlarmOnDelay", True))
        tbRel1Delay.Location = New System.Drawing.Point(185, 120)
        tbRel1Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel1Delay.Name = "tbRel1Delay"
        tbRel1Delay.Size = New System.Drawing.Size(60, 22)
        tbRel1Delay.TabIndex = 5
        '
        'tbRel1Timeout
        '
        tbRel1Timeout.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "Relais1AlarmTimeout", True))
        tbRel1Timeout.Location = New System.Drawing.Point(185, 144)
        tbRel1Timeout.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbRel1Timeout.Name = "tbRel1Timeout"
        tbRel1Timeout.Size = New System.Drawing.Size(60, 22)
        tbRel1Timeout.TabIndex = 5
        '
        'Label72
        '
        Label72.AutoSize = True
        Label72.Dock = System.Windows.Forms.DockStyle.Fill
        Label72.Location = New System.Drawing.Point(251, 119)
        Label72.Name = "Label72"
        Label72.Size = New System.Drawing.Size(23, 24)
        Label72.TabIndex = 6
        Label72.Text = "[s]"
        Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label87
        '
        Label87.AutoSize = True
        Label87.Dock = System.Windows.Forms.DockStyle.Fill
        Label87.Location = New System.Drawing.Point(251, 143)
        Label87.Name = "Label87"
        Label87.Size = New System.Drawing.Size(23, 24)
        Label87.TabIndex = 6
        Label87.Text = "[s]"
        Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Dock = System.Windows.Forms.DockStyle.Fill
        Label38.Location = New System.Drawing.Point(13, 179)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(166, 24)
        Label38.TabIndex = 7
        Label38.Tag = "705"
        Label38.Text = "$Auschalten bei Alarmende"
        Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Label39.AutoSize = True
        Label39.Dock = System.Windows.Forms.DockStyle.Fill
        Label39.Location = New System.Drawing.Point(13, 203)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(166, 24)
        Label39.TabIndex = 7
        Label39.Tag = "706"
        Label39.Text = "$Auschalten bei Timeout"
        Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel1OffAlarmEnd
        '
        cbRel1OffAlarmEnd.AutoSize = True
        cbRel1OffAlarmEnd.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "Relais1OffEndOfAlarm", True))
        cbRel1OffAlarmEnd.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel1OffAlarmEnd.Location = New System.Drawing.Point(185, 182)
        cbRel1OffAlarmEnd.Name = "cbRel1OffAlarmEnd"
        cbRel1OffAlarmEnd.Size = New System.Drawing.Size(60, 18)
        cbRel1OffAlarmEnd.TabIndex = 8
        cbRel1OffAlarmEnd.UseVisualStyleBackColor = True
        '
        'cbRel1OffTimeout
        '
        cbRel1OffTimeout.AutoSize = True
        cbRel1OffTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "Relais1OffAfterMaxTime", True))
        cbRel1OffTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel1OffTimeout.Location = New System.Drawing.Point(185, 206)
        cbRel1OffTimeout.Name = "cbRel1OffTimeout"
        cbRel1OffTimeout.Size = New System.Drawing.Size(60, 18)
        cbRel1OffTimeout.TabIndex = 8
        cbRel1OffTimeout.UseVisualStyleBackColor = True
        '
        'llSetRelais1
        '
        llSetRelais1.AutoSize = True
        tlpRelais1.SetColumnSpan(llSetRelais1, 2)
        llSetRelais1.Dock = System.Windows.Forms.DockStyle.Fill
        llSetRelais1.Font = New System.Drawing.Font("Arial", 8.0!)
        llSetRelais1.Location = New System.Drawing.Point(280, 119)
        llSetRelais1.Name = "llSetRelais1"
        llSetRelais1.Size = New System.Drawing.Size(213, 24)
        llSetRelais1.TabIndex = 9
        llSetRelais1.TabStop = True
        llSetRelais1.Tag = "707"
        llSetRelais1.Text = "$Einschalten"
        llSetRelais1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llResetRelais1
        '
        llResetRelais1.AutoSize = True
        tlpRelais1.SetColumnSpan(llResetRelais1, 2)
        llResetRelais1.Dock = System.Windows.Forms.DockStyle.Fill
        llResetRelais1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        llResetRelais1.Location = New System.Drawing.Point(280, 227)
        llResetRelais1.Name = "llResetRelais1"
        llResetRelais1.Size = New System.Drawing.Size(213, 24)
        llResetRelais1.TabIndex = 9
        llResetRelais1.TabStop = True
        llResetRelais1.Tag = "708"
        llResetRelais1.Text = "$Ausschalten"
        llResetRelais1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Label32.Location = New System.Drawing.Point(13, 227)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(166, 24)
        Label32.TabIndex = 10
        Label32.Tag = "709"
        Label32.Text = "$Auschalten Manuell"
        Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel1OffManual
        '
        cbRel1OffManual.AutoSize = True
        cbRel1OffManual.Checked = True
        cbRel1OffManual.CheckState = System.Windows.Forms.CheckState.Checked
        cbRel1OffManual.Dock = System.Windows.Forms.DockStyle.Fill
        cbRel1OffManual.Enabled = False
        cbRel1OffManual.Location = New System.Drawing.Point(185, 230)
        cbRel1OffManual.Name = "cbRel1OffManual"
        cbRel1OffManual.Size = New System.Drawing.Size(60, 18)
        cbRel1OffManual.TabIndex = 11
        cbRel1OffManual.UseVisualStyleBackColor = True
        '
        'pnlValves
        '
        pnlValves.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        pnlValves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        pnlValves.Controls.Add(tlpValves)
        pnlValves.Dock = System.Windows.Forms.DockStyle.Fill
        pnlValves.Font = New System.Drawing.Font("Arial", 9.75!)
        pnlValves.ForeColor = System.Drawing.Color.Navy
        pnlValves.Location = New System.Drawing.Point(0, 0)
        pnlValves.Name = "pnlValves"
        pnlValves.Size = New System.Drawing.Size(510, 300)
        pnlValves.TabIndex = 2
        '
        'tlpValves
        '
        tlpValves.BackColor = System.Drawing.Color.Transparent
        tlpValves.ColumnCount = 3
        tlpValves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpValves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpValves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpValves.Controls.Add(Label13, 0, 0)
        tlpValves.Dock = System.Windows.Forms.DockStyle.Fill
        tlpValves.Location = New System.Drawing.Point(0, 0)
        tlpValves.Name = "tlpValves"
        tlpValves.Padding = New System.Windows.Forms.Padding(10)
        tlpValves.RowCount = 5
        tlpValves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        tlpValves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpValves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpValves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpValves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        tlpValves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        tlpValves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        tlpValves.Size = New System.Drawing.Size(506, 296)
        tlpValves.TabIndex = 1
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Label13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Label13.Location = New System.Drawing.Point(13, 10)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(68, 25)
        Label13.TabIndex = 0
        Label13.Tag = "56"
        Label13.Text = "$Valves"
        Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAIn2
        '
        pnlAIn2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        pnlAIn2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        pnlAIn2.Controls.Add(tlpAIn2)
        pnlAIn2.Dock = System.Windows.Forms.DockStyle.Fill
        pnlAIn2.Font = New System.Drawing.Font("Arial", 9.75!)
        pnlAIn2.ForeColor = System.Drawing.Color.Navy
        pnlAIn2.Location = New System.Drawing.Point(0, 0)
        pnlAIn2.Name = "pnlAIn2"
        pnlAIn2.Size = New System.Drawing.Size(510, 300)
        pnlAIn2.TabIndex = 112
        '
        'tlpAIn2
        '
        tlpAIn2.BackColor = System.Drawing.Color.Transparent
        tlpAIn2.ColumnCount = 4
        tlpAIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpAIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpAIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpAIn2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpAIn2.Controls.Add(Label77, 0, 0)
        tlpAIn2.Controls.Add(Label78, 0, 2)
        tlpAIn2.Controls.Add(Label79, 0, 10)
        tlpAIn2.Controls.Add(Label81, 0, 11)
        tlpAIn2.Controls.Add(tbAIn2Desc, 1, 2)
        tlpAIn2.Controls.Add(cbAIn2AlarmEnable, 1, 10)
        tlpAIn2.Controls.Add(cbAIn2FixValueEnable, 1, 11)
        tlpAIn2.Controls.Add(Label82, 0, 4)
        tlpAIn2.Controls.Add(Label83, 0, 5)
        tlpAIn2.Controls.Add(Label84, 0, 6)
        tlpAIn2.Controls.Add(Label85, 0, 7)
        tlpAIn2.Controls.Add(TableLayoutPanel9, 1, 5)
        tlpAIn2.Controls.Add(TableLayoutPanel10, 1, 6)
        tlpAIn2.Controls.Add(TableLayoutPanel11, 1, 7)
        tlpAIn2.Controls.Add(TableLayoutPanel12, 2, 9)
        tlpAIn2.Controls.Add(TableLayoutPanel13, 2, 10)
        tlpAIn2.Controls.Add(TableLayoutPanel14, 2, 11)
        tlpAIn2.Controls.Add(cbAIn2Type, 1, 4)
        tlpAIn2.Dock = System.Windows.Forms.DockStyle.Fill
        tlpAIn2.Location = New System.Drawing.Point(0, 0)
        tlpAIn2.Name = "tlpAIn2"
        tlpAIn2.Padding = New System.Windows.Forms.Padding(10)
        tlpAIn2.RowCount = 13
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        tlpAIn2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        tlpAIn2.Size = New System.Drawing.Size(506, 296)
        tlpAIn2.TabIndex = 0
        '
        'Label77
        '
        Label77.AutoSize = True
        tlpAIn2.SetColumnSpan(Label77, 3)
        Label77.Dock = System.Windows.Forms.DockStyle.Fill
        Label77.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Label77.Location = New System.Drawing.Point(13, 10)
        Label77.Name = "Label77"
        Label77.Size = New System.Drawing.Size(356, 25)
        Label77.TabIndex = 0
        Label77.Tag = "59"
        Label77.Text = "$Analog Input 2"
        Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label78
        '
        Label78.AutoSize = True
        Label78.Dock = System.Windows.Forms.DockStyle.Fill
        Label78.Location = New System.Drawing.Point(13, 47)
        Label78.MinimumSize = New System.Drawing.Size(150, 0)
        Label78.Name = "Label78"
        Label78.Size = New System.Drawing.Size(150, 24)
        Label78.TabIndex = 1
        Label78.Tag = "600"
        Label78.Text = "$Beschreibung"
        Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label79
        '
        Label79.AutoSize = True
        Label79.Dock = System.Windows.Forms.DockStyle.Fill
        Label79.Location = New System.Drawing.Point(13, 215)
        Label79.Name = "Label79"
        Label79.Size = New System.Drawing.Size(150, 24)
        Label79.TabIndex = 1
        Label79.Tag = "607"
        Label79.Text = "$Alarm"
        Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label81
        '
        Label81.AutoSize = True
        Label81.Dock = System.Windows.Forms.DockStyle.Fill
        Label81.Location = New System.Drawing.Point(13, 239)
        Label81.Name = "Label81"
        Label81.Size = New System.Drawing.Size(150, 24)
        Label81.TabIndex = 1
        Label81.Tag = "611"
        Label81.Text = "$Festwert"
        Label81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAIn2Desc
        '
        tlpAIn2.SetColumnSpan(tbAIn2Desc, 2)
        tbAIn2Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "DescriptionAnalogIn2", True))
        tbAIn2Desc.Dock = System.Windows.Forms.DockStyle.Fill
        tbAIn2Desc.Location = New System.Drawing.Point(169, 48)
        tbAIn2Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbAIn2Desc.MaxLength = 12
        tbAIn2Desc.Name = "tbAIn2Desc"
        tbAIn2Desc.Size = New System.Drawing.Size(200, 22)
        tbAIn2Desc.TabIndex = 2
        '
        'cbAIn2AlarmEnable
        '
        cbAIn2AlarmEnable.AutoSize = True
        cbAIn2AlarmEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "AlarmAnalogIn2Enable", True))
        cbAIn2AlarmEnable.Dock = System.Windows.Forms.DockStyle.Fill
        cbAIn2AlarmEnable.Location = New System.Drawing.Point(169, 218)
        cbAIn2AlarmEnable.Name = "cbAIn2AlarmEnable"
        cbAIn2AlarmEnable.Size = New System.Drawing.Size(15, 18)
        cbAIn2AlarmEnable.TabIndex = 3
        cbAIn2AlarmEnable.UseVisualStyleBackColor = True
        '
        'cbAIn2FixValueEnable
        '
        cbAIn2FixValueEnable.AutoSize = True
        cbAIn2FixValueEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "FixValueAnalogIn2Enable", True))
        cbAIn2FixValueEnable.Dock = System.Windows.Forms.DockStyle.Fill
        cbAIn2FixValueEnable.Location = New System.Drawing.Point(169, 242)
        cbAIn2FixValueEnable.Name = "cbAIn2FixValueEnable"
        cbAIn2FixValueEnable.Size = New System.Drawing.Size(15, 18)
        cbAIn2FixValueEnable.TabIndex = 3
        cbAIn2FixValueEnable.UseVisualStyleBackColor = True
        '
        'Label82
        '
        Label82.AutoSize = True
        Label82.Dock = System.Windows.Forms.DockStyle.Fill
        Label82.Location = New System.Drawing.Point(13, 83)
        Label82.Name = "Label82"
        Label82.Size = New System.Drawing.Size(150, 24)
        Label82.TabIndex = 4
        Label82.Tag = "602"
        Label82.Text = "$Typ"
        Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label83
        '
        Label83.AutoSize = True
        Label83.Dock = System.Windows.Forms.DockStyle.Fill
        Label83.Location = New System.Drawing.Point(13, 107)
        Label83.Name = "Label83"
        Label83.Size = New System.Drawing.Size(150, 24)
        Label83.TabIndex = 4
        Label83.Tag = "603"
        Label83.Text = "$Eingangsbereich"
        Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label84
        '
        Label84.AutoSize = True
        Label84.Dock = System.Windows.Forms.DockStyle.Fill
        Label84.Location = New System.Drawing.Point(13, 131)
        Label84.Name = "Label84"
        Label84.Size = New System.Drawing.Size(150, 24)
        Label84.TabIndex = 4
        Label84.Tag = "604"
        Label84.Text = "$Messbereich"
        Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label85
        '
        Label85.AutoSize = True
        Label85.Dock = System.Windows.Forms.DockStyle.Fill
        Label85.Location = New System.Drawing.Point(13, 155)
        Label85.Name = "Label85"
        Label85.Size = New System.Drawing.Size(150, 24)
        Label85.TabIndex = 4
        Label85.Tag = "605"
        Label85.Text = "$Einheit"
        Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel9
        '
        TableLayoutPanel9.ColumnCount = 4
        tlpAIn2.SetColumnSpan(TableLayoutPanel9, 3)
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel9.Controls.Add(tbAIn2InputRangeLow, 0, 0)
        TableLayoutPanel9.Controls.Add(tbAIn2InputRangeHigh, 2, 0)
        TableLayoutPanel9.Controls.Add(Label86, 1, 0)
        TableLayoutPanel9.Controls.Add(lblAIn2Unit, 3, 0)
        TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel9.Location = New System.Drawing.Point(166, 107)
        TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel9.Name = "TableLayoutPanel9"
        TableLayoutPanel9.RowCount = 1
        TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel9.Size = New System.Drawing.Size(330, 24)
        TableLayoutPanel9.TabIndex = 6
        '
        'tbAIn2InputRangeLow
        '
        tbAIn2InputRangeLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "AnalogIn2RangeLow", True))
        tbAIn2InputRangeLow.Dock = System.Windows.Forms.DockStyle.Fill
        tbAIn2InputRangeLow.Location = New System.Drawing.Point(3, 1)
        tbAIn2InputRangeLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbAIn2InputRangeLow.Name = "tbAIn2InputRangeLow"
        tbAIn2InputRangeLow.Size = New System.Drawing.Size(74, 22)
        tbAIn2InputRangeLow.TabIndex = 0
        '
        'tbAIn2InputRangeHigh
        '
        tbAIn2InputRangeHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "AnalogIn2RangeHigh", True))
        tbAIn2InputRangeHigh.Dock = System.Windows.Forms.DockStyle.Fill
        tbAIn2InputRangeHigh.Location = New System.Drawing.Point(103, 1)
        tbAIn2InputRangeHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbAIn2InputRangeHigh.Name = "tbAIn2InputRangeHigh"
        tbAIn2InputRangeHigh.Size = New System.Drawing.Size(74, 22)
        tbAIn2InputRangeHigh.TabIndex = 0
        '
        'Label86
        '
        Label86.AutoSize = True
        Label86.Dock = System.Windows.Forms.DockStyle.Fill
        Label86.Location = New System.Drawing.Point(83, 0)
        Label86.Name = "Label86"
        Label86.Size = New System.Drawing.Size(14, 24)
        Label86.TabIndex = 1
        Label86.Text = "-"
        Label86.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAIn2Unit
        '
        lblAIn2Unit.AutoSize = True
        lblAIn2Unit.Dock = System.Windows.Forms.DockStyle.Fill
        lblAIn2Unit.Location = New System.Drawing.Point(183, 0)
        lblAIn2Unit.Name = "lblAIn2Unit"
        lblAIn2Unit.Size = New System.Drawing.Size(144, 24)
        lblAIn2Unit.TabIndex = 2
        lblAIn2Unit.Text = "[mV]"
        lblAIn2Unit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel10
        '
        TableLayoutPanel10.ColumnCount = 4
        tlpAIn2.SetColumnSpan(TableLayoutPanel10, 3)
        TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel10.Controls.Add(tbAIn2MeasureRangeLow, 0, 0)
        TableLayoutPanel10.Controls.Add(tbAIn2MeasureRangeHigh, 2, 0)
        TableLayoutPanel10.Controls.Add(Label88, 1, 0)
        TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel10.Location = New System.Drawing.Point(166, 131)
        TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel10.Name = "TableLayoutPanel10"
        TableLayoutPanel10.RowCount = 1
        TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel10.Size = New System.Drawing.Size(330, 24)
        TableLayoutPanel10.TabIndex = 7
        '
        'tbAIn2MeasureRangeLow
        '
        tbAIn2MeasureRangeLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "AnalogIn2ScaleLow", True))
        tbAIn2MeasureRangeLow.Dock = System.Windows.Forms.DockStyle.Fill
        tbAIn2MeasureRangeLow.Location = New System.Drawing.Point(3, 1)
        tbAIn2MeasureRangeLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbAIn2MeasureRangeLow.Name = "tbAIn2MeasureRangeLow"
        tbAIn2MeasureRangeLow.Size = New System.Drawing.Size(74, 22)
        tbAIn2MeasureRangeLow.TabIndex = 0
        '
        'tbAIn2MeasureRangeHigh
        '
        tbAIn2MeasureRangeHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "AnalogIn2ScaleHigh", True))
        tbAIn2MeasureRangeHigh.Dock = System.Windows.Forms.DockStyle.Fill
        tbAIn2MeasureRangeHigh.Location = New System.Drawing.Point(103, 1)
        tbAIn2MeasureRangeHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbAIn2MeasureRangeHigh.Name = "tbAIn2MeasureRangeHigh"
        tbAIn2MeasureRangeHigh.Size = New System.Drawing.Size(74, 22)
        tbAIn2MeasureRangeHigh.TabIndex = 0
        '
        'Label88
        '
        Label88.AutoSize = True
        Label88.Dock = System.Windows.Forms.DockStyle.Fill
        Label88.Location = New System.Drawing.Point(83, 0)
        Label88.Name = "Label88"
        Label88.Size = New System.Drawing.Size(14, 24)
        Label88.TabIndex = 1
        Label88.Text = "-"
        Label88.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel11
        '
        TableLayoutPanel11.ColumnCount = 3
        tlpAIn2.SetColumnSpan(TableLayoutPanel11, 3)
        TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel11.Controls.Add(tbAIn2Unit, 0, 0)
        TableLayoutPanel11.Controls.Add(cbAIn2UnitAuto, 2, 0)
        TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel11.Location = New System.Drawing.Point(166, 155)
        TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel11.Name = "TableLayoutPanel11"
        TableLayoutPanel11.RowCount = 1
        TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel11.Size = New System.Drawing.Size(330, 24)
        TableLayoutPanel11.TabIndex = 8
        '
        'tbAIn2Unit
        '
        tbAIn2Unit.DataBindings.Add(New System.Windows.Forms.Binding("Text", DevicePropertiesBindingSource, "UnitAnalogIn2", True))
        tbAIn2Unit.Dock = System.Windows.Forms.DockStyle.Fill
        tbAIn2Unit.Location = New System.Drawing.Point(3, 1)
        tbAIn2Unit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        tbAIn2Unit.MaxLength = 4
        tbAIn2Unit.Name = "tbAIn2Unit"
        tbAIn2Unit.Size = New System.Drawing.Size(74, 22)
        tbAIn2Unit.TabIndex = 0
        '
        'cbAIn2UnitAuto
        '
        cbAIn2UnitAuto.AutoSize = True
        cbAIn2UnitAuto.DataBindings.Add(New System.Windows.Forms.Binding("Checked", DevicePropertiesBindingSource, "AnalogIn2AutoUnit", True))
        cbAIn2UnitAuto.Dock = System.Windows.Forms.DockStyle.Fill
        cbAIn2UnitAuto.Location = New System.Drawing.Point(103, 1)
        cbAIn2UnitAuto.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    End Sub
End Class
