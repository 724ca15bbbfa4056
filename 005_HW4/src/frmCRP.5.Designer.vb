Partial Class frmCRP
    Inherits HW4.MyBaseForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist nur mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.cbAIn2UnitAuto.Name = "cbAIn2UnitAuto"
        Me.cbAIn2UnitAuto.Size = New System.Drawing.Size(224, 22)
        Me.cbAIn2UnitAuto.TabIndex = 1
        Me.cbAIn2UnitAuto.Tag = "606"
        Me.cbAIn2UnitAuto.Text = "$automatisch"
        Me.cbAIn2UnitAuto.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 3
        Me.tlpAIn2.SetColumnSpan(Me.TableLayoutPanel12, 2)
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label89, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label90, 1, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label91, 2, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(187, 191)
        Me.TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(309, 24)
        Me.TableLayoutPanel12.TabIndex = 9
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label89.Location = New System.Drawing.Point(3, 0)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(97, 24)
        Me.Label89.TabIndex = 0
        Me.Label89.Tag = "608"
        Me.Label89.Text = "$Low"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label90.Location = New System.Drawing.Point(106, 0)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(97, 24)
        Me.Label90.TabIndex = 0
        Me.Label90.Tag = "609"
        Me.Label90.Text = "$High"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label91.Location = New System.Drawing.Point(209, 0)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(97, 24)
        Me.Label91.TabIndex = 0
        Me.Label91.Tag = "610"
        Me.Label91.Text = "$Hysterese"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 3
        Me.tlpAIn2.SetColumnSpan(Me.TableLayoutPanel13, 2)
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel13.Controls.Add(Me.tbAIn2AlarmLow, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.tbAIn2AlarmHigh, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.tbAIn2AlarmHy, 2, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(187, 215)
        Me.TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(309, 24)
        Me.TableLayoutPanel13.TabIndex = 10
        '
        'tbAIn2AlarmLow
        '
        Me.tbAIn2AlarmLow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn2AlarmLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmAnalogIn2Low", True))
        Me.tbAIn2AlarmLow.Location = New System.Drawing.Point(3, 1)
        Me.tbAIn2AlarmLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn2AlarmLow.Name = "tbAIn2AlarmLow"
        Me.tbAIn2AlarmLow.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn2AlarmLow.TabIndex = 0
        '
        'tbAIn2AlarmHigh
        '
        Me.tbAIn2AlarmHigh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn2AlarmHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmAnalogIn2Hi", True))
        Me.tbAIn2AlarmHigh.Location = New System.Drawing.Point(106, 1)
        Me.tbAIn2AlarmHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn2AlarmHigh.Name = "tbAIn2AlarmHigh"
        Me.tbAIn2AlarmHigh.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn2AlarmHigh.TabIndex = 0
        '
        'tbAIn2AlarmHy
        '
        Me.tbAIn2AlarmHy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn2AlarmHy.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmAnalogIn2Hy", True))
        Me.tbAIn2AlarmHy.Location = New System.Drawing.Point(209, 1)
        Me.tbAIn2AlarmHy.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn2AlarmHy.Name = "tbAIn2AlarmHy"
        Me.tbAIn2AlarmHy.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn2AlarmHy.TabIndex = 0
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 3
        Me.tlpAIn2.SetColumnSpan(Me.TableLayoutPanel14, 2)
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel14.Controls.Add(Me.tbAIn2FixValue, 0, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(187, 239)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(309, 24)
        Me.TableLayoutPanel14.TabIndex = 11
        '
        'tbAIn2FixValue
        '
        Me.tbAIn2FixValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbAIn2FixValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValueAnalogIn2", True))
        Me.tbAIn2FixValue.Location = New System.Drawing.Point(3, 1)
        Me.tbAIn2FixValue.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn2FixValue.Name = "tbAIn2FixValue"
        Me.tbAIn2FixValue.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn2FixValue.TabIndex = 0
        '
        'cbAIn2Type
        '
        Me.tlpAIn2.SetColumnSpan(Me.cbAIn2Type, 2)
        Me.cbAIn2Type.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbAIn2Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAIn2Type.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbAIn2Type.FormattingEnabled = True
        Me.cbAIn2Type.Location = New System.Drawing.Point(169, 84)
        Me.cbAIn2Type.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbAIn2Type.Name = "cbAIn2Type"
        Me.cbAIn2Type.Size = New System.Drawing.Size(174, 23)
        Me.cbAIn2Type.TabIndex = 5
        '
        'pnlOut1
        '
        Me.pnlOut1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlOut1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOut1.Controls.Add(Me.TableLayoutPanel16)
        Me.pnlOut1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOut1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlOut1.ForeColor = System.Drawing.Color.Navy
        Me.pnlOut1.Location = New System.Drawing.Point(0, 0)
        Me.pnlOut1.Name = "pnlOut1"
        Me.pnlOut1.Size = New System.Drawing.Size(510, 300)
        Me.pnlOut1.TabIndex = 122
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.Controls.Add(Me.Label143, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label145, 0, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.Label152, 0, 4)
        Me.TableLayoutPanel16.Controls.Add(Me.Label153, 0, 5)
        Me.TableLayoutPanel16.Controls.Add(Me.lblOut1Load, 0, 7)
        Me.TableLayoutPanel16.Controls.Add(Me.TableLayoutPanel24, 1, 5)
        Me.TableLayoutPanel16.Controls.Add(Me.cbOut1Select, 1, 4)
        Me.TableLayoutPanel16.Controls.Add(Me.cbOut1Range, 1, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.tlpOut1Load, 1, 7)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel16.RowCount = 9
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel16.TabIndex = 0
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.TableLayoutPanel16.SetColumnSpan(Me.Label143, 3)
        Me.Label143.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label143.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label143.Location = New System.Drawing.Point(13, 10)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(480, 25)
        Me.Label143.TabIndex = 0
        Me.Label143.Tag = "69"
        Me.Label143.Text = "$Analog Output 1"
        Me.Label143.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label145.Location = New System.Drawing.Point(13, 47)
        Me.Label145.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(150, 24)
        Me.Label145.TabIndex = 1
        Me.Label145.Tag = "1600"
        Me.Label145.Text = "$Endstufe"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label152.Location = New System.Drawing.Point(13, 83)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(150, 24)
        Me.Label152.TabIndex = 4
        Me.Label152.Tag = "1601"
        Me.Label152.Text = "$Messgrösse"
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label153.Location = New System.Drawing.Point(13, 107)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(150, 24)
        Me.Label153.TabIndex = 4
        Me.Label153.Tag = "1602"
        Me.Label153.Text = "$Bereich"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOut1Load
        '
        Me.lblOut1Load.AutoSize = True
        Me.lblOut1Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOut1Load.Location = New System.Drawing.Point(13, 143)
        Me.lblOut1Load.Name = "lblOut1Load"
        Me.lblOut1Load.Size = New System.Drawing.Size(150, 24)
        Me.lblOut1Load.TabIndex = 4
        Me.lblOut1Load.Tag = "1603"
        Me.lblOut1Load.Text = "$Bürde"
        Me.lblOut1Load.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel24.ColumnCount = 3
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.tbOut1Low, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.tbOut1High, 2, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Label162, 1, 0)
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(166, 107)
        Me.TableLayoutPanel24.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(161, 24)
        Me.TableLayoutPanel24.TabIndex = 6
        '
        'tbOut1Low
        '
        Me.tbOut1Low.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out1Low", True))
        Me.tbOut1Low.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOut1Low.Location = New System.Drawing.Point(3, 1)
        Me.tbOut1Low.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbOut1Low.Name = "tbOut1Low"
        Me.tbOut1Low.Size = New System.Drawing.Size(66, 22)
        Me.tbOut1Low.TabIndex = 0
        '
        'tbOut1High
        '
        Me.tbOut1High.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out1Hi", True))
        Me.tbOut1High.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOut1High.Location = New System.Drawing.Point(91, 1)
        Me.tbOut1High.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbOut1High.Name = "tbOut1High"
        Me.tbOut1High.Size = New System.Drawing.Size(67, 22)
        Me.tbOut1High.TabIndex = 0
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label162.Location = New System.Drawing.Point(75, 0)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(10, 24)
        Me.Label162.TabIndex = 1
        Me.Label162.Text = "-"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbOut1Select
        '
        Me.cbOut1Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut1Select.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut1Select.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut1Select.FormattingEnabled = True
        Me.cbOut1Select.Location = New System.Drawing.Point(169, 84)
        Me.cbOut1Select.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut1Select.Name = "cbOut1Select"
        Me.cbOut1Select.Size = New System.Drawing.Size(155, 23)
        Me.cbOut1Select.TabIndex = 5
        '
        'cbOut1Range
        '
        Me.cbOut1Range.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut1Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut1Range.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut1Range.FormattingEnabled = True
        Me.cbOut1Range.Location = New System.Drawing.Point(169, 48)
        Me.cbOut1Range.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut1Range.Name = "cbOut1Range"
        Me.cbOut1Range.Size = New System.Drawing.Size(155, 23)
        Me.cbOut1Range.TabIndex = 12
        '
        'tlpOut1Load
        '
        Me.tlpOut1Load.ColumnCount = 2
        Me.tlpOut1Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpOut1Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tlpOut1Load.Controls.Add(Me.tbOut1Load, 0, 0)
        Me.tlpOut1Load.Controls.Add(Me.Label16, 1, 0)
        Me.tlpOut1Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOut1Load.Location = New System.Drawing.Point(166, 143)
        Me.tlpOut1Load.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOut1Load.Name = "tlpOut1Load"
        Me.tlpOut1Load.RowCount = 1
        Me.tlpOut1Load.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOut1Load.Size = New System.Drawing.Size(161, 24)
        Me.tlpOut1Load.TabIndex = 14
        '
        'tbOut1Load
        '
        Me.tbOut1Load.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out1LoadResistor", True))
        Me.tbOut1Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOut1Load.Location = New System.Drawing.Point(3, 1)
        Me.tbOut1Load.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbOut1Load.Name = "tbOut1Load"
        Me.tbOut1Load.Size = New System.Drawing.Size(66, 22)
        Me.tbOut1Load.TabIndex = 13
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(75, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 24)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "[Ω]"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOut2
        '
        Me.pnlOut2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlOut2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOut2.Controls.Add(Me.TableLayoutPanel25)
        Me.pnlOut2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOut2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlOut2.ForeColor = System.Drawing.Color.Navy
        Me.pnlOut2.Location = New System.Drawing.Point(0, 0)
        Me.pnlOut2.Name = "pnlOut2"
        Me.pnlOut2.Size = New System.Drawing.Size(510, 300)
        Me.pnlOut2.TabIndex = 123
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel25.ColumnCount = 3
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel25.Controls.Add(Me.Label150, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Label151, 0, 2)
        Me.TableLayoutPanel25.Controls.Add(Me.Label161, 0, 4)
        Me.TableLayoutPanel25.Controls.Add(Me.Label163, 0, 5)
        Me.TableLayoutPanel25.Controls.Add(Me.lblOut2Load, 0, 7)
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel26, 1, 5)
        Me.TableLayoutPanel25.Controls.Add(Me.cbOut2Select, 1, 4)
        Me.TableLayoutPanel25.Controls.Add(Me.cbOut2Range, 1, 2)
        Me.TableLayoutPanel25.Controls.Add(Me.tlpOut2Load, 1, 7)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel25.RowCount = 9
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel25.TabIndex = 0
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.TableLayoutPanel25.SetColumnSpan(Me.Label150, 3)
        Me.Label150.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label150.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label150.Location = New System.Drawing.Point(13, 10)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(480, 25)
        Me.Label150.TabIndex = 0
        Me.Label150.Tag = "70"
        Me.Label150.Text = "$Analog Output 2"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label151.Location = New System.Drawing.Point(13, 47)
        Me.Label151.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(150, 24)
        Me.Label151.TabIndex = 1
        Me.Label151.Tag = "1600"
        Me.Label151.Text = "$Endstufe"
        Me.Label151.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label161.Location = New System.Drawing.Point(13, 83)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(150, 24)
        Me.Label161.TabIndex = 4
        Me.Label161.Tag = "1601"
        Me.Label161.Text = "$Messgrösse"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label163.Location = New System.Drawing.Point(13, 107)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(150, 24)
        Me.Label163.TabIndex = 4
        Me.Label163.Tag = "1602"
        Me.Label163.Text = "$Bereich"
        Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOut2Load
        '
        Me.lblOut2Load.AutoSize = True
        Me.lblOut2Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOut2Load.Location = New System.Drawing.Point(13, 143)
        Me.lblOut2Load.Name = "lblOut2Load"
        Me.lblOut2Load.Size = New System.Drawing.Size(150, 24)
        Me.lblOut2Load.TabIndex = 4
        Me.lblOut2Load.Tag = "1603"
        Me.lblOut2Load.Text = "$Bürde"
        Me.lblOut2Load.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel26.ColumnCount = 3
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.TextBox1, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.TextBox2, 2, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label168, 1, 0)
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(166, 107)
        Me.TableLayoutPanel26.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(161, 24)
        Me.TableLayoutPanel26.TabIndex = 6
        '
        'TextBox1
        '
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out2Low", True))
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(3, 1)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(66, 22)
        Me.TextBox1.TabIndex = 0
        '
        'TextBox2
        '
        Me.TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out2Hi", True))
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.Location = New System.Drawing.Point(91, 1)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(67, 22)
        Me.TextBox2.TabIndex = 0
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label168.Location = New System.Drawing.Point(75, 0)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(10, 24)
        Me.Label168.TabIndex = 1
        Me.Label168.Text = "-"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbOut2Select
        '
        Me.cbOut2Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut2Select.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut2Select.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut2Select.FormattingEnabled = True
        Me.cbOut2Select.Location = New System.Drawing.Point(169, 84)
        Me.cbOut2Select.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut2Select.Name = "cbOut2Select"
        Me.cbOut2Select.Size = New System.Drawing.Size(155, 23)
        Me.cbOut2Select.TabIndex = 5
        '
        'cbOut2Range
        '
        Me.cbOut2Range.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut2Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut2Range.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut2Range.FormattingEnabled = True
        Me.cbOut2Range.Location = New System.Drawing.Point(169, 48)
        Me.cbOut2Range.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut2Range.Name = "cbOut2Range"
        Me.cbOut2Range.Size = New System.Drawing.Size(155, 23)
        Me.cbOut2Range.TabIndex = 12
        '
        'tlpOut2Load
        '
        Me.tlpOut2Load.ColumnCount = 2
        Me.tlpOut2Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpOut2Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tlpOut2Load.Controls.Add(Me.TextBox15, 0, 0)
        Me.tlpOut2Load.Controls.Add(Me.Label22, 1, 0)
        Me.tlpOut2Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOut2Load.Location = New System.Drawing.Point(166, 143)
        Me.tlpOut2Load.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOut2Load.Name = "tlpOut2Load"
        Me.tlpOut2Load.RowCount = 1
        Me.tlpOut2Load.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOut2Load.Size = New System.Drawing.Size(161, 24)
        Me.tlpOut2Load.TabIndex = 15
        '
        'TextBox15
        '
        Me.TextBox15.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out2LoadResistor", True))
        Me.TextBox15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox15.Location = New System.Drawing.Point(3, 1)
        Me.TextBox15.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(66, 22)
        Me.TextBox15.TabIndex = 13
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Location = New System.Drawing.Point(75, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 24)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "[Ω]"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOut3
        '
        Me.pnlOut3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlOut3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOut3.Controls.Add(Me.TableLayoutPanel27)
        Me.pnlOut3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOut3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlOut3.ForeColor = System.Drawing.Color.Navy
        Me.pnlOut3.Location = New System.Drawing.Point(0, 0)
        Me.pnlOut3.Name = "pnlOut3"
        Me.pnlOut3.Size = New System.Drawing.Size(510, 300)
        Me.pnlOut3.TabIndex = 124
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel27.ColumnCount = 3
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel27.Controls.Add(Me.Label169, 0, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.Label170, 0, 2)
        Me.TableLayoutPanel27.Controls.Add(Me.Label171, 0, 4)
        Me.TableLayoutPanel27.Controls.Add(Me.Label172, 0, 5)
        Me.TableLayoutPanel27.Controls.Add(Me.lblOut3Load, 0, 7)
        Me.TableLayoutPanel27.Controls.Add(Me.TableLayoutPanel28, 1, 5)
        Me.TableLayoutPanel27.Controls.Add(Me.cbOut3Select, 1, 4)
        Me.TableLayoutPanel27.Controls.Add(Me.cbOut3Range, 1, 2)
        Me.TableLayoutPanel27.Controls.Add(Me.tlpOut3Load, 1, 7)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel27.RowCount = 9
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel27.TabIndex = 0
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.TableLayoutPanel27.SetColumnSpan(Me.Label169, 3)
        Me.Label169.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label169.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label169.Location = New System.Drawing.Point(13, 10)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(480, 25)
        Me.Label169.TabIndex = 0
        Me.Label169.Tag = "71"
        Me.Label169.Text = "$Analog Output 3"
        Me.Label169.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label170.Location = New System.Drawing.Point(13, 47)
        Me.Label170.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(150, 24)
        Me.Label170.TabIndex = 1
        Me.Label170.Tag = "1600"
        Me.Label170.Text = "$Endstufe"
        Me.Label170.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label171.Location = New System.Drawing.Point(13, 83)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(150, 24)
        Me.Label171.TabIndex = 4
        Me.Label171.Tag = "1601"
        Me.Label171.Text = "$Messgrösse"
        Me.Label171.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label172.Location = New System.Drawing.Point(13, 107)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(150, 24)
        Me.Label172.TabIndex = 4
        Me.Label172.Tag = "1602"
        Me.Label172.Text = "$Bereich"
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOut3Load
        '
        Me.lblOut3Load.AutoSize = True
        Me.lblOut3Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOut3Load.Location = New System.Drawing.Point(13, 143)
        Me.lblOut3Load.Name = "lblOut3Load"
        Me.lblOut3Load.Size = New System.Drawing.Size(150, 24)
        Me.lblOut3Load.TabIndex = 4
        Me.lblOut3Load.Tag = "1603"
        Me.lblOut3Load.Text = "$Bürde"
        Me.lblOut3Load.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel28.ColumnCount = 3
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.TextBox5, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TextBox6, 2, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.Label174, 1, 0)
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(166, 107)
        Me.TableLayoutPanel28.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(161, 24)
        Me.TableLayoutPanel28.TabIndex = 6
        '
        'TextBox5
        '
        Me.TextBox5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out3Low", True))
        Me.TextBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox5.Location = New System.Drawing.Point(3, 1)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(66, 22)
        Me.TextBox5.TabIndex = 0
        '
        'TextBox6
        '
        Me.TextBox6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out3Hi", True))
        Me.TextBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6.Location = New System.Drawing.Point(91, 1)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(67, 22)
        Me.TextBox6.TabIndex = 0
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label174.Location = New System.Drawing.Point(75, 0)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(10, 24)
        Me.Label174.TabIndex = 1
        Me.Label174.Text = "-"
        Me.Label174.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbOut3Select
        '
        Me.cbOut3Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut3Select.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut3Select.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut3Select.FormattingEnabled = True
        Me.cbOut3Select.Location = New System.Drawing.Point(169, 84)
        Me.cbOut3Select.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut3Select.Name = "cbOut3Select"
        Me.cbOut3Select.Size = New System.Drawing.Size(155, 23)
        Me.cbOut3Select.TabIndex = 5
        '
        'cbOut3Range
        '
        Me.cbOut3Range.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut3Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut3Range.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut3Range.FormattingEnabled = True
        Me.cbOut3Range.Location = New System.Drawing.Point(169, 48)
        Me.cbOut3Range.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut3Range.Name = "cbOut3Range"
        Me.cbOut3Range.Size = New System.Drawing.Size(155, 23)
        Me.cbOut3Range.TabIndex = 12
        '
        'tlpOut3Load
        '
        Me.tlpOut3Load.ColumnCount = 2
        Me.tlpOut3Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpOut3Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tlpOut3Load.Controls.Add(Me.TextBox3, 0, 0)
        Me.tlpOut3Load.Controls.Add(Me.Label23, 1, 0)
        Me.tlpOut3Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOut3Load.Location = New System.Drawing.Point(166, 143)
        Me.tlpOut3Load.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOut3Load.Name = "tlpOut3Load"
        Me.tlpOut3Load.RowCount = 1
        Me.tlpOut3Load.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOut3Load.Size = New System.Drawing.Size(161, 24)
        Me.tlpOut3Load.TabIndex = 15
        '
        'TextBox3
        '
        Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out3LoadResistor", True))
        Me.TextBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox3.Location = New System.Drawing.Point(3, 1)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(66, 22)
        Me.TextBox3.TabIndex = 13
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.Location = New System.Drawing.Point(75, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 24)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "[Ω]"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOut4
        '
        Me.pnlOut4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlOut4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOut4.Controls.Add(Me.TableLayoutPanel29)
        Me.pnlOut4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOut4.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlOut4.ForeColor = System.Drawing.Color.Navy
        Me.pnlOut4.Location = New System.Drawing.Point(0, 0)
        Me.pnlOut4.Name = "pnlOut4"
        Me.pnlOut4.Size = New System.Drawing.Size(510, 300)
        Me.pnlOut4.TabIndex = 125
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel29.ColumnCount = 3
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel29.Controls.Add(Me.Label175, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.Label176, 0, 2)
        Me.TableLayoutPanel29.Controls.Add(Me.Label177, 0, 4)
        Me.TableLayoutPanel29.Controls.Add(Me.Label178, 0, 5)
        Me.TableLayoutPanel29.Controls.Add(Me.lblOut4Load, 0, 7)
        Me.TableLayoutPanel29.Controls.Add(Me.TableLayoutPanel30, 1, 5)
        Me.TableLayoutPanel29.Controls.Add(Me.cbOut4Select, 1, 4)
        Me.TableLayoutPanel29.Controls.Add(Me.cbOut4Range, 1, 2)
        Me.TableLayoutPanel29.Controls.Add(Me.tlpOut4Load, 1, 7)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel29.RowCount = 9
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel29.TabIndex = 0
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.TableLayoutPanel29.SetColumnSpan(Me.Label175, 3)
        Me.Label175.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label175.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label175.Location = New System.Drawing.Point(13, 10)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(480, 25)
        Me.Label175.TabIndex = 0
        Me.Label175.Tag = "72"
        Me.Label175.Text = "$Analog Output 4"
        Me.Label175.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label176.Location = New System.Drawing.Point(13, 47)
        Me.Label176.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(150, 24)
        Me.Label176.TabIndex = 1
        Me.Label176.Tag = "1600"
        Me.Label176.Text = "$Endstufe"
        Me.Label176.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label177.Location = New System.Drawing.Point(13, 83)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(150, 24)
        Me.Label177.TabIndex = 4
        Me.Label177.Tag = "1601"
        Me.Label177.Text = "$Messgrösse"
        Me.Label177.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label178.Location = New System.Drawing.Point(13, 107)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(150, 24)
        Me.Label178.TabIndex = 4
        Me.Label178.Tag = "1602"
        Me.Label178.Text = "$Bereich"
        Me.Label178.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOut4Load
        '
        Me.lblOut4Load.AutoSize = True
        Me.lblOut4Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOut4Load.Location = New System.Drawing.Point(13, 143)
        Me.lblOut4Load.Name = "lblOut4Load"
        Me.lblOut4Load.Size = New System.Drawing.Size(150, 24)
        Me.lblOut4Load.TabIndex = 4
        Me.lblOut4Load.Tag = "1603"
        Me.lblOut4Load.Text = "$Bürde"
        Me.lblOut4Load.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel30.ColumnCount = 3
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.TextBox8, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.TextBox9, 2, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.Label180, 1, 0)
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(166, 107)
        Me.TableLayoutPanel30.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(161, 24)
        Me.TableLayoutPanel30.TabIndex = 6
        '
        'TextBox8
        '
        Me.TextBox8.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out4Low", True))
        Me.TextBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox8.Location = New System.Drawing.Point(3, 1)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(66, 22)
        Me.TextBox8.TabIndex = 0
        '
        'TextBox9
        '
        Me.TextBox9.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out4Hi", True))
        Me.TextBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox9.Location = New System.Drawing.Point(91, 1)
        Me.TextBox9.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(67, 22)
        Me.TextBox9.TabIndex = 0
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label180.Location = New System.Drawing.Point(75, 0)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(10, 24)
        Me.Label180.TabIndex = 1
        Me.Label180.Text = "-"
        Me.Label180.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbOut4Select
        '
        Me.cbOut4Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut4Select.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut4Select.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut4Select.FormattingEnabled = True
        Me.cbOut4Select.Location = New System.Drawing.Point(169, 84)
        Me.cbOut4Select.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut4Select.Name = "cbOut4Select"
        Me.cbOut4Select.Size = New System.Drawing.Size(155, 23)
        Me.cbOut4Select.TabIndex = 5
        '
        'cbOut4Range
        '
        Me.cbOut4Range.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOut4Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOut4Range.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbOut4Range.FormattingEnabled = True
        Me.cbOut4Range.Location = New System.Drawing.Point(169, 48)
        Me.cbOut4Range.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbOut4Range.Name = "cbOut4Range"
        Me.cbOut4Range.Size = New System.Drawing.Size(155, 23)
        Me.cbOut4Range.TabIndex = 12
        '
        'tlpOut4Load
        '
        Me.tlpOut4Load.ColumnCount = 2
        Me.tlpOut4Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpOut4Load.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tlpOut4Load.Controls.Add(Me.TextBox7, 0, 0)
        Me.tlpOut4Load.Controls.Add(Me.Label24, 1, 0)
        Me.tlpOut4Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOut4Load.Location = New System.Drawing.Point(166, 143)
        Me.tlpOut4Load.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOut4Load.Name = "tlpOut4Load"
        Me.tlpOut4Load.RowCount = 1
        Me.tlpOut4Load.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOut4Load.Size = New System.Drawing.Size(161, 24)
        Me.tlpOut4Load.TabIndex = 16
        '
        'TextBox7
        '
        Me.TextBox7.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Out4LoadResistor", True))
        Me.TextBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox7.Location = New System.Drawing.Point(3, 1)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(66, 22)
        Me.TextBox7.TabIndex = 13
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Location = New System.Drawing.Point(75, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 24)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "[Ω]"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMaintenance
        '
        Me.pnlMaintenance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMaintenance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMaintenance.Controls.Add(Me.TableLayoutPanel19)
        Me.pnlMaintenance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMaintenance.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlMaintenance.ForeColor = System.Drawing.Color.Navy
        Me.pnlMaintenance.Location = New System.Drawing.Point(0, 0)
        Me.pnlMaintenance.Name = "pnlMaintenance"
        Me.pnlMaintenance.Size = New System.Drawing.Size(510, 300)
        Me.pnlMaintenance.TabIndex = 110
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel19.ColumnCount = 3
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.Controls.Add(Me.Label11, 0, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.lblMaintenanceStatus, 1, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.llEnableDisableMaintenance, 1, 3)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel19.RowCount = 5
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel19.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(13, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 24)
        Me.Label11.TabIndex = 1
        Me.Label11.Tag = "1700"
        Me.Label11.Text = "$Status"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.Location = New System.Drawing.Point(13, 10)
    End Sub

End Class
