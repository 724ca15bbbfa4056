Partial Class frmCRP

    Inherits MyBaseForm

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.cbAIn1UnitAuto.TabIndex = 1
        Me.cbAIn1UnitAuto.Tag = "606"
        Me.cbAIn1UnitAuto.Text = "$automatisch"
        Me.cbAIn1UnitAuto.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.tlpAIn1.SetColumnSpan(Me.TableLayoutPanel5, 2)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label73, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label74, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label75, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(187, 191)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(309, 24)
        Me.TableLayoutPanel5.TabIndex = 9
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label73.Location = New System.Drawing.Point(3, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(97, 24)
        Me.Label73.TabIndex = 0
        Me.Label73.Tag = "608"
        Me.Label73.Text = "$Low"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label74.Location = New System.Drawing.Point(106, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(97, 24)
        Me.Label74.TabIndex = 0
        Me.Label74.Tag = "609"
        Me.Label74.Text = "$High"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label75.Location = New System.Drawing.Point(209, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(97, 24)
        Me.Label75.TabIndex = 0
        Me.Label75.Tag = "610"
        Me.Label75.Text = "$Hysterese"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.tlpAIn1.SetColumnSpan(Me.TableLayoutPanel6, 2)
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel6.Controls.Add(Me.tbAIn1AlarmLow, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.tbAIn1AlarmHigh, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.tbAIn1AlarmHy, 2, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(187, 215)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(309, 24)
        Me.TableLayoutPanel6.TabIndex = 10
        '
        'tbAIn1AlarmLow
        '
        Me.tbAIn1AlarmLow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn1AlarmLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmAnalogIn1Low", True))
        Me.tbAIn1AlarmLow.Location = New System.Drawing.Point(3, 1)
        Me.tbAIn1AlarmLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1AlarmLow.Name = "tbAIn1AlarmLow"
        Me.tbAIn1AlarmLow.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1AlarmLow.TabIndex = 0
        '
        'tbAIn1AlarmHigh
        '
        Me.tbAIn1AlarmHigh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn1AlarmHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmAnalogIn1Hi", True))
        Me.tbAIn1AlarmHigh.Location = New System.Drawing.Point(106, 1)
        Me.tbAIn1AlarmHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1AlarmHigh.Name = "tbAIn1AlarmHigh"
        Me.tbAIn1AlarmHigh.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1AlarmHigh.TabIndex = 0
        '
        'tbAIn1AlarmHy
        '
        Me.tbAIn1AlarmHy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn1AlarmHy.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmAnalogIn1Hy", True))
        Me.tbAIn1AlarmHy.Location = New System.Drawing.Point(209, 1)
        Me.tbAIn1AlarmHy.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1AlarmHy.Name = "tbAIn1AlarmHy"
        Me.tbAIn1AlarmHy.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1AlarmHy.TabIndex = 0
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.tlpAIn1.SetColumnSpan(Me.TableLayoutPanel7, 2)
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.Controls.Add(Me.tbAIn1FixValue, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(187, 239)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(309, 24)
        Me.TableLayoutPanel7.TabIndex = 11
        '
        'tbAIn1FixValue
        '
        Me.tbAIn1FixValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn1FixValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValueAnalogIn1", True))
        Me.tbAIn1FixValue.Location = New System.Drawing.Point(3, 1)
        Me.tbAIn1FixValue.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1FixValue.Name = "tbAIn1FixValue"
        Me.tbAIn1FixValue.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1FixValue.TabIndex = 0
        '
        'cbAIn1Type
        '
        Me.tlpAIn1.SetColumnSpan(Me.cbAIn1Type, 2)
        Me.cbAIn1Type.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbAIn1Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAIn1Type.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbAIn1Type.FormattingEnabled = True
        Me.cbAIn1Type.Location = New System.Drawing.Point(169, 84)
        Me.cbAIn1Type.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbAIn1Type.Name = "cbAIn1Type"
        Me.cbAIn1Type.Size = New System.Drawing.Size(174, 23)
        Me.cbAIn1Type.TabIndex = 5
        '
        'pnlRelais6
        '
        Me.pnlRelais6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais6.Controls.Add(Me.tlpRelais6)
        Me.pnlRelais6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais6.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlRelais6.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais6.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais6.Name = "pnlRelais6"
        Me.pnlRelais6.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais6.TabIndex = 118
        '
        'tlpRelais6
        '
        Me.tlpRelais6.BackColor = System.Drawing.Color.Transparent
        Me.tlpRelais6.ColumnCount = 5
        Me.tlpRelais6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais6.Controls.Add(Me.Label132, 0, 0)
        Me.tlpRelais6.Controls.Add(Me.Label133, 0, 2)
        Me.tlpRelais6.Controls.Add(Me.Label134, 0, 4)
        Me.tlpRelais6.Controls.Add(Me.Label135, 0, 6)
        Me.tlpRelais6.Controls.Add(Me.Label136, 0, 7)
        Me.tlpRelais6.Controls.Add(Me.tbRel6Desc, 1, 2)
        Me.tlpRelais6.Controls.Add(Me.cbRel6Source, 1, 4)
        Me.tlpRelais6.Controls.Add(Me.tbRel6Delay, 1, 6)
        Me.tlpRelais6.Controls.Add(Me.tbRel6Timeout, 1, 7)
        Me.tlpRelais6.Controls.Add(Me.Label137, 2, 6)
        Me.tlpRelais6.Controls.Add(Me.Label138, 2, 7)
        Me.tlpRelais6.Controls.Add(Me.Label141, 0, 9)
        Me.tlpRelais6.Controls.Add(Me.Label142, 0, 10)
        Me.tlpRelais6.Controls.Add(Me.cbRel6OffAlarmEnd, 1, 9)
        Me.tlpRelais6.Controls.Add(Me.cbRel6OffTimeout, 1, 10)
        Me.tlpRelais6.Controls.Add(Me.llSetRelais6, 3, 6)
        Me.tlpRelais6.Controls.Add(Me.llResetRelais6, 3, 11)
        Me.tlpRelais6.Controls.Add(Me.cbRel6OffManual, 1, 11)
        Me.tlpRelais6.Controls.Add(Me.Label104, 0, 11)
        Me.tlpRelais6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRelais6.Location = New System.Drawing.Point(0, 0)
        Me.tlpRelais6.Name = "tlpRelais6"
        Me.tlpRelais6.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpRelais6.RowCount = 13
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRelais6.Size = New System.Drawing.Size(506, 296)
        Me.tlpRelais6.TabIndex = 0
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label132.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label132.Location = New System.Drawing.Point(13, 10)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(166, 25)
        Me.Label132.TabIndex = 0
        Me.Label132.Tag = "54"
        Me.Label132.Text = "$Relais 6"
        Me.Label132.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label133.Location = New System.Drawing.Point(13, 47)
        Me.Label133.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(166, 24)
        Me.Label133.TabIndex = 1
        Me.Label133.Tag = "700"
        Me.Label133.Text = "$Beschreibung"
        Me.Label133.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label134.Location = New System.Drawing.Point(13, 83)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(166, 24)
        Me.Label134.TabIndex = 1
        Me.Label134.Tag = "701"
        Me.Label134.Text = "$Quelle"
        Me.Label134.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label135.Location = New System.Drawing.Point(13, 119)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(166, 24)
        Me.Label135.TabIndex = 1
        Me.Label135.Tag = "703"
        Me.Label135.Text = "$Einschaltverzögerung"
        Me.Label135.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label136.Location = New System.Drawing.Point(13, 143)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(166, 24)
        Me.Label136.TabIndex = 1
        Me.Label136.Tag = "704"
        Me.Label136.Text = "$Ausschalttimeout"
        Me.Label136.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel6Desc
        '
        Me.tlpRelais6.SetColumnSpan(Me.tbRel6Desc, 3)
        Me.tbRel6Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionRelay6", True))
        Me.tbRel6Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRel6Desc.Location = New System.Drawing.Point(185, 48)
        Me.tbRel6Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel6Desc.MaxLength = 12
        Me.tbRel6Desc.MinimumSize = New System.Drawing.Size(200, 4)
        Me.tbRel6Desc.Name = "tbRel6Desc"
        Me.tbRel6Desc.Size = New System.Drawing.Size(200, 22)
        Me.tbRel6Desc.TabIndex = 2
        '
        'cbRel6Source
        '
        Me.tlpRelais6.SetColumnSpan(Me.cbRel6Source, 3)
        Me.cbRel6Source.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel6Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRel6Source.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbRel6Source.FormattingEnabled = True
        Me.cbRel6Source.Location = New System.Drawing.Point(185, 84)
        Me.cbRel6Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbRel6Source.Name = "cbRel6Source"
        Me.cbRel6Source.Size = New System.Drawing.Size(200, 23)
        Me.cbRel6Source.TabIndex = 4
        '
        'tbRel6Delay
        '
        Me.tbRel6Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais6AlarmOnDelay", True))
        Me.tbRel6Delay.Location = New System.Drawing.Point(185, 120)
        Me.tbRel6Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel6Delay.Name = "tbRel6Delay"
        Me.tbRel6Delay.Size = New System.Drawing.Size(60, 22)
        Me.tbRel6Delay.TabIndex = 5
        '
        'tbRel6Timeout
        '
        Me.tbRel6Timeout.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais6AlarmTimeout", True))
        Me.tbRel6Timeout.Location = New System.Drawing.Point(185, 144)
        Me.tbRel6Timeout.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel6Timeout.Name = "tbRel6Timeout"
        Me.tbRel6Timeout.Size = New System.Drawing.Size(60, 22)
        Me.tbRel6Timeout.TabIndex = 5
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label137.Location = New System.Drawing.Point(251, 119)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(23, 24)
        Me.Label137.TabIndex = 6
        Me.Label137.Text = "[s]"
        Me.Label137.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label138.Location = New System.Drawing.Point(251, 143)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(23, 24)
        Me.Label138.TabIndex = 6
        Me.Label138.Text = "[s]"
        Me.Label138.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label141.Location = New System.Drawing.Point(13, 179)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(166, 24)
        Me.Label141.TabIndex = 7
        Me.Label141.Tag = "705"
        Me.Label141.Text = "$Auschalten bei Alarmende"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label142.Location = New System.Drawing.Point(13, 203)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(166, 24)
        Me.Label142.TabIndex = 7
        Me.Label142.Tag = "706"
        Me.Label142.Text = "$Auschalten bei Timeout"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel6OffAlarmEnd
        '
        Me.cbRel6OffAlarmEnd.AutoSize = True
        Me.cbRel6OffAlarmEnd.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "Relais6OffEndOfAlarm", True))
        Me.cbRel6OffAlarmEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel6OffAlarmEnd.Location = New System.Drawing.Point(185, 182)
        Me.cbRel6OffAlarmEnd.Name = "cbRel6OffAlarmEnd"
        Me.cbRel6OffAlarmEnd.Size = New System.Drawing.Size(60, 18)
        Me.cbRel6OffAlarmEnd.TabIndex = 8
        Me.cbRel6OffAlarmEnd.UseVisualStyleBackColor = True
        '
        'cbRel6OffTimeout
        '
        Me.cbRel6OffTimeout.AutoSize = True
        Me.cbRel6OffTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "Relais6OffAfterMaxTime", True))
        Me.cbRel6OffTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel6OffTimeout.Location = New System.Drawing.Point(185, 206)
        Me.cbRel6OffTimeout.Name = "cbRel6OffTimeout"
        Me.cbRel6OffTimeout.Size = New System.Drawing.Size(60, 18)
        Me.cbRel6OffTimeout.TabIndex = 8
        Me.cbRel6OffTimeout.UseVisualStyleBackColor = True
        '
        'llSetRelais6
        '
        Me.llSetRelais6.AutoSize = True
        Me.tlpRelais6.SetColumnSpan(Me.llSetRelais6, 2)
        Me.llSetRelais6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llSetRelais6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.llSetRelais6.Location = New System.Drawing.Point(280, 119)
        Me.llSetRelais6.Name = "llSetRelais6"
        Me.llSetRelais6.Size = New System.Drawing.Size(213, 24)
        Me.llSetRelais6.TabIndex = 9
        Me.llSetRelais6.TabStop = True
        Me.llSetRelais6.Tag = "707"
        Me.llSetRelais6.Text = "$Einschalten"
        Me.llSetRelais6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llResetRelais6
        '
        Me.llResetRelais6.AutoSize = True
        Me.tlpRelais6.SetColumnSpan(Me.llResetRelais6, 2)
        Me.llResetRelais6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llResetRelais6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.llResetRelais6.Location = New System.Drawing.Point(280, 227)
        Me.llResetRelais6.Name = "llResetRelais6"
        Me.llResetRelais6.Size = New System.Drawing.Size(213, 24)
        Me.llResetRelais6.TabIndex = 9
        Me.llResetRelais6.TabStop = True
        Me.llResetRelais6.Tag = "708"
        Me.llResetRelais6.Text = "$Ausschalten"
        Me.llResetRelais6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel6OffManual
        '
        Me.cbRel6OffManual.AutoSize = True
        Me.cbRel6OffManual.Checked = True
        Me.cbRel6OffManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbRel6OffManual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel6OffManual.Enabled = False
        Me.cbRel6OffManual.Location = New System.Drawing.Point(185, 230)
        Me.cbRel6OffManual.Name = "cbRel6OffManual"
        Me.cbRel6OffManual.Size = New System.Drawing.Size(60, 18)
        Me.cbRel6OffManual.TabIndex = 10
        Me.cbRel6OffManual.UseVisualStyleBackColor = True
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label104.Location = New System.Drawing.Point(13, 227)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(166, 24)
        Me.Label104.TabIndex = 11
        Me.Label104.Tag = "709"
        Me.Label104.Text = "$Auschalten Manuell"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRelais5
        '
        Me.pnlRelais5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais5.Controls.Add(Me.tlpRelais5)
        Me.pnlRelais5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais5.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlRelais5.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais5.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais5.Name = "pnlRelais5"
        Me.pnlRelais5.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais5.TabIndex = 117
        '
        'tlpRelais5
        '
        Me.tlpRelais5.BackColor = System.Drawing.Color.Transparent
        Me.tlpRelais5.ColumnCount = 5
        Me.tlpRelais5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais5.Controls.Add(Me.Label123, 0, 0)
        Me.tlpRelais5.Controls.Add(Me.Label124, 0, 2)
        Me.tlpRelais5.Controls.Add(Me.Label125, 0, 4)
        Me.tlpRelais5.Controls.Add(Me.Label126, 0, 6)
        Me.tlpRelais5.Controls.Add(Me.Label127, 0, 7)
        Me.tlpRelais5.Controls.Add(Me.tbRel5Desc, 1, 2)
        Me.tlpRelais5.Controls.Add(Me.cbRel5Source, 1, 4)
        Me.tlpRelais5.Controls.Add(Me.tbRel5Delay, 1, 6)
        Me.tlpRelais5.Controls.Add(Me.tbRel5Timeout, 1, 7)
        Me.tlpRelais5.Controls.Add(Me.Label128, 2, 6)
        Me.tlpRelais5.Controls.Add(Me.Label129, 2, 7)
        Me.tlpRelais5.Controls.Add(Me.Label130, 0, 9)
        Me.tlpRelais5.Controls.Add(Me.Label131, 0, 10)
        Me.tlpRelais5.Controls.Add(Me.cbRel5OffAlarmEnd, 1, 9)
        Me.tlpRelais5.Controls.Add(Me.cbRel5OffTimeout, 1, 10)
        Me.tlpRelais5.Controls.Add(Me.llSetRelais5, 3, 6)
        Me.tlpRelais5.Controls.Add(Me.llResetRelais5, 3, 11)
        Me.tlpRelais5.Controls.Add(Me.Label103, 0, 11)
        Me.tlpRelais5.Controls.Add(Me.cbRel5OffManual, 1, 11)
        Me.tlpRelais5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRelais5.Location = New System.Drawing.Point(0, 0)
        Me.tlpRelais5.Name = "tlpRelais5"
        Me.tlpRelais5.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpRelais5.RowCount = 13
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRelais5.Size = New System.Drawing.Size(506, 296)
        Me.tlpRelais5.TabIndex = 0
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label123.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label123.Location = New System.Drawing.Point(13, 10)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(166, 25)
        Me.Label123.TabIndex = 0
        Me.Label123.Tag = "53"
        Me.Label123.Text = "$Relais 5"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label124.Location = New System.Drawing.Point(13, 47)
        Me.Label124.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(166, 24)
        Me.Label124.TabIndex = 1
        Me.Label124.Tag = "700"
        Me.Label124.Text = "$Beschreibung"
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label125.Location = New System.Drawing.Point(13, 83)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(166, 24)
        Me.Label125.TabIndex = 1
        Me.Label125.Tag = "701"
        Me.Label125.Text = "$Quelle"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label126.Location = New System.Drawing.Point(13, 119)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(166, 24)
        Me.Label126.TabIndex = 1
        Me.Label126.Tag = "703"
        Me.Label126.Text = "$Einschaltverzögerung"
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label127.Location = New System.Drawing.Point(13, 143)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(166, 24)
        Me.Label127.TabIndex = 1
        Me.Label127.Tag = "704"
        Me.Label127.Text = "$Ausschalttimeout"
        Me.Label127.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel5Desc
        '
        Me.tlpRelais5.SetColumnSpan(Me.tbRel5Desc, 3)
        Me.tbRel5Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionRelay5", True))
        Me.tbRel5Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRel5Desc.Location = New System.Drawing.Point(185, 48)
        Me.tbRel5Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel5Desc.MaxLength = 12
        Me.tbRel5Desc.MinimumSize = New System.Drawing.Size(200, 4)
        Me.tbRel5Desc.Name = "tbRel5Desc"
        Me.tbRel5Desc.Size = New System.Drawing.Size(200, 22)
        Me.tbRel5Desc.TabIndex = 2
        '
        'cbRel5Source
        '
        Me.tlpRelais5.SetColumnSpan(Me.cbRel5Source, 3)
        Me.cbRel5Source.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel5Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRel5Source.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbRel5Source.FormattingEnabled = True
        Me.cbRel5Source.Location = New System.Drawing.Point(185, 84)
        Me.cbRel5Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbRel5Source.Name = "cbRel5Source"
        Me.cbRel5Source.Size = New System.Drawing.Size(200, 23)
        Me.cbRel5Source.TabIndex = 4
        '
        'tbRel5Delay
        '
        Me.tbRel5Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais5AlarmOnDelay", True))
        Me.tbRel5Delay.Location = New System.Drawing.Point(185, 120)
        Me.tbRel5Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel5Delay.Name = "tbRel5Delay"
        Me.tbRel5Delay.Size = New System.Drawing.Size(60, 22)
        Me.tbRel5Delay.TabIndex = 5
        '
        'tbRel5Timeout
        '
        Me.tbRel5Timeout.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais5AlarmTimeout", True))
        Me.tbRel5Timeout.Location = New System.Drawing.Point(185, 144)
        Me.tbRel5Timeout.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel5Timeout.Name = "tbRel5Timeout"
        Me.tbRel5Timeout.Size = New System.Drawing.Size(60, 22)
        Me.tbRel5Timeout.TabIndex = 5
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label128.Location = New System.Drawing.Point(251, 119)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(23, 24)
        Me.Label128.TabIndex = 6
        Me.Label128.Text = "[s]"
        Me.Label128.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label129.Location = New System.Drawing.Point(251, 143)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(23, 24)
        Me.Label129.TabIndex = 6
        Me.Label129.Text = "[s]"
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label130.Location = New System.Drawing.Point(13, 179)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(166, 24)
        Me.Label130.TabIndex = 7
        Me.Label130.Tag = "705"
        Me.Label130.Text = "$Auschalten bei Alarmende"
        Me.Label130.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label131.Location = New System.Drawing.Point(13, 203)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(166, 24)
        Me.Label131.TabIndex = 7
        Me.Label131.Tag = "706"
        Me.Label131.Text = "$Auschalten bei Timeout"
        Me.Label131.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel5OffAlarmEnd
        '
        Me.cbRel5OffAlarmEnd.AutoSize = True
        Me.cbRel5OffAlarmEnd.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "Relais5OffEndOfAlarm", True))
        Me.cbRel5OffAlarmEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel5OffAlarmEnd.Location = New System.Drawing.Point(185, 182)
        Me.cbRel5OffAlarmEnd.Name = "cbRel5OffAlarmEnd"
        Me.cbRel5OffAlarmEnd.Size = New System.Drawing.Size(60, 18)
        Me.cbRel5OffAlarmEnd.TabIndex = 8
        Me.cbRel5OffAlarmEnd.UseVisualStyleBackColor = True
        '
        'cbRel5OffTimeout
        '
        Me.cbRel5OffTimeout.AutoSize = True
        Me.cbRel5OffTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "Relais5OffAfterMaxTime", True))
        Me.cbRel5OffTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel5OffTimeout.Location = New System.Drawing.Point(185, 206)
        Me.cbRel5OffTimeout.Name = "cbRel5OffTimeout"
        Me.cbRel5OffTimeout.Size = New System.Drawing.Size(60, 18)
        Me.cbRel5OffTimeout.TabIndex = 8
        Me.cbRel5OffTimeout.UseVisualStyleBackColor = True
        '
        'llSetRelais5
        '
        Me.llSetRelais5.AutoSize = True
        Me.tlpRelais5.SetColumnSpan(Me.llSetRelais5, 2)
        Me.llSetRelais5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llSetRelais5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.llSetRelais5.Location = New System.Drawing.Point(280, 119)
        Me.llSetRelais5.Name = "llSetRelais5"
        Me.llSetRelais5.Size = New System.Drawing.Size(213, 24)
        Me.llSetRelais5.TabIndex = 9
        Me.llSetRelais5.TabStop = True
        Me.llSetRelais5.Tag = "707"
        Me.llSetRelais5.Text = "$Einschalten"
        Me.llSetRelais5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llResetRelais5
        '
        Me.llResetRelais5.AutoSize = True
        Me.tlpRelais5.SetColumnSpan(Me.llResetRelais5, 2)
        Me.llResetRelais5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llResetRelais5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.llResetRelais5.Location = New System.Drawing.Point(280, 227)
        Me.llResetRelais5.Name = "llResetRelais5"
        Me.llResetRelais5.Size = New System.Drawing.Size(213, 24)
        Me.llResetRelais5.TabIndex = 9
        Me.llResetRelais5.TabStop = True
        Me.llResetRelais5.Tag = "708"
        Me.llResetRelais5.Text = "$Ausschalten"
        Me.llResetRelais5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label103.Location = New System.Drawing.Point(13, 227)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(166, 24)
        Me.Label103.TabIndex = 10
        Me.Label103.Tag = "709"
        Me.Label103.Text = "$Auschalten Manuell"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel5OffManual
        '
        Me.cbRel5OffManual.AutoSize = True
        Me.cbRel5OffManual.Checked = True
        Me.cbRel5OffManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbRel5OffManual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel5OffManual.Enabled = False
        Me.cbRel5OffManual.Location = New System.Drawing.Point(185, 230)
        Me.cbRel5OffManual.Name = "cbRel5OffManual"
        Me.cbRel5OffManual.Size = New System.Drawing.Size(60, 18)
        Me.cbRel5OffManual.TabIndex = 11
        Me.cbRel5OffManual.UseVisualStyleBackColor = True
        '
        'pnlRelais4
        '
        Me.pnlRelais4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais4.Controls.Add(Me.tlpRelais4)
        Me.pnlRelais4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais4.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlRelais4.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais4.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais4.Name = "pnlRelais4"
        Me.pnlRelais4.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais4.TabIndex = 116
        '
        'tlpRelais4
        '
        Me.tlpRelais4.BackColor = System.Drawing.Color.Transparent
        Me.tlpRelais4.ColumnCount = 5
        Me.tlpRelais4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais4.Controls.Add(Me.Label114, 0, 0)
        Me.tlpRelais4.Controls.Add(Me.Label115, 0, 2)
        Me.tlpRelais4.Controls.Add(Me.Label116, 0, 4)
        Me.tlpRelais4.Controls.Add(Me.Label117, 0, 6)
        Me.tlpRelais4.Controls.Add(Me.Label118, 0, 7)
        Me.tlpRelais4.Controls.Add(Me.tbRel4Desc, 1, 2)
        Me.tlpRelais4.Controls.Add(Me.cbRel4Source, 1, 4)
        Me.tlpRelais4.Controls.Add(Me.tbRel4Delay, 1, 6)
        Me.tlpRelais4.Controls.Add(Me.tbRel4Timeout, 1, 7)
        Me.tlpRelais4.Controls.Add(Me.Label119, 2, 6)
        Me.tlpRelais4.Controls.Add(Me.Label120, 2, 7)
        Me.tlpRelais4.Controls.Add(Me.Label121, 0, 9)
        Me.tlpRelais4.Controls.Add(Me.Label122, 0, 10)
        Me.tlpRelais4.Controls.Add(Me.cbRel4OffAlarmEnd, 1, 9)
        Me.tlpRelais4.Controls.Add(Me.cbRel4OffTimeout, 1, 10)
        Me.tlpRelais4.Controls.Add(Me.llSetRelais4, 3, 6)
        Me.tlpRelais4.Controls.Add(Me.llResetRelais4, 3, 11)
        Me.tlpRelais4.Controls.Add(Me.cbRel4OffManual, 1, 11)
        Me.tlpRelais4.Controls.Add(Me.Label48, 0, 11)
        Me.tlpRelais4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRelais4.Location = New System.Drawing.Point(0, 0)
        Me.tlpRelais4.Name = "tlpRelais4"
        Me.tlpRelais4.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpRelais4.RowCount = 13
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRelais4.Size = New System.Drawing.Size(506, 296)
        Me.tlpRelais4.TabIndex = 0
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label114.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label114.Location = New System.Drawing.Point(13, 10)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(166, 25)
        Me.Label114.TabIndex = 0
        Me.Label114.Tag = "52"
        Me.Label114.Text = "$Relais 4"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label115.Location = New System.Drawing.Point(13, 47)
        Me.Label115.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(166, 24)
        Me.Label115.TabIndex = 1
        Me.Label115.Tag = "700"
        Me.Label115.Text = "$Beschreibung"
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label116.Location = New System.Drawing.Point(13, 83)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(166, 24)
        Me.Label116.TabIndex = 1
        Me.Label116.Tag = "701"
        Me.Label116.Text = "$Quelle"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label117.Location = New System.Drawing.Point(13, 119)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(166, 24)
        Me.Label117.TabIndex = 1
        Me.Label117.Tag = "703"
        Me.Label117.Text = "$Einschaltverzögerung"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label118.Location = New System.Drawing.Point(13, 143)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(166, 24)
        Me.Label118.TabIndex = 1
        Me.Label118.Tag = "704"
        Me.Label118.Text = "$Ausschalttimeout"
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRel4Desc
        '
        Me.tlpRelais4.SetColumnSpan(Me.tbRel4Desc, 3)
        Me.tbRel4Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionRelay4", True))
        Me.tbRel4Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRel4Desc.Location = New System.Drawing.Point(185, 48)
        Me.tbRel4Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel4Desc.MaxLength = 12
        Me.tbRel4Desc.MinimumSize = New System.Drawing.Size(200, 4)
        Me.tbRel4Desc.Name = "tbRel4Desc"
        Me.tbRel4Desc.Size = New System.Drawing.Size(200, 22)
        Me.tbRel4Desc.TabIndex = 2
        '
        'cbRel4Source
        '
        Me.tlpRelais4.SetColumnSpan(Me.cbRel4Source, 3)
        Me.cbRel4Source.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel4Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRel4Source.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbRel4Source.FormattingEnabled = True
        Me.cbRel4Source.Location = New System.Drawing.Point(185, 84)
        Me.cbRel4Source.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbRel4Source.Name = "cbRel4Source"
        Me.cbRel4Source.Size = New System.Drawing.Size(200, 23)
        Me.cbRel4Source.TabIndex = 4
        '
        'tbRel4Delay
        '
        Me.tbRel4Delay.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais4AlarmOnDelay", True))
        Me.tbRel4Delay.Location = New System.Drawing.Point(185, 120)
        Me.tbRel4Delay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel4Delay.Name = "tbRel4Delay"
        Me.tbRel4Delay.Size = New System.Drawing.Size(60, 22)
        Me.tbRel4Delay.TabIndex = 5
        '
        'tbRel4Timeout
        '
        Me.tbRel4Timeout.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Relais4AlarmTimeout", True))
        Me.tbRel4Timeout.Location = New System.Drawing.Point(185, 144)
        Me.tbRel4Timeout.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbRel4Timeout.Name = "tbRel4Timeout"
        Me.tbRel4Timeout.Size = New System.Drawing.Size(60, 22)
        Me.tbRel4Timeout.TabIndex = 5
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label119.Location = New System.Drawing.Point(251, 119)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(23, 24)
        Me.Label119.TabIndex = 6
        Me.Label119.Text = "[s]"
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label120.Location = New System.Drawing.Point(251, 143)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(23, 24)
        Me.Label120.TabIndex = 6
        Me.Label120.Text = "[s]"
        Me.Label120.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label121.Location = New System.Drawing.Point(13, 179)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(166, 24)
        Me.Label121.TabIndex = 7
        Me.Label121.Tag = "705"
        Me.Label121.Text = "$Auschalten bei Alarmende"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label122.Location = New System.Drawing.Point(13, 203)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(166, 24)
        Me.Label122.TabIndex = 7
        Me.Label122.Tag = "706"
        Me.Label122.Text = "$Auschalten bei Timeout"
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel4OffAlarmEnd
        '
        Me.cbRel4OffAlarmEnd.AutoSize = True
        Me.cbRel4OffAlarmEnd.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "Relais4OffEndOfAlarm", True))
        Me.cbRel4OffAlarmEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel4OffAlarmEnd.Location = New System.Drawing.Point(185, 182)
        Me.cbRel4OffAlarmEnd.Name = "cbRel4OffAlarmEnd"
        Me.cbRel4OffAlarmEnd.Size = New System.Drawing.Size(60, 18)
        Me.cbRel4OffAlarmEnd.TabIndex = 8
        Me.cbRel4OffAlarmEnd.UseVisualStyleBackColor = True
        '
        'cbRel4OffTimeout
        '
        Me.cbRel4OffTimeout.AutoSize = True
        Me.cbRel4OffTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "Relais4OffAfterMaxTime", True))
        Me.cbRel4OffTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel4OffTimeout.Location = New System.Drawing.Point(185, 206)
        Me.cbRel4OffTimeout.Name = "cbRel4OffTimeout"
        Me.cbRel4OffTimeout.Size = New System.Drawing.Size(60, 18)
        Me.cbRel4OffTimeout.TabIndex = 8
        Me.cbRel4OffTimeout.UseVisualStyleBackColor = True
        '
        'llSetRelais4
        '
        Me.llSetRelais4.AutoSize = True
        Me.tlpRelais4.SetColumnSpan(Me.llSetRelais4, 2)
        Me.llSetRelais4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llSetRelais4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.llSetRelais4.Location = New System.Drawing.Point(280, 119)
        Me.llSetRelais4.Name = "llSetRelais4"
        Me.llSetRelais4.Size = New System.Drawing.Size(213, 24)
        Me.llSetRelais4.TabIndex = 9
        Me.llSetRelais4.TabStop = True
        Me.llSetRelais4.Tag = "707"
        Me.llSetRelais4.Text = "$Einschalten"
        Me.llSetRelais4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llResetRelais4
        '
        Me.llResetRelais4.AutoSize = True
        Me.tlpRelais4.SetColumnSpan(Me.llResetRelais4, 2)
        Me.llResetRelais4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llResetRelais4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.llResetRelais4.Location = New System.Drawing.Point(280, 227)
        Me.llResetRelais4.Name = "llResetRelais4"
        Me.llResetRelais4.Size = New System.Drawing.Size(213, 24)
        Me.llResetRelais4.TabIndex = 9
        Me.llResetRelais4.TabStop = True
        Me.llResetRelais4.Tag = "708"
        Me.llResetRelais4.Text = "$Ausschalten"
        Me.llResetRelais4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRel4OffManual
        '
        Me.cbRel4OffManual.AutoSize = True
        Me.cbRel4OffManual.Checked = True
        Me.cbRel4OffManual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbRel4OffManual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbRel4OffManual.Enabled = False
        Me.cbRel4OffManual.Location = New System.Drawing.Point(185, 230)
        Me.cbRel4OffManual.Name = "cbRel4OffManual"
        Me.cbRel4OffManual.Size = New System.Drawing.Size(60, 18)
        Me.cbRel4OffManual.TabIndex = 10
        Me.cbRel4OffManual.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label48.Location = New System.Drawing.Point(13, 227)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(166, 24)
        Me.Label48.TabIndex = 11
        Me.Label48.Tag = "709"
        Me.Label48.Text = "$Auschalten Manuell"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRelais3
        '
        Me.pnlRelais3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais3.Controls.Add(Me.tlpRelais3)
        Me.pnlRelais3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlRelais3.ForeColor = System.Drawing.Color.Navy
        Me.pnlRelais3.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais3.Name = "pnlRelais3"
        Me.pnlRelais3.Size = New System.Drawing.Size(510, 300)
        Me.pnlRelais3.TabIndex = 115
        '
        'tlpRelais3
        '
        Me.tlpRelais3.BackColor = System.Drawing.Color.Transparent
        Me.tlpRelais3.ColumnCount = 5
        Me.tlpRelais3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRelais3.Controls.Add(Me.Label105, 0, 0)
        Me.tlpRelais3.Controls.Add(Me.Label106, 0, 2)
        Me.tlpRelais3.Controls.Add(Me.Label107, 0, 4)
        Me.tlpRelais3.Controls.Add(Me.Label108, 0, 6)
        Me.tlpRelais3.Controls.Add(Me.Label109, 0, 7)
        Me.tlpRelais3.Controls.Add(Me.tbRel3Desc, 1, 2)
        Me.tlpRelais3.Controls.Add(Me.cbRel3Source, 1, 4)
        Me.tlpRelais3.Controls.Add(Me.tbRel3Delay, 1, 6)
        Me.tlpRelais3.Controls.Add(Me.tbRel3Timeout, 1, 7)
        Me.tlpRelais3.Controls.Add(Me.Label110, 2, 6)
        Me.tlpRelais3.Controls.Add(Me.Label111, 2, 7)
        Me.tlpRelais3.Controls.Add(Me.Label112, 0, 9)
        Me.tlpRelais3.Controls.Add(Me.Label113, 0, 10)
        Me.tlpRelais3.Controls.Add(Me.cbRel3OffAlarmEnd, 1, 9)
        Me.tlpRelais3.Controls.Add(Me.cbRel3OffTimeout, 1, 10)
        Me.tlpRelais3.Controls.Add(Me.llSetRelais3, 3, 6)
        Me.tlpRelais3.Controls.Add(Me.llResetRelais3, 3, 11)
        Me.tlpRelais3.Controls.Add(Me.cbRel3OffManual, 1, 11)
        Me.tlpRelais3.Controls.Add(Me.Label34, 0, 11)
        Me.tlpRelais3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRelais3.Location = New System.Drawing.Point(0, 0)
        Me.tlpRelais3.Name = "tlpRelais3"
        Me.tlpRelais3.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpRelais3.RowCount = 13
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpRelais3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRelais3.Size = New System.Drawing.Size(506, 296)
        Me.tlpRelais3.TabIndex = 0
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label105.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label105.Location = New System.Drawing.Point(13, 10)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(166, 25)
        Me.Label105.TabIndex = 0
        Me.Label105.Tag = "51"
        Me.Label105.Text = "$Relais 3"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label106.Location = New System.Drawing.Point(13, 47)
        Me.Label106.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(166, 24)
        Me.Label106.TabIndex = 1
        Me.Label106.Tag = "700"
        Me.Label106.Text = "$Beschreibung"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label107.Location = New System.Drawing.Point(13, 83)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(166, 24)
        Me.Label107.TabIndex = 1
        Me.Label107.Tag = "701"
        Me.Label107.Text = "$Quelle"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label108.Location = New System.Drawing.Point(13, 119)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(166, 24)
        Me.Label108.TabIndex = 1
        Me.Label108.Tag = "703"
        Me.Label108.Text = "$Einschaltverzögerung"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Dock = System.Windows.Forms.DockStyle.Fill
    End Sub

End Class
