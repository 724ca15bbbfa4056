Partial Class frmCRP
    Inherits HW4.MyBaseForm

    'NOTE: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.tbValveZeroRepeat.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbValveZeroRepeat.Name = "tbValveZeroRepeat"
        Me.tbValveZeroRepeat.Size = New System.Drawing.Size(74, 22)
        Me.tbValveZeroRepeat.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label21.Location = New System.Drawing.Point(83, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 24)
        Me.Label21.TabIndex = 3
        Me.Label21.Tag = "902"
        Me.Label21.Text = "$[Tage]"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUnits
        '
        Me.pnlUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlUnits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUnits.Controls.Add(Me.tlpUnits)
        Me.pnlUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUnits.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlUnits.ForeColor = System.Drawing.Color.Navy
        Me.pnlUnits.Location = New System.Drawing.Point(0, 0)
        Me.pnlUnits.Name = "pnlUnits"
        Me.pnlUnits.Size = New System.Drawing.Size(510, 300)
        Me.pnlUnits.TabIndex = 109
        '
        'tlpUnits
        '
        Me.tlpUnits.BackColor = System.Drawing.Color.Transparent
        Me.tlpUnits.ColumnCount = 3
        Me.tlpUnits.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUnits.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUnits.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUnits.Controls.Add(Me.cbCalculationSelect, 1, 5)
        Me.tlpUnits.Controls.Add(Me.Label146, 0, 5)
        Me.tlpUnits.Controls.Add(Me.cbDiffPressureUnit, 1, 2)
        Me.tlpUnits.Controls.Add(Me.Label158, 0, 2)
        Me.tlpUnits.Controls.Add(Me.Label27, 0, 0)
        Me.tlpUnits.Controls.Add(Me.Label29, 0, 3)
        Me.tlpUnits.Controls.Add(Me.Label30, 0, 4)
        Me.tlpUnits.Controls.Add(Me.Label31, 0, 6)
        Me.tlpUnits.Controls.Add(Me.cbTempUnit, 1, 4)
        Me.tlpUnits.Controls.Add(Me.cbAmbiPressureUnit, 1, 6)
        Me.tlpUnits.Controls.Add(Me.tbHumiUnit, 1, 3)
        Me.tlpUnits.Controls.Add(Me.pnlCalcUnit, 2, 5)
        Me.tlpUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpUnits.Location = New System.Drawing.Point(0, 0)
        Me.tlpUnits.Name = "tlpUnits"
        Me.tlpUnits.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpUnits.RowCount = 8
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpUnits.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpUnits.Size = New System.Drawing.Size(506, 296)
        Me.tlpUnits.TabIndex = 0
        '
        'cbCalculationSelect
        '
        Me.cbCalculationSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbCalculationSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalculationSelect.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbCalculationSelect.FormattingEnabled = True
        Me.cbCalculationSelect.Location = New System.Drawing.Point(169, 120)
        Me.cbCalculationSelect.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbCalculationSelect.Name = "cbCalculationSelect"
        Me.cbCalculationSelect.Size = New System.Drawing.Size(200, 23)
        Me.cbCalculationSelect.TabIndex = 8
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label146.Location = New System.Drawing.Point(13, 119)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(150, 24)
        Me.Label146.TabIndex = 3
        Me.Label146.Tag = "1302"
        Me.Label146.Text = "$Berechnung"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDiffPressureUnit
        '
        Me.cbDiffPressureUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDiffPressureUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDiffPressureUnit.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDiffPressureUnit.FormattingEnabled = True
        Me.cbDiffPressureUnit.Location = New System.Drawing.Point(169, 48)
        Me.cbDiffPressureUnit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDiffPressureUnit.Name = "cbDiffPressureUnit"
        Me.cbDiffPressureUnit.Size = New System.Drawing.Size(200, 23)
        Me.cbDiffPressureUnit.TabIndex = 5
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label158.Location = New System.Drawing.Point(13, 47)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(150, 24)
        Me.Label158.TabIndex = 4
        Me.Label158.Tag = "306"
        Me.Label158.Text = "$DiffDruck"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(13, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(150, 25)
        Me.Label27.TabIndex = 0
        Me.Label27.Tag = "41"
        Me.Label27.Text = "$Einheiten"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.Location = New System.Drawing.Point(13, 71)
        Me.Label29.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(150, 24)
        Me.Label29.TabIndex = 1
        Me.Label29.Tag = "300"
        Me.Label29.Text = "$Feuchte"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Location = New System.Drawing.Point(13, 95)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(150, 24)
        Me.Label30.TabIndex = 1
        Me.Label30.Tag = "301"
        Me.Label30.Text = "$Temperatur"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.Location = New System.Drawing.Point(13, 143)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(150, 24)
        Me.Label31.TabIndex = 1
        Me.Label31.Tag = "302"
        Me.Label31.Text = "$Druck"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbTempUnit
        '
        Me.cbTempUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbTempUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTempUnit.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbTempUnit.FormattingEnabled = True
        Me.cbTempUnit.Location = New System.Drawing.Point(169, 96)
        Me.cbTempUnit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbTempUnit.Name = "cbTempUnit"
        Me.cbTempUnit.Size = New System.Drawing.Size(200, 23)
        Me.cbTempUnit.TabIndex = 3
        '
        'cbAmbiPressureUnit
        '
        Me.cbAmbiPressureUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAmbiPressureUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAmbiPressureUnit.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbAmbiPressureUnit.FormattingEnabled = True
        Me.cbAmbiPressureUnit.Location = New System.Drawing.Point(169, 144)
        Me.cbAmbiPressureUnit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbAmbiPressureUnit.Name = "cbAmbiPressureUnit"
        Me.cbAmbiPressureUnit.Size = New System.Drawing.Size(200, 23)
        Me.cbAmbiPressureUnit.TabIndex = 3
        '
        'tbHumiUnit
        '
        Me.tbHumiUnit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "UnitHumiString", True))
        Me.tbHumiUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbHumiUnit.Location = New System.Drawing.Point(169, 72)
        Me.tbHumiUnit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbHumiUnit.MaxLength = 2
        Me.tbHumiUnit.Name = "tbHumiUnit"
        Me.tbHumiUnit.Size = New System.Drawing.Size(200, 22)
        Me.tbHumiUnit.TabIndex = 2
        '
        'pnlCalcUnit
        '
        Me.pnlCalcUnit.Controls.Add(Me.lblCalcUnit)
        Me.pnlCalcUnit.Controls.Add(Me.cbCalcUnitSelect)
        Me.pnlCalcUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCalcUnit.Location = New System.Drawing.Point(372, 119)
        Me.pnlCalcUnit.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCalcUnit.Name = "pnlCalcUnit"
        Me.pnlCalcUnit.Size = New System.Drawing.Size(124, 24)
        Me.pnlCalcUnit.TabIndex = 11
        '
        'lblCalcUnit
        '
        Me.lblCalcUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalcUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCalcUnit.Location = New System.Drawing.Point(100, 0)
        Me.lblCalcUnit.Name = "lblCalcUnit"
        Me.lblCalcUnit.Size = New System.Drawing.Size(24, 24)
        Me.lblCalcUnit.TabIndex = 10
        Me.lblCalcUnit.Text = "$E"
        Me.lblCalcUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbCalcUnitSelect
        '
        Me.cbCalcUnitSelect.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbCalcUnitSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalcUnitSelect.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbCalcUnitSelect.FormattingEnabled = True
        Me.cbCalcUnitSelect.Location = New System.Drawing.Point(0, 0)
        Me.cbCalcUnitSelect.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.cbCalcUnitSelect.Name = "cbCalcUnitSelect"
        Me.cbCalcUnitSelect.Size = New System.Drawing.Size(100, 23)
        Me.cbCalcUnitSelect.TabIndex = 9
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
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblChangeKeyLock, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lblKeyLock, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label160, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNetAddress, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWriteProtect, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.llChangeNetAddress, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label139, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.llChangeProtection, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label140, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbDevDescription, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label46, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cbModbusMode, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 12
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblChangeKeyLock
        '
        Me.lblChangeKeyLock.AutoSize = True
        Me.lblChangeKeyLock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblChangeKeyLock.Location = New System.Drawing.Point(216, 227)
        Me.lblChangeKeyLock.Name = "lblChangeKeyLock"
        Me.lblChangeKeyLock.Size = New System.Drawing.Size(103, 24)
        Me.lblChangeKeyLock.TabIndex = 12
        Me.lblChangeKeyLock.TabStop = True
        Me.lblChangeKeyLock.Tag = "14"
        Me.lblChangeKeyLock.Text = "$ändern"
        Me.lblChangeKeyLock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKeyLock
        '
        Me.lblKeyLock.AutoSize = True
        Me.lblKeyLock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblKeyLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblKeyLock.Location = New System.Drawing.Point(171, 227)
        Me.lblKeyLock.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblKeyLock.Name = "lblKeyLock"
        Me.lblKeyLock.Size = New System.Drawing.Size(39, 24)
        Me.lblKeyLock.TabIndex = 11
        Me.lblKeyLock.Text = "$???"
        Me.lblKeyLock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label160.Location = New System.Drawing.Point(13, 227)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(150, 24)
        Me.Label160.TabIndex = 10
        Me.Label160.Tag = "1217"
        Me.Label160.Text = "$Tastensperre"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNetAddress
        '
        Me.lblNetAddress.AutoSize = True
        Me.lblNetAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNetAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblNetAddress.Location = New System.Drawing.Point(171, 179)
        Me.lblNetAddress.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblNetAddress.Name = "lblNetAddress"
        Me.lblNetAddress.Size = New System.Drawing.Size(39, 24)
        Me.lblNetAddress.TabIndex = 4
        Me.lblNetAddress.Text = "$???"
        Me.lblNetAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(13, 203)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 24)
        Me.Label9.TabIndex = 3
        Me.Label9.Tag = "1211"
        Me.Label9.Text = "$Schreibschutz"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWriteProtect
        '
        Me.lblWriteProtect.AutoSize = True
        Me.lblWriteProtect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWriteProtect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblWriteProtect.Location = New System.Drawing.Point(171, 203)
        Me.lblWriteProtect.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblWriteProtect.Name = "lblWriteProtect"
        Me.lblWriteProtect.Size = New System.Drawing.Size(39, 24)
        Me.lblWriteProtect.TabIndex = 5
        Me.lblWriteProtect.Text = "$???"
        Me.lblWriteProtect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(13, 179)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 24)
        Me.Label8.TabIndex = 2
        Me.Label8.Tag = "1210"
        Me.Label8.Text = "$Netzwerkadresse"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llChangeNetAddress
        '
        Me.llChangeNetAddress.AutoSize = True
        Me.llChangeNetAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llChangeNetAddress.Location = New System.Drawing.Point(216, 179)
        Me.llChangeNetAddress.Name = "llChangeNetAddress"
        Me.llChangeNetAddress.Size = New System.Drawing.Size(103, 24)
        Me.llChangeNetAddress.TabIndex = 6
        Me.llChangeNetAddress.TabStop = True
        Me.llChangeNetAddress.Tag = "14"
        Me.llChangeNetAddress.Text = "$ändern"
        Me.llChangeNetAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label139.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label139.Location = New System.Drawing.Point(13, 10)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(150, 25)
        Me.Label139.TabIndex = 0
        Me.Label139.Tag = "62"
        Me.Label139.Text = "$Einstellungen"
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llChangeProtection
        '
        Me.llChangeProtection.AutoSize = True
        Me.llChangeProtection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llChangeProtection.Location = New System.Drawing.Point(216, 203)
        Me.llChangeProtection.Name = "llChangeProtection"
        Me.llChangeProtection.Size = New System.Drawing.Size(103, 24)
        Me.llChangeProtection.TabIndex = 7
        Me.llChangeProtection.TabStop = True
        Me.llChangeProtection.Tag = "14"
        Me.llChangeProtection.Text = "$ändern"
        Me.llChangeProtection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Label140.Tag = "500"
        Me.Label140.Text = "$Beschreibung"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDevDescription
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbDevDescription, 2)
        Me.tbDevDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Description", True))
        Me.tbDevDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDevDescription.Location = New System.Drawing.Point(169, 48)
        Me.tbDevDescription.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbDevDescription.MaxLength = 12
        Me.tbDevDescription.MinimumSize = New System.Drawing.Size(150, 4)
        Me.tbDevDescription.Name = "tbDevDescription"
        Me.tbDevDescription.Size = New System.Drawing.Size(150, 22)
        Me.tbDevDescription.TabIndex = 2
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label46.Location = New System.Drawing.Point(13, 143)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(150, 24)
        Me.Label46.TabIndex = 8
        Me.Label46.Tag = "1212"
        Me.Label46.Text = "$Modbus Modus"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbModbusMode
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cbModbusMode, 2)
        Me.cbModbusMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbModbusMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModbusMode.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbModbusMode.FormattingEnabled = True
        Me.cbModbusMode.Location = New System.Drawing.Point(169, 143)
        Me.cbModbusMode.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cbModbusMode.Name = "cbModbusMode"
        Me.cbModbusMode.Size = New System.Drawing.Size(150, 23)
        Me.cbModbusMode.TabIndex = 9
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
        Me.tlpSystemInfo.Controls.Add(Me.lblSysInfoTitle, 0, 0)
        Me.tlpSystemInfo.Controls.Add(Me.Label1, 0, 2)
        Me.tlpSystemInfo.Controls.Add(Me.Label2, 0, 4)
        Me.tlpSystemInfo.Controls.Add(Me.Label3, 0, 5)
        Me.tlpSystemInfo.Controls.Add(Me.Label4, 0, 6)
        Me.tlpSystemInfo.Controls.Add(Me.Label5, 0, 7)
        Me.tlpSystemInfo.Controls.Add(Me.Label6, 0, 8)
        Me.tlpSystemInfo.Controls.Add(Me.Label7, 0, 9)
        Me.tlpSystemInfo.Controls.Add(Me.lblDeviceName, 1, 2)
        Me.tlpSystemInfo.Controls.Add(Me.lblSWVersion, 1, 4)
        Me.tlpSystemInfo.Controls.Add(Me.lblHWVersion, 1, 5)
        Me.tlpSystemInfo.Controls.Add(Me.lblSerial, 1, 6)
        Me.tlpSystemInfo.Controls.Add(Me.lblRPC, 1, 7)
        Me.tlpSystemInfo.Controls.Add(Me.lblProgDate, 1, 8)
        Me.tlpSystemInfo.Controls.Add(Me.lblFirmwareUpdateDate, 1, 9)
        Me.tlpSystemInfo.Controls.Add(Me.lblFirmwareUpdateID, 2, 9)
        Me.tlpSystemInfo.Controls.Add(Me.lblProgDateID, 2, 8)
        Me.tlpSystemInfo.Controls.Add(Me.Label10, 0, 3)
        Me.tlpSystemInfo.Controls.Add(Me.lblSensorRange, 1, 3)
        Me.tlpSystemInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSystemInfo.Location = New System.Drawing.Point(0, 0)
        Me.tlpSystemInfo.Name = "tlpSystemInfo"
        Me.tlpSystemInfo.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpSystemInfo.RowCount = 11
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpSystemInfo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSystemInfo.Size = New System.Drawing.Size(506, 296)
        Me.tlpSystemInfo.TabIndex = 0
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
        Me.Label1.Tag = "200"
        Me.Label1.Text = "$Gerätename"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(13, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "201"
        Me.Label2.Text = "$Software Release"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(13, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 24)
        Me.Label3.TabIndex = 1
        Me.Label3.Tag = "202"
        Me.Label3.Text = "$Hardware Release"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(13, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 24)
        Me.Label4.TabIndex = 1
        Me.Label4.Tag = "203"
        Me.Label4.Text = "$Seriennummer"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(13, 167)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 24)
        Me.Label5.TabIndex = 1
        Me.Label5.Tag = "204"
        Me.Label5.Text = "$RPC"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(13, 191)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 24)
        Me.Label6.TabIndex = 1
        Me.Label6.Tag = "205"
        Me.Label6.Text = "$Programmierdatum"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(13, 215)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 24)
        Me.Label7.TabIndex = 1
        Me.Label7.Tag = "206"
        Me.Label7.Text = "$Firmware Update"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMFGBindingSource, "DeviceName", True))
        Me.lblDeviceName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDeviceName.Location = New System.Drawing.Point(171, 47)
        Me.lblDeviceName.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblDeviceName.MinimumSize = New System.Drawing.Size(150, 0)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(150, 24)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "$???"
        Me.lblDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSWVersion
        '
        Me.lblSWVersion.AutoSize = True
        Me.lblSWVersion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMeasurementBindingSource, "Version", True))
        Me.lblSWVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSWVersion.Location = New System.Drawing.Point(171, 95)
        Me.lblSWVersion.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblSWVersion.Name = "lblSWVersion"
        Me.lblSWVersion.Size = New System.Drawing.Size(150, 24)
        Me.lblSWVersion.TabIndex = 1
        Me.lblSWVersion.Text = "$???"
        Me.lblSWVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHWVersion
        '
        Me.lblHWVersion.AutoSize = True
        Me.lblHWVersion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMFGBindingSource, "HWVersion", True))
        Me.lblHWVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHWVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblHWVersion.Location = New System.Drawing.Point(171, 119)
        Me.lblHWVersion.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblHWVersion.Name = "lblHWVersion"
        Me.lblHWVersion.Size = New System.Drawing.Size(150, 24)
        Me.lblHWVersion.TabIndex = 1
        Me.lblHWVersion.Text = "$???"
        Me.lblHWVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSerial
        '
        Me.lblSerial.AutoSize = True
        Me.lblSerial.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMeasurementBindingSource, "Serialnumber", True))
        Me.lblSerial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSerial.Location = New System.Drawing.Point(171, 143)
        Me.lblSerial.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(150, 24)
        Me.lblSerial.TabIndex = 1
        Me.lblSerial.Text = "$???"
        Me.lblSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRPC
        '
        Me.lblRPC.AutoSize = True
        Me.lblRPC.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DeviceMFGBindingSource, "ProdIDString", True))
        Me.lblRPC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRPC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblRPC.Location = New System.Drawing.Point(171, 167)
        Me.lblRPC.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblRPC.Name = "lblRPC"
        Me.lblRPC.Size = New System.Drawing.Size(150, 24)
        Me.lblRPC.TabIndex = 1
        Me.lblRPC.Text = "$???"
        Me.lblRPC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgDate
        '
        Me.lblProgDate.AutoSize = True
        Me.lblProgDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblProgDate.Location = New System.Drawing.Point(171, 191)
        Me.lblProgDate.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblProgDate.Name = "lblProgDate"
        Me.lblProgDate.Size = New System.Drawing.Size(150, 24)
        Me.lblProgDate.TabIndex = 1
        Me.lblProgDate.Text = "$01.12.2007 12:05"
        Me.lblProgDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFirmwareUpdateDate
        '
        Me.lblFirmwareUpdateDate.AutoSize = True
        Me.lblFirmwareUpdateDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFirmwareUpdateDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblFirmwareUpdateDate.Location = New System.Drawing.Point(171, 215)
        Me.lblFirmwareUpdateDate.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblFirmwareUpdateDate.Name = "lblFirmwareUpdateDate"
        Me.lblFirmwareUpdateDate.Size = New System.Drawing.Size(150, 24)
        Me.lblFirmwareUpdateDate.TabIndex = 1
        Me.lblFirmwareUpdateDate.Text = "$01.12.2007 12:05"
        Me.lblFirmwareUpdateDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFirmwareUpdateID
        '
        Me.lblFirmwareUpdateID.AutoSize = True
        Me.lblFirmwareUpdateID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFirmwareUpdateID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblFirmwareUpdateID.Location = New System.Drawing.Point(327, 215)
        Me.lblFirmwareUpdateID.Name = "lblFirmwareUpdateID"
        Me.lblFirmwareUpdateID.Size = New System.Drawing.Size(166, 24)
        Me.lblFirmwareUpdateID.TabIndex = 1
        Me.lblFirmwareUpdateID.Text = "$00001234"
        Me.lblFirmwareUpdateID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgDateID
        '
        Me.lblProgDateID.AutoSize = True
        Me.lblProgDateID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgDateID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblProgDateID.Location = New System.Drawing.Point(327, 191)
        Me.lblProgDateID.Name = "lblProgDateID"
        Me.lblProgDateID.Size = New System.Drawing.Size(166, 24)
        Me.lblProgDateID.TabIndex = 1
        Me.lblProgDateID.Text = "$00001234"
        Me.lblProgDateID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(13, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 24)
        Me.Label10.TabIndex = 2
        Me.Label10.Tag = "207"
        Me.Label10.Text = "$Sensorbereich"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSensorRange
        '
        Me.lblSensorRange.AutoSize = True
        Me.lblSensorRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSensorRange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSensorRange.Location = New System.Drawing.Point(169, 71)
        Me.lblSensorRange.Name = "lblSensorRange"
        Me.lblSensorRange.Size = New System.Drawing.Size(152, 24)
        Me.lblSensorRange.TabIndex = 3
        Me.lblSensorRange.Text = "$???"
        Me.lblSensorRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAIn1
        '
        Me.pnlAIn1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlAIn1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAIn1.Controls.Add(Me.tlpAIn1)
        Me.pnlAIn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAIn1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlAIn1.ForeColor = System.Drawing.Color.Navy
        Me.pnlAIn1.Location = New System.Drawing.Point(0, 0)
        Me.pnlAIn1.Name = "pnlAIn1"
        Me.pnlAIn1.Size = New System.Drawing.Size(510, 300)
        Me.pnlAIn1.TabIndex = 111
        '
        'tlpAIn1
        '
        Me.tlpAIn1.BackColor = System.Drawing.Color.Transparent
        Me.tlpAIn1.ColumnCount = 4
        Me.tlpAIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpAIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpAIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpAIn1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpAIn1.Controls.Add(Me.Label61, 0, 0)
        Me.tlpAIn1.Controls.Add(Me.Label62, 0, 2)
        Me.tlpAIn1.Controls.Add(Me.Label63, 0, 10)
        Me.tlpAIn1.Controls.Add(Me.Label65, 0, 11)
        Me.tlpAIn1.Controls.Add(Me.tbAIn1Desc, 1, 2)
        Me.tlpAIn1.Controls.Add(Me.cbAIn1AlarmEnable, 1, 10)
        Me.tlpAIn1.Controls.Add(Me.cbAIn1FixValueEnable, 1, 11)
        Me.tlpAIn1.Controls.Add(Me.Label66, 0, 4)
        Me.tlpAIn1.Controls.Add(Me.Label67, 0, 5)
        Me.tlpAIn1.Controls.Add(Me.Label68, 0, 6)
        Me.tlpAIn1.Controls.Add(Me.Label69, 0, 7)
        Me.tlpAIn1.Controls.Add(Me.TableLayoutPanel2, 1, 5)
        Me.tlpAIn1.Controls.Add(Me.TableLayoutPanel3, 1, 6)
        Me.tlpAIn1.Controls.Add(Me.TableLayoutPanel4, 1, 7)
        Me.tlpAIn1.Controls.Add(Me.TableLayoutPanel5, 2, 9)
        Me.tlpAIn1.Controls.Add(Me.TableLayoutPanel6, 2, 10)
        Me.tlpAIn1.Controls.Add(Me.TableLayoutPanel7, 2, 11)
        Me.tlpAIn1.Controls.Add(Me.cbAIn1Type, 1, 4)
        Me.tlpAIn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAIn1.Location = New System.Drawing.Point(0, 0)
        Me.tlpAIn1.Name = "tlpAIn1"
        Me.tlpAIn1.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpAIn1.RowCount = 13
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAIn1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpAIn1.Size = New System.Drawing.Size(506, 296)
        Me.tlpAIn1.TabIndex = 0
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.tlpAIn1.SetColumnSpan(Me.Label61, 3)
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label61.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label61.Location = New System.Drawing.Point(13, 10)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(356, 25)
        Me.Label61.TabIndex = 0
        Me.Label61.Tag = "58"
        Me.Label61.Text = "$Analog Input 1"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label62.Location = New System.Drawing.Point(13, 47)
        Me.Label62.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(150, 24)
        Me.Label62.TabIndex = 1
        Me.Label62.Tag = "600"
        Me.Label62.Text = "$Beschreibung"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label63.Location = New System.Drawing.Point(13, 215)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(150, 24)
        Me.Label63.TabIndex = 1
        Me.Label63.Tag = "607"
        Me.Label63.Text = "$Alarm"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label65.Location = New System.Drawing.Point(13, 239)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(150, 24)
        Me.Label65.TabIndex = 1
        Me.Label65.Tag = "611"
        Me.Label65.Text = "$Festwert"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAIn1Desc
        '
        Me.tlpAIn1.SetColumnSpan(Me.tbAIn1Desc, 2)
        Me.tbAIn1Desc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "DescriptionAnalogIn1", True))
        Me.tbAIn1Desc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAIn1Desc.Location = New System.Drawing.Point(169, 48)
        Me.tbAIn1Desc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1Desc.MaxLength = 12
        Me.tbAIn1Desc.Name = "tbAIn1Desc"
        Me.tbAIn1Desc.Size = New System.Drawing.Size(200, 22)
        Me.tbAIn1Desc.TabIndex = 2
        '
        'cbAIn1AlarmEnable
        '
        Me.cbAIn1AlarmEnable.AutoSize = True
        Me.cbAIn1AlarmEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AlarmAnalogIn1Enable", True))
        Me.cbAIn1AlarmEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAIn1AlarmEnable.Location = New System.Drawing.Point(169, 218)
        Me.cbAIn1AlarmEnable.Name = "cbAIn1AlarmEnable"
        Me.cbAIn1AlarmEnable.Size = New System.Drawing.Size(15, 18)
        Me.cbAIn1AlarmEnable.TabIndex = 3
        Me.cbAIn1AlarmEnable.UseVisualStyleBackColor = True
        '
        'cbAIn1FixValueEnable
        '
        Me.cbAIn1FixValueEnable.AutoSize = True
        Me.cbAIn1FixValueEnable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "FixValueAnalogIn1Enable", True))
        Me.cbAIn1FixValueEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAIn1FixValueEnable.Location = New System.Drawing.Point(169, 242)
        Me.cbAIn1FixValueEnable.Name = "cbAIn1FixValueEnable"
        Me.cbAIn1FixValueEnable.Size = New System.Drawing.Size(15, 18)
        Me.cbAIn1FixValueEnable.TabIndex = 3
        Me.cbAIn1FixValueEnable.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label66.Location = New System.Drawing.Point(13, 83)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(150, 24)
        Me.Label66.TabIndex = 4
        Me.Label66.Tag = "602"
        Me.Label66.Text = "$Typ"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label67.Location = New System.Drawing.Point(13, 107)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(150, 24)
        Me.Label67.TabIndex = 4
        Me.Label67.Tag = "603"
        Me.Label67.Text = "$Eingangsbereich"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label68.Location = New System.Drawing.Point(13, 131)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(150, 24)
        Me.Label68.TabIndex = 4
        Me.Label68.Tag = "604"
        Me.Label68.Text = "$Messbereich"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label69.Location = New System.Drawing.Point(13, 155)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(150, 24)
        Me.Label69.TabIndex = 4
        Me.Label69.Tag = "605"
        Me.Label69.Text = "$Einheit"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.tlpAIn1.SetColumnSpan(Me.TableLayoutPanel2, 3)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.tbAIn1InputRangeLow, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tbAIn1InputRangeHigh, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label70, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAIn1Unit, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(166, 107)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(330, 24)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'tbAIn1InputRangeLow
        '
        Me.tbAIn1InputRangeLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AnalogIn1RangeLow", True))
        Me.tbAIn1InputRangeLow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAIn1InputRangeLow.Location = New System.Drawing.Point(3, 1)
        Me.tbAIn1InputRangeLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1InputRangeLow.Name = "tbAIn1InputRangeLow"
        Me.tbAIn1InputRangeLow.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1InputRangeLow.TabIndex = 0
        '
        'tbAIn1InputRangeHigh
        '
        Me.tbAIn1InputRangeHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AnalogIn1RangeHigh", True))
        Me.tbAIn1InputRangeHigh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAIn1InputRangeHigh.Location = New System.Drawing.Point(103, 1)
        Me.tbAIn1InputRangeHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1InputRangeHigh.Name = "tbAIn1InputRangeHigh"
        Me.tbAIn1InputRangeHigh.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1InputRangeHigh.TabIndex = 0
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label70.Location = New System.Drawing.Point(83, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(14, 24)
        Me.Label70.TabIndex = 1
        Me.Label70.Text = "-"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAIn1Unit
        '
        Me.lblAIn1Unit.AutoSize = True
        Me.lblAIn1Unit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAIn1Unit.Location = New System.Drawing.Point(183, 0)
        Me.lblAIn1Unit.Name = "lblAIn1Unit"
        Me.lblAIn1Unit.Size = New System.Drawing.Size(144, 24)
        Me.lblAIn1Unit.TabIndex = 2
        Me.lblAIn1Unit.Text = "[mV]"
        Me.lblAIn1Unit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.tlpAIn1.SetColumnSpan(Me.TableLayoutPanel3, 3)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.tbAIn1MeasureRangeLow, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tbAIn1MeasureRangeHigh, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label71, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(166, 131)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(330, 24)
        Me.TableLayoutPanel3.TabIndex = 7
        '
        'tbAIn1MeasureRangeLow
        '
        Me.tbAIn1MeasureRangeLow.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AnalogIn1ScaleLow", True))
        Me.tbAIn1MeasureRangeLow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAIn1MeasureRangeLow.Location = New System.Drawing.Point(3, 1)
        Me.tbAIn1MeasureRangeLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1MeasureRangeLow.Name = "tbAIn1MeasureRangeLow"
        Me.tbAIn1MeasureRangeLow.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1MeasureRangeLow.TabIndex = 0
        '
        'tbAIn1MeasureRangeHigh
        '
        Me.tbAIn1MeasureRangeHigh.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "AnalogIn1ScaleHigh", True))
        Me.tbAIn1MeasureRangeHigh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAIn1MeasureRangeHigh.Location = New System.Drawing.Point(103, 1)
        Me.tbAIn1MeasureRangeHigh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1MeasureRangeHigh.Name = "tbAIn1MeasureRangeHigh"
        Me.tbAIn1MeasureRangeHigh.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1MeasureRangeHigh.TabIndex = 0
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label71.Location = New System.Drawing.Point(83, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(14, 24)
        Me.Label71.TabIndex = 1
        Me.Label71.Text = "-"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.tlpAIn1.SetColumnSpan(Me.TableLayoutPanel4, 3)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.tbAIn1Unit, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cbAIn1UnitAuto, 2, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(166, 155)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(330, 24)
        Me.TableLayoutPanel4.TabIndex = 8
        '
        'tbAIn1Unit
        '
        Me.tbAIn1Unit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "UnitAnalogIn1", True))
        Me.tbAIn1Unit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAIn1Unit.Location = New System.Drawing.Point(3, 1)
        Me.tbAIn1Unit.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tbAIn1Unit.MaxLength = 4
        Me.tbAIn1Unit.Name = "tbAIn1Unit"
        Me.tbAIn1Unit.Size = New System.Drawing.Size(74, 22)
        Me.tbAIn1Unit.TabIndex = 0
        '
        'cbAIn1UnitAuto
        '
        Me.cbAIn1UnitAuto.AutoSize = True
        Me.cbAIn1UnitAuto.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.DevicePropertiesBindingSource, "AnalogIn1AutoUnit", True))
        Me.cbAIn1UnitAuto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAIn1UnitAuto.Location = New System.Drawing.Point(103, 1)
        Me.cbAIn1UnitAuto.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbAIn1UnitAuto.Name = "cbAIn1UnitAuto"
        Me.cbAIn1UnitAuto.Size = New System.Drawing.Size(224, 22)
    End Sub

End Class
