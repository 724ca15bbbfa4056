<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlFlexProbe
#Region " Component Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblProbeType As System.Windows.Forms.Label
    Friend WithEvents cbProbeType As System.Windows.Forms.ComboBox
    Friend WithEvents pnlAnalogProbe As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblVoltageRangeA As System.Windows.Forms.Label
    Friend WithEvents lblAnalogLow As System.Windows.Forms.Label
    Friend WithEvents lblAnalogHigh As System.Windows.Forms.Label
    Friend WithEvents lblAnalogHysterese As System.Windows.Forms.Label
    Friend WithEvents lblUnitRangeA As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pnlPressureProbe As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPressureUnit As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVoltageRangeP As System.Windows.Forms.Label
    Friend WithEvents lblPressureLow As System.Windows.Forms.Label
    Friend WithEvents lblPressureHigh As System.Windows.Forms.Label
    Friend WithEvents lblPressureHysterese As System.Windows.Forms.Label
    Friend WithEvents lblUniRangeP As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents pnlDigitalProbe As System.Windows.Forms.Panel
    Friend WithEvents lblLowAlert As System.Windows.Forms.Label
    Friend WithEvents lblHighAlert As System.Windows.Forms.Label
    Friend WithEvents lblHysterese As System.Windows.Forms.Label
    Friend WithEvents lblPressureSource As System.Windows.Forms.Label
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlAnalogRProbe As System.Windows.Forms.Panel
    Friend WithEvents lblVersiontxt As System.Windows.Forms.Label
    Friend WithEvents lblSerienummertxt As System.Windows.Forms.Label
    Friend WithEvents txtA2U2Low As System.Windows.Forms.TextBox
    Friend WithEvents txtA2M2High As System.Windows.Forms.TextBox
    Friend WithEvents txtA2M2Low As System.Windows.Forms.TextBox
    Friend WithEvents txtA2U2High As System.Windows.Forms.TextBox
    Friend WithEvents cbA2Pressure As System.Windows.Forms.ComboBox
    Friend WithEvents cbA2Calc As System.Windows.Forms.ComboBox
    Friend WithEvents txtA2Alert3Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert2Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert1Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert3High As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert2High As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert1High As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert3Low As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert2Low As System.Windows.Forms.TextBox
    Friend WithEvents txtA2Alert1Low As System.Windows.Forms.TextBox
    Friend WithEvents txtA2U1Low As System.Windows.Forms.TextBox
    Friend WithEvents txtA2M1High As System.Windows.Forms.TextBox
    Friend WithEvents txtA2M1Low As System.Windows.Forms.TextBox
    Friend WithEvents txtA2U1High As System.Windows.Forms.TextBox
    Friend WithEvents lblDSerial As System.Windows.Forms.Label
    Friend WithEvents cbDPressure As System.Windows.Forms.ComboBox
    Friend WithEvents cbDCalc As System.Windows.Forms.ComboBox
    Friend WithEvents lblDVersion As System.Windows.Forms.Label
    Friend WithEvents txtAUnit As System.Windows.Forms.TextBox
    Friend WithEvents txtAPrefix As System.Windows.Forms.TextBox
    Friend WithEvents txtAULow As System.Windows.Forms.TextBox
    Friend WithEvents txtAMHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtAMLow As System.Windows.Forms.TextBox
    Friend WithEvents txtAUHigh As System.Windows.Forms.TextBox
    Friend WithEvents cbPUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtPULow As System.Windows.Forms.TextBox
    Friend WithEvents txtPMHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtPMLow As System.Windows.Forms.TextBox
    Friend WithEvents txtPUHigh As System.Windows.Forms.TextBox
    Friend WithEvents ckbAAlert1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAAlert1Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtAAlert1High As System.Windows.Forms.TextBox
    Friend WithEvents txtAAlert1Low As System.Windows.Forms.TextBox
    Friend WithEvents txtPAlert1Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtPAlert1High As System.Windows.Forms.TextBox
    Friend WithEvents txtPAlert1Low As System.Windows.Forms.TextBox
    Friend WithEvents ckbDAlert3 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDAlert2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDAlert1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtDAlert3Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert2Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert1Hys As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert3High As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert2High As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert1High As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert3Low As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert2Low As System.Windows.Forms.TextBox
    Friend WithEvents txtDAlert1Low As System.Windows.Forms.TextBox
    Friend WithEvents ckbA2Alert3 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbA2Alert2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbA2Alert1 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbPAlert1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblUnitA As System.Windows.Forms.Label
    Friend WithEvents lblPrefixA As System.Windows.Forms.Label
    Friend WithEvents lblA2Pressure As System.Windows.Forms.Label
    Friend WithEvents lblA2Calc As System.Windows.Forms.Label
    Friend WithEvents lblA2Low As System.Windows.Forms.Label
    Friend WithEvents lblA2High As System.Windows.Forms.Label
    Friend WithEvents lblA2Hysterese As System.Windows.Forms.Label
    Friend WithEvents lblA2Humi As System.Windows.Forms.Label
    Friend WithEvents lblA2Temp As System.Windows.Forms.Label
    Friend WithEvents lblA2VoltageRange As System.Windows.Forms.Label
    Friend WithEvents lblA2UnitRange As System.Windows.Forms.Label
    Friend WithEvents txtDescriptionP As System.Windows.Forms.TextBox
    Friend WithEvents lblDescriptionP As System.Windows.Forms.Label
    Friend WithEvents txtA2Description As System.Windows.Forms.TextBox
    Friend WithEvents lblA2Description As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtDescriptionA As System.Windows.Forms.TextBox
    Friend WithEvents lblDescriptionA As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblProbeType = New System.Windows.Forms.Label
        Me.cbProbeType = New System.Windows.Forms.ComboBox
        Me.pnlAnalogRProbe = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtA2U2Low = New System.Windows.Forms.TextBox
        Me.txtA2M2High = New System.Windows.Forms.TextBox
        Me.txtA2M2Low = New System.Windows.Forms.TextBox
        Me.txtA2U2High = New System.Windows.Forms.TextBox
        Me.lblA2Pressure = New System.Windows.Forms.Label
        Me.lblA2Calc = New System.Windows.Forms.Label
        Me.cbA2Pressure = New System.Windows.Forms.ComboBox
        Me.cbA2Calc = New System.Windows.Forms.ComboBox
        Me.lblA2Low = New System.Windows.Forms.Label
        Me.lblA2High = New System.Windows.Forms.Label
        Me.lblA2Hysterese = New System.Windows.Forms.Label
        Me.ckbA2Alert3 = New System.Windows.Forms.CheckBox
        Me.ckbA2Alert2 = New System.Windows.Forms.CheckBox
        Me.ckbA2Alert1 = New System.Windows.Forms.CheckBox
        Me.txtA2Alert3Hys = New System.Windows.Forms.TextBox
        Me.txtA2Alert2Hys = New System.Windows.Forms.TextBox
        Me.txtA2Alert1Hys = New System.Windows.Forms.TextBox
        Me.txtA2Alert3High = New System.Windows.Forms.TextBox
        Me.txtA2Alert2High = New System.Windows.Forms.TextBox
        Me.txtA2Alert1High = New System.Windows.Forms.TextBox
        Me.txtA2Alert3Low = New System.Windows.Forms.TextBox
        Me.txtA2Alert2Low = New System.Windows.Forms.TextBox
        Me.txtA2Alert1Low = New System.Windows.Forms.TextBox
        Me.lblA2Humi = New System.Windows.Forms.Label
        Me.txtA2U1Low = New System.Windows.Forms.TextBox
        Me.lblA2Temp = New System.Windows.Forms.Label
        Me.txtA2M1High = New System.Windows.Forms.TextBox
        Me.txtA2M1Low = New System.Windows.Forms.TextBox
        Me.txtA2U1High = New System.Windows.Forms.TextBox
        Me.lblA2VoltageRange = New System.Windows.Forms.Label
        Me.lblA2UnitRange = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.pnlAnalogProbe = New System.Windows.Forms.Panel
        Me.txtAUnit = New System.Windows.Forms.TextBox
        Me.lblUnitA = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAPrefix = New System.Windows.Forms.TextBox
        Me.txtAULow = New System.Windows.Forms.TextBox
        Me.lblPrefixA = New System.Windows.Forms.Label
        Me.txtAMHigh = New System.Windows.Forms.TextBox
        Me.txtAMLow = New System.Windows.Forms.TextBox
        Me.txtAUHigh = New System.Windows.Forms.TextBox
        Me.lblVoltageRangeA = New System.Windows.Forms.Label
        Me.lblAnalogLow = New System.Windows.Forms.Label
        Me.lblAnalogHigh = New System.Windows.Forms.Label
        Me.lblAnalogHysterese = New System.Windows.Forms.Label
        Me.ckbAAlert1 = New System.Windows.Forms.CheckBox
        Me.txtAAlert1Hys = New System.Windows.Forms.TextBox
        Me.txtAAlert1High = New System.Windows.Forms.TextBox
        Me.txtAAlert1Low = New System.Windows.Forms.TextBox
        Me.lblUnitRangeA = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.pnlPressureProbe = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbPUnit = New System.Windows.Forms.ComboBox
        Me.txtPULow = New System.Windows.Forms.TextBox
        Me.lblPressureUnit = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPMHigh = New System.Windows.Forms.TextBox
        Me.txtPMLow = New System.Windows.Forms.TextBox
        Me.txtPUHigh = New System.Windows.Forms.TextBox
        Me.lblVoltageRangeP = New System.Windows.Forms.Label
        Me.lblPressureLow = New System.Windows.Forms.Label
        Me.lblPressureHigh = New System.Windows.Forms.Label
        Me.lblPressureHysterese = New System.Windows.Forms.Label
        Me.ckbPAlert1 = New System.Windows.Forms.CheckBox
        Me.txtPAlert1Hys = New System.Windows.Forms.TextBox
        Me.txtPAlert1High = New System.Windows.Forms.TextBox
        Me.txtPAlert1Low = New System.Windows.Forms.TextBox
        Me.lblUniRangeP = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.pnlDigitalProbe = New System.Windows.Forms.Panel
        Me.lblDSerial = New System.Windows.Forms.Label
        Me.lblSerienummertxt = New System.Windows.Forms.Label
        Me.lblLowAlert = New System.Windows.Forms.Label
        Me.lblHighAlert = New System.Windows.Forms.Label
        Me.lblHysterese = New System.Windows.Forms.Label
        Me.ckbDAlert3 = New System.Windows.Forms.CheckBox
        Me.ckbDAlert2 = New System.Windows.Forms.CheckBox
        Me.ckbDAlert1 = New System.Windows.Forms.CheckBox
        Me.txtDAlert3Hys = New System.Windows.Forms.TextBox
        Me.txtDAlert2Hys = New System.Windows.Forms.TextBox
        Me.txtDAlert1Hys = New System.Windows.Forms.TextBox
        Me.txtDAlert3High = New System.Windows.Forms.TextBox
        Me.txtDAlert2High = New System.Windows.Forms.TextBox
        Me.txtDAlert1High = New System.Windows.Forms.TextBox
        Me.txtDAlert3Low = New System.Windows.Forms.TextBox
        Me.txtDAlert2Low = New System.Windows.Forms.TextBox
        Me.txtDAlert1Low = New System.Windows.Forms.TextBox
        Me.lblPressureSource = New System.Windows.Forms.Label
        Me.lblCalc = New System.Windows.Forms.Label
        Me.cbDPressure = New System.Windows.Forms.ComboBox
        Me.cbDCalc = New System.Windows.Forms.ComboBox
        Me.lblDVersion = New System.Windows.Forms.Label
        Me.lblVersiontxt = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDescriptionP = New System.Windows.Forms.TextBox
        Me.lblDescriptionP = New System.Windows.Forms.Label
        Me.txtA2Description = New System.Windows.Forms.TextBox
        Me.lblA2Description = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtDescriptionA = New System.Windows.Forms.TextBox
        Me.lblDescriptionA = New System.Windows.Forms.Label
        Me.pnlAnalogRProbe.SuspendLayout()
        Me.pnlAnalogProbe.SuspendLayout()
        Me.pnlPressureProbe.SuspendLayout()
        Me.pnlDigitalProbe.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProbeType
        '
        Me.lblProbeType.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeType.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeType.Location = New System.Drawing.Point(16, 8)
        Me.lblProbeType.Name = "lblProbeType"
        Me.lblProbeType.Size = New System.Drawing.Size(128, 16)
        Me.lblProbeType.TabIndex = 169
        Me.lblProbeType.Text = "xFühlertype"
        '
        'cbProbeType
        '
        Me.cbProbeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProbeType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProbeType.Items.AddRange(New Object() {"$Digitaler Fühler", "$Analoger Feuchte/Temperaturfühler", "$Druckfühler", "$Analoger Fremdfühler"})
        Me.cbProbeType.Location = New System.Drawing.Point(144, 8)
        Me.cbProbeType.Name = "cbProbeType"
        Me.cbProbeType.Size = New System.Drawing.Size(228, 23)
        Me.cbProbeType.TabIndex = 170
        '
        'pnlAnalogRProbe
        '
        Me.pnlAnalogRProbe.BackColor = System.Drawing.Color.Transparent
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Description)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2Description)
        Me.pnlAnalogRProbe.Controls.Add(Me.Label8)
        Me.pnlAnalogRProbe.Controls.Add(Me.Label7)
        Me.pnlAnalogRProbe.Controls.Add(Me.Label6)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2U2Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2M2High)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2M2Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2U2High)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2Pressure)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2Calc)
        Me.pnlAnalogRProbe.Controls.Add(Me.cbA2Pressure)
        Me.pnlAnalogRProbe.Controls.Add(Me.cbA2Calc)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2High)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2Hysterese)
        Me.pnlAnalogRProbe.Controls.Add(Me.ckbA2Alert3)
        Me.pnlAnalogRProbe.Controls.Add(Me.ckbA2Alert2)
        Me.pnlAnalogRProbe.Controls.Add(Me.ckbA2Alert1)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert3Hys)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert2Hys)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert1Hys)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert3High)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert2High)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert1High)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert3Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert2Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2Alert1Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2Humi)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2U1Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2Temp)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2M1High)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2M1Low)
        Me.pnlAnalogRProbe.Controls.Add(Me.txtA2U1High)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2VoltageRange)
        Me.pnlAnalogRProbe.Controls.Add(Me.lblA2UnitRange)
        Me.pnlAnalogRProbe.Controls.Add(Me.Label18)
        Me.pnlAnalogRProbe.Location = New System.Drawing.Point(8, 32)
        Me.pnlAnalogRProbe.Name = "pnlAnalogRProbe"
        Me.pnlAnalogRProbe.Size = New System.Drawing.Size(384, 228)
        Me.pnlAnalogRProbe.TabIndex = 175
        Me.pnlAnalogRProbe.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(312, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(8, 17)
        Me.Label8.TabIndex = 289
        Me.Label8.Text = "-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(312, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(8, 17)
        Me.Label7.TabIndex = 288
        Me.Label7.Text = "-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(184, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(8, 17)
        Me.Label6.TabIndex = 287
        Me.Label6.Text = "-"
        '
        'txtA2U2Low
        '
        Me.txtA2U2Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2U2Low.Location = New System.Drawing.Point(264, 16)
        Me.txtA2U2Low.MaxLength = 6
        Me.txtA2U2Low.Name = "txtA2U2Low"
        Me.txtA2U2Low.Size = New System.Drawing.Size(44, 21)
        Me.txtA2U2Low.TabIndex = 280
        Me.txtA2U2Low.Text = "0"
        '
        'txtA2M2High
        '
        Me.txtA2M2High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2M2High.Location = New System.Drawing.Point(320, 40)
        Me.txtA2M2High.MaxLength = 6
        Me.txtA2M2High.Name = "txtA2M2High"
        Me.txtA2M2High.Size = New System.Drawing.Size(44, 21)
        Me.txtA2M2High.TabIndex = 283
        Me.txtA2M2High.Text = "100"
        '
        'txtA2M2Low
        '
        Me.txtA2M2Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2M2Low.Location = New System.Drawing.Point(264, 40)
        Me.txtA2M2Low.MaxLength = 6
        Me.txtA2M2Low.Name = "txtA2M2Low"
        Me.txtA2M2Low.Size = New System.Drawing.Size(44, 21)
        Me.txtA2M2Low.TabIndex = 282
        Me.txtA2M2Low.Text = "0"
        '
        'txtA2U2High
        '
        Me.txtA2U2High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2U2High.Location = New System.Drawing.Point(320, 16)
        Me.txtA2U2High.MaxLength = 6
        Me.txtA2U2High.Name = "txtA2U2High"
        Me.txtA2U2High.Size = New System.Drawing.Size(44, 21)
        Me.txtA2U2High.TabIndex = 281
        Me.txtA2U2High.Text = "1000"
        '
        'lblA2Pressure
        '
        Me.lblA2Pressure.BackColor = System.Drawing.Color.Transparent
        Me.lblA2Pressure.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Pressure.ForeColor = System.Drawing.Color.Navy
        Me.lblA2Pressure.Location = New System.Drawing.Point(8, 120)
        Me.lblA2Pressure.Name = "lblA2Pressure"
        Me.lblA2Pressure.Size = New System.Drawing.Size(128, 16)
        Me.lblA2Pressure.TabIndex = 279
        Me.lblA2Pressure.Text = "xDruck"
        '
        'lblA2Calc
        '
        Me.lblA2Calc.BackColor = System.Drawing.Color.Transparent
        Me.lblA2Calc.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Calc.ForeColor = System.Drawing.Color.Navy
        Me.lblA2Calc.Location = New System.Drawing.Point(8, 96)
        Me.lblA2Calc.Name = "lblA2Calc"
        Me.lblA2Calc.Size = New System.Drawing.Size(128, 16)
        Me.lblA2Calc.TabIndex = 278
        Me.lblA2Calc.Text = "xBerechnung"
        '
        'cbA2Pressure
        '
        Me.cbA2Pressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbA2Pressure.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbA2Pressure.Items.AddRange(New Object() {"$Fühler 1", "$Fühler 2", "$Fühler 3", "$Fühler 4", "$Konstante"})
        Me.cbA2Pressure.Location = New System.Drawing.Point(136, 112)
        Me.cbA2Pressure.Name = "cbA2Pressure"
        Me.cbA2Pressure.Size = New System.Drawing.Size(228, 23)
        Me.cbA2Pressure.TabIndex = 277
        '
        'cbA2Calc
        '
        Me.cbA2Calc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbA2Calc.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbA2Calc.Items.AddRange(New Object() {"xTaupunkt (Dp, Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.cbA2Calc.Location = New System.Drawing.Point(136, 88)
        Me.cbA2Calc.Name = "cbA2Calc"
        Me.cbA2Calc.Size = New System.Drawing.Size(228, 23)
        Me.cbA2Calc.TabIndex = 276
        '
        'lblA2Low
        '
        Me.lblA2Low.BackColor = System.Drawing.Color.Transparent
        Me.lblA2Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Low.ForeColor = System.Drawing.Color.Navy
        Me.lblA2Low.Location = New System.Drawing.Point(136, 136)
        Me.lblA2Low.Name = "lblA2Low"
        Me.lblA2Low.Size = New System.Drawing.Size(72, 16)
        Me.lblA2Low.TabIndex = 275
        Me.lblA2Low.Text = "xLo-Alarm"
        '
        'lblA2High
        '
        Me.lblA2High.BackColor = System.Drawing.Color.Transparent
        Me.lblA2High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2High.ForeColor = System.Drawing.Color.Navy
        Me.lblA2High.Location = New System.Drawing.Point(216, 136)
        Me.lblA2High.Name = "lblA2High"
        Me.lblA2High.Size = New System.Drawing.Size(72, 16)
        Me.lblA2High.TabIndex = 274
        Me.lblA2High.Text = "xHi-Alarm"
        '
        'lblA2Hysterese
        '
        Me.lblA2Hysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblA2Hysterese.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Hysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblA2Hysterese.Location = New System.Drawing.Point(296, 136)
        Me.lblA2Hysterese.Name = "lblA2Hysterese"
        Me.lblA2Hysterese.Size = New System.Drawing.Size(72, 16)
        Me.lblA2Hysterese.TabIndex = 273
        Me.lblA2Hysterese.Text = "xHysterese"
        '
        'ckbA2Alert3
        '
        Me.ckbA2Alert3.BackColor = System.Drawing.Color.Transparent
        Me.ckbA2Alert3.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbA2Alert3.ForeColor = System.Drawing.Color.Navy
        Me.ckbA2Alert3.Location = New System.Drawing.Point(16, 200)
        Me.ckbA2Alert3.Name = "ckbA2Alert3"
        Me.ckbA2Alert3.Size = New System.Drawing.Size(112, 20)
        Me.ckbA2Alert3.TabIndex = 269
        Me.ckbA2Alert3.Text = "xBerechnung"
        '
        'ckbA2Alert2
        '
        Me.ckbA2Alert2.BackColor = System.Drawing.Color.Transparent
        Me.ckbA2Alert2.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbA2Alert2.ForeColor = System.Drawing.Color.Navy
        Me.ckbA2Alert2.Location = New System.Drawing.Point(16, 176)
        Me.ckbA2Alert2.Name = "ckbA2Alert2"
        Me.ckbA2Alert2.Size = New System.Drawing.Size(112, 20)
        Me.ckbA2Alert2.TabIndex = 265
        Me.ckbA2Alert2.Text = "xTemperatur"
        '
        'ckbA2Alert1
        '
        Me.ckbA2Alert1.BackColor = System.Drawing.Color.Transparent
        Me.ckbA2Alert1.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbA2Alert1.ForeColor = System.Drawing.Color.Navy
        Me.ckbA2Alert1.Location = New System.Drawing.Point(16, 152)
        Me.ckbA2Alert1.Name = "ckbA2Alert1"
        Me.ckbA2Alert1.Size = New System.Drawing.Size(112, 20)
        Me.ckbA2Alert1.TabIndex = 261
        Me.ckbA2Alert1.Text = "xFeuchte"
        '
        'txtA2Alert3Hys
        '
        Me.txtA2Alert3Hys.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert3Hys.Location = New System.Drawing.Point(296, 200)
        Me.txtA2Alert3Hys.MaxLength = 4
        Me.txtA2Alert3Hys.Name = "txtA2Alert3Hys"
        Me.txtA2Alert3Hys.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert3Hys.TabIndex = 272
        Me.txtA2Alert3Hys.Text = "0"
        '
        'txtA2Alert2Hys
        '
        Me.txtA2Alert2Hys.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert2Hys.Location = New System.Drawing.Point(296, 176)
        Me.txtA2Alert2Hys.MaxLength = 4
        Me.txtA2Alert2Hys.Name = "txtA2Alert2Hys"
        Me.txtA2Alert2Hys.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert2Hys.TabIndex = 268
        Me.txtA2Alert2Hys.Text = "0"
        '
        'txtA2Alert1Hys
        '
        Me.txtA2Alert1Hys.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert1Hys.Location = New System.Drawing.Point(296, 152)
        Me.txtA2Alert1Hys.MaxLength = 4
        Me.txtA2Alert1Hys.Name = "txtA2Alert1Hys"
        Me.txtA2Alert1Hys.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert1Hys.TabIndex = 264
        Me.txtA2Alert1Hys.Text = "0"
        '
        'txtA2Alert3High
        '
        Me.txtA2Alert3High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert3High.Location = New System.Drawing.Point(216, 200)
        Me.txtA2Alert3High.MaxLength = 6
        Me.txtA2Alert3High.Name = "txtA2Alert3High"
        Me.txtA2Alert3High.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert3High.TabIndex = 271
        Me.txtA2Alert3High.Text = "0"
        '
        'txtA2Alert2High
        '
        Me.txtA2Alert2High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert2High.Location = New System.Drawing.Point(216, 176)
        Me.txtA2Alert2High.MaxLength = 6
        Me.txtA2Alert2High.Name = "txtA2Alert2High"
        Me.txtA2Alert2High.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert2High.TabIndex = 267
        Me.txtA2Alert2High.Text = "0"
        '
        'txtA2Alert1High
        '
        Me.txtA2Alert1High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert1High.Location = New System.Drawing.Point(216, 152)
        Me.txtA2Alert1High.MaxLength = 6
        Me.txtA2Alert1High.Name = "txtA2Alert1High"
        Me.txtA2Alert1High.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert1High.TabIndex = 263
        Me.txtA2Alert1High.Text = "0"
        '
        'txtA2Alert3Low
        '
        Me.txtA2Alert3Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert3Low.Location = New System.Drawing.Point(136, 200)
        Me.txtA2Alert3Low.MaxLength = 6
        Me.txtA2Alert3Low.Name = "txtA2Alert3Low"
        Me.txtA2Alert3Low.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert3Low.TabIndex = 270
        Me.txtA2Alert3Low.Text = "0"
        '
        'txtA2Alert2Low
        '
        Me.txtA2Alert2Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert2Low.Location = New System.Drawing.Point(136, 176)
        Me.txtA2Alert2Low.MaxLength = 6
        Me.txtA2Alert2Low.Name = "txtA2Alert2Low"
        Me.txtA2Alert2Low.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert2Low.TabIndex = 266
        Me.txtA2Alert2Low.Text = "0"
        '
        'txtA2Alert1Low
        '
        Me.txtA2Alert1Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Alert1Low.Location = New System.Drawing.Point(136, 152)
        Me.txtA2Alert1Low.MaxLength = 6
        Me.txtA2Alert1Low.Name = "txtA2Alert1Low"
        Me.txtA2Alert1Low.Size = New System.Drawing.Size(56, 21)
        Me.txtA2Alert1Low.TabIndex = 262
        Me.txtA2Alert1Low.Text = "0"
        '
        'lblA2Humi
        '
        Me.lblA2Humi.BackColor = System.Drawing.Color.Transparent
        Me.lblA2Humi.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Humi.ForeColor = System.Drawing.Color.Navy
        Me.lblA2Humi.Location = New System.Drawing.Point(136, 0)
        Me.lblA2Humi.Name = "lblA2Humi"
        Me.lblA2Humi.Size = New System.Drawing.Size(96, 16)
        Me.lblA2Humi.TabIndex = 260
        Me.lblA2Humi.Text = "$Feuchte"
        '
        'txtA2U1Low
        '
        Me.txtA2U1Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2U1Low.Location = New System.Drawing.Point(136, 16)
        Me.txtA2U1Low.MaxLength = 6
        Me.txtA2U1Low.Name = "txtA2U1Low"
        Me.txtA2U1Low.Size = New System.Drawing.Size(44, 21)
        Me.txtA2U1Low.TabIndex = 243
        Me.txtA2U1Low.Text = "0"
        '
        'lblA2Temp
        '
        Me.lblA2Temp.BackColor = System.Drawing.Color.Transparent
        Me.lblA2Temp.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Temp.ForeColor = System.Drawing.Color.Navy
        Me.lblA2Temp.Location = New System.Drawing.Point(264, 0)
        Me.lblA2Temp.Name = "lblA2Temp"
        Me.lblA2Temp.Size = New System.Drawing.Size(112, 16)
        Me.lblA2Temp.TabIndex = 249
        Me.lblA2Temp.Text = "$Temperatur"
        '
        'txtA2M1High
        '
        Me.txtA2M1High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2M1High.Location = New System.Drawing.Point(192, 40)
        Me.txtA2M1High.MaxLength = 6
        Me.txtA2M1High.Name = "txtA2M1High"
        Me.txtA2M1High.Size = New System.Drawing.Size(44, 21)
        Me.txtA2M1High.TabIndex = 246
        Me.txtA2M1High.Text = "100"
        '
        'txtA2M1Low
        '
        Me.txtA2M1Low.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2M1Low.Location = New System.Drawing.Point(136, 40)
        Me.txtA2M1Low.MaxLength = 6
        Me.txtA2M1Low.Name = "txtA2M1Low"
        Me.txtA2M1Low.Size = New System.Drawing.Size(44, 21)
        Me.txtA2M1Low.TabIndex = 245
        Me.txtA2M1Low.Text = "0"
        '
        'txtA2U1High
        '
        Me.txtA2U1High.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2U1High.Location = New System.Drawing.Point(192, 16)
        Me.txtA2U1High.MaxLength = 6
        Me.txtA2U1High.Name = "txtA2U1High"
        Me.txtA2U1High.Size = New System.Drawing.Size(44, 21)
        Me.txtA2U1High.TabIndex = 244
        Me.txtA2U1High.Text = "1000"
        '
        'lblA2VoltageRange
        '
        Me.lblA2VoltageRange.BackColor = System.Drawing.Color.Transparent
        Me.lblA2VoltageRange.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2VoltageRange.ForeColor = System.Drawing.Color.Navy
        Me.lblA2VoltageRange.Location = New System.Drawing.Point(8, 24)
        Me.lblA2VoltageRange.Name = "lblA2VoltageRange"
        Me.lblA2VoltageRange.Size = New System.Drawing.Size(128, 16)
        Me.lblA2VoltageRange.TabIndex = 241
        Me.lblA2VoltageRange.Text = "$Spannung [mV]"
        '
        'lblA2UnitRange
        '
        Me.lblA2UnitRange.BackColor = System.Drawing.Color.Transparent
        Me.lblA2UnitRange.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2UnitRange.ForeColor = System.Drawing.Color.Navy
        Me.lblA2UnitRange.Location = New System.Drawing.Point(8, 48)
        Me.lblA2UnitRange.Name = "lblA2UnitRange"
        Me.lblA2UnitRange.Size = New System.Drawing.Size(128, 16)
        Me.lblA2UnitRange.TabIndex = 242
        Me.lblA2UnitRange.Text = "$Messbereich"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(184, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(8, 17)
        Me.Label18.TabIndex = 286
        Me.Label18.Text = "-"
        '
        'pnlAnalogProbe
        '
        Me.pnlAnalogProbe.BackColor = System.Drawing.Color.Transparent
        Me.pnlAnalogProbe.Controls.Add(Me.txtDescriptionA)
        Me.pnlAnalogProbe.Controls.Add(Me.lblDescriptionA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAUnit)
        Me.pnlAnalogProbe.Controls.Add(Me.lblUnitA)
        Me.pnlAnalogProbe.Controls.Add(Me.Label2)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAPrefix)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAULow)
        Me.pnlAnalogProbe.Controls.Add(Me.lblPrefixA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAMHigh)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAMLow)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAUHigh)
        Me.pnlAnalogProbe.Controls.Add(Me.lblVoltageRangeA)
        Me.pnlAnalogProbe.Controls.Add(Me.lblAnalogLow)
        Me.pnlAnalogProbe.Controls.Add(Me.lblAnalogHigh)
        Me.pnlAnalogProbe.Controls.Add(Me.lblAnalogHysterese)
        Me.pnlAnalogProbe.Controls.Add(Me.ckbAAlert1)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAAlert1Hys)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAAlert1High)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAAlert1Low)
        Me.pnlAnalogProbe.Controls.Add(Me.lblUnitRangeA)
        Me.pnlAnalogProbe.Controls.Add(Me.Label32)
        Me.pnlAnalogProbe.Location = New System.Drawing.Point(8, 32)
        Me.pnlAnalogProbe.Name = "pnlAnalogProbe"
        Me.pnlAnalogProbe.Size = New System.Drawing.Size(384, 228)
        Me.pnlAnalogProbe.TabIndex = 172
        Me.pnlAnalogProbe.Visible = False
        '
        'txtAUnit
        '
        Me.txtAUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAUnit.Location = New System.Drawing.Point(136, 136)
        Me.txtAUnit.MaxLength = 4
        Me.txtAUnit.Name = "txtAUnit"
        Me.txtAUnit.Size = New System.Drawing.Size(56, 22)
        Me.txtAUnit.TabIndex = 234
        Me.txtAUnit.Text = ""
        '
        'lblUnitA
        '
        Me.lblUnitA.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitA.ForeColor = System.Drawing.Color.Navy
        Me.lblUnitA.Location = New System.Drawing.Point(8, 136)
        Me.lblUnitA.Name = "lblUnitA"
        Me.lblUnitA.Size = New System.Drawing.Size(128, 16)
        Me.lblUnitA.TabIndex = 235
        Me.lblUnitA.Text = "$Einheit"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(280, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 233
        Me.Label2.Text = "[mV]"
        '
        'txtAPrefix
        '
        Me.txtAPrefix.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAPrefix.Location = New System.Drawing.Point(136, 112)
        Me.txtAPrefix.MaxLength = 2
        Me.txtAPrefix.Name = "txtAPrefix"
        Me.txtAPrefix.Size = New System.Drawing.Size(32, 22)
        Me.txtAPrefix.TabIndex = 227
        Me.txtAPrefix.Text = ""
        '
        'txtAULow
        '
        Me.txtAULow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAULow.Location = New System.Drawing.Point(136, 48)
        Me.txtAULow.MaxLength = 6
        Me.txtAULow.Name = "txtAULow"
        Me.txtAULow.Size = New System.Drawing.Size(56, 22)
        Me.txtAULow.TabIndex = 223
        Me.txtAULow.Text = "0"
        '
        'lblPrefixA
        '
        Me.lblPrefixA.BackColor = System.Drawing.Color.Transparent
        Me.lblPrefixA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrefixA.ForeColor = System.Drawing.Color.Navy
        Me.lblPrefixA.Location = New System.Drawing.Point(8, 115)
        Me.lblPrefixA.Name = "lblPrefixA"
        Me.lblPrefixA.Size = New System.Drawing.Size(128, 16)
        Me.lblPrefixA.TabIndex = 231
        Me.lblPrefixA.Text = "$Prefix"
        '
        'txtAMHigh
        '
        Me.txtAMHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAMHigh.Location = New System.Drawing.Point(216, 80)
        Me.txtAMHigh.MaxLength = 6
        Me.txtAMHigh.Name = "txtAMHigh"
        Me.txtAMHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtAMHigh.TabIndex = 226
        Me.txtAMHigh.Text = "100"
        '
        'txtAMLow
        '
        Me.txtAMLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAMLow.Location = New System.Drawing.Point(136, 80)
        Me.txtAMLow.MaxLength = 6
        Me.txtAMLow.Name = "txtAMLow"
        Me.txtAMLow.Size = New System.Drawing.Size(56, 22)
        Me.txtAMLow.TabIndex = 225
        Me.txtAMLow.Text = "0"
        '
        'txtAUHigh
        '
        Me.txtAUHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAUHigh.Location = New System.Drawing.Point(216, 48)
        Me.txtAUHigh.MaxLength = 6
        Me.txtAUHigh.Name = "txtAUHigh"
        Me.txtAUHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtAUHigh.TabIndex = 224
        Me.txtAUHigh.Text = "1000"
        '
        'lblVoltageRangeA
        '
        Me.lblVoltageRangeA.BackColor = System.Drawing.Color.Transparent
        Me.lblVoltageRangeA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoltageRangeA.ForeColor = System.Drawing.Color.Navy
        Me.lblVoltageRangeA.Location = New System.Drawing.Point(8, 51)
        Me.lblVoltageRangeA.Name = "lblVoltageRangeA"
        Me.lblVoltageRangeA.Size = New System.Drawing.Size(128, 16)
        Me.lblVoltageRangeA.TabIndex = 221
        Me.lblVoltageRangeA.Text = "$Spannungsbereich"
        '
        'lblAnalogLow
        '
        Me.lblAnalogLow.BackColor = System.Drawing.Color.Transparent
        Me.lblAnalogLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalogLow.ForeColor = System.Drawing.Color.Navy
        Me.lblAnalogLow.Location = New System.Drawing.Point(136, 176)
        Me.lblAnalogLow.Name = "lblAnalogLow"
        Me.lblAnalogLow.Size = New System.Drawing.Size(72, 16)
        Me.lblAnalogLow.TabIndex = 219
        Me.lblAnalogLow.Text = "$Lo-Alarm"
        '
        'lblAnalogHigh
        '
        Me.lblAnalogHigh.BackColor = System.Drawing.Color.Transparent
        Me.lblAnalogHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalogHigh.ForeColor = System.Drawing.Color.Navy
        Me.lblAnalogHigh.Location = New System.Drawing.Point(216, 176)
        Me.lblAnalogHigh.Name = "lblAnalogHigh"
        Me.lblAnalogHigh.Size = New System.Drawing.Size(72, 16)
        Me.lblAnalogHigh.TabIndex = 218
        Me.lblAnalogHigh.Text = "$Hi-Alarm"
        '
        'lblAnalogHysterese
        '
        Me.lblAnalogHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblAnalogHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalogHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblAnalogHysterese.Location = New System.Drawing.Point(296, 176)
        Me.lblAnalogHysterese.Name = "lblAnalogHysterese"
        Me.lblAnalogHysterese.Size = New System.Drawing.Size(80, 16)
        Me.lblAnalogHysterese.TabIndex = 217
        Me.lblAnalogHysterese.Text = "$Hysterese"
        '
        'ckbAAlert1
        '
        Me.ckbAAlert1.BackColor = System.Drawing.Color.Transparent
        Me.ckbAAlert1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAAlert1.ForeColor = System.Drawing.Color.Navy
        Me.ckbAAlert1.Location = New System.Drawing.Point(16, 193)
        Me.ckbAAlert1.Name = "ckbAAlert1"
        Me.ckbAAlert1.Size = New System.Drawing.Size(112, 20)
        Me.ckbAAlert1.TabIndex = 213
        Me.ckbAAlert1.Text = "$Alarm"
        '
        'txtAAlert1Hys
        '
        Me.txtAAlert1Hys.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAAlert1Hys.Location = New System.Drawing.Point(296, 192)
        Me.txtAAlert1Hys.MaxLength = 4
        Me.txtAAlert1Hys.Name = "txtAAlert1Hys"
        Me.txtAAlert1Hys.Size = New System.Drawing.Size(56, 22)
        Me.txtAAlert1Hys.TabIndex = 216
        Me.txtAAlert1Hys.Text = "0"
        '
        'txtAAlert1High
        '
        Me.txtAAlert1High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAAlert1High.Location = New System.Drawing.Point(216, 192)
        Me.txtAAlert1High.MaxLength = 6
        Me.txtAAlert1High.Name = "txtAAlert1High"
        Me.txtAAlert1High.Size = New System.Drawing.Size(56, 22)
        Me.txtAAlert1High.TabIndex = 215
        Me.txtAAlert1High.Text = "0"
        '
        'txtAAlert1Low
        '
        Me.txtAAlert1Low.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAAlert1Low.Location = New System.Drawing.Point(136, 192)
        Me.txtAAlert1Low.MaxLength = 6
        Me.txtAAlert1Low.Name = "txtAAlert1Low"
        Me.txtAAlert1Low.Size = New System.Drawing.Size(56, 22)
        Me.txtAAlert1Low.TabIndex = 214
        Me.txtAAlert1Low.Text = "0"
        '
        'lblUnitRangeA
        '
        Me.lblUnitRangeA.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitRangeA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitRangeA.ForeColor = System.Drawing.Color.Navy
        Me.lblUnitRangeA.Location = New System.Drawing.Point(8, 83)
        Me.lblUnitRangeA.Name = "lblUnitRangeA"
        Me.lblUnitRangeA.Size = New System.Drawing.Size(128, 16)
        Me.lblUnitRangeA.TabIndex = 222
        Me.lblUnitRangeA.Text = "$Wertebereich"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(200, 50)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(9, 18)
        Me.Label32.TabIndex = 229
        Me.Label32.Text = "-"
        '
        'pnlPressureProbe
        '
        Me.pnlPressureProbe.BackColor = System.Drawing.Color.Transparent
        Me.pnlPressureProbe.Controls.Add(Me.txtDescriptionP)
        Me.pnlPressureProbe.Controls.Add(Me.lblDescriptionP)
        Me.pnlPressureProbe.Controls.Add(Me.Label1)
        Me.pnlPressureProbe.Controls.Add(Me.cbPUnit)
        Me.pnlPressureProbe.Controls.Add(Me.txtPULow)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureUnit)
        Me.pnlPressureProbe.Controls.Add(Me.Label20)
        Me.pnlPressureProbe.Controls.Add(Me.txtPMHigh)
        Me.pnlPressureProbe.Controls.Add(Me.txtPMLow)
        Me.pnlPressureProbe.Controls.Add(Me.txtPUHigh)
        Me.pnlPressureProbe.Controls.Add(Me.lblVoltageRangeP)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureLow)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureHigh)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureHysterese)
        Me.pnlPressureProbe.Controls.Add(Me.ckbPAlert1)
        Me.pnlPressureProbe.Controls.Add(Me.txtPAlert1Hys)
        Me.pnlPressureProbe.Controls.Add(Me.txtPAlert1High)
        Me.pnlPressureProbe.Controls.Add(Me.txtPAlert1Low)
        Me.pnlPressureProbe.Controls.Add(Me.lblUniRangeP)
        Me.pnlPressureProbe.Controls.Add(Me.Label19)
        Me.pnlPressureProbe.Location = New System.Drawing.Point(8, 32)
        Me.pnlPressureProbe.Name = "pnlPressureProbe"
        Me.pnlPressureProbe.Size = New System.Drawing.Size(384, 228)
        Me.pnlPressureProbe.TabIndex = 173
        Me.pnlPressureProbe.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(280, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 213
        Me.Label1.Text = "[mV]"
        '
        'cbPUnit
        '
        Me.cbPUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPUnit.Items.AddRange(New Object() {"hPa", "inch Hg", "PSI"})
        Me.cbPUnit.Location = New System.Drawing.Point(136, 112)
        Me.cbPUnit.Name = "cbPUnit"
        Me.cbPUnit.Size = New System.Drawing.Size(72, 23)
        Me.cbPUnit.TabIndex = 212
        '
        'txtPULow
        '
        Me.txtPULow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPULow.Location = New System.Drawing.Point(136, 48)
        Me.txtPULow.MaxLength = 6
        Me.txtPULow.Name = "txtPULow"
        Me.txtPULow.Size = New System.Drawing.Size(56, 22)
        Me.txtPULow.TabIndex = 202
        Me.txtPULow.Text = "0"
        '
        'lblPressureUnit
        '
        Me.lblPressureUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureUnit.Location = New System.Drawing.Point(8, 112)
        Me.lblPressureUnit.Name = "lblPressureUnit"
        Me.lblPressureUnit.Size = New System.Drawing.Size(128, 16)
        Me.lblPressureUnit.TabIndex = 210
        Me.lblPressureUnit.Text = "xEinheit"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(200, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(9, 18)
        Me.Label20.TabIndex = 209
        Me.Label20.Text = "-"
        '
        'txtPMHigh
        '
        Me.txtPMHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPMHigh.Location = New System.Drawing.Point(216, 80)
        Me.txtPMHigh.MaxLength = 6
        Me.txtPMHigh.Name = "txtPMHigh"
        Me.txtPMHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtPMHigh.TabIndex = 205
        Me.txtPMHigh.Text = "100"
        '
        'txtPMLow
        '
        Me.txtPMLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPMLow.Location = New System.Drawing.Point(136, 80)
        Me.txtPMLow.MaxLength = 6
        Me.txtPMLow.Name = "txtPMLow"
        Me.txtPMLow.Size = New System.Drawing.Size(56, 22)
        Me.txtPMLow.TabIndex = 204
        Me.txtPMLow.Text = "0"
        '
        'txtPUHigh
        '
        Me.txtPUHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPUHigh.Location = New System.Drawing.Point(216, 48)
        Me.txtPUHigh.MaxLength = 6
        Me.txtPUHigh.Name = "txtPUHigh"
        Me.txtPUHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtPUHigh.TabIndex = 203
        Me.txtPUHigh.Text = "1000"
        '
        'lblVoltageRangeP
        '
        Me.lblVoltageRangeP.BackColor = System.Drawing.Color.Transparent
        Me.lblVoltageRangeP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoltageRangeP.ForeColor = System.Drawing.Color.Navy
        Me.lblVoltageRangeP.Location = New System.Drawing.Point(8, 48)
        Me.lblVoltageRangeP.Name = "lblVoltageRangeP"
        Me.lblVoltageRangeP.Size = New System.Drawing.Size(128, 16)
        Me.lblVoltageRangeP.TabIndex = 200
        Me.lblVoltageRangeP.Text = "xSpannungsbereich"
        '
        'lblPressureLow
        '
        Me.lblPressureLow.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureLow.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureLow.Location = New System.Drawing.Point(136, 176)
        Me.lblPressureLow.Name = "lblPressureLow"
        Me.lblPressureLow.Size = New System.Drawing.Size(72, 16)
        Me.lblPressureLow.TabIndex = 198
        Me.lblPressureLow.Text = "xLo-Alarm"
        '
        'lblPressureHigh
        '
        Me.lblPressureHigh.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureHigh.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureHigh.Location = New System.Drawing.Point(216, 176)
        Me.lblPressureHigh.Name = "lblPressureHigh"
        Me.lblPressureHigh.Size = New System.Drawing.Size(72, 16)
        Me.lblPressureHigh.TabIndex = 197
        Me.lblPressureHigh.Text = "xHi-Alarm"
        '
        'lblPressureHysterese
        '
        Me.lblPressureHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureHysterese.Location = New System.Drawing.Point(296, 176)
        Me.lblPressureHysterese.Name = "lblPressureHysterese"
        Me.lblPressureHysterese.Size = New System.Drawing.Size(72, 16)
        Me.lblPressureHysterese.TabIndex = 196
        Me.lblPressureHysterese.Text = "xHysterese"
        '
        'ckbPAlert1
        '
        Me.ckbPAlert1.BackColor = System.Drawing.Color.Transparent
        Me.ckbPAlert1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbPAlert1.ForeColor = System.Drawing.Color.Navy
        Me.ckbPAlert1.Location = New System.Drawing.Point(16, 193)
        Me.ckbPAlert1.Name = "ckbPAlert1"
        Me.ckbPAlert1.Size = New System.Drawing.Size(112, 20)
        Me.ckbPAlert1.TabIndex = 192
        Me.ckbPAlert1.Text = "xAlarm"
        '
        'txtPAlert1Hys
        '
        Me.txtPAlert1Hys.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPAlert1Hys.Location = New System.Drawing.Point(296, 192)
        Me.txtPAlert1Hys.MaxLength = 4
        Me.txtPAlert1Hys.Name = "txtPAlert1Hys"
        Me.txtPAlert1Hys.Size = New System.Drawing.Size(56, 22)
        Me.txtPAlert1Hys.TabIndex = 195
        Me.txtPAlert1Hys.Text = "0"
        '
        'txtPAlert1High
        '
        Me.txtPAlert1High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPAlert1High.Location = New System.Drawing.Point(216, 192)
        Me.txtPAlert1High.MaxLength = 6
        Me.txtPAlert1High.Name = "txtPAlert1High"
        Me.txtPAlert1High.Size = New System.Drawing.Size(56, 22)
        Me.txtPAlert1High.TabIndex = 194
        Me.txtPAlert1High.Text = "0"
        '
        'txtPAlert1Low
        '
        Me.txtPAlert1Low.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPAlert1Low.Location = New System.Drawing.Point(136, 192)
        Me.txtPAlert1Low.MaxLength = 6
        Me.txtPAlert1Low.Name = "txtPAlert1Low"
        Me.txtPAlert1Low.Size = New System.Drawing.Size(56, 22)
        Me.txtPAlert1Low.TabIndex = 193
        Me.txtPAlert1Low.Text = "0"
        '
        'lblUniRangeP
        '
        Me.lblUniRangeP.BackColor = System.Drawing.Color.Transparent
        Me.lblUniRangeP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUniRangeP.ForeColor = System.Drawing.Color.Navy
        Me.lblUniRangeP.Location = New System.Drawing.Point(8, 80)
        Me.lblUniRangeP.Name = "lblUniRangeP"
        Me.lblUniRangeP.Size = New System.Drawing.Size(128, 16)
        Me.lblUniRangeP.TabIndex = 201
        Me.lblUniRangeP.Text = "xWertebereich"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(200, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(9, 18)
        Me.Label19.TabIndex = 208
        Me.Label19.Text = "-"
        '
        'pnlDigitalProbe
        '
        Me.pnlDigitalProbe.BackColor = System.Drawing.Color.Transparent
        Me.pnlDigitalProbe.Controls.Add(Me.txtDescription)
        Me.pnlDigitalProbe.Controls.Add(Me.lblDescription)
        Me.pnlDigitalProbe.Controls.Add(Me.lblDSerial)
        Me.pnlDigitalProbe.Controls.Add(Me.lblSerienummertxt)
        Me.pnlDigitalProbe.Controls.Add(Me.lblLowAlert)
        Me.pnlDigitalProbe.Controls.Add(Me.lblHighAlert)
        Me.pnlDigitalProbe.Controls.Add(Me.lblHysterese)
        Me.pnlDigitalProbe.Controls.Add(Me.ckbDAlert3)
        Me.pnlDigitalProbe.Controls.Add(Me.ckbDAlert2)
        Me.pnlDigitalProbe.Controls.Add(Me.ckbDAlert1)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert3Hys)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert2Hys)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert1Hys)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert3High)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert2High)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert1High)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert3Low)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert2Low)
        Me.pnlDigitalProbe.Controls.Add(Me.txtDAlert1Low)
        Me.pnlDigitalProbe.Controls.Add(Me.lblPressureSource)
        Me.pnlDigitalProbe.Controls.Add(Me.lblCalc)
        Me.pnlDigitalProbe.Controls.Add(Me.cbDPressure)
        Me.pnlDigitalProbe.Controls.Add(Me.cbDCalc)
        Me.pnlDigitalProbe.Controls.Add(Me.lblDVersion)
        Me.pnlDigitalProbe.Controls.Add(Me.lblVersiontxt)
        Me.pnlDigitalProbe.Location = New System.Drawing.Point(8, 32)
        Me.pnlDigitalProbe.Name = "pnlDigitalProbe"
        Me.pnlDigitalProbe.Size = New System.Drawing.Size(384, 228)
        Me.pnlDigitalProbe.TabIndex = 171
        '
        'lblDSerial
        '
        Me.lblDSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblDSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDSerial.ForeColor = System.Drawing.Color.Navy
        Me.lblDSerial.Location = New System.Drawing.Point(136, 32)
        Me.lblDSerial.Name = "lblDSerial"
        Me.lblDSerial.Size = New System.Drawing.Size(232, 18)
        Me.lblDSerial.TabIndex = 190
        Me.lblDSerial.Text = "$12345678"
        '
        'lblSerienummertxt
        '
        Me.lblSerienummertxt.BackColor = System.Drawing.Color.Transparent
        Me.lblSerienummertxt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerienummertxt.ForeColor = System.Drawing.Color.Navy
        Me.lblSerienummertxt.Location = New System.Drawing.Point(8, 32)
        Me.lblSerienummertxt.Name = "lblSerienummertxt"
        Me.lblSerienummertxt.Size = New System.Drawing.Size(128, 16)
        Me.lblSerienummertxt.TabIndex = 189
        Me.lblSerienummertxt.Text = "$Serienummer"
        '
        'lblLowAlert
        '
        Me.lblLowAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblLowAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblLowAlert.Location = New System.Drawing.Point(136, 136)
        Me.lblLowAlert.Name = "lblLowAlert"
        Me.lblLowAlert.Size = New System.Drawing.Size(72, 16)
        Me.lblLowAlert.TabIndex = 188
        Me.lblLowAlert.Text = "xLo-Alarm"
        '
        'lblHighAlert
        '
        Me.lblHighAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblHighAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighAlert.ForeColor = System.Drawing.Color.Navy
        Me.lblHighAlert.Location = New System.Drawing.Point(216, 136)
        Me.lblHighAlert.Name = "lblHighAlert"
        Me.lblHighAlert.Size = New System.Drawing.Size(72, 16)
        Me.lblHighAlert.TabIndex = 187
        Me.lblHighAlert.Text = "xHi-Alarm"
        '
        'lblHysterese
        '
        Me.lblHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblHysterese.Location = New System.Drawing.Point(296, 136)
        Me.lblHysterese.Name = "lblHysterese"
        Me.lblHysterese.Size = New System.Drawing.Size(72, 16)
        Me.lblHysterese.TabIndex = 186
        Me.lblHysterese.Text = "xHysterese"
        '
        'ckbDAlert3
        '
        Me.ckbDAlert3.BackColor = System.Drawing.Color.Transparent
        Me.ckbDAlert3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDAlert3.ForeColor = System.Drawing.Color.Navy
        Me.ckbDAlert3.Location = New System.Drawing.Point(16, 201)
        Me.ckbDAlert3.Name = "ckbDAlert3"
        Me.ckbDAlert3.Size = New System.Drawing.Size(112, 20)
        Me.ckbDAlert3.TabIndex = 176
        Me.ckbDAlert3.Text = "xBerechnung"
        '
        'ckbDAlert2
        '
        Me.ckbDAlert2.BackColor = System.Drawing.Color.Transparent
        Me.ckbDAlert2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDAlert2.ForeColor = System.Drawing.Color.Navy
        Me.ckbDAlert2.Location = New System.Drawing.Point(16, 177)
        Me.ckbDAlert2.Name = "ckbDAlert2"
        Me.ckbDAlert2.Size = New System.Drawing.Size(112, 20)
        Me.ckbDAlert2.TabIndex = 172
        Me.ckbDAlert2.Text = "xTemperatur"
        '
        'ckbDAlert1
        '
        Me.ckbDAlert1.BackColor = System.Drawing.Color.Transparent
        Me.ckbDAlert1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDAlert1.ForeColor = System.Drawing.Color.Navy
        Me.ckbDAlert1.Location = New System.Drawing.Point(16, 153)
        Me.ckbDAlert1.Name = "ckbDAlert1"
        Me.ckbDAlert1.Size = New System.Drawing.Size(112, 20)
        Me.ckbDAlert1.TabIndex = 168
        Me.ckbDAlert1.Text = "xFeuchte"
        '
        'txtDAlert3Hys
        '
        Me.txtDAlert3Hys.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert3Hys.Location = New System.Drawing.Point(296, 200)
        Me.txtDAlert3Hys.MaxLength = 4
        Me.txtDAlert3Hys.Name = "txtDAlert3Hys"
        Me.txtDAlert3Hys.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert3Hys.TabIndex = 179
        Me.txtDAlert3Hys.Text = "0"
        '
        'txtDAlert2Hys
        '
        Me.txtDAlert2Hys.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert2Hys.Location = New System.Drawing.Point(296, 176)
        Me.txtDAlert2Hys.MaxLength = 4
        Me.txtDAlert2Hys.Name = "txtDAlert2Hys"
        Me.txtDAlert2Hys.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert2Hys.TabIndex = 175
        Me.txtDAlert2Hys.Text = "0"
        '
        'txtDAlert1Hys
        '
        Me.txtDAlert1Hys.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert1Hys.Location = New System.Drawing.Point(296, 152)
        Me.txtDAlert1Hys.MaxLength = 4
        Me.txtDAlert1Hys.Name = "txtDAlert1Hys"
        Me.txtDAlert1Hys.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert1Hys.TabIndex = 171
        Me.txtDAlert1Hys.Text = "0"
        '
        'txtDAlert3High
        '
        Me.txtDAlert3High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert3High.Location = New System.Drawing.Point(216, 200)
        Me.txtDAlert3High.MaxLength = 6
        Me.txtDAlert3High.Name = "txtDAlert3High"
        Me.txtDAlert3High.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert3High.TabIndex = 178
        Me.txtDAlert3High.Text = "0"
        '
        'txtDAlert2High
        '
        Me.txtDAlert2High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert2High.Location = New System.Drawing.Point(216, 176)
        Me.txtDAlert2High.MaxLength = 6
        Me.txtDAlert2High.Name = "txtDAlert2High"
        Me.txtDAlert2High.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert2High.TabIndex = 174
        Me.txtDAlert2High.Text = "0"
        '
        'txtDAlert1High
        '
        Me.txtDAlert1High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert1High.Location = New System.Drawing.Point(216, 152)
        Me.txtDAlert1High.MaxLength = 6
        Me.txtDAlert1High.Name = "txtDAlert1High"
        Me.txtDAlert1High.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert1High.TabIndex = 170
        Me.txtDAlert1High.Text = "0"
        '
        'txtDAlert3Low
        '
        Me.txtDAlert3Low.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert3Low.Location = New System.Drawing.Point(136, 200)
        Me.txtDAlert3Low.MaxLength = 6
        Me.txtDAlert3Low.Name = "txtDAlert3Low"
        Me.txtDAlert3Low.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert3Low.TabIndex = 177
        Me.txtDAlert3Low.Text = "0"
        '
        'txtDAlert2Low
        '
        Me.txtDAlert2Low.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert2Low.Location = New System.Drawing.Point(136, 176)
        Me.txtDAlert2Low.MaxLength = 6
        Me.txtDAlert2Low.Name = "txtDAlert2Low"
        Me.txtDAlert2Low.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert2Low.TabIndex = 173
        Me.txtDAlert2Low.Text = "0"
        '
        'txtDAlert1Low
        '
        Me.txtDAlert1Low.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlert1Low.Location = New System.Drawing.Point(136, 152)
        Me.txtDAlert1Low.MaxLength = 6
        Me.txtDAlert1Low.Name = "txtDAlert1Low"
        Me.txtDAlert1Low.Size = New System.Drawing.Size(56, 22)
        Me.txtDAlert1Low.TabIndex = 169
        Me.txtDAlert1Low.Text = "0"
        '
        'lblPressureSource
        '
        Me.lblPressureSource.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureSource.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureSource.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureSource.Location = New System.Drawing.Point(8, 104)
        Me.lblPressureSource.Name = "lblPressureSource"
        Me.lblPressureSource.Size = New System.Drawing.Size(128, 16)
        Me.lblPressureSource.TabIndex = 185
        Me.lblPressureSource.Text = "xDruck"
        '
        'lblCalc
        '
        Me.lblCalc.BackColor = System.Drawing.Color.Transparent
        Me.lblCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc.ForeColor = System.Drawing.Color.Navy
        Me.lblCalc.Location = New System.Drawing.Point(8, 80)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(128, 16)
        Me.lblCalc.TabIndex = 184
        Me.lblCalc.Text = "xBerechnung"
        '
        'cbDPressure
        '
        Me.cbDPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDPressure.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDPressure.Items.AddRange(New Object() {"xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4", "xDruck Konstante"})
        Me.cbDPressure.Location = New System.Drawing.Point(136, 104)
        Me.cbDPressure.Name = "cbDPressure"
        Me.cbDPressure.Size = New System.Drawing.Size(232, 23)
        Me.cbDPressure.TabIndex = 166
        '
        'cbDCalc
        '
        Me.cbDCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDCalc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDCalc.Items.AddRange(New Object() {"xTaupunkt (Dp/Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.cbDCalc.Location = New System.Drawing.Point(136, 80)
        Me.cbDCalc.Name = "cbDCalc"
        Me.cbDCalc.Size = New System.Drawing.Size(232, 23)
        Me.cbDCalc.TabIndex = 165
        '
        'lblDVersion
        '
        Me.lblDVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblDVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblDVersion.Location = New System.Drawing.Point(136, 8)
        Me.lblDVersion.Name = "lblDVersion"
        Me.lblDVersion.Size = New System.Drawing.Size(232, 18)
        Me.lblDVersion.TabIndex = 181
        Me.lblDVersion.Text = "$V1.1"
        '
        'lblVersiontxt
        '
        Me.lblVersiontxt.BackColor = System.Drawing.Color.Transparent
        Me.lblVersiontxt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersiontxt.ForeColor = System.Drawing.Color.Navy
        Me.lblVersiontxt.Location = New System.Drawing.Point(8, 8)
        Me.lblVersiontxt.Name = "lblVersiontxt"
        Me.lblVersiontxt.Size = New System.Drawing.Size(128, 16)
        Me.lblVersiontxt.TabIndex = 180
        Me.lblVersiontxt.Text = "$Version"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblProbeType)
        Me.GroupBox1.Controls.Add(Me.cbProbeType)
        Me.GroupBox1.Controls.Add(Me.pnlAnalogProbe)
        Me.GroupBox1.Controls.Add(Me.pnlPressureProbe)
        Me.GroupBox1.Controls.Add(Me.pnlAnalogRProbe)
        Me.GroupBox1.Controls.Add(Me.pnlDigitalProbe)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 264)
        Me.GroupBox1.TabIndex = 174
        Me.GroupBox1.TabStop = False
        '
        'txtDescriptionP
        '
        Me.txtDescriptionP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescriptionP.Location = New System.Drawing.Point(136, 16)
        Me.txtDescriptionP.MaxLength = 12
        Me.txtDescriptionP.Name = "txtDescriptionP"
        Me.txtDescriptionP.Size = New System.Drawing.Size(136, 22)
        Me.txtDescriptionP.TabIndex = 215
        Me.txtDescriptionP.Text = "0"
        '
        'lblDescriptionP
        '
        Me.lblDescriptionP.BackColor = System.Drawing.Color.Transparent
        Me.lblDescriptionP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescriptionP.ForeColor = System.Drawing.Color.Navy
        Me.lblDescriptionP.Location = New System.Drawing.Point(8, 16)
        Me.lblDescriptionP.Name = "lblDescriptionP"
        Me.lblDescriptionP.Size = New System.Drawing.Size(128, 16)
        Me.lblDescriptionP.TabIndex = 214
        Me.lblDescriptionP.Text = "$Beschreibung"
        '
        'txtA2Description
        '
        Me.txtA2Description.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtA2Description.Location = New System.Drawing.Point(136, 64)
        Me.txtA2Description.MaxLength = 12
        Me.txtA2Description.Name = "txtA2Description"
        Me.txtA2Description.Size = New System.Drawing.Size(228, 21)
        Me.txtA2Description.TabIndex = 291
        Me.txtA2Description.Text = ""
        '
        'lblA2Description
        '
        Me.lblA2Description.BackColor = System.Drawing.Color.Transparent
        Me.lblA2Description.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA2Description.ForeColor = System.Drawing.Color.Navy
        Me.lblA2Description.Location = New System.Drawing.Point(8, 72)
        Me.lblA2Description.Name = "lblA2Description"
        Me.lblA2Description.Size = New System.Drawing.Size(128, 16)
        Me.lblA2Description.TabIndex = 290
        Me.lblA2Description.Text = "$Beschreibung"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDescription.Location = New System.Drawing.Point(8, 56)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(128, 16)
        Me.lblDescription.TabIndex = 191
        Me.lblDescription.Text = "$Beschreibung"
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(136, 56)
        Me.txtDescription.MaxLength = 12
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(232, 22)
        Me.txtDescription.TabIndex = 192
        Me.txtDescription.Text = "0"
        '
        'txtDescriptionA
        '
        Me.txtDescriptionA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescriptionA.Location = New System.Drawing.Point(136, 16)
        Me.txtDescriptionA.MaxLength = 12
        Me.txtDescriptionA.Name = "txtDescriptionA"
        Me.txtDescriptionA.Size = New System.Drawing.Size(136, 22)
        Me.txtDescriptionA.TabIndex = 237
        Me.txtDescriptionA.Text = ""
        '
        'lblDescriptionA
        '
        Me.lblDescriptionA.BackColor = System.Drawing.Color.Transparent
        Me.lblDescriptionA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescriptionA.ForeColor = System.Drawing.Color.Navy
        Me.lblDescriptionA.Location = New System.Drawing.Point(8, 19)
        Me.lblDescriptionA.Name = "lblDescriptionA"
        Me.lblDescriptionA.Size = New System.Drawing.Size(128, 16)
        Me.lblDescriptionA.TabIndex = 236
        Me.lblDescriptionA.Text = "$Beschreibung"
        '
        'uCtrlFlexProbe
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.GroupBox1)
        Me.Location = New System.Drawing.Point(176, 24)
        Me.Name = "uCtrlFlexProbe"
        Me.Size = New System.Drawing.Size(400, 264)
        Me.pnlAnalogRProbe.ResumeLayout(False)
        Me.pnlAnalogProbe.ResumeLayout(False)
        Me.pnlPressureProbe.ResumeLayout(False)
        Me.pnlDigitalProbe.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
