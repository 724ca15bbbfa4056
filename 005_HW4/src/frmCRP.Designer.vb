Partial Class frmCRP
    Inherits HW4.MyBaseForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

    Label52.Size = New System.Drawing.Size(150, 24)
    Label52.TabIndex = 1
    Label52.Tag = "504"
    Label52.Text = "$Text Low"
    Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label53
    '
    Label53.AutoSize = true
    Label53.Dock = System.Windows.Forms.DockStyle.Fill
    Label53.Location = New System.Drawing.Point(13, 167)
    Label53.Name = "Label53"
    Label53.Size = New System.Drawing.Size(150, 24)
    Label53.TabIndex = 1
    Label53.Tag = "505"
    Label53.Text = "$Text High"
    Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'tbDig1Desc
    '
    Me.tlpDigIn1.SetColumnSpan(Me.tbDig1Desc,2)
    Me.tbDig1Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionDigitalIn1", true))
    Me.tbDig1Desc.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tbDig1Desc.Location = New System.Drawing.Point(169, 48)
    Me.tbDig1Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbDig1Desc.MaxLength = 12
    Me.tbDig1Desc.MinimumSize = New System.Drawing.Size(200, 4)
    Me.tbDig1Desc.Name = "tbDig1Desc"
    Me.tbDig1Desc.Size = New System.Drawing.Size(200, 22)
    Me.tbDig1Desc.TabIndex = 2
    '
    'tbDig1DescLow
    '
    Me.tlpDigIn1.SetColumnSpan(Me.tbDig1DescLow,2)
    Me.tbDig1DescLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionDigitalIn1Low", true))
    Me.tbDig1DescLow.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tbDig1DescLow.Location = New System.Drawing.Point(169, 144)
    Me.tbDig1DescLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbDig1DescLow.MaxLength = 20
    Me.tbDig1DescLow.Name = "tbDig1DescLow"
    Me.tbDig1DescLow.Size = New System.Drawing.Size(200, 22)
    Me.tbDig1DescLow.TabIndex = 2
    '
    'tbDig1DescHigh
    '
    Me.tlpDigIn1.SetColumnSpan(Me.tbDig1DescHigh,2)
    Me.tbDig1DescHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionDigitalIn1High", true))
    Me.tbDig1DescHigh.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tbDig1DescHigh.Location = New System.Drawing.Point(169, 168)
    Me.tbDig1DescHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbDig1DescHigh.MaxLength = 20
    Me.tbDig1DescHigh.Name = "tbDig1DescHigh"
    Me.tbDig1DescHigh.Size = New System.Drawing.Size(200, 22)
    Me.tbDig1DescHigh.TabIndex = 2
    '
    'cbDig1AlarmEnable
    '
    Me.cbDig1AlarmEnable.AutoSize = true
    Me.cbDig1AlarmEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AlarmDigitalIn1Enable", true))
    Me.cbDig1AlarmEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbDig1AlarmEnable.Location = New System.Drawing.Point(169, 86)
    Me.cbDig1AlarmEnable.Name = "cbDig1AlarmEnable"
    Me.cbDig1AlarmEnable.Size = New System.Drawing.Size(15, 18)
    Me.cbDig1AlarmEnable.TabIndex = 3
    Me.cbDig1AlarmEnable.UseVisualStyleBackColor = true
    '
    'cbDig1FixEnable
    '
    Me.cbDig1FixEnable.AutoSize = true
    Me.cbDig1FixEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValueDigitalIn1Enable", true))
    Me.cbDig1FixEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbDig1FixEnable.Location = New System.Drawing.Point(169, 110)
    Me.cbDig1FixEnable.Name = "cbDig1FixEnable"
    Me.cbDig1FixEnable.Size = New System.Drawing.Size(15, 18)
    Me.cbDig1FixEnable.TabIndex = 3
    Me.cbDig1FixEnable.UseVisualStyleBackColor = true
    '
    'cbDig1AlarmValue
    '
    Me.cbDig1AlarmValue.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.cbDig1AlarmValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbDig1AlarmValue.Font = New System.Drawing.Font("Arial", 9!)
    Me.cbDig1AlarmValue.FormattingEnabled = true
    Me.cbDig1AlarmValue.Location = New System.Drawing.Point(190, 84)
    Me.cbDig1AlarmValue.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbDig1AlarmValue.Name = "cbDig1AlarmValue"
    Me.cbDig1AlarmValue.Size = New System.Drawing.Size(100, 23)
    Me.cbDig1AlarmValue.TabIndex = 4
    '
    'cbDig1FixValue
    '
    Me.cbDig1FixValue.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.cbDig1FixValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbDig1FixValue.Font = New System.Drawing.Font("Arial", 9!)
    Me.cbDig1FixValue.FormattingEnabled = true
    Me.cbDig1FixValue.Location = New System.Drawing.Point(190, 108)
    Me.cbDig1FixValue.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbDig1FixValue.Name = "cbDig1FixValue"
    Me.cbDig1FixValue.Size = New System.Drawing.Size(100, 23)
    Me.cbDig1FixValue.TabIndex = 4
    '
    'pnlDisplay
    '
    Me.pnlDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
    Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlDisplay.Controls.Add(Me.tlpDisplay)
    Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlDisplay.Font = New System.Drawing.Font("Arial", 9.75!)
    Me.pnlDisplay.ForeColor = System.Drawing.Color.Navy
    Me.pnlDisplay.Location = New System.Drawing.Point(0, 0)
    Me.pnlDisplay.Name = "pnlDisplay"
    Me.pnlDisplay.Size = New System.Drawing.Size(510, 300)
    Me.pnlDisplay.TabIndex = 109
    '
    'tlpDisplay
    '
    Me.tlpDisplay.BackColor = System.Drawing.Color.Transparent
    Me.tlpDisplay.ColumnCount = 4
    Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.tlpDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.tlpDisplay.Controls.Add(Me.Label35, 0, 0)
    Me.tlpDisplay.Controls.Add(Me.Label36, 0, 2)
    Me.tlpDisplay.Controls.Add(Me.Label45, 0, 5)
    Me.tlpDisplay.Controls.Add(Me.btDispPixColor, 1, 5)
    Me.tlpDisplay.Controls.Add(Me.tbDispBrightness, 1, 2)
    Me.tlpDisplay.Controls.Add(Me.Label37, 0, 3)
    Me.tlpDisplay.Controls.Add(Me.btDispBackColor, 1, 3)
    Me.tlpDisplay.Controls.Add(Me.Label47, 0, 6)
    Me.tlpDisplay.Controls.Add(Me.btDispPixAlarmColor, 1, 6)
    Me.tlpDisplay.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tlpDisplay.Location = New System.Drawing.Point(0, 0)
    Me.tlpDisplay.Name = "tlpDisplay"
    Me.tlpDisplay.Padding = New System.Windows.Forms.Padding(10)
    Me.tlpDisplay.RowCount = 8
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
    Me.tlpDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
    Me.tlpDisplay.Size = New System.Drawing.Size(506, 296)
    Me.tlpDisplay.TabIndex = 0
    '
    'Label35
    '
    Me.Label35.AutoSize = true
    Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label35.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
    Me.Label35.Location = New System.Drawing.Point(13, 10)
    Me.Label35.Name = "Label35"
    Me.Label35.Size = New System.Drawing.Size(150, 25)
    Me.Label35.TabIndex = 0
    Me.Label35.Tag = "42"
    Me.Label35.Text = "$Display"
    Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label36
    '
    Me.Label36.AutoSize = true
    Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label36.Location = New System.Drawing.Point(13, 47)
    Me.Label36.MinimumSize = New System.Drawing.Size(150, 0)
    Me.Label36.Name = "Label36"
    Me.Label36.Size = New System.Drawing.Size(150, 24)
    Me.Label36.TabIndex = 1
    Me.Label36.Tag = "400"
    Me.Label36.Text = "$Helligkeit"
    Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label45
    '
    Me.Label45.AutoSize = true
    Me.Label45.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label45.Location = New System.Drawing.Point(13, 107)
    Me.Label45.Name = "Label45"
    Me.Label45.Size = New System.Drawing.Size(150, 24)
    Me.Label45.TabIndex = 1
    Me.Label45.Tag = "402"
    Me.Label45.Text = "$Pixelfarbe"
    Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btDispPixColor
    '
    Me.btDispPixColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                Or System.Windows.Forms.AnchorStyles.Bottom _
                Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
    Me.btDispPixColor.BackColor = System.Drawing.Color.Yellow
    Me.btDispPixColor.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btDispPixColor.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.DevicePropertiesBindingSource, "PixelColor", true))
    Me.btDispPixColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btDispPixColor.ForeColor = System.Drawing.Color.Black
    Me.btDispPixColor.Location = New System.Drawing.Point(169, 110)
    Me.btDispPixColor.MaximumSize = New System.Drawing.Size(50, 0)
    Me.btDispPixColor.Name = "btDispPixColor"
    Me.btDispPixColor.Size = New System.Drawing.Size(50, 18)
    Me.btDispPixColor.TabIndex = 109
    Me.btDispPixColor.UseVisualStyleBackColor = false
    '
    'tbDispBrightness
    '
    Me.tbDispBrightness.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.tbDispBrightness.Location = New System.Drawing.Point(169, 48)
    Me.tbDispBrightness.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbDispBrightness.Maximum = 8
    Me.tbDispBrightness.Name = "tbDispBrightness"
    Me.tbDispBrightness.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.tbDispBrightness.Size = New System.Drawing.Size(104, 22)
    Me.tbDispBrightness.TabIndex = 111
    Me.tbDispBrightness.TickStyle = System.Windows.Forms.TickStyle.None
    Me.tbDispBrightness.Value = 4
    '
    'Label37
    '
    Me.Label37.AutoSize = true
    Me.Label37.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label37.Location = New System.Drawing.Point(13, 71)
    Me.Label37.Name = "Label37"
    Me.Label37.Size = New System.Drawing.Size(150, 24)
    Me.Label37.TabIndex = 112
    Me.Label37.Tag = "401"
    Me.Label37.Text = "$Hintergrundfarbe"
    Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btDispBackColor
    '
    Me.btDispBackColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                Or System.Windows.Forms.AnchorStyles.Bottom _
                Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
    Me.btDispBackColor.BackColor = System.Drawing.Color.Yellow
    Me.btDispBackColor.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btDispBackColor.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.DevicePropertiesBindingSource, "BackgroundColor", true))
    Me.btDispBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btDispBackColor.ForeColor = System.Drawing.Color.Black
    Me.btDispBackColor.Location = New System.Drawing.Point(169, 74)
    Me.btDispBackColor.MaximumSize = New System.Drawing.Size(50, 0)
    Me.btDispBackColor.Name = "btDispBackColor"
    Me.btDispBackColor.Size = New System.Drawing.Size(50, 18)
    Me.btDispBackColor.TabIndex = 109
    Me.btDispBackColor.UseVisualStyleBackColor = false
    '
    'Label47
    '
    Me.Label47.AutoSize = true
    Me.Label47.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label47.Location = New System.Drawing.Point(13, 131)
    Me.Label47.MinimumSize = New System.Drawing.Size(100, 0)
    Me.Label47.Name = "Label47"
    Me.Label47.Size = New System.Drawing.Size(150, 24)
    Me.Label47.TabIndex = 1
    Me.Label47.Tag = "404"
    Me.Label47.Text = "$Pixelfarbe Alarm"
    Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btDispPixAlarmColor
    '
    Me.btDispPixAlarmColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                Or System.Windows.Forms.AnchorStyles.Bottom _
                Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
    Me.btDispPixAlarmColor.BackColor = System.Drawing.Color.Yellow
    Me.btDispPixAlarmColor.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btDispPixAlarmColor.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Me.DevicePropertiesBindingSource, "PixelColorAlarm", true))
    Me.btDispPixAlarmColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btDispPixAlarmColor.ForeColor = System.Drawing.Color.Black
    Me.btDispPixAlarmColor.Location = New System.Drawing.Point(169, 134)
    Me.btDispPixAlarmColor.MaximumSize = New System.Drawing.Size(50, 0)
    Me.btDispPixAlarmColor.Name = "btDispPixAlarmColor"
    Me.btDispPixAlarmColor.Size = New System.Drawing.Size(50, 18)
    Me.btDispPixAlarmColor.TabIndex = 109
    Me.btDispPixAlarmColor.UseVisualStyleBackColor = false
    '
    'pnlProbe
    '
    Me.pnlProbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
    Me.pnlProbe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlProbe.Controls.Add(Me.TableLayoutPanel15)
    Me.pnlProbe.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlProbe.Font = New System.Drawing.Font("Arial", 9.75!)
    Me.pnlProbe.ForeColor = System.Drawing.Color.Navy
    Me.pnlProbe.Location = New System.Drawing.Point(0, 0)
    Me.pnlProbe.Name = "pnlProbe"
    Me.pnlProbe.Size = New System.Drawing.Size(510, 300)
    Me.pnlProbe.TabIndex = 119
    '
    'TableLayoutPanel15
    '
    Me.TableLayoutPanel15.BackColor = System.Drawing.Color.Transparent
    Me.TableLayoutPanel15.ColumnCount = 5
    Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25!))
    Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25!))
    Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25!))
    Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25!))
    Me.TableLayoutPanel15.Controls.Add(Me.Label18, 0, 0)
    Me.TableLayoutPanel15.Controls.Add(Me.Label20, 0, 2)
    Me.TableLayoutPanel15.Controls.Add(Me.Label144, 0, 3)
    Me.TableLayoutPanel15.Controls.Add(Me.lblProbeDescVers, 1, 2)
    Me.TableLayoutPanel15.Controls.Add(Me.cbProbeAlarmHumiEnable, 0, 6)
    Me.TableLayoutPanel15.Controls.Add(Me.cbProbeAlarmTempEnable, 0, 7)
    Me.TableLayoutPanel15.Controls.Add(Me.cbProbeAlarmCalcEnable, 0, 8)
    Me.TableLayoutPanel15.Controls.Add(Me.Label147, 1, 5)
    Me.TableLayoutPanel15.Controls.Add(Me.Label148, 2, 5)
    Me.TableLayoutPanel15.Controls.Add(Me.Label149, 3, 5)
    Me.TableLayoutPanel15.Controls.Add(Me.lblProbeHumiUnit, 4, 6)
    Me.TableLayoutPanel15.Controls.Add(Me.lblProbeTempUnit, 4, 7)
    Me.TableLayoutPanel15.Controls.Add(Me.cbProbeFixedHumiEnable, 0, 10)
    Me.TableLayoutPanel15.Controls.Add(Me.cbProbeFixedTempEnable, 0, 11)
    Me.TableLayoutPanel15.Controls.Add(Me.cbProbeFixedCalcEnable, 0, 12)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeHumiLowAlarm, 1, 6)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeHumiHighAlarm, 2, 6)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeHumiHysterse, 3, 6)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeTempLowAlarm, 1, 7)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeTempHighAlarm, 2, 7)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeTempHysterse, 3, 7)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeDescription, 1, 3)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeCalcLowAlarm, 1, 8)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeCalcHighAlarm, 2, 8)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeCalcHysterse, 3, 8)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeHumiFix, 3, 10)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeTempFix, 3, 11)
    Me.TableLayoutPanel15.Controls.Add(Me.tbProbeCalcFix, 3, 12)
    Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
    Me.TableLayoutPanel15.Padding = New System.Windows.Forms.Padding(10)
    Me.TableLayoutPanel15.RowCount = 14
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.TableLayoutPanel15.Size = New System.Drawing.Size(506, 296)
    Me.TableLayoutPanel15.TabIndex = 1
    '
    'Label18
    '
    Me.Label18.AutoSize = true
    Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label18.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
    Me.Label18.Location = New System.Drawing.Point(13, 10)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(150, 25)
    Me.Label18.TabIndex = 0
    Me.Label18.Tag = "63"
    Me.Label18.Text = "$Fühler"
    Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label20
    '
    Me.Label20.AutoSize = true
    Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label20.Location = New System.Drawing.Point(13, 40)
    Me.Label20.MinimumSize = New System.Drawing.Size(150, 0)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(150, 24)
    Me.Label20.TabIndex = 0
    Me.Label20.Tag = "1300"
    Me.Label20.Text = "$Seriennummer/Version"
    Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label144
    '
    Me.Label144.AutoSize = true
    Me.Label144.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label144.Location = New System.Drawing.Point(13, 64)
    Me.Label144.Name = "Label144"
    Me.Label144.Size = New System.Drawing.Size(150, 24)
    Me.Label144.TabIndex = 3
    Me.Label144.Tag = "1301"
    Me.Label144.Text = "$Beschreibung"
    Me.Label144.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblProbeDescVers
    '
    Me.lblProbeDescVers.AutoSize = true
    Me.TableLayoutPanel15.SetColumnSpan(Me.lblProbeDescVers, 3)
    Me.lblProbeDescVers.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblProbeDescVers.Location = New System.Drawing.Point(169, 40)
    Me.lblProbeDescVers.Name = "lblProbeDescVers"
    Me.lblProbeDescVers.Size = New System.Drawing.Size(240, 24)
    Me.lblProbeDescVers.TabIndex = 3
    Me.lblProbeDescVers.Text = "$Desc/$Ver"
    Me.lblProbeDescVers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cbProbeAlarmHumiEnable
    '
    Me.cbProbeAlarmHumiEnable.AutoSize = true
    Me.cbProbeAlarmHumiEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AlarmHumiEnable", true))
    Me.cbProbeAlarmHumiEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbProbeAlarmHumiEnable.Location = New System.Drawing.Point(13, 133)
    Me.cbProbeAlarmHumiEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbProbeAlarmHumiEnable.Name = "cbProbeAlarmHumiEnable"
    Me.cbProbeAlarmHumiEnable.Size = New System.Drawing.Size(150, 22)
    Me.cbProbeAlarmHumiEnable.TabIndex = 4
    Me.cbProbeAlarmHumiEnable.Tag = "1303"
    Me.cbProbeAlarmHumiEnable.Text = "$Feuchte"
    Me.cbProbeAlarmHumiEnable.UseVisualStyleBackColor = true
    '
    'cbProbeAlarmTempEnable
    '
    Me.cbProbeAlarmTempEnable.AutoSize = true
    Me.cbProbeAlarmTempEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AlarmTempEnable", true))
    Me.cbProbeAlarmTempEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbProbeAlarmTempEnable.Location = New System.Drawing.Point(13, 157)
    Me.cbProbeAlarmTempEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbProbeAlarmTempEnable.Name = "cbProbeAlarmTempEnable"
    Me.cbProbeAlarmTempEnable.Size = New System.Drawing.Size(150, 22)
    Me.cbProbeAlarmTempEnable.TabIndex = 4
    Me.cbProbeAlarmTempEnable.Tag = "1304"
    Me.cbProbeAlarmTempEnable.Text = "$Temperatur"
    Me.cbProbeAlarmTempEnable.UseVisualStyleBackColor = true
    '
    'cbProbeAlarmCalcEnable
    '
    Me.cbProbeAlarmCalcEnable.AutoSize = true
    Me.cbProbeAlarmCalcEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AlarmCalcEnable", true))
    Me.cbProbeAlarmCalcEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbProbeAlarmCalcEnable.Location = New System.Drawing.Point(13, 181)
    Me.cbProbeAlarmCalcEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbProbeAlarmCalcEnable.Name = "cbProbeAlarmCalcEnable"
    Me.cbProbeAlarmCalcEnable.Size = New System.Drawing.Size(150, 22)
    Me.cbProbeAlarmCalcEnable.TabIndex = 4
    Me.cbProbeAlarmCalcEnable.Tag = "1305"
    Me.cbProbeAlarmCalcEnable.Text = "$Berechnung"
    Me.cbProbeAlarmCalcEnable.UseVisualStyleBackColor = true
    '
    'Label147
    '
    Me.Label147.AutoSize = true
    Me.Label147.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label147.Location = New System.Drawing.Point(169, 112)
    Me.Label147.Name = "Label147"
    Me.Label147.Size = New System.Drawing.Size(76, 20)
    Me.Label147.TabIndex = 5
    Me.Label147.Tag = "1306"
    Me.Label147.Text = "$Lo-Alarm"
    Me.Label147.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'Label148
    '
    Me.Label148.AutoSize = true
    Me.Label148.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label148.Location = New System.Drawing.Point(251, 112)
    Me.Label148.Name = "Label148"
    Me.Label148.Size = New System.Drawing.Size(76, 20)
    Me.Label148.TabIndex = 5
    Me.Label148.Tag = "1307"
    Me.Label148.Text = "$Hi-Alarm"
    Me.Label148.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'Label149
    '
    Me.Label149.AutoSize = true
    Me.Label149.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label149.Location = New System.Drawing.Point(333, 112)
    Me.Label149.Name = "Label149"
    Me.Label149.Size = New System.Drawing.Size(76, 20)
    Me.Label149.TabIndex = 5
    Me.Label149.Tag = "1308"
    Me.Label149.Text = "$Hysterese"
    Me.Label149.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'lblProbeHumiUnit
    '
    Me.lblProbeHumiUnit.AutoSize = true
    Me.lblProbeHumiUnit.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblProbeHumiUnit.Location = New System.Drawing.Point(415, 132)
    Me.lblProbeHumiUnit.Name = "lblProbeHumiUnit"
    Me.lblProbeHumiUnit.Size = New System.Drawing.Size(78, 24)
    Me.lblProbeHumiUnit.TabIndex = 5
    Me.lblProbeHumiUnit.Text = "$%rh"
    Me.lblProbeHumiUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblProbeTempUnit
    '
    Me.lblProbeTempUnit.AutoSize = true
    Me.lblProbeTempUnit.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblProbeTempUnit.Location = New System.Drawing.Point(415, 156)
    Me.lblProbeTempUnit.Name = "lblProbeTempUnit"
    Me.lblProbeTempUnit.Size = New System.Drawing.Size(78, 24)
    Me.lblProbeTempUnit.TabIndex = 5
    Me.lblProbeTempUnit.Text = "$°C"
    Me.lblProbeTempUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cbProbeFixedHumiEnable
    '
    Me.cbProbeFixedHumiEnable.AutoSize = true
    Me.TableLayoutPanel15.SetColumnSpan(Me.cbProbeFixedHumiEnable, 3)
    Me.cbProbeFixedHumiEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValueHumiEnable", true))
    Me.cbProbeFixedHumiEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbProbeFixedHumiEnable.Location = New System.Drawing.Point(13, 217)
    Me.cbProbeFixedHumiEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbProbeFixedHumiEnable.Name = "cbProbeFixedHumiEnable"
    Me.cbProbeFixedHumiEnable.Size = New System.Drawing.Size(314, 22)
    Me.cbProbeFixedHumiEnable.TabIndex = 6
    Me.cbProbeFixedHumiEnable.Tag = "1309"
    Me.cbProbeFixedHumiEnable.Text = "$Festwert für Feuchte verwenden"
    Me.cbProbeFixedHumiEnable.UseVisualStyleBackColor = true
    '
    'cbProbeFixedTempEnable
    '
    Me.cbProbeFixedTempEnable.AutoSize = true
    Me.TableLayoutPanel15.SetColumnSpan(Me.cbProbeFixedTempEnable, 3)
    Me.cbProbeFixedTempEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValueTempEnable", true))
    Me.cbProbeFixedTempEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbProbeFixedTempEnable.Location = New System.Drawing.Point(13, 241)
    Me.cbProbeFixedTempEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbProbeFixedTempEnable.Name = "cbProbeFixedTempEnable"
    Me.cbProbeFixedTempEnable.Size = New System.Drawing.Size(314, 22)
    Me.cbProbeFixedTempEnable.TabIndex = 6
    Me.cbProbeFixedTempEnable.Tag = "1310"
    Me.cbProbeFixedTempEnable.Text = "$Festwert für Temperatur verwenden"
    Me.cbProbeFixedTempEnable.UseVisualStyleBackColor = true
    '
    'cbProbeFixedCalcEnable
    '
    Me.cbProbeFixedCalcEnable.AutoSize = true
    Me.TableLayoutPanel15.SetColumnSpan(Me.cbProbeFixedCalcEnable, 3)
    Me.cbProbeFixedCalcEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValueCalcEnable", true))
    Me.cbProbeFixedCalcEnable.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbProbeFixedCalcEnable.Location = New System.Drawing.Point(13, 265)
    Me.cbProbeFixedCalcEnable.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.cbProbeFixedCalcEnable.Name = "cbProbeFixedCalcEnable"
    Me.cbProbeFixedCalcEnable.Size = New System.Drawing.Size(314, 22)
    Me.cbProbeFixedCalcEnable.TabIndex = 6
    Me.cbProbeFixedCalcEnable.Tag = "1311"
    Me.cbProbeFixedCalcEnable.Text = "$Festwert für Berechnung verwenden"
    Me.cbProbeFixedCalcEnable.UseVisualStyleBackColor = true
    '
    'tbProbeHumiLowAlarm
    '
    Me.tbProbeHumiLowAlarm.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeHumiLowAlarm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmHumiLow", true))
    Me.tbProbeHumiLowAlarm.Location = New System.Drawing.Point(169, 133)
    Me.tbProbeHumiLowAlarm.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeHumiLowAlarm.Name = "tbProbeHumiLowAlarm"
    Me.tbProbeHumiLowAlarm.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeHumiLowAlarm.TabIndex = 7
    '
    'tbProbeHumiHighAlarm
    '
    Me.tbProbeHumiHighAlarm.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeHumiHighAlarm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmHumiHi", true))
    Me.tbProbeHumiHighAlarm.Location = New System.Drawing.Point(251, 133)
    Me.tbProbeHumiHighAlarm.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeHumiHighAlarm.Name = "tbProbeHumiHighAlarm"
    Me.tbProbeHumiHighAlarm.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeHumiHighAlarm.TabIndex = 7
    '
    'tbProbeHumiHysterse
    '
    Me.tbProbeHumiHysterse.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeHumiHysterse.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmHumiHy", true))
    Me.tbProbeHumiHysterse.Location = New System.Drawing.Point(333, 133)
    Me.tbProbeHumiHysterse.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeHumiHysterse.Name = "tbProbeHumiHysterse"
    Me.tbProbeHumiHysterse.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeHumiHysterse.TabIndex = 7
    '
    'tbProbeTempLowAlarm
    '
    Me.tbProbeTempLowAlarm.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeTempLowAlarm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmTempLow", true))
    Me.tbProbeTempLowAlarm.Location = New System.Drawing.Point(169, 157)
    Me.tbProbeTempLowAlarm.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeTempLowAlarm.Name = "tbProbeTempLowAlarm"
    Me.tbProbeTempLowAlarm.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeTempLowAlarm.TabIndex = 7
    '
    'tbProbeTempHighAlarm
    '
    Me.tbProbeTempHighAlarm.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeTempHighAlarm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmTempHi", true))
    Me.tbProbeTempHighAlarm.Location = New System.Drawing.Point(251, 157)
    Me.tbProbeTempHighAlarm.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeTempHighAlarm.Name = "tbProbeTempHighAlarm"
    Me.tbProbeTempHighAlarm.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeTempHighAlarm.TabIndex = 7
    '
    'tbProbeTempHysterse
    '
    Me.tbProbeTempHysterse.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeTempHysterse.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmTempHy", true))
    Me.tbProbeTempHysterse.Location = New System.Drawing.Point(333, 157)
    Me.tbProbeTempHysterse.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeTempHysterse.Name = "tbProbeTempHysterse"
    Me.tbProbeTempHysterse.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeTempHysterse.TabIndex = 7
    '
    'tbProbeDescription
    '
    Me.TableLayoutPanel15.SetColumnSpan(Me.tbProbeDescription, 3)
    Me.tbProbeDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionHC2", true))
    Me.tbProbeDescription.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tbProbeDescription.Location = New System.Drawing.Point(169, 65)
    Me.tbProbeDescription.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeDescription.MaxLength = 12
    Me.tbProbeDescription.Name = "tbProbeDescription"
    Me.tbProbeDescription.Size = New System.Drawing.Size(240, 22)
    Me.tbProbeDescription.TabIndex = 7
    '
    'tbProbeCalcLowAlarm
    '
    Me.tbProbeCalcLowAlarm.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeCalcLowAlarm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmCalcLow", true))
    Me.tbProbeCalcLowAlarm.Location = New System.Drawing.Point(169, 181)
    Me.tbProbeCalcLowAlarm.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeCalcLowAlarm.Name = "tbProbeCalcLowAlarm"
    Me.tbProbeCalcLowAlarm.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeCalcLowAlarm.TabIndex = 7
    '
    'tbProbeCalcHighAlarm
    '
    Me.tbProbeCalcHighAlarm.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeCalcHighAlarm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmCalcHi", true))
    Me.tbProbeCalcHighAlarm.Location = New System.Drawing.Point(251, 181)
    Me.tbProbeCalcHighAlarm.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeCalcHighAlarm.Name = "tbProbeCalcHighAlarm"
    Me.tbProbeCalcHighAlarm.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeCalcHighAlarm.TabIndex = 7
    '
    'tbProbeCalcHysterse
    '
    Me.tbProbeCalcHysterse.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeCalcHysterse.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmCalcHy", true))
    Me.tbProbeCalcHysterse.Location = New System.Drawing.Point(333, 181)
    Me.tbProbeCalcHysterse.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeCalcHysterse.Name = "tbProbeCalcHysterse"
    Me.tbProbeCalcHysterse.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeCalcHysterse.TabIndex = 7
    '
    'tbProbeHumiFix
    '
    Me.tbProbeHumiFix.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeHumiFix.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValueHumi", true))
    Me.tbProbeHumiFix.Location = New System.Drawing.Point(333, 217)
    Me.tbProbeHumiFix.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeHumiFix.Name = "tbProbeHumiFix"
    Me.tbProbeHumiFix.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeHumiFix.TabIndex = 7
    '
    'tbProbeTempFix
    '
    Me.tbProbeTempFix.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeTempFix.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValueTemp", true))
    Me.tbProbeTempFix.Location = New System.Drawing.Point(333, 241)
    Me.tbProbeTempFix.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeTempFix.Name = "tbProbeTempFix"
    Me.tbProbeTempFix.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeTempFix.TabIndex = 7
    '
    'tbProbeCalcFix
    '
    Me.tbProbeCalcFix.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbProbeCalcFix.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValueCalc", true))
    Me.tbProbeCalcFix.Location = New System.Drawing.Point(333, 265)
    Me.tbProbeCalcFix.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbProbeCalcFix.Name = "tbProbeCalcFix"
    Me.tbProbeCalcFix.Size = New System.Drawing.Size(60, 22)
    Me.tbProbeCalcFix.TabIndex = 7
    '
    'pnlDiffPressure
    '
    Me.pnlDiffPressure.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
    Me.pnlDiffPressure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlDiffPressure.Controls.Add(Me.TableLayoutPanel17)
    Me.pnlDiffPressure.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlDiffPressure.Font = New System.Drawing.Font("Arial", 9.75!)
    Me.pnlDiffPressure.ForeColor = System.Drawing.Color.Navy
    Me.pnlDiffPressure.Location = New System.Drawing.Point(0, 0)
    Me.pnlDiffPressure.Name = "pnlDiffPressure"
    Me.pnlDiffPressure.Size = New System.Drawing.Size(510, 300)
    Me.pnlDiffPressure.TabIndex = 121
    '
    'TableLayoutPanel17
    '
    Me.TableLayoutPanel17.BackColor = System.Drawing.Color.Transparent
    Me.TableLayoutPanel17.ColumnCount = 4
    Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.TableLayoutPanel17.Controls.Add(Me.Label19, 0, 10)
    Me.TableLayoutPanel17.Controls.Add(Me.Label17, 0, 9)
    Me.TableLayoutPanel17.Controls.Add(Me.Label154, 0, 0)
    Me.TableLayoutPanel17.Controls.Add(Me.Label155, 0, 2)
    Me.TableLayoutPanel17.Controls.Add(Me.Label156, 0, 6)
    Me.TableLayoutPanel17.Controls.Add(Me.Label157, 0, 7)
    Me.TableLayoutPanel17.Controls.Add(Me.TextBox4, 1, 2)
    Me.TableLayoutPanel17.Controls.Add(Me.CheckBox3, 1, 6)
    Me.TableLayoutPanel17.Controls.Add(Me.CheckBox4, 1, 7)
    Me.TableLayoutPanel17.Controls.Add(Me.Label159, 0, 3)
    Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel18, 1, 3)
    Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel21, 2, 5)
    Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel22, 2, 6)
    Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel23, 2, 7)
    Me.TableLayoutPanel17.Controls.Add(Me.cbValveZeroAdjust, 1, 9)
    Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel20, 1, 10)
    Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel17.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
    Me.TableLayoutPanel17.Padding = New System.Windows.Forms.Padding(10)
    Me.TableLayoutPanel17.RowCount = 13
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
    Me.TableLayoutPanel17.Size = New System.Drawing.Size(506, 296)
    Me.TableLayoutPanel17.TabIndex = 0
    '
    'Label19
    '
    Me.Label19.AutoSize = true
    Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label19.Location = New System.Drawing.Point(13, 215)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(173, 24)
    Me.Label19.TabIndex = 0
    Me.Label19.Tag = "903"
    Me.Label19.Text = "$Null Abgleich Wiederholzeit"
    Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label17
    '
    Me.Label17.AutoSize = true
    Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label17.Location = New System.Drawing.Point(13, 191)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(173, 24)
    Me.Label17.TabIndex = 0
    Me.Label17.Tag = "901"
    Me.Label17.Text = "$Null Abgleich"
    Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label154
    '
    Me.Label154.AutoSize = true
    Me.TableLayoutPanel17.SetColumnSpan(Me.Label154, 3)
    Me.Label154.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label154.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
    Me.Label154.Location = New System.Drawing.Point(13, 10)
    Me.Label154.Name = "Label154"
    Me.Label154.Size = New System.Drawing.Size(379, 25)
    Me.Label154.TabIndex = 0
    Me.Label154.Tag = "64"
    Me.Label154.Text = "$Differenzdruck"
    Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label155
    '
    Me.Label155.AutoSize = true
    Me.Label155.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label155.Location = New System.Drawing.Point(13, 47)
    Me.Label155.MinimumSize = New System.Drawing.Size(150, 0)
    Me.Label155.Name = "Label155"
    Me.Label155.Size = New System.Drawing.Size(173, 24)
    Me.Label155.TabIndex = 1
    Me.Label155.Tag = "600"
    Me.Label155.Text = "$Beschreibung"
    Me.Label155.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label156
    '
    Me.Label156.AutoSize = true
    Me.Label156.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label156.Location = New System.Drawing.Point(13, 131)
    Me.Label156.Name = "Label156"
    Me.Label156.Size = New System.Drawing.Size(173, 24)
    Me.Label156.TabIndex = 1
    Me.Label156.Tag = "1504"
    Me.Label156.Text = "$Alarm"
    Me.Label156.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label157
    '
    Me.Label157.AutoSize = true
    Me.Label157.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label157.Location = New System.Drawing.Point(13, 155)
    Me.Label157.Name = "Label157"
    Me.Label157.Size = New System.Drawing.Size(173, 24)
    Me.Label157.TabIndex = 1
    Me.Label157.Tag = "1503"
    Me.Label157.Text = "$Festwert"
    Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'TextBox4
    '
    Me.TableLayoutPanel17.SetColumnSpan(Me.TextBox4, 2)
    Me.TextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionPressure", true))
    Me.TextBox4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TextBox4.Location = New System.Drawing.Point(192, 48)
    Me.TextBox4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.TextBox4.MaxLength = 12
    Me.TextBox4.Name = "TextBox4"
    Me.TextBox4.Size = New System.Drawing.Size(200, 22)
    Me.TextBox4.TabIndex = 2
    '
    'CheckBox3
    '
    Me.CheckBox3.AutoSize = true
    Me.CheckBox3.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AlarmDPEnable", true))
    Me.CheckBox3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.CheckBox3.Location = New System.Drawing.Point(192, 134)
    Me.CheckBox3.Name = "CheckBox3"
    Me.CheckBox3.Size = New System.Drawing.Size(15, 18)
    Me.CheckBox3.TabIndex = 3
    Me.CheckBox3.UseVisualStyleBackColor = true
    '
    'CheckBox4
    '
    Me.CheckBox4.AutoSize = true
    Me.CheckBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValueDPEnable", true))
    Me.CheckBox4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.CheckBox4.Location = New System.Drawing.Point(192, 158)
    Me.CheckBox4.Name = "CheckBox4"
    Me.CheckBox4.Size = New System.Drawing.Size(15, 18)
    Me.CheckBox4.TabIndex = 3
    Me.CheckBox4.UseVisualStyleBackColor = true
    '
    'Label159
    '
    Me.Label159.AutoSize = true
    Me.Label159.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label159.Location = New System.Drawing.Point(13, 71)
    Me.Label159.Name = "Label159"
    Me.Label159.Size = New System.Drawing.Size(173, 24)
    Me.Label159.TabIndex = 4
    Me.Label159.Tag = "1502"
    Me.Label159.Text = "$Filter"
    Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'TableLayoutPanel18
    '
    Me.TableLayoutPanel18.ColumnCount = 2
    Me.TableLayoutPanel17.SetColumnSpan(Me.TableLayoutPanel18, 2)
    Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80!))
    Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.TableLayoutPanel18.Controls.Add(Me.tbDiffPressFilter, 0, 0)
    Me.TableLayoutPanel18.Controls.Add(Me.lblMessungen, 1, 0)
    Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel18.Location = New System.Drawing.Point(189, 71)
    Me.TableLayoutPanel18.Margin = New System.Windows.Forms.Padding(0)
    Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
    Me.TableLayoutPanel18.RowCount = 1
    Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
    Me.TableLayoutPanel18.Size = New System.Drawing.Size(206, 24)
    Me.TableLayoutPanel18.TabIndex = 6
    '
    'tbDiffPressFilter
    '
    Me.tbDiffPressFilter.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DPressureFilter", true))
    Me.tbDiffPressFilter.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tbDiffPressFilter.Location = New System.Drawing.Point(3, 1)
    Me.tbDiffPressFilter.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbDiffPressFilter.Name = "tbDiffPressFilter"
    Me.tbDiffPressFilter.Size = New System.Drawing.Size(74, 22)
    Me.tbDiffPressFilter.TabIndex = 0
    '
    'lblMessungen
    '
    Me.lblMessungen.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblMessungen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
    Me.lblMessungen.Location = New System.Drawing.Point(83, 0)
    Me.lblMessungen.Name = "lblMessungen"
    Me.lblMessungen.Size = New System.Drawing.Size(120, 24)
    Me.lblMessungen.TabIndex = 0
    Me.lblMessungen.Tag = "1508"
    Me.lblMessungen.Text = "$[Messungen]"
    Me.lblMessungen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'TableLayoutPanel21
    '
    Me.TableLayoutPanel21.ColumnCount = 3
    Me.TableLayoutPanel17.SetColumnSpan(Me.TableLayoutPanel21, 2)
    Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel21.Controls.Add(Me.Label165, 0, 0)
    Me.TableLayoutPanel21.Controls.Add(Me.Label166, 1, 0)
    Me.TableLayoutPanel21.Controls.Add(Me.Label167, 2, 0)
    Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel21.Location = New System.Drawing.Point(210, 107)
    Me.TableLayoutPanel21.Margin = New System.Windows.Forms.Padding(0)
    Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
    Me.TableLayoutPanel21.RowCount = 1
    Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
    Me.TableLayoutPanel21.Size = New System.Drawing.Size(309, 24)
    Me.TableLayoutPanel21.TabIndex = 9
    '
    'Label165
    '
    Me.Label165.AutoSize = true
    Me.Label165.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label165.Location = New System.Drawing.Point(3, 0)
    Me.Label165.Name = "Label165"
    Me.Label165.Size = New System.Drawing.Size(97, 24)
    Me.Label165.TabIndex = 0
    Me.Label165.Tag = "1505"
    Me.Label165.Text = "$Low"
    Me.Label165.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'Label166
    '
    Me.Label166.AutoSize = true
    Me.Label166.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label166.Location = New System.Drawing.Point(106, 0)
    Me.Label166.Name = "Label166"
    Me.Label166.Size = New System.Drawing.Size(97, 24)
    Me.Label166.TabIndex = 0
    Me.Label166.Tag = "1506"
    Me.Label166.Text = "$High"
    Me.Label166.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'Label167
    '
    Me.Label167.AutoSize = true
    Me.Label167.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label167.Location = New System.Drawing.Point(209, 0)
    Me.Label167.Name = "Label167"
    Me.Label167.Size = New System.Drawing.Size(97, 24)
    Me.Label167.TabIndex = 0
    Me.Label167.Tag = "1507"
    Me.Label167.Text = "$Hysterese"
    Me.Label167.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'TableLayoutPanel22
    '
    Me.TableLayoutPanel22.ColumnCount = 3
    Me.TableLayoutPanel17.SetColumnSpan(Me.TableLayoutPanel22, 2)
    Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel22.Controls.Add(Me.TextBox10, 0, 0)
    Me.TableLayoutPanel22.Controls.Add(Me.TextBox11, 1, 0)
    Me.TableLayoutPanel22.Controls.Add(Me.TextBox12, 2, 0)
    Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel22.Location = New System.Drawing.Point(210, 131)
    Me.TableLayoutPanel22.Margin = New System.Windows.Forms.Padding(0)
    Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
    Me.TableLayoutPanel22.RowCount = 1
    Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
    Me.TableLayoutPanel22.Size = New System.Drawing.Size(309, 24)
    Me.TableLayoutPanel22.TabIndex = 10
    '
    'TextBox10
    '
    Me.TextBox10.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.TextBox10.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmDPLow", true))
    Me.TextBox10.Location = New System.Drawing.Point(3, 1)
    Me.TextBox10.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.TextBox10.Name = "TextBox10"
    Me.TextBox10.Size = New System.Drawing.Size(74, 22)
    Me.TextBox10.TabIndex = 0
    '
    'TextBox11
    '
    Me.TextBox11.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.TextBox11.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmDPHi", true))
    Me.TextBox11.Location = New System.Drawing.Point(106, 1)
    Me.TextBox11.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.TextBox11.Name = "TextBox11"
    Me.TextBox11.Size = New System.Drawing.Size(74, 22)
    Me.TextBox11.TabIndex = 0
    '
    'TextBox12
    '
    Me.TextBox12.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.TextBox12.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AlarmDPHy", true))
    Me.TextBox12.Location = New System.Drawing.Point(209, 1)
    Me.TextBox12.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.TextBox12.Name = "TextBox12"
    Me.TextBox12.Size = New System.Drawing.Size(74, 22)
    Me.TextBox12.TabIndex = 0
    '
    'TableLayoutPanel23
    '
    Me.TableLayoutPanel23.ColumnCount = 3
    Me.TableLayoutPanel17.SetColumnSpan(Me.TableLayoutPanel23, 2)
    Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel23.Controls.Add(Me.tbDiffPressFix, 0, 0)
    Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel23.Location = New System.Drawing.Point(210, 155)
    Me.TableLayoutPanel23.Margin = New System.Windows.Forms.Padding(0)
    Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
    Me.TableLayoutPanel23.RowCount = 1
    Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
    Me.TableLayoutPanel23.Size = New System.Drawing.Size(309, 24)
    Me.TableLayoutPanel23.TabIndex = 11
    '
    'tbDiffPressFix
    '
    Me.tbDiffPressFix.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.tbDiffPressFix.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "FixValueDP", true))
    Me.tbDiffPressFix.Location = New System.Drawing.Point(3, 1)
    Me.tbDiffPressFix.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.tbDiffPressFix.Name = "tbDiffPressFix"
    Me.tbDiffPressFix.Size = New System.Drawing.Size(74, 22)
    Me.tbDiffPressFix.TabIndex = 0
    '
    'cbValveZeroAdjust
    '
    Me.cbValveZeroAdjust.AutoSize = true
    Me.cbValveZeroAdjust.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "ValvesEnableZeroAdjust", true))
    Me.cbValveZeroAdjust.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cbValveZeroAdjust.Location = New System.Drawing.Point(192, 194)
    Me.cbValveZeroAdjust.Name = "cbValveZeroAdjust"
    Me.cbValveZeroAdjust.Size = New System.Drawing.Size(15, 18)
    Me.cbValveZeroAdjust.TabIndex = 2
    Me.cbValveZeroAdjust.UseVisualStyleBackColor = true
    '
    'TableLayoutPanel20
    '
    Me.TableLayoutPanel20.ColumnCount = 2
    Me.TableLayoutPanel17.SetColumnSpan(Me.TableLayoutPanel20, 2)
    Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80!))
    Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.TableLayoutPanel20.Controls.Add(Me.tbValveZeroRepeat, 0, 0)
    Me.TableLayoutPanel20.Controls.Add(Me.Label21, 1, 0)
    Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel20.Location = New System.Drawing.Point(189, 215)
    Me.TableLayoutPanel20.Margin = New System.Windows.Forms.Padding(0)
    Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
    Me.TableLayoutPanel20.RowCount = 1
    Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
    Me.TableLayoutPanel20.Size = New System.Drawing.Size(206, 24)
    Me.TableLayoutPanel20.TabIndex = 12
    '
    'tbValveZeroRepeat
    '
    Me.tbValveZeroRepeat.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tbValveZeroRepeat.Location = New System.Drawing.Point(3, 1)
    End Sub

End Class
